Imports ASCOM.SolraVex.CardIo

''' <summary>
''' Rules the dome jobs rest on: GoTo limits and derotation, shutter refusals, the automatic close
''' counters, and the ASCOM range checks.
''' </summary>
<Collection("Program")>
Public Class DomeRuleTests
    Implements IDisposable

    Private ReadOnly Program As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        Program = fixture
        DomeSteps.WaitIdle()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DomeSteps.Settle(Program.Dome)
    End Sub

    ' From/To rotate limits: a target outside the range is refused, a short way across the
    ' forbidden arc becomes the long way round, no limits take the short way; a GoTo to a
    ' forbidden azimuth leaves the dome where it is.
    <Fact>
    Public Sub GoTo_Keeps_To_The_Rotate_Range()
        Dim card = myDome.card
        Dim OldFrom As Double = card.Rotate_Range_From
        Dim OldTo As Double = card.Rotate_Range_To
        Dim OldCommand As TDomeState = card.DomeCommand
        Try
            Dim Direction As TDomeState
            Dim WayAngle As Double
            Dim WayCounter As Long
            card.DomeCommand = TDomeState.DomeRotateTo

            ' No limits (0, 0): the short way, 120° CW from 300 to 60.
            card.Rotate_Range_From = 0
            card.Rotate_Range_To = 0
            Assert.False(CBool(card.GoToAz_Cross_From_To_Limits(300.0, 60.0, Direction, WayAngle, WayCounter)))
            Assert.Equal(TDomeState.DomeRotateCW, Direction)
            Assert.Equal(120.0, WayAngle, 6)
            Assert.False(CBool(card.DomeAz_OutOff_Limits(200.0, 0)))

            ' Allowed 45..315: from 300 to 60 the short way crosses north, so 240° CCW.
            card.Rotate_Range_From = 45
            card.Rotate_Range_To = 315
            Assert.False(CBool(card.GoToAz_Cross_From_To_Limits(300.0, 60.0, Direction, WayAngle, WayCounter)))
            Assert.Equal(TDomeState.DomeRotateCCW, Direction)
            Assert.Equal(240.0, WayAngle, 6)
            Assert.True(CBool(card.GoToAz_In_Range(300.0, 60.0, Direction)))
            ' 10° lies outside the range: refused, nothing planned.
            Assert.True(CBool(card.GoToAz_Cross_From_To_Limits(300.0, 10.0, Direction, WayAngle, WayCounter)))
            Assert.False(CBool(card.GoToAz_In_Range(300.0, 10.0, Direction)))
            Assert.Equal(0.0, WayAngle)
            Assert.True(CBool(card.DomeAz_OutOff_Limits(20.0, 0)))
            Assert.False(CBool(card.DomeAz_OutOff_Limits(100.0, 0)))
            ' A range through north (300..60) wraps.
            card.Rotate_Range_From = 300
            card.Rotate_Range_To = 60
            Assert.False(CBool(card.DomeAz_OutOff_Limits(10.0, 0)))
            Assert.True(CBool(card.DomeAz_OutOff_Limits(180.0, 0)))

            ' The job: the dome stands inside a range that forbids the target 180° away.
            Dim Start As Double = myDome.DomeAz
            card.Rotate_Range_From = myDome.Mod360(Start - 20)
            card.Rotate_Range_To = myDome.Mod360(Start + 20)
            Program.Dome.SlewToAzimuth(myDome.Mod360(Start + 180))
            Assert.InRange(DomeSteps.AzDiff(myDome.DomeAz, Start), 0.0, 0.6)
        Finally
            card.Rotate_Range_From = OldFrom
            card.Rotate_Range_To = OldTo
            card.DomeCommand = OldCommand
        End Try
    End Sub

    ' Max derotate angle: a move that would wind the rotate counter past the limit is refused in
    ' that direction; 0 switches the check off; a counter past the limit is "out of limits".
    <Fact>
    Public Sub GoTo_Keeps_To_The_Max_Derotate_Angle()
        Dim card = myDome.card
        Dim OldAngle = card.Max_Derotate_Angle
        Dim OldCounter = card.Max_Derotate_Counter
        Dim OldCommand As TDomeState = card.DomeCommand
        Try
            card.DomeCommand = TDomeState.DomeRotateTo
            Dim Az As Double = myDome.DomeAz
            Dim Rotate As Long = myDome.DomeRotateCounter
            ' Limit: the present winding plus 20 counts either way (about 2°).
            card.Max_Derotate_Angle = 2
            card.Max_Derotate_Counter = Math.Abs(Rotate) + 20
            ' 1° CW or CCW stays within the limit; 10° one way leaves it on the side the counter
            ' already leans to.
            Assert.True(CBool(card.Derotate_Angle_In_Range(Az, myDome.Mod360(Az + 1), TDomeState.DomeRotateCW)))
            Assert.True(CBool(card.Derotate_Angle_In_Range(Az, myDome.Mod360(Az - 1), TDomeState.DomeRotateCCW)))
            If Rotate <= 0 Then
                Assert.False(CBool(card.Derotate_Angle_In_Range(Az, myDome.Mod360(Az + 10), TDomeState.DomeRotateCW)))
            Else
                Assert.False(CBool(card.Derotate_Angle_In_Range(Az, myDome.Mod360(Az - 10), TDomeState.DomeRotateCCW)))
            End If
            ' A winding past the limit counts as out of limits.
            Assert.True(CBool(card.DomeAz_OutOff_Limits(Az, CLng(card.Max_Derotate_Counter) + 1)))
            Assert.False(CBool(card.DomeAz_OutOff_Limits(Az, CLng(card.Max_Derotate_Counter))))
            ' Max derotate angle 0: no limit.
            card.Max_Derotate_Angle = 0
            Assert.True(CBool(card.Derotate_Angle_In_Range(Az, myDome.Mod360(Az + 170), TDomeState.DomeRotateCW)))
        Finally
            card.Max_Derotate_Angle = OldAngle
            card.Max_Derotate_Counter = OldCounter
            card.DomeCommand = OldCommand
        End Try
    End Sub

    ' Shutter refusals: an unparked (absent) telescope with Def_Shutter_Open_Only_If_Telescope_is_Parked
    ' (opening and closing) and the rain input with Def_Shutter_Open_Only_If_No_Rain_Sensor (weather
    ' protection in bad weather: WeatherTests).
    <Fact>
    Public Sub Shutter_Refuses_To_Move_For_Telescope_And_Rain()
        DomeSteps.Short_Shutter_Travel()
        Dim OldParked As Boolean = Cfg.Def_Shutter_Open_Only_If_Telescope_is_Parked
        Dim OldRain As Boolean = Cfg.Def_Shutter_Open_Only_If_No_Rain_Sensor
        Try
            Assert.Null(myDome.Global_Telescope)
            Cfg.Def_Shutter_Open_Only_If_Telescope_is_Parked = True
            Program.Dome.CommandString("Shutter_1_Open")
            Assert.True(ProgramFixture.WaitFor(Function() myDome.DriverError.ErrorNum = 5601UI, 5), "error 5601")
            Assert.Equal(TShutterState.ShutterIsClose, DomeSteps.ShutterState(1))
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(DomeSteps.Main.S_Label_Error).Trim() = "You try open or close shutter when telescope is not in AtPark position", 3))

            Cfg.Def_Shutter_Open_Only_If_Telescope_is_Parked = False
            myDome.DriverError.ErrorNum = 0
            DomeSteps.Click(DomeSteps.Main.Button_Shuter_1_On)
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(1) = TShutterState.ShutterIsOpening, 5), "opening")
            DomeSteps.WaitIdle()
            Assert.Equal(TShutterState.ShutterIsOpen, DomeSteps.ShutterState(1))
            Cfg.Def_Shutter_Open_Only_If_Telescope_is_Parked = True
            Program.Dome.CommandString("Shutter_1_Close")
            Assert.True(ProgramFixture.WaitFor(Function() myDome.DriverError.ErrorNum = 5601UI, 5), "error 5601")
            Assert.Equal(TShutterState.ShutterIsOpen, DomeSteps.ShutterState(1))
            Cfg.Def_Shutter_Open_Only_If_Telescope_is_Parked = False
            myDome.DriverError.ErrorNum = 0
            DomeSteps.Click(DomeSteps.Main.Button_Shuter_1_Off)
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(1) = TShutterState.ShutterIsClosing, 5), "closing")
            DomeSteps.WaitIdle()
            Assert.Equal(TShutterState.ShutterIsClose, DomeSteps.ShutterState(1))

            Cfg.Def_Shutter_Open_Only_If_No_Rain_Sensor = True
            DomeSteps.Set_Card_Input(TInpRole.RainSensor, CheckState.Checked, DomeSteps.Main.CheckBox_RainSensor)
            Program.Dome.CommandString("Shutter_1_Open")
            Assert.True(ProgramFixture.WaitFor(Function() myDome.DriverError.ErrorNum = 5602UI, 5), "error 5602")
            Assert.Equal(TShutterState.ShutterIsClose, DomeSteps.ShutterState(1))
            DomeSteps.Set_Card_Input(TInpRole.RainSensor, CheckState.Unchecked, DomeSteps.Main.CheckBox_RainSensor)
            myDome.DriverError.ErrorNum = 0
        Finally
            Cfg.Def_Shutter_Open_Only_If_Telescope_is_Parked = OldParked
            Cfg.Def_Shutter_Open_Only_If_No_Rain_Sensor = OldRain
            myDome.card(TInpRole.RainSensor) = CheckState.Unchecked
            myDome.DriverError.ErrorNum = 0
        End Try
    End Sub

    ' Automatic close counters: the close trips on the (CMax+1)-th bad sample in a row, a good
    ' sample starts the count again, a disabled input never trips; the period timer.
    <Fact>
    Public Sub Automatic_Close_Trips_After_CMax_Bad_Samples_In_A_Row()
        Dim Counter As Integer = 0
        Assert.False(Card_Inputs_Bad_State_Counter(True, True, 2, Counter))
        Assert.False(Card_Inputs_Bad_State_Counter(True, True, 2, Counter))
        Assert.True(Card_Inputs_Bad_State_Counter(True, True, 2, Counter))
        Assert.Equal(0, Counter)
        Assert.False(Card_Inputs_Bad_State_Counter(True, True, 2, Counter))
        Assert.False(Card_Inputs_Bad_State_Counter(True, False, 2, Counter))
        Assert.Equal(0, Counter)
        Assert.False(Card_Inputs_Bad_State_Counter(True, True, 2, Counter))
        Assert.False(Card_Inputs_Bad_State_Counter(True, True, 2, Counter))
        Assert.True(Card_Inputs_Bad_State_Counter(True, True, 2, Counter))
        ' CMax 0 trips at once; a disabled input never.
        Assert.True(Card_Inputs_Bad_State_Counter(True, True, 0, Counter))
        For i As Integer = 1 To 5
            Assert.False(Card_Inputs_Bad_State_Counter(False, True, 0, Counter))
        Next

        Dim Timer As Date = Now.AddSeconds(-5)
        Assert.True(Check_Timer(Timer, 4))
        Assert.False(Check_Timer(Timer, 4))
    End Sub

    ' Out-of-range values through ASCOM are refused with an exception and move nothing.
    <Fact>
    Public Sub Ascom_Out_Of_Range_Values_Throw()
        Dim Start As Long = myDome.DomeAzCounter
        Dim ex = Assert.Throws(Of ASCOM.InvalidValueException)(Sub() Program.Dome.SlewToAzimuth(400.0))
        Assert.Contains("Range is 0-360", ex.Message)
        Assert.Throws(Of ASCOM.InvalidValueException)(Sub() Program.Dome.SyncToAzimuth(-1.0))
        Dim OldAlt As Boolean = Cfg.Def_ASCOM_Disable_SlewTo_ALt
        Try
            Cfg.Def_ASCOM_Disable_SlewTo_ALt = False
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() Program.Dome.SlewToAltitude(120.0))
        Finally
            Cfg.Def_ASCOM_Disable_SlewTo_ALt = OldAlt
        End Try
        ' scope_sync needs its 0/1/2 parameter.
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() Program.Dome.CommandString("scope_sync"))
        Dim Sw As Object = CreateObject("ASCOM.SolraVex.DomeLS.Switch")
        Assert.Throws(Of ASCOM.InvalidValueException)(Sub() Sw.GetSwitch(14S))
        Assert.Throws(Of ASCOM.InvalidValueException)(Sub() Sw.SetSwitchValue(0S, 2.0))
        Assert.Equal(0, myDome.DomeAction_List.Count)
        Assert.Equal(Start, myDome.DomeAzCounter)
    End Sub
End Class
