' Wraps one hardware card object, picked by card type, behind a fixed set of properties and
' methods for dome rotation, shutters, relays, counters, sensors and multimeter readings, and
' forwards each call to that object through late binding. Card_Select has to run before CardOpen
' or any forwarder, because every forwarder calls into Card, and CardClose sets it back to
' Nothing. Calls that drive or read the hardware are bracketed by the mCommandInProgres busy flag,
' which WaitForCommandEnd polls. Sensor and multimeter values come in pairs: a _Read member
' queries the card and caches the result, and a _Get member returns only the cache, which
' PowerSoursceStatus_Set and _Get then evaluate. The class also does the dome geometry: it
' converts angles to encoder counts, compensates for motor inertia in DomeRotate, checks the
' rotate range and derotation limits, and picks the rotation direction in
' GoToAz_Cross_From_To_Limits.
Imports System.Console
Imports System.Math

Public Class CardIo


    ''' <summary>
    ''' Holds the active card instance. It is typed Object, so every member used on it is resolved
    ''' at run time. It stays Nothing until Card_Select creates an instance and becomes Nothing
    ''' again after CardClose.
    ''' </summary>
    Dim Card As Object

    ''' <summary>
    ''' Output roles are numbered from 1, so each value is also the index of its default label in
    ''' DefOutputName, whose slot 0 is empty.
    ''' </summary>
    Public Enum TOutRole
        RotateCCW = 1
        RotateCW = 2
        Shutter_1_Open = 3
        Shutter_1_Close = 4
        TelescopeOnOff = 5
        CCDOnOff = 6
        LightOnOff = 7
        FanOnOff = 8

        Rel1 = 9
        Rel2 = 10
        Rel3 = 11
        Rel4 = 12
        Shutter_2_Open = 13
        Shutter_2_Close = 14

        Shift = 15
        ScopeSync = 16
        WindSync = 17
        WeatherProtect = 18

    End Enum



    ''' <summary>
    ''' The numeric values identify each card type, not the declaration order. For example, v09 is 6
    ''' while v10 is 1.
    ''' </summary>
    Public Enum TCardTypes
        stMiveViaUSBCard_Simulator = 0
        stMiveViaUSBCard_v09 = 6
        stMiveViaUSBCard_v10 = 1
        stMiveViaUSBCard_v11 = 2
        stMiveViaUSBCard_v12 = 3
        stMiveViaUSBCard_v20 = 4
        stMiveViaUSBCard_v201 = 5
        stMiveViaUSBCard_v21 = 7

        stSeletek_PlatyPlus_RollOffRoof = 8
        stMiveViaUSBCard_21_RollOffRoof = 9
        stAudurino_RollOffRoof = 10
    End Enum

    ''' <summary>
    ''' Input roles are stored as Byte and numbered from 1. GetInputName and GetOutputName take a
    ''' plain Byte index in the same range.
    ''' </summary>
    Public Enum TInpRole As Byte
        AzCounter = 1
        RotateCCW = 2
        AtHome = 3
        Shutter_1_Open = 4
        Shutter_1_Close = 5

        Shutter_2_Open = 6
        Shutter_2_Close = 7

        ScopeAthome = 8
        RainSensor = 9
        CloudSensor = 10
        ObservatorySafe = 11

        PowerFailure = 12
        FreeInput = 13
    End Enum

    ''' <summary>
    ''' Action codes serve two purposes here: they are the entry kinds passed to
    ''' myDome.log.AddToLog, and they are the mode values compared with myDome.Mode in DomeRotate.
    ''' </summary>
    Public Enum TAction As Integer
        DomeDoNothing = 0
        DomeStop = 1
        DomeRotateCW = 2
        DomeRotateCCW = 3
        Dome_GoToAzPosition = 4
        Dome_GoToEncoderValue = 5
        Dome_GoToHomePosition = 6
        Dome_FindHome = 7
        Dome_GoToParkPosition = 8
        Dome_Calibrate = 9
        Dome_Derotate = 10
        Dome_Pause = 11
        Dome_Calibrate_Motor_Inertia = 12
        Shutter_1_Open = 13
        Shutter_1_Close = 14
        Shutter_1_Stop = 15
        Shutter_1_GoToAlt = 16
        Shutter_2_Open = 17
        Shutter_2_Close = 18
        Shutter_2_Stop = 19
        Shutter_2_GoToAlt = 20
        Dome_Ascom_SlewTo = 21
        Dome_Ascom_SyncTo = 22
        Dome_Ascom_Slaved = 23
        Dome_Ascom_Abort_Slew = 24
        Shutter_Ascom_Open = 25
        Shutter_Ascom_Close = 26
        Shutter_Ascom_Stop = 27
        DomeConnect = 28
        DomeDisconnect = 29
        Script_Execution = 30
        Wait = 31
        Relay_On_Off = 32
        Relay_Rel_1_On = 33
        Relay_Rel_1_Off = 34
        Relay_Rel_2_On = 35
        Relay_Rel_2_Off = 36
        Relay_Rel_3_On = 37
        Relay_Rel_3_Off = 38
        Relay_Rel_4_On = 39
        Relay_Rel_4_Off = 40
        Relay_Telescope_On = 41
        Relay_Telescope_Off = 42
        Relay_Fan_On = 43
        Relay_Fan_Off = 44
        Relay_CCD_On = 45
        Relay_CCD_Off = 46
        Relay_Light_On = 47
        Relay_Light_Off = 48
        Relay_Shutter_1_Open_On = 49
        Relay_Shutter_1_Open_Off = 50
        Relay_Shutter_2_Open_On = 51
        Relay_Shutter_2_Open_Off = 52
        Relay_Shutter_1_Close_On = 53
        Relay_Shutter_1_Close_Off = 54
        Relay_Shutter_2_Close_On = 55
        Relay_Shutter_2_Close_Off = 56
        Relay_DomeRotate_CW_On = 57
        Relay_DomeRotate_CW_Off = 58
        Relay_DomeRotate_CCW_On = 59
        Relay_DomeRotate_CCW_Off = 60
        Info_Dome_Rotate_To_Slow = 61
        Info_Shutter_1_NotStart = 62
        Info_Shutter_2_NotStart = 63
        Info_Shutter_1_Open_Close_Too_Long = 64
        Info_Shutter_2_Open_Close_Too_Long = 65
        Info_Internet_Connection_Check = 66
        Info_Close_Shutter_On_Cloud_Sensor = 67
        Info_Close_Shutter_On_Rain_Sensor = 68
        Info_Close_Shutter_On_Free_Input = 69
        Info_Close_Shutter_On_No_Power = 70
        Info_Close_Shutter_On_Low_Dome_Battery = 71
        Info_Close_Shutter_On_Low_Shutter_Battery = 72
        Info_Close_Shutter_On_Bad_Weather = 73
        Info_Close_Shutter_On_Lost_USB_Connection = 74
        Info_Close_Shutter_On_Lost_Internet_Connection = 75
        Info_Close_Shutter_On_Session_To_Long = 76
        Info_Close_Shutter_On_Time = 77
        Info_Close_Shutter_On_CloudSensorLog = 78
        Info_CardType = 79
        Info_ProgramStart = 80
        Info_ProgramEnd = 81
        Info_Scope_Park = 82
        Info_Scope_UnPark = 83
        Info_Scope_Connect = 84
        Info_Scope_Disconnect = 85
        Info_Scope_GoToAltAz = 86
        Info_Scope_GoToRaDec = 87
        Info_Scope_GoToCurrentMoonPosition = 88
        Info_Scope_GoToCurrentSunPosition = 89
        Info_Scope_SetRates = 90
        Dome_SyncWithScope_On = 91
        Dome_SyncWithScope_Off = 92
        Dome_Weather_Protect_On = 93
        Dome_Weather_Protect_Off = 94
        Dome_SyncWithSky_On = 95
        Dome_SyncWithSky_Off = 96
        Dome_SyncWithWind_On = 97
        Dome_SyncWithWind_Off = 98
        Dome_OnStandBy_On = 99
        Dome_OnStandBy_Off = 100
        Info_Scope_Wait_For_Operation_Finish = 101
        Info_Scope_Home = 102
        CardReconnect = 103
        Message = 104
    End Enum

    ''' <summary>
    ''' Default input labels with an empty slot 0, so a 1-based index can be used directly.
    ''' </summary>
    Public DefInputName() As String = {"", "AzCounter", "RotateCCW", "AtHome", "Shutter 1 Open", "Shutter 1 Close", "PowerFailure", "Observatory Safe", "Cloud Sensor", "Rain Sensor", "Scope At Home", "Free Input", "Shutter 2 Open", "Shutter 2 Close"}

    ''' <summary>
    ''' Default output labels with an empty slot 0. From index 1 to 18 they follow the TOutRole
    ''' numbering.
    ''' </summary>
    Public DefOutputName() As String = {"", "Rotate CCW", "Rotate CW", "Shutter Open", "Shutter Close", "Telescope", "CCD", "Light", "FAN", "Relase 1", "Relase 2", "Relase 3", "Relase 4", "Shutter 2 Open", "Shutter 2 Close", "Shift", "Scope Sync", "Wind Sync", "Weather Protect"}


    ''' <summary>
    ''' Creates the card object for the simulator or one of the v10 to v21 types. Any type without a
    ''' constructor call below, v09 and the roll-off roof types included, leaves Card as it was, so
    ''' it keeps an earlier instance or stays Nothing.
    ''' </summary>
    Sub Card_Select(ByVal CardType As TCardTypes)
        Select Case CardType

            Case TCardTypes.stMiveViaUSBCard_Simulator
                Card = New MiveViaCard_Simulator

            Case TCardTypes.stMiveViaUSBCard_v10
                Card = New MiveViaCard_v10

            Case TCardTypes.stMiveViaUSBCard_v11
                Card = New MiveViaCard_v11

            Case TCardTypes.stMiveViaUSBCard_v12
                Card = New MiveViaCard_v12

            Case TCardTypes.stMiveViaUSBCard_v20
                Card = New MiveViaCard_v20

            Case TCardTypes.stMiveViaUSBCard_v201
                Card = New MiveViaCard_v201

            Case TCardTypes.stMiveViaUSBCard_v21
                Card = New MiveViaCard_v21

            Case TCardTypes.stMiveViaUSBCard_v09

        End Select
    End Sub


    ''' <summary>
    ''' Delegates to Dome_TopLevel_Command, so the card type stored in settings is read in one
    ''' place.
    ''' </summary>
    Function GetCardTypeFromSettings() As CardIo.TCardTypes
        Return Dome_TopLevel_Command.GetCardTypeFromSettings_Top()
    End Function

    ''' <summary>
    ''' Busy flag shared by every serialized call. It is a plain Boolean, not a lock: callers wait
    ''' while it is True, set it True, call the card, then set it back to False.
    ''' </summary>
    Dim mCommandInProgres As Boolean = False

    ''' <summary>
    ''' Polls the busy flag with Pause_Soft(30). After the 21st poll it calls Pause_Soft(205),
    ''' forces the flag to False and returns, so a caller waits for at most 21 short pauses plus one
    ''' longer one, even if the flag was never cleared.
    ''' </summary>
    Private Sub WaitForCommandEnd()
        Dim i As Integer = 0
        Do While mCommandInProgres
            Pause_Soft(30)
            i = i + 1
            If i > 20 Then
                Pause_Soft(205)
                mCommandInProgres = False
                Return
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Forwarders without flag handling read or write the card directly. Because Card is
    ''' late-bound, any of them raises a run-time error while Card is Nothing.
    ''' </summary>
    Public ReadOnly Property FTDIDeviceName() As String
        Get
            Return Card.ftdiDeviceName
        End Get
    End Property

    Public ReadOnly Property CardType() As TCardTypes
        Get
            Return Card.CardType
        End Get
    End Property

    ''' <summary>
    ''' Default property, so an instance can be indexed directly by input role to read or set that
    ''' input's state.
    ''' </summary>
    Default Public Property Inp(ByVal i As TInpRole) As CheckState
        Get
            Return Card.inp(i)
        End Get
        Set(ByVal value As CheckState)
            Card.Inp(i) = value
        End Set
    End Property

    Public Property Out(ByVal i As TOutRole) As CheckState
        Get
            Return Card.out(i)
        End Get
        Set(ByVal value As CheckState)
            Card.Out(i) = value
        End Set
    End Property

    Public Property InputName(ByVal i As TInpRole) As String
        Get
            Return Card.InputName(i)
        End Get
        Set(ByVal value As String)
            Card.InputName(i) = value
        End Set
    End Property

    Public Property OutputName(ByVal i As TOutRole) As String
        Get
            Return Card.OutputName(i)
        End Get
        Set(ByVal value As String)
            Card.OutputName(i) = value
        End Set
    End Property

    Public Property InpRole(ByVal i As TInpRole) As TInpRole
        Get
            Return Card.InpRole(i)
        End Get
        Set(ByVal value As TInpRole)
            Card.InpRole(i) = value
        End Set
    End Property

    Public Property OutRole(ByVal i As TOutRole) As TOutRole
        Get
            Return Card.OutRole(i)
        End Get
        Set(ByVal value As TOutRole)
            Card.OutRole(i) = value
        End Set
    End Property

    Public ReadOnly Property CardName()
        Get
            Return Card.CardName()
        End Get
    End Property

    ''' <summary>
    ''' Card must already have been created by Card_Select. This method recreates the Weather
    ''' object, clears the error label, and opens the card before it derives the rotate limits.
    ''' </summary>
    Function CardOpen(ByVal Card_Type As TCardTypes) As Integer
        myDome.m_Weather = New Weather
        myDome.MiveViaMainForm.S_Label_Error.Text = ""
        Dim Res As Integer = Card.CardOpen
        ' Converts the range bounds from degrees to encoder counts by dividing by the degrees per
        ' count. With 720 counts per 360 degrees a count is 0.5 degrees, so a From of 90 becomes
        ' 180 counts.
        RotateLimitFrom = My_CDbl(CStr(My.Settings.Def_Rotate_Range_From)) / (360 / My.Settings.Def_DomeAzCounterFor360)
        RotateLimitTo = My_CDbl(CStr(My.Settings.Def_Rotate_Range_To)) / (360 / My.Settings.Def_DomeAzCounterFor360)
        Max_Derotate_Angle = My.Settings.Def_Max_Derotate_Angle

        Return Res
    End Function

    ''' <summary>
    ''' Closes and releases the card only when one exists. The Weather object is dropped in both
    ''' cases, so a repeated call does nothing else.
    ''' </summary>
    Sub CardClose()
        If Card IsNot Nothing Then
            Card.CardClose()
            Card = Nothing
        End If

        myDome.m_Weather = Nothing
    End Sub


    Public ReadOnly Property CardStateTxt() As String
        Get
            Return Card.CardStateTxt
        End Get
    End Property

    Function CardCriticalErrors() As Boolean
        Return Card.CardCriticalErrors
    End Function


    ''' <summary>
    ''' Returns False when MiveViaUSB_cardExists_Top rejects Card, or when the card's own check
    ''' throws. Any other outcome is the card's answer.
    ''' </summary>
    Public ReadOnly Property CardExists() As Boolean
        Get
            Dim Result As Boolean = False
            Try
                If Not MiveViaUSB_cardExists_Top(Card) Then Return False
                Result = Card.CardExists
            Catch ex As Exception
                Result = False
            End Try
            Return Result
        End Get
    End Property


    ''' <summary>
    ''' Name access by raw Byte index instead of by role, forwarded unchanged to the card.
    ''' </summary>
    Public Property GetInputName(ByVal i As Byte) As String
        Get
            Return Card.GetInputName(i)
        End Get
        Set(ByVal value As String)
            Card.GetInputName(i) = value
        End Set
    End Property

    Public Property GetOutputName(ByVal i As Byte) As String
        Get
            Return Card.GetOutputName(i)
        End Get
        Set(ByVal value As String)
            Card.GetOutputName(i) = value
        End Set
    End Property

    Sub SetInpOutRolesAndNamesFromDefSettings()

        Card.SetInpOutRolesAndNamesFromDefSettings()

    End Sub


    Public Property CardState_Old() As Long
        Get
            Return Card.CardState_Old
        End Get
        Set(ByVal value As Long)
            Card.CardState_Old = value
        End Set
    End Property

    Dim mCardState As Long = 0

    ''' <summary>
    ''' Serialized read. Before fetching the new state it writes the value from the previous read
    ''' into CardState_Old, so CardState_Old holds what this wrapper last returned. On the first
    ''' call that value is 0, from mCardState's initial value.
    ''' </summary>
    Public ReadOnly Property CardState_Current() As Long
        Get


            WaitForCommandEnd()
            mCommandInProgres = True


            ' The order matters: the old state must be saved before mCardState is overwritten by
            ' the fresh reading.
            CardState_Old = mCardState
            mCardState = Card.CardState_Current

            Dim Res As Long = mCardState
            mCommandInProgres = False
            Return Res

        End Get
    End Property


    ''' <summary>
    ''' Commanded direction, as opposed to the relay state. DomeState combines the two.
    ''' </summary>
    Public Property DomeCommand() As TDomeState
        Get
            Return Card.DomeCommand
        End Get
        Set(ByVal value As TDomeState)
            Card.DomeCommand = value
        End Set
    End Property

    Public Property DomeCommandOld() As TDomeState
        Get
            Return Card.DomeCommandOld
        End Get
        Set(ByVal value As TDomeState)
            Card.DomeCommandOld = value
        End Set
    End Property


    ''' <summary>
    ''' Direction and mode values shared by DomeState, DomeRotate, Opisite_Direction and the
    ''' derotation checks. DomeUnknown is the fallback when nothing matches.
    ''' </summary>
    Enum TDomeState
        DomeUnknown = -1
        DomeStop = 0
        DomeRotateCCW = 1
        DomeRotateCW = 2
        DomeRotateTo = 3
        DomeFindHome = 4
        DomeOnStanBy = 5
    End Enum

    ''' <summary>
    ''' Each later test overrides the earlier ones. For example, a RotateTo command with the CW
    ''' relay checked gives DomeRotateCW, while a Stop command or the stop flag gives DomeStop
    ''' whatever the relays show.
    ''' </summary>
    Public ReadOnly Property DomeState() As TDomeState
        Get
            Dim Direction As TDomeState = TDomeState.DomeUnknown


            If Card.DomeCommand = TDomeState.DomeRotateTo Then Direction = TDomeState.DomeRotateTo
            If Card.DomeRotateCCW = CheckState.Checked Then Direction = TDomeState.DomeRotateCCW
            If Card.DomeRotateCW = CheckState.Checked Then Direction = TDomeState.DomeRotateCW
            If Card.DomeStop = CheckState.Checked Then Direction = TDomeState.DomeStop
            If Card.DomeCommand = TDomeState.DomeStop Then Direction = TDomeState.DomeStop
            ' Error number 112 takes precedence over every card flag and reports DomeOnStanBy.
            If myDome.CardError.ErrorNum = 112 Then Direction = TDomeState.DomeOnStanBy

            Return Direction
        End Get
    End Property

    Public ReadOnly Property DomeStateTxt() As String
        Get
            Dim State As Object = Card.DomeState
            Return Card.DomeStateTxt()
        End Get
    End Property

    ''' <summary>
    ''' Last direction sent by DomeRotate. It starts as DomeStop, so the first rotation in either
    ''' direction always triggers Delay_Dome_Stop_Interval.
    ''' </summary>
    Dim mDirection_Old As TDomeState = TDomeState.DomeStop

    Public Property DomeRotateCCW() As CheckState
        Get
            Dim Res As CheckState = Card.DomeRotateCCW
            Return Res
        End Get
        Set(ByVal value As CheckState)
            ' Same bracket as the other hardware setters: wait for the previous command, mark
            ' busy, write, then clear the flag.
            WaitForCommandEnd()
            mCommandInProgres = True
            Card.DomeRotateCCW = value
            mCommandInProgres = False

        End Set
    End Property

    Public Property DomeRotateCW() As CheckState
        Get
            Dim Res As CheckState = Card.DomeRotateCW
            Return Res
        End Get
        Set(ByVal value As CheckState)
            WaitForCommandEnd()
            mCommandInProgres = True
            Card.DomeRotateCW = value
            mCommandInProgres = False
        End Set
    End Property


    Public Property DomeStop() As CheckState
        Get
            Dim Res As CheckState = Card.DomeStop
            Return Res
        End Get
        Set(ByVal value As CheckState)
            WaitForCommandEnd()
            mCommandInProgres = True

            Card.DomeStop = value
            ' For the v10, v11 and v12 card types a dome stop also writes the same value to both
            ' shutter stop flags.
            If CardType = TCardTypes.stMiveViaUSBCard_v10 Or CardType = TCardTypes.stMiveViaUSBCard_v11 Or CardType = TCardTypes.stMiveViaUSBCard_v12 Then
                Card.Shutter_1_Stop = value
                Card.Shutter_2_Stop = value
            End If
            mCommandInProgres = False
        End Set
    End Property


    ''' <summary>
    ''' Turns a wanted travel in counts into the count to command, using Dome_Inertia_Table, where
    ''' entry i is the travel reached when i counts are commanded. It returns the largest i whose
    ''' travel does not exceed the wanted one. With the table {0,2,4,7,11}, a wanted 7 returns 3 and
    ''' a wanted 6 returns 2.
    ''' </summary>
    Private Function Calculate_DeltaAzCounter_From_Dome_Inertia_Table(ByVal Direction As TDomeState, ByVal DeltaAzCounter As Long) As UInt16

        ' Travels of 1 to 3 counts map straight to a command of 1, and 0 maps to 0, without
        ' consulting the table.
        If DeltaAzCounter = 0 Then Return 0
        If DeltaAzCounter = 1 Then Return 1
        If DeltaAzCounter = 2 Then Return 1
        If DeltaAzCounter = 3 Then Return 1

        Dim i As Long = -1
        Dim MaxV As Integer = 0
        Dim Zakres As Integer = 0
        Dim Delta As Long
        Dim MaxD As Integer = 0

        ' The scan stops at the last table index, or as soon as the entry read exceeds the wanted
        ' travel.
        Do While (i < Dome_Inertia_Table_MaxSteps - 1) And Zakres <= DeltaAzCounter
            i = i + 1

            Zakres = Dome_Inertia_Table(i)
            Delta = Zakres - i

            If Zakres > MaxV Then
                MaxV = i
            End If
            If MaxD < Delta Then
                MaxD = Delta
            End If

            ' An exact match returns its index. The first entry past the wanted travel returns the
            ' previous index, so the dome stops short rather than overshooting.
            If Zakres = DeltaAzCounter Then
                Return i
            End If

            If Zakres > DeltaAzCounter Then
                Return i - 1
            End If

        Loop

        ' When the whole table is below the wanted travel, the largest overshoot seen (entry minus
        ' index) is subtracted. With {0,2,4,7,11} and a wanted 20, the largest overshoot is 7, so
        ' the result is 13.
        If DeltaAzCounter > MaxV Then
            Return DeltaAzCounter - MaxD
        Else
        End If

        ' This point is reached only when the table was exhausted without passing the wanted
        ' travel and the second test did not apply. The user is told, and the uncompensated travel
        ' is returned.
        MsgBox("There is the problem with Calculate_DeltaAzCounter_From_Dome_Inertia_Table")

        Return DeltaAzCounter
    End Function

    ''' <summary>
    ''' Starts a rotation of DeltaAzCounter counts in Direction, corrected for coasting. It is
    ''' serialized with the busy flag, and Direction is remembered in mDirection_Old for the next
    ''' call.
    ''' </summary>
    Public Sub DomeRotate(ByVal Direction As CardIo.TDomeState, ByVal DeltaAzCounter As Long)

        Dim l_DeltaAzCounter As UInt16 = 0

        WaitForCommandEnd()
        mCommandInProgres = True

        ' A stop request or zero travel sends nothing to the card. The flag is still cleared
        ' before leaving.
        If Direction = TDomeState.DomeStop Or DeltaAzCounter = 0 Then
            mCommandInProgres = False
            Exit Sub
        End If

        ' Clamps the travel to the 0..65535 range of the UInt16 count the card takes.
        If DeltaAzCounter > 65535 Then DeltaAzCounter = 65535
        If DeltaAzCounter < 0 Then DeltaAzCounter = 0


        DeltaAzCounter = Convert.ToUInt16(DeltaAzCounter)

        ' A direction change waits through Delay_Dome_Stop_Interval before the motor is driven the
        ' other way.
        If mDirection_Old <> Direction Then
            Delay_Dome_Stop_Interval()
        End If


        ' With a calibrated table the table decides the correction. Otherwise the single
        ' Def_DomeInertia setting is used.
        If Dome_Inertia_Table_Exists Then
            l_DeltaAzCounter = Calculate_DeltaAzCounter_From_Dome_Inertia_Table(Direction, DeltaAzCounter)
        Else
            Dim DomeInertia As String = My.Settings.Def_DomeInertia
            ' Short moves up to 25 counts are sent unchanged, moves of 26 to 65 lose half the
            ' inertia, and longer moves lose all of it, with 0 as the floor. With inertia 10,
            ' moves of 20, 40 and 100 become 20, 35 and 90. Math.Round rounds half to even, so an
            ' inertia of 5 subtracts 2.
            Select Case DeltaAzCounter
                Case 0 To 25
                    l_DeltaAzCounter = DeltaAzCounter
                Case 26 To 65
                    l_DeltaAzCounter = Max(0.0, DeltaAzCounter - Round(CDbl(DomeInertia) / 2))
                Case Else
                    l_DeltaAzCounter = Max(0.0, DeltaAzCounter - CDbl(DomeInertia))
            End Select
        End If


        If l_DeltaAzCounter < 0 Then l_DeltaAzCounter = 0

        ' Inertia calibration and the simulator get the raw travel and no pause. Real runs get the
        ' corrected travel followed by Pause_Soft(1000).
        If myDome.Mode = TAction.Dome_Calibrate_Motor_Inertia Or CardType = TCardTypes.stMiveViaUSBCard_Simulator Then
            Card.DomeRotate(Direction, DeltaAzCounter)
        Else
            Card.DomeRotate(Direction, l_DeltaAzCounter)
            Pause_Soft(1000)
        End If
        mDirection_Old = Direction

        mCommandInProgres = False

    End Sub


    Public Property Shutter_1_Command() As TShutterState
        Get
            ' Reports ShutterUnknown when MiveViaUSB_cardExists_Top rejects Card, instead of
            ' calling into it.
            If MiveViaUSB_cardExists_Top(Card) Then
                Return Card.Shutter_1_Command
            Else
                Return TShutterState.ShutterUnknown
            End If
        End Get
        Set(ByVal value As TShutterState)
            Card.Shutter_1_Command = value
        End Set

    End Property

    Public Property Shutter_1_CommandOld() As TShutterState
        Get
            Return Card.Shutter_1_CommandOld
        End Get
        Set(ByVal value As TShutterState)
            Card.Shutter_1_CommandOld = value
        End Set
    End Property


    ''' <summary>
    ''' Shutter states used by both shutters. ShutterStop means halted with the position unknown
    ''' until the counters are checked.
    ''' </summary>
    Enum TShutterState
        ShutterUnknown = -1
        ShutterStop = 0
        ShutterIsOpening = 1
        ShutterIsClosing = 2
        ShutterIsOpen = 3
        ShutterIsClose = 4
    End Enum

    ''' <summary>
    ''' Reading this property can write to the card. It aligns the shutter counter with the reported
    ''' state and turns a plain stop into open or closed when the counter sits at an end.
    ''' </summary>
    Public Property Shutter_1_State() As TShutterState
        Get
            Dim r As TShutterState = Card.Shutter_1_State

            ' A closed shutter resets the counter to 0, and an open one sets it to
            ' Shutter_1_Counter_MaxValue. Each of these writes waits on the busy flag.
            If r = TShutterState.ShutterIsClose And Not (Shutter_1_Counter_Get = 0) Then
                Shutter_1_Counter_Set(0)
            End If

            If r = TShutterState.ShutterIsOpen And Shutter_1_Counter_Get <> Card.Shutter_1_Counter_MaxValue Then
                Shutter_1_Counter_Set(Card.Shutter_1_Counter_MaxValue)
            End If

            ' A stopped shutter at a counter end is reported by position. With a maximum of 500, a
            ' stop at 500 reads as ShutterIsOpen and a stop at 0 as ShutterIsClose.
            If r = TShutterState.ShutterStop Then
                If Shutter_1_Counter_Get = 0 Then r = TShutterState.ShutterIsClose
                If Shutter_1_Counter_Get = Card.Shutter_1_Counter_MaxValue Then r = TShutterState.ShutterIsOpen
            End If
            Return r
        End Get
        Set(ByVal value As TShutterState)
            ' Only the v09 and simulator card types accept a state written from outside. For any
            ' other type the assignment is ignored.
            If Card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v09 Or Card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_Simulator Then
                Card.Shutter_1_State = value
            End If
        End Set
    End Property


    Public ReadOnly Property Shutter_1_StateTxt() As String
        Get
            Return Card.Shutter_1_StateTxt
        End Get

    End Property


    ''' <summary>
    ''' Each shutter command setter is serialized, while its getter reads the card without waiting.
    ''' </summary>
    Public Property Shutter_1_Open() As CheckState
        Get
            Return Card.Shutter_1_Open
        End Get
        Set(ByVal value As CheckState)
            WaitForCommandEnd()
            mCommandInProgres = True
            Card.Shutter_1_Open = value
            mCommandInProgres = False

        End Set

    End Property

    Public Property Shutter_1_Close() As CheckState
        Get
            Return Card.Shutter_1_Close
        End Get
        Set(ByVal value As CheckState)
            WaitForCommandEnd()
            mCommandInProgres = True
            Card.Shutter_1_Close = value
            mCommandInProgres = False

        End Set
    End Property

    Public Property Shutter_1_Stop() As CheckState
        Get
            Return Card.Shutter_1_Stop
        End Get
        Set(ByVal value As CheckState)

            WaitForCommandEnd()
            mCommandInProgres = True
            Card.Shutter_1_Stop = value
            mCommandInProgres = False

        End Set
    End Property


    ''' <summary>
    ''' Unlike Shutter_1_Command, this reads the card without the existence check, so Card must be
    ''' set.
    ''' </summary>
    Public Property Shutter_2_Command() As TShutterState
        Get
            Return Card.Shutter_2_Command
        End Get
        Set(ByVal value As TShutterState)
            Card.Shutter_2_Command = value
        End Set

    End Property

    Public Property Shutter_2_CommandOld() As TShutterState
        Get
            Return Card.Shutter_2_CommandOld
        End Get
        Set(ByVal value As TShutterState)
            Card.Shutter_2_CommandOld = value
        End Set
    End Property

    ''' <summary>
    ''' Same reconciliation as Shutter_1_State, applied to the second shutter's counter and maximum.
    ''' </summary>
    Public Property Shutter_2_State() As TShutterState
        Get
            Dim r As TShutterState = Card.Shutter_2_State

            If r = TShutterState.ShutterIsClose And Not (Shutter_2_Counter_Get = 0) Then
                Shutter_2_Counter_Set(0)
            End If

            If r = TShutterState.ShutterIsOpen And Shutter_2_Counter_Get <> Card.Shutter_2_Counter_MaxValue Then
                Shutter_2_Counter_Set(Card.Shutter_2_Counter_MaxValue)
            End If

            If r = TShutterState.ShutterStop Then
                If Shutter_2_Counter_Get = 0 Then r = TShutterState.ShutterIsClose
                If Shutter_2_Counter_Get = Card.Shutter_2_Counter_MaxValue Then r = TShutterState.ShutterIsOpen
            End If

            Return r
        End Get
        Set(ByVal value As TShutterState)
            If Card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v09 Or Card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_Simulator Then
                Card.Shutter_2_State = value
            End If
        End Set
    End Property

    Public ReadOnly Property Shutter_2_StateTxt() As String
        Get
            Return Card.Shutter_2_StateTxt
        End Get
    End Property


    Public Property Shutter_2_Open() As CheckState
        Get
            Return Card.Shutter_2_Open
        End Get
        Set(ByVal value As CheckState)
            WaitForCommandEnd()
            mCommandInProgres = True
            Card.Shutter_2_Open = value
            mCommandInProgres = False

        End Set

    End Property

    Public Property Shutter_2_Close() As CheckState
        Get
            Return Card.Shutter_2_Close
        End Get
        Set(ByVal value As CheckState)
            WaitForCommandEnd()
            mCommandInProgres = True
            Card.Shutter_2_Close = value
            mCommandInProgres = False

        End Set
    End Property

    Public Property Shutter_2_Stop() As CheckState
        Get
            Return Card.Shutter_2_Stop
        End Get
        Set(ByVal value As CheckState)

            WaitForCommandEnd()
            mCommandInProgres = True
            Card.Shutter_2_Stop = value
            mCommandInProgres = False

        End Set
    End Property


    ''' <summary>
    ''' Turns the ASCOM DeviceInterface shutter state into display text. Any value not listed keeps
    ''' "Shutter Unknown".
    ''' </summary>
    Public Function ShutterStateTXT(ByVal Shutter_State As DeviceInterface.ShutterState) As String
        Dim Result As String = "Shutter Unknown"
        Select Case Shutter_State
            Case DeviceInterface.ShutterState.shutterClosed
                Result = "Closed"
            Case DeviceInterface.ShutterState.shutterOpen
                Result = "Open"
            Case DeviceInterface.ShutterState.shutterOpening
                Result = "Opening"
            Case DeviceInterface.ShutterState.shutterClosing
                Result = "Closing"
            Case DeviceInterface.ShutterState.shutterError
                Result = "Error"
            Case Else
        End Select
        Return Result
    End Function


    ''' <summary>
    ''' The relay properties that follow share one pattern: the getter reads the card and the setter
    ''' runs inside the busy-flag bracket.
    ''' </summary>
    Public Property TelescopeOnOff() As CheckState
        Get
            Return Card.TelescopeOnOff
        End Get
        Set(ByVal value As CheckState)
            WaitForCommandEnd()
            mCommandInProgres = True
            Card.TelescopeOnOff = value
            mCommandInProgres = False

        End Set
    End Property

    Public Property CCDOnOff() As CheckState
        Get
            Return Card.CCDOnOff
        End Get
        Set(ByVal value As CheckState)
            WaitForCommandEnd()
            mCommandInProgres = True
            Card.CCDOnOff = value
            mCommandInProgres = False

        End Set
    End Property

    Public Property LightOnOff() As CheckState
        Get
            Return Card.LightOnOff
        End Get
        Set(ByVal value As CheckState)

            WaitForCommandEnd()
            mCommandInProgres = True
            Card.LightOnOff = value
            mCommandInProgres = False

        End Set
    End Property


    Public Property FanOnOff() As CheckState
        Get
            Return Card.FanOnOff
        End Get
        Set(ByVal value As CheckState)
            WaitForCommandEnd()
            mCommandInProgres = True
            Card.FanOnOff = value
            mCommandInProgres = False

        End Set
    End Property


    Public Property REL1_OnOff() As CheckState
        Get
            Return Card.REL1_OnOff
        End Get
        Set(ByVal value As CheckState)
            WaitForCommandEnd()
            mCommandInProgres = True
            Card.REL1_OnOff = value
            mCommandInProgres = False

        End Set
    End Property


    Public Property REL2_OnOff() As CheckState
        Get
            Return Card.REL2_OnOff
        End Get
        Set(ByVal value As CheckState)
            WaitForCommandEnd()
            mCommandInProgres = True
            Card.REL2_OnOff = value
            mCommandInProgres = False

        End Set
    End Property

    Public Property REL3_OnOff() As CheckState
        Get
            Return Card.REL3_OnOff
        End Get
        Set(ByVal value As CheckState)
            WaitForCommandEnd()
            mCommandInProgres = True
            Card.REL3_OnOff = value
            mCommandInProgres = False

        End Set
    End Property

    Public Property REL4_OnOff() As CheckState
        Get
            Return Card.REL4_OnOff
        End Get
        Set(ByVal value As CheckState)
            WaitForCommandEnd()
            mCommandInProgres = True
            Card.REL4_OnOff = value
            mCommandInProgres = False

        End Set
    End Property

    Public Property Shift() As CheckState
        Get
            Return Card.Shift
        End Get
        Set(ByVal value As CheckState)
            WaitForCommandEnd()
            mCommandInProgres = True
            Card.Shift = value
            mCommandInProgres = False

        End Set
    End Property

    Public Property ScopeSync() As CheckState
        Get
            Return Card.ScopeSync
        End Get
        Set(ByVal value As CheckState)
            ' Sends to the card and logs only when the value differs from the card's current one.
            ' Assigning the same value again neither touches the card nor adds a log entry.
            If value <> Card.ScopeSync Then
                WaitForCommandEnd()
                mCommandInProgres = True
                Card.ScopeSync = value
                mCommandInProgres = False

                If value = CheckState.Checked Then myDome.log.AddToLog(TAction.Dome_SyncWithScope_On, myDome.DomeAzCounter, "Scope Sync On")
                If value = CheckState.Unchecked Then myDome.log.AddToLog(TAction.Dome_SyncWithScope_Off, myDome.DomeAzCounter, "Scope Sync Off")
            End If
        End Set
    End Property

    Public Property WindSync() As CheckState
        Get
            Return Card.WindSync
        End Get
        Set(ByVal value As CheckState)
            If value <> Card.WindSync Then
                WaitForCommandEnd()
                mCommandInProgres = True
                Card.WindSync = value
                mCommandInProgres = False

                ' The log entry records the action code and the dome azimuth counter at the moment
                ' of the change.
                If value = CheckState.Checked Then myDome.log.AddToLog(TAction.Dome_SyncWithWind_On, myDome.DomeAzCounter, "Wind Sync On")
                If value = CheckState.Unchecked Then myDome.log.AddToLog(TAction.Dome_SyncWithWind_Off, myDome.DomeAzCounter, "Wind Sync Off")
            End If
        End Set
    End Property


    Public Property WeatherProtect() As CheckState
        Get
            Return Card.WeatherProtect
        End Get
        Set(ByVal value As CheckState)
            If value <> Card.WeatherProtect Then
                WaitForCommandEnd()
                mCommandInProgres = True
                Card.WeatherProtect = value
                mCommandInProgres = False

                If value = CheckState.Checked Then myDome.log.AddToLog(TAction.Dome_Weather_Protect_On, myDome.DomeAzCounter, "Weather Protect On")
                If value = CheckState.Unchecked Then myDome.log.AddToLog(TAction.Dome_Weather_Protect_Off, myDome.DomeAzCounter, "Weather Protect Off")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Kept only in this object. TrackSky never reaches the card; it is logged on each change, like
    ''' the sync properties.
    ''' </summary>
    Dim m_TrackSky As CheckState = CheckState.Unchecked

    Public Property TrackSky() As CheckState
        Get
            Return m_TrackSky
        End Get
        Set(ByVal value As CheckState)
            If value <> m_TrackSky Then
                m_TrackSky = value

                If value = CheckState.Checked Then myDome.log.AddToLog(TAction.Dome_SyncWithSky_On, myDome.DomeAzCounter, "Sky Sync On")
                If value = CheckState.Unchecked Then myDome.log.AddToLog(TAction.Dome_SyncWithSky_Off, myDome.DomeAzCounter, "Sky Sync Off")

            End If
        End Set
    End Property


    ''' <summary>
    ''' Calls the card without waiting on the busy flag, then clears the flag. Errors from the card
    ''' are ignored through On Error Resume Next.
    ''' </summary>
    Public Sub CardSetCounterDebounceTime_Sensors(ByVal DebounceTime As Integer)
        On Error Resume Next
        Card.CardSetDebounceTime_Sensors(DebounceTime)
        mCommandInProgres = False
    End Sub


    Public Sub CardSetCounterDebounceTime_Counter(ByVal DebounceTime As Integer)
        On Error Resume Next
        Card.CardSetDebounceTime_Counter(DebounceTime)
        mCommandInProgres = False
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, a failing card call still reaches the line that clears the busy
    ''' flag.
    ''' </summary>
    Public Sub CardClearAllDigital()
        On Error Resume Next

        WaitForCommandEnd()
        mCommandInProgres = True
        Card.CardClearAllDigital()
        mCommandInProgres = False

    End Sub

    Public Sub CardSetDigitalChannel(ByVal Channel As TOutRole)
        On Error Resume Next
        WaitForCommandEnd()
        mCommandInProgres = True
        Card.CardSetDigitalChannel(Channel)
        mCommandInProgres = False

    End Sub

    Public Sub CardClearDigitalChannel(ByVal Channel As TOutRole)
        On Error Resume Next
        WaitForCommandEnd()
        mCommandInProgres = True
        Card.CardClearDigitalChannel(Channel)
        mCommandInProgres = False

    End Sub

    ''' <summary>
    ''' Sets one output role to a given CheckState in a single card call, rather than by separate
    ''' set and clear calls.
    ''' </summary>
    Public Sub setStateOutDigitalChannel(ByVal Channel As TOutRole, ByVal state As CheckState)
        On Error Resume Next
        WaitForCommandEnd()
        mCommandInProgres = True
        Card.setStateOutDigitalChannel(Channel, state)
        mCommandInProgres = False

    End Sub

    Public Sub CardResetCounter(ByVal CounterNr As Integer)
        On Error Resume Next
        WaitForCommandEnd()
        mCommandInProgres = True
        Card.CardResetCounter(CounterNr)
        mCommandInProgres = False
    End Sub


    ''' <summary>
    ''' Returns the counter reading. Because of On Error Resume Next, a failing read leaves the
    ''' function's default of 0 as the result and still clears the flag.
    ''' </summary>
    Function CardReadCounter(ByVal CounterNr As Integer, ByVal direction As TDomeState) As Integer
        On Error Resume Next

        WaitForCommandEnd()
        mCommandInProgres = True
        ' When st_ReadExtCounter is set on real hardware, the card's rotate counter is read and
        ' CounterNr and direction do not take part. The simulator always goes through
        ' CardReadCounter.
        If st_ReadExtCounter Then
            If CardType = TCardTypes.stMiveViaUSBCard_Simulator Then
                CardReadCounter = Card.CardReadCounter(CounterNr, direction)
            Else
                CardReadCounter = Card.CardRotateCounter_Read
            End If
        Else
            CardReadCounter = Card.CardReadCounter(CounterNr, direction)
        End If
        mCommandInProgres = False
    End Function


    Public Property OnOffAllState() As CheckState
        Get
            Return Card.OnOffAllState
        End Get
        Set(ByVal value As CheckState)
            Card.OnOffAllState = value
        End Set
    End Property

    ''' <summary>
    ''' The firmware queries are serialized, since they talk to the card. CardVersionDll below is
    ''' not.
    ''' </summary>
    Public ReadOnly Property CardVersionFirmware() As String
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            Dim Ver As String = Card.CardVersionFirmware

            mCommandInProgres = False
            Return Ver
        End Get
    End Property

    Public ReadOnly Property CardVersionFirmwareRotary() As String
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            Dim Ver As String = Card.CardVersionFirmwareRotary

            mCommandInProgres = False
            Return Ver
        End Get
    End Property

    Public ReadOnly Property CardVersionDll() As String
        Get
            Return Card.CardVersionDll
        End Get
    End Property

    ''' <summary>
    ''' Does nothing when no card is selected.
    ''' </summary>
    Sub RestartUSBPort()
        If Card IsNot Nothing Then Card.RestartUSBPort()
    End Sub

    Sub Thermostats_Set_Settings_In_Card()
        WaitForCommandEnd()
        mCommandInProgres = True
        Card.Thermostats_Set_Settings_In_Card()
        mCommandInProgres = False
    End Sub

    Sub FindHome()
        WaitForCommandEnd()
        mCommandInProgres = True
        Card.FindHome()
        mCommandInProgres = False
    End Sub


    ''' <summary>
    ''' Any assigned value resets the card's count to 0, and only when a card exists. The getter
    ''' returns the card's count.
    ''' </summary>
    Public Property Shutter_AutoClose_Events() As Integer
        Get
            Return Card.Shutter_AutoClose_Events
        End Get
        Set(ByVal value As Integer)
            WaitForCommandEnd()
            mCommandInProgres = True

            If Card IsNot Nothing Then
                Card.Shutter_AutoClose_Events = 0
            End If
            mCommandInProgres = False
        End Set
    End Property


    Public Property SavePosition As Boolean
        Get
            Return Card.SavePosition
        End Get
        Set(ByVal value As Boolean)
            WaitForCommandEnd()
            mCommandInProgres = True
            If value Then
                Card.SavePosition = True
            Else
                Card.SavePosition = False
            End If

            mCommandInProgres = False
        End Set
    End Property

    ''' <summary>
    ''' Serialized azimuth counter read. CardRotateCounter_Get below reads without waiting, and
    ''' CardRotateCounter_Read waits.
    ''' </summary>
    Public ReadOnly Property CounterAz() As Long
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            Dim res As Long = Card.CounterAz

            mCommandInProgres = False
            Return res
        End Get

    End Property


    Public ReadOnly Property CardRotateCounter_Get() As Long
        Get
            Dim res As Long = Card.CardRotateCounter_Get
            Return res
        End Get

    End Property

    Sub CardRotateCounter_Reset()
        WaitForCommandEnd()
        mCommandInProgres = True
        Card.CardRotateCounter_Reset()
        mCommandInProgres = False
    End Sub


    Public ReadOnly Property CardRotateCounter_Read() As Object
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            Dim res = Card.CardRotateCounter_Read
            mCommandInProgres = False
            Return res
        End Get
    End Property


    ''' <summary>
    ''' Queries the card and stores the answer in mPowerOnOff, which Power_OnOff_Get returns later.
    ''' Errors are skipped through On Error Resume Next.
    ''' </summary>
    Public Function PowerOnOff_Read() As CheckState
        On Error Resume Next

        WaitForCommandEnd()
        mCommandInProgres = True

        mPowerOnOff = Card.PowerOnOff
        Dim Res = mPowerOnOff

        mCommandInProgres = False

        Return Res
    End Function


    ''' <summary>
    ''' Returns the last value read, starting as Checked before any read.
    ''' </summary>
    Public Function Power_OnOff_Get() As CheckState
        Return mPowerOnOff
    End Function

    Dim mPowerOnOff As CheckState = CheckState.Checked

    ''' <summary>
    ''' Writes the card without updating mPowerOnOff, so Power_OnOff_Get keeps the last read until
    ''' PowerOnOff_Read runs again. The argument is returned unchanged.
    ''' </summary>
    Public Function Power_OnOff_Set(value As CheckState)
        WaitForCommandEnd()
        mCommandInProgres = True
        Card.PowerOnOff = value
        mCommandInProgres = False
        Return value
    End Function


    ''' <summary>
    ''' The get and the set both take the busy flag, since both talk to the card.
    ''' </summary>
    Public Property Shutter_Power_OnlyAtHomePosition() As Boolean
        Get
            WaitForCommandEnd()
            mCommandInProgres = True

            Dim Res As Boolean = Card.Shutter_Power_OnlyAtHomePosition

            mCommandInProgres = False
            Return Res
        End Get
        Set(ByVal value As Boolean)
            WaitForCommandEnd()
            mCommandInProgres = True

            Card.Shutter_Power_OnlyAtHomePosition = value
            mCommandInProgres = False
        End Set
    End Property

    ''' <summary>
    ''' Forwarded only when the Def_Card_Restart_After_USB_Connection_Lost setting is on. Card
    ''' errors are ignored.
    ''' </summary>
    Public Sub SafeCommunication_Start()
        On Error Resume Next
        If My.Settings.Def_Card_Restart_After_USB_Connection_Lost Then
            Card.SafeCommunication_Start()
        End If
    End Sub

    Public Sub SafeCommunication_Stop()
        On Error Resume Next
        Card.SafeCommunication_Stop()
    End Sub

    ''' <summary>
    ''' Only the v201 card type is asked. Every other type returns False.
    ''' </summary>
    Public ReadOnly Property IsFullSystemCalReq As Boolean
        Get
            If CardType = TCardTypes.stMiveViaUSBCard_v201 Or CardType = TCardTypes.stMiveViaUSBCard_v201 Then
                Return Card.IsFullSystemCalReq
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Lower rotate limit in encoder counts, filled by CardOpen from the degree setting.
    ''' </summary>
    Dim s_RotateLimitFrom As Int64 = 0

    Property RotateLimitFrom() As Int64
        Get
            Return s_RotateLimitFrom
        End Get
        Set(ByVal value As Int64)
            s_RotateLimitFrom = value
        End Set
    End Property

    Dim s_RotateLimitTo As Int64 = 0

    Property RotateLimitTo() As Int64
        Get
            Return s_RotateLimitTo
        End Get
        Set(ByVal value As Int64)
            s_RotateLimitTo = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True when the derotation counter has gone past Max_Derotate_Counter (only when that
    ''' limit is positive), or when Az lies outside the configured rotate range. With no range set
    ''' it returns False.
    ''' </summary>
    Function DomeAz_OutOff_Limits(ByVal Az As Double, ByVal RotateCounter As Long) As Boolean
        DomeAz_OutOff_Limits = False

        ' A zero Max_Derotate_Counter disables the derotation test.
        If Math.Abs(RotateCounter) > Max_Derotate_Counter And Max_Derotate_Counter > 0 Then
            Return True
        Else

            If Not (RotateRange_Value_Sets()) Then Exit Function

            If Rotate_Range_From < Rotate_Range_To Then DomeAz_OutOff_Limits = (Not (myDome.InRange(Rotate_Range_From, Rotate_Range_To, Az)))
            ' A range whose From is larger than its To wraps through north. For From 300 and To
            ' 60, the allowed arcs are 300..360 and 0..60, so 10 is allowed and 200 is out of
            ' limits. When From equals To, neither test runs and the result is False.
            If Rotate_Range_From > Rotate_Range_To Then DomeAz_OutOff_Limits = (Not (myDome.InRange(Rotate_Range_From, 360, Az) Or myDome.InRange(0, Rotate_Range_To, Az)))
        End If
    End Function

    ''' <summary>
    ''' Rotate range bounds in degrees, read from settings when the object is created.
    ''' </summary>
    Public Rotate_Range_From As Double = My.Settings.Def_Rotate_Range_From
    Public Rotate_Range_To As Double = My.Settings.Def_Rotate_Range_To

    ''' <summary>
    ''' Absolute derotation limit in degrees. CardOpen later reassigns it from the setting without
    ''' Abs.
    ''' </summary>
    Public Max_Derotate_Angle = Abs(My.Settings.Def_Max_Derotate_Angle)
    ''' <summary>
    ''' The same limit in counts, computed once at creation. With 1000 counts per turn, a count is
    ''' 0.36 degrees, so 540 degrees becomes 1500 counts.
    ''' </summary>
    Public Max_Derotate_Counter = Round(Abs(My.Settings.Def_Max_Derotate_Angle / (360 / My.Settings.Def_DomeAzCounterFor360)))

    Public DomeAzCounterFor360 = My.Settings.Def_DomeAzCounterFor360
    Dim DomeAzCounter_Max = My.Settings.Def_DomeAzCounter_Max
    Dim DomeAzCounter_Min = My.Settings.Def_DomeAzCounter_Min

    ''' <summary>
    ''' Swaps CW and CCW. Any other state is returned unchanged.
    ''' </summary>
    Function Opisite_Direction(ByVal direction As TDomeState) As TDomeState
        Dim Res As TDomeState = direction
        Select Case direction
            Case TDomeState.DomeRotateCCW
                Res = TDomeState.DomeRotateCW
            Case TDomeState.DomeRotateCW
                Res = TDomeState.DomeRotateCCW
        End Select

        Opisite_Direction = Res
    End Function


    ''' <summary>
    ''' Counts needed to reach GoToAz from Az in the given direction, without a shortest-path
    ''' choice. Any direction other than CW or CCW leaves the angle at 0.
    ''' </summary>
    Function Delta_Az_Counter_Precise(ByVal Az As Double, ByVal GoToAz As Double, ByVal direction As TDomeState) As Long
        Dim Dome_Az As Double = Az

        Dim l_Dome_Way As Double = GoToAz - Dome_Az
        ' Wraps the difference into 0..360 as the clockwise distance. From 350 to 10, the
        ' difference of -340 becomes 20.
        If l_Dome_Way < 0 Then l_Dome_Way = 360 + l_Dome_Way

        Dim l_Derotating_Angle As Double = 0
        If direction = TDomeState.DomeRotateCW Then l_Derotating_Angle = l_Dome_Way
        ' Counter-clockwise travel is the rest of the circle: 340 degrees in the 350-to-10
        ' example.
        If direction = TDomeState.DomeRotateCCW Then l_Derotating_Angle = 360 - l_Dome_Way

        ' Degrees divided by degrees per count. With 720 counts per turn, 20 degrees gives 40
        ' counts. Assigning the result to Long rounds it to a whole count.
        Delta_Az_Counter_Precise = Abs(l_Derotating_Angle / (360 / My.Settings.Def_DomeAzCounterFor360))

        ' A result that InRange places within 0..1 becomes 1, so a move that gets this far asks
        ' for at least one count.
        If myDome.InRange(0, 1, Delta_Az_Counter_Precise) Then Delta_Az_Counter_Precise = 1
    End Function

    ''' <summary>
    ''' Treats angles equal within DomePositionComparePrecision as no move (0 counts), so the
    ''' 1-count minimum above applies only to real differences.
    ''' </summary>
    Function Delta_Az_Counter(ByVal Az As Double, ByVal GoToAz As Double, ByVal direction As TDomeState) As Long
        If myDome.AngleIsEqual(Az, GoToAz, CInt(myDome.DomePositionComparePrecision)) Then
            Delta_Az_Counter = 0
        Else
            Delta_Az_Counter = Delta_Az_Counter_Precise(Az, GoToAz, direction)
        End If
    End Function

    ''' <summary>
    ''' Predicts the derotation counter after the move and checks it against the limit.
    ''' </summary>
    Function Derotate_Angle_In_Range(ByVal Az As Double, ByVal GoToAz As Double, ByVal direction As TDomeState) As Boolean
        ' Result = True dome GoTo and derotate counter are OK
        ' Result = False dome GoTo is OK, but derotate counter is out of range

        If Max_Derotate_Angle = 0 Then Return True

        ' A stopped dome, or a stop request, cannot add derotation.
        If Me.DomeCommand = TDomeState.DomeStop Or direction = TDomeState.DomeStop Then Return True

        Dim Derotate_Counter_Delta As Long = Delta_Az_Counter(Az, GoToAz, direction)
        Dim DomeRotateCounter_After_Delta As Integer = 0


        ' A CCW move adds to the rotate counter and a CW move subtracts from it.
        Select Case direction
            Case TDomeState.DomeRotateCCW
                DomeRotateCounter_After_Delta = myDome.DomeRotateCounter + Derotate_Counter_Delta
            Case TDomeState.DomeRotateCW
                DomeRotateCounter_After_Delta = myDome.DomeRotateCounter - Derotate_Counter_Delta
        End Select

        ' The window is widened by one count on each side. With a limit of 100, a counter of 90
        ' and a CCW move of 15, the result is 105, which is outside -101..101, so the method
        ' returns False.
        Return myDome.InRange(-Max_Derotate_Counter - 1, Max_Derotate_Counter + 1, DomeRotateCounter_After_Delta) Or Max_Derotate_Angle = 0

    End Function


    ''' <summary>
    ''' Result of the last GoToAz_Cross_From_To_Limits call, returned by GoToAz_In_Range. It starts
    ''' as True.
    ''' </summary>
    Dim m_GoToAz_In_Range As Boolean = True

    ''' <summary>
    ''' Chooses the direction and travel to GoToAz without crossing the forbidden arc outside the
    ''' rotate range. It returns True only when the target lies outside the range. In that case
    ''' direction stays DomeStop, the travel is 0 and m_GoToAz_In_Range is False. Otherwise it
    ''' returns False with the path filled in.
    ''' </summary>
    Function GoToAz_Cross_From_To_Limits(ByVal Az As Double,
                                         ByVal GoToAz As Double,
                                         ByRef direction As TDomeState,
                                         ByRef Dome_Way_Angle As Double,
                                         ByRef Dome_Way_Counter As Long) As Boolean ' Calculate direction

        Dim Dome_Az As Double
        Dim l_Dome_Way As Double
        Dim Dome_Way_Dist As Double
        Dim GoToAzFrom_As As Double
        Dim GoToAzTo_As As Double


        ' While the dome is commanded to stop, it returns at once, and the ByRef results and
        ' m_GoToAz_In_Range keep their previous values.
        If DomeCommand = TDomeState.DomeStop Then Return False

        GoToAz_Cross_From_To_Limits = True

        direction = TDomeState.DomeStop
        Dome_Way_Angle = 0
        Dome_Way_Counter = 0
        m_GoToAz_In_Range = False

        Dim l_Rotate_Range_From As Double = Rotate_Range_From
        ' Shifts all angles so the range starts at 0 degrees, wrapping negatives into 0..360. The
        ' allowed arc is then 0..GoToAzTo_As.
        Dome_Az = Az - Rotate_Range_From
        GoToAzFrom_As = GoToAz - Rotate_Range_From
        GoToAzTo_As = Rotate_Range_To - Rotate_Range_From

        If Dome_Az < 0 Then Dome_Az = 360 + Dome_Az
        If GoToAzFrom_As < 0 Then GoToAzFrom_As = 360 + GoToAzFrom_As
        If GoToAzTo_As < 0 Then GoToAzTo_As = 360 + GoToAzTo_As


        ' Starts from the shortest way: CW if the target is at a larger azimuth, otherwise CCW.
        l_Dome_Way = GoToAz - Az

        If l_Dome_Way > 0 Then
            direction = TDomeState.DomeRotateCW
        Else
            direction = TDomeState.DomeRotateCCW
        End If

        ' A way of 180 degrees or more is replaced by the other way around, in the opposite
        ' direction. From 340 to 20, the raw way of -320 becomes 40 degrees CW.
        If Abs(l_Dome_Way) >= 180 Then
            l_Dome_Way = 360 - Abs(l_Dome_Way)
            direction = Opisite_Direction(direction)
        Else
        End If


        l_Dome_Way = Abs(l_Dome_Way)
        Dome_Way_Dist = 360 - l_Dome_Way

        ' Equal bounds mean no rotate range, so the shortest way is used as is.
        If Rotate_Range_To = Rotate_Range_From Then
            Dome_Way_Angle = l_Dome_Way
            Dome_Way_Counter = Dome_Way_Angle / (360 / My.Settings.Def_DomeAzCounterFor360)
            m_GoToAz_In_Range = True
            Return False
        End If


        ' The shifted target lies beyond the end of the allowed arc, so no path is valid.
        If GoToAzFrom_As > GoToAzTo_As Then
            Return True
        End If


        Dim Result As Boolean = True

        Dim Cross1 As Boolean
        Dim Cross2 As Boolean

        ' The shortest way crosses the forbidden arc if a CW move runs past the arc end or a CCW
        ' move runs below 0. With the range 10..350, the span is 340 and the dome sits at 330
        ' shifted; 40 degrees CW reaches 370, which is past 340.
        Cross1 = Math.Round(Dome_Az, 4) + Math.Round(l_Dome_Way, 4) > Math.Round(GoToAzTo_As, 4) And direction = TDomeState.DomeRotateCW
        Cross2 = (Math.Round(Dome_Az, 4) - Math.Round(l_Dome_Way, 4) < CDbl(Math.Round(0, 4)) And (direction = TDomeState.DomeRotateCCW))

        If Cross1 Or Cross2 Then
            Result = True
        Else
            Result = False
        End If

        If Result = False Then
            Dome_Way_Angle = l_Dome_Way
            Dome_Way_Counter = Dome_Way_Angle / (360 / My.Settings.Def_DomeAzCounterFor360)
            m_GoToAz_In_Range = True
            Return False
        End If

        If Result = True Then
            ' On a crossing, the dome takes the long way in the opposite direction. In the example
            ' above that is 320 degrees CCW, converted to counts by the degrees per count.
            Dome_Way_Angle = Dome_Way_Dist
            Dome_Way_Counter = Dome_Way_Angle / (360 / My.Settings.Def_DomeAzCounterFor360)

            direction = Opisite_Direction(direction)
            m_GoToAz_In_Range = True
            Return False
        End If
    End Function

    ''' <summary>
    ''' Its arguments do not enter the result, so it reflects only the most recent
    ''' GoToAz_Cross_From_To_Limits call.
    ''' </summary>
    Function GoToAz_In_Range(ByVal Az As Double, ByVal GoToAz As Double, ByRef direction As TDomeState) As Boolean
        Return m_GoToAz_In_Range
    End Function

    ''' <summary>
    ''' A range counts as set when either bound is nonzero. Both bounds at 0 mean no limit.
    ''' </summary>
    Function RotateRange_Value_Sets() As Boolean
        Return Not Rotate_Range_From = 0 Or Not Rotate_Range_To = 0
    End Function

    Public ReadOnly Property ErrorNumStr() As String
        Get
            Return Card.ErrorNumStr
        End Get
    End Property

    Public ReadOnly Property ErrorInfo()
        Get
            Return Card.ErrorInfo
        End Get
    End Property

#Region "Multimeter"

    ''' <summary>
    ''' Each multimeter value has a _Read member, which queries the card inside the busy bracket and
    ''' caches the result, and a _Get member, which returns the cache without touching the card.
    ''' </summary>
    Dim m_Multimeter_LinkStrength = 0

    Public ReadOnly Property Multimeter_LinkStrength_Read()
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            m_Multimeter_LinkStrength = Card.Multimeter_LinkStrength
            mCommandInProgres = False
            Return m_Multimeter_LinkStrength
        End Get
    End Property

    Public ReadOnly Property Multimeter_LinkStrength_Get()
        Get
            Return m_Multimeter_LinkStrength
        End Get
    End Property

    Dim m_Multimeter_Temperature_In = 0

    Public ReadOnly Property Multimeter_Temperature_In_Read()
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            m_Multimeter_Temperature_In = Card.Multimeter_Temperature_In
            mCommandInProgres = False
            Return m_Multimeter_Temperature_In
        End Get
    End Property

    Public ReadOnly Property Multimeter_Temperature_In_Get()
        Get
            Return m_Multimeter_Temperature_In
        End Get
    End Property


    Dim m_Multimeter_Temperature_Out = 0

    Public ReadOnly Property Multimeter_Temperature_Out_Read()
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            m_Multimeter_Temperature_Out = Card.Multimeter_Temperature_Out
            mCommandInProgres = False
            Return m_Multimeter_Temperature_Out

        End Get
    End Property

    Public ReadOnly Property Multimeter_Temperature_Out_Get()
        Get
            Return m_Multimeter_Temperature_Out
        End Get
    End Property


    Dim m_Multimeter_Temperature_HumiditySensor = 0

    Public ReadOnly Property Multimeter_Temperature_HumiditySensor_Read()
        Get
            WaitForCommandEnd()
            mCommandInProgres = True

            m_Multimeter_Temperature_HumiditySensor = Card.Multimeter_Temperature_HumiditySensor
            mCommandInProgres = False
            Return m_Multimeter_Temperature_HumiditySensor
        End Get
    End Property

    Public ReadOnly Property Multimeter_Temperature_HumiditySensor_Get()
        Get
            Return m_Multimeter_Temperature_HumiditySensor
        End Get
    End Property


    Dim m_Multimeter_Humidity = 0

    Public ReadOnly Property Multimeter_Humidity_Read()
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            m_Multimeter_Humidity = Card.Multimeter_Humidity
            mCommandInProgres = False
            Return m_Multimeter_Humidity
        End Get
    End Property

    Public ReadOnly Property Multimeter_Humidity_Get()
        Get
            Return m_Multimeter_Humidity
        End Get
    End Property


    Dim m_Multimeter_Preassure = 0

    Public ReadOnly Property Multimeter_Preassure_Read()
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            m_Multimeter_Preassure = Card.Multimeter_Preassure
            mCommandInProgres = False
            Return m_Multimeter_Preassure
        End Get
    End Property

    Public ReadOnly Property Multimeter_Preassure_Get()
        Get
            Return m_Multimeter_Preassure
        End Get
    End Property


    Dim m_Multimeter_PowerSource12V_Internal_Main = 0

    Public ReadOnly Property Multimeter_PowerSource12V_Internal_Main_Read()
        Get

            WaitForCommandEnd()
            mCommandInProgres = True
            m_Multimeter_PowerSource12V_Internal_Main = Card.Multimeter_PowerSource12V_Internal_Main
            mCommandInProgres = False

            Return m_Multimeter_PowerSource12V_Internal_Main
        End Get
    End Property

    Public ReadOnly Property Multimeter_PowerSource12V_Internal_Main_Get()
        Get

            Return m_Multimeter_PowerSource12V_Internal_Main

        End Get
    End Property


    ''' <summary>
    ''' Declared without an initial value, so it holds Nothing until the first _Read, while the
    ''' other caches start at 0.
    ''' </summary>
    Dim m_Multimeter_PowerSource12V_Internal_Shutter

    Public ReadOnly Property Multimeter_PowerSource12V_Internal_Shutter_Read()
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            m_Multimeter_PowerSource12V_Internal_Shutter = Card.Multimeter_PowerSource12V_Internal_Shutter
            mCommandInProgres = False
            Return m_Multimeter_PowerSource12V_Internal_Shutter

        End Get
    End Property

    Public ReadOnly Property Multimeter_PowerSource12V_Internal_Shutter_Get()
        Get

            Return m_Multimeter_PowerSource12V_Internal_Shutter
        End Get
    End Property


    Dim m_Multimeter_PowerSource12V_Battery_Main = 0

    Public ReadOnly Property Multimeter_PowerSource12V_Battery_Main_Read()
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            m_Multimeter_PowerSource12V_Battery_Main = Card.Multimeter_PowerSource12V_Battery_Main
            mCommandInProgres = False

            Return m_Multimeter_PowerSource12V_Battery_Main
        End Get
    End Property


    Public ReadOnly Property Multimeter_PowerSource12V_Battery_Main_Get()
        Get

            Return m_Multimeter_PowerSource12V_Battery_Main
        End Get
    End Property

    Dim m_Multimeter_PowerSource12V_Battery_Shutter = 0


    Public ReadOnly Property Multimeter_PowerSource12V_Battery_Shutter_Read()
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            m_Multimeter_PowerSource12V_Battery_Shutter = Card.Multimeter_PowerSource12V_Battery_Shutter
            mCommandInProgres = False

            Return m_Multimeter_PowerSource12V_Battery_Shutter
        End Get
    End Property

    Public ReadOnly Property Multimeter_PowerSource12V_Battery_Shutter_Get()
        Get

            Return m_Multimeter_PowerSource12V_Battery_Shutter
        End Get
    End Property

#End Region

#Region "Dig Inputs"


    ''' <summary>
    ''' The digital input caches start as Indeterminate, so a _Get before the first _Read returns
    ''' that value.
    ''' </summary>
    Dim m_Input_PowerFailure = CheckState.Indeterminate

    Public ReadOnly Property Input_PowerFailure_Read() As CheckState
        Get

            WaitForCommandEnd()
            mCommandInProgres = True
            m_Input_PowerFailure = Card.Input_PowerFailure
            mCommandInProgres = False

            Return m_Input_PowerFailure
        End Get
    End Property

    Public ReadOnly Property Input_PowerFailure_Get() As CheckState
        Get

            Return m_Input_PowerFailure
        End Get
    End Property


    Dim m_Input_RainSensor = CheckState.Indeterminate

    Public ReadOnly Property Input_RainSensor_Read() As CheckState
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            m_Input_RainSensor = Card.Input_RainSensor
            mCommandInProgres = False

            Return m_Input_RainSensor
        End Get
    End Property


    Public ReadOnly Property Input_RainSensor_Get() As CheckState
        Get

            Return m_Input_RainSensor
        End Get
    End Property

    Dim m_Input_ObservatorySafe = CheckState.Indeterminate

    Public ReadOnly Property Input_ObservatorySafe_Read() As CheckState
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            m_Input_ObservatorySafe = Card.Input_ObservatorySafe
            mCommandInProgres = False
            Return m_Input_ObservatorySafe
        End Get
    End Property

    Public ReadOnly Property Input_ObservatorySafe_Get() As CheckState
        Get

            Return m_Input_ObservatorySafe
        End Get
    End Property

    Dim m_Input_ScopeAtHomeSensor = CheckState.Indeterminate

    Public ReadOnly Property Input_ScopeAtHomeSensor_Read() As CheckState
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            m_Input_ScopeAtHomeSensor = Card.Input_ScopeAtHomeSensor
            mCommandInProgres = False
            Return m_Input_ScopeAtHomeSensor
        End Get
    End Property


    Public ReadOnly Property Input_ScopeAtHomeSensor_Get() As CheckState
        Get

            Return m_Input_ScopeAtHomeSensor
        End Get
    End Property


    Dim m_Input_FreeInputSensor As CheckState = CheckState.Indeterminate

    Public ReadOnly Property Input_FreeInputSensor_Read() As CheckState
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            m_Input_FreeInputSensor = Card.Input_FreeInputSensor
            mCommandInProgres = False
            Return m_Input_FreeInputSensor
        End Get
    End Property


    Public ReadOnly Property Input_FreeInputSensor_Get() As CheckState
        Get
            Return m_Input_FreeInputSensor
        End Get
    End Property

    Dim m_Input_CloudSensor As CheckState = CheckState.Indeterminate

    Public ReadOnly Property Input_CloudSensor_Read() As CheckState
        Get
            WaitForCommandEnd()
            mCommandInProgres = True
            m_Input_CloudSensor = Card.Input_CloudSensor
            mCommandInProgres = False


            Return m_Input_CloudSensor
        End Get
    End Property


    Public ReadOnly Property Input_CloudSensor_Get() As CheckState
        Get

            Return m_Input_CloudSensor
        End Get
    End Property

#End Region

    ''' <summary>
    ''' PowerGoToFail is the intermediate result PowerSoursceStatus_Get reports while a failure has
    ''' not yet lasted long enough.
    ''' </summary>
    Enum PowerStatus As Byte
        PowerFail = 0
        PowerOk = 1
        PowerGoToFail = 2
    End Enum

    ''' <summary>
    ''' Status and consecutive-failure count shared by PowerSoursceStatus_Set and _Get. The
    ''' threshold comes from settings when the object is created.
    ''' </summary>
    Dim m_Power_Status As PowerStatus = PowerStatus.PowerOk
    Dim m_Pover_Status_Counter As Integer = 0
    Dim m_Power_Status_Counter_Max As Integer = My.Settings.Def_CloseShutter_Automatically_Card_NoPower_Sensor_CMax

    ''' <summary>
    ''' Despite being a property getter, it recomputes m_Power_Status from the cached inputs and
    ''' multimeter values. Any enabled failure source gives PowerFail. Because the caches start at
    ''' 0, a battery threshold above 0 reports a failure until the first battery read.
    ''' </summary>
    Public ReadOnly Property PowerSoursceStatus_Set() As PowerStatus
        Get

            m_Power_Status = PowerStatus.PowerOk
            ' Error number 112 returns PowerOk before any sensor or battery is considered.
            If myDome.CardError.ErrorNum = 112 Then
                Return m_Power_Status
            End If

            If My.Settings.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable = True Then
                If Input_PowerFailure_Get = CheckState.Checked Then
                    m_Power_Status = PowerStatus.PowerFail
                End If
            End If

            If My.Settings.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable Then
                If Multimeter_PowerSource12V_Battery_Shutter_Get < My.Settings.Def_Low_Battery_Treshold_Shutter Then
                    m_Power_Status = PowerStatus.PowerFail
                End If
            End If

            If My.Settings.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable Then
                If Multimeter_PowerSource12V_Battery_Main_Get < My.Settings.Def_Low_Battery_Treshold_Dome Then
                    m_Power_Status = PowerStatus.PowerFail
                End If
            End If

            Return m_Power_Status
        End Get
    End Property

    ''' <summary>
    ''' Debounces the status from PowerSoursceStatus_Set. Each call that sees PowerFail raises the
    ''' counter, and anything else resets it to 0. Below the threshold, PowerFail is reported as
    ''' PowerGoToFail and stored back, so _Set must run before each _Get for the count to keep
    ''' rising. With a threshold of 3, three Set/Get pairs report GoToFail, GoToFail, then Fail.
    ''' </summary>
    Public ReadOnly Property PowerSoursceStatus_Get() As PowerStatus
        Get

            ' The counter changes only while it is below the threshold. Once it has reached the
            ' threshold it stays there, so later failures are reported as PowerFail at once. A
            ' threshold of 0 gives PowerFail on the first failure.
            If (m_Pover_Status_Counter < m_Power_Status_Counter_Max) Then
                If m_Power_Status = PowerStatus.PowerFail Then
                    m_Pover_Status_Counter = m_Pover_Status_Counter + 1
                Else
                    m_Pover_Status_Counter = 0
                End If
            End If


            If (m_Pover_Status_Counter >= m_Power_Status_Counter_Max) And m_Power_Status = PowerStatus.PowerFail Then
                m_Power_Status = PowerStatus.PowerFail
            End If

            If (m_Pover_Status_Counter < m_Power_Status_Counter_Max) And m_Power_Status = PowerStatus.PowerFail Then
                m_Power_Status = PowerStatus.PowerGoToFail
            End If


            Return m_Power_Status
        End Get
    End Property

    ''' <summary>
    ''' Counter value that means fully open. Shutter_1_State compares the counter with it and writes
    ''' it into the counter when the card reports open.
    ''' </summary>
    Public Property Shutter_1_Counter_MaxValue() As Int64
        Get
            Return Card.Shutter_1_Counter_MaxValue
        End Get
        Set(ByVal value As Int64)
            Card.Shutter_1_Counter_MaxValue = value
        End Set

    End Property


    ''' <summary>
    ''' Returns the card's stored counter without waiting. Shutter_1_Counter_Read below queries it
    ''' inside the busy bracket.
    ''' </summary>
    Public ReadOnly Property Shutter_1_Counter_Get() As Long
        Get
            Return Card.Shutter_1_Counter_Get
        End Get
    End Property

    Public ReadOnly Property Shutter_1_Counter_Read() As Long
        Get

            WaitForCommandEnd()
            mCommandInProgres = True
            Dim n As Object = Card.Shutter_1_Counter
            mCommandInProgres = False
            Return n
        End Get
    End Property


    ''' <summary>
    ''' Serialized counter write, also used by Shutter_1_State. A caller that already holds the busy
    ''' flag would wait here until WaitForCommandEnd gives up.
    ''' </summary>
    Public Sub Shutter_1_Counter_Set(ByVal value As Long)

        WaitForCommandEnd()
        mCommandInProgres = True
        Card.Shutter_1_Counter = value
        mCommandInProgres = False
    End Sub

    Public Property Shutter_2_Counter_MaxValue() As Int64
        Get
            Return Card.Shutter_2_Counter_MaxValue
        End Get
        Set(ByVal value As Int64)
            Card.Shutter_2_Counter_MaxValue = value
        End Set

    End Property

    Public ReadOnly Property Shutter_2_Counter_Get() As Long
        Get
            Return Card.Shutter_2_Counter_Get
        End Get
    End Property

    Public ReadOnly Property Shutter_2_Counter_Read() As Long
        Get
            WaitForCommandEnd()
            mCommandInProgres = True

            Dim n As Object = Card.Shutter_2_Counter
            mCommandInProgres = False
            Return n
        End Get
    End Property

    Public Sub Shutter_2_Counter_Set(ByVal value As Long)
        WaitForCommandEnd()
        mCommandInProgres = True
        Card.Shutter_2_Counter = value
        mCommandInProgres = False
    End Sub


    ''' <summary>
    ''' Shutter position in degrees as computed by the card.
    ''' </summary>
    Public ReadOnly Property Shutter_1_Degrees_Position() As Double
        Get
            Return Card.Shutter_1_Degrees_Position()
        End Get

    End Property

    Public ReadOnly Property Shutter_2_Degrees_Position() As Double
        Get
            Return Card.Shutter_2_Degrees_Position()
        End Get

    End Property

    ''' <summary>
    ''' Forwarded without the busy flag. IsFullSystemCalReq reports whether the card asks for it,
    ''' for the v201 type only.
    ''' </summary>
    Sub FullSystemCal()
        Card.FullSystemCal()
    End Sub

End Class
