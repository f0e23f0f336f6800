Imports ASCOM.DeviceInterface

''' <summary>
''' The rules of module myDome the dome jobs rest on: azimuth from the encoder count and back,
''' angle compares, the card's shutter states in ASCOM numbers, the telescope-to-dome azimuth
''' from the dome geometry, and the settings kept in the ASCOM profile. Expected geometry values
''' were computed beforehand (intersection of the optical axis with the dome sphere).
''' </summary>
<Collection("Program")>
Public Class MyDomeTests
    Private ReadOnly Program As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        Program = fixture
    End Sub

    ''' <summary>Runs a test body and puts the named settings back afterwards.</summary>
    Private Shared Sub WithSettings(ByVal names As String(), ByVal body As Action)
        Dim saved As New Dictionary(Of String, Object)
        For Each n In names
            saved(n) = ASCOM.SolraVex.My.MySettings.Default(n)
        Next
        Try
            body()
        Finally
            For Each n In names
                ASCOM.SolraVex.My.MySettings.Default(n) = saved(n)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub Azimuth_From_Counter_And_Back_Across_North()
        WithSettings({"Def_DomeHomePosition", "Def_DomeAzCounterFor360"},
            Sub()
                ASCOM.SolraVex.My.MySettings.Default.Def_DomeHomePosition = 10
                ASCOM.SolraVex.My.MySettings.Default.Def_DomeAzCounterFor360 = 720
                ' Counting up turns CCW: azimuth falls from home 10 by 0.5° a count, through north.
                Assert.Equal(10.0, myDome.GetDomeAzPosition(0), 6)
                Assert.Equal(350.0, myDome.GetDomeAzPosition(40), 6)
                Assert.Equal(0.0, myDome.GetDomeAzPosition(20), 6)
                Assert.Equal(20.0, myDome.GetDomeAzPosition(-20), 6)
                Assert.Equal(10.0, myDome.GetDomeAzPosition(720), 6)
                ' Back: the counts GoTo sends from 350 to 10 each way, and where they lead.
                Dim cw As Long = myDome.card.Delta_Az_Counter_Precise(350, 10, CardIo.TDomeState.DomeRotateCW)
                Dim ccw As Long = myDome.card.Delta_Az_Counter_Precise(10, 350, CardIo.TDomeState.DomeRotateCCW)
                Assert.Equal(40L, cw)
                Assert.Equal(40L, ccw)
                Assert.Equal(10.0, myDome.GetDomeAzPosition(40 - cw), 6)    ' CW lowers the count
                Assert.Equal(350.0, myDome.GetDomeAzPosition(0 + ccw), 6)   ' CCW raises it

                ' Angles equal within Precision counts (2 counts = 1°), the short way round.
                Assert.True(myDome.AngleIsEqual(359.6, 0.4, 2))
                Assert.True(myDome.AngleIsEqual(0.5, 359.5, 2))
                Assert.False(myDome.AngleIsEqual(359.0, 1.0, 2))
                Assert.True(myDome.AngleIsEqual(720.0, 0.0, 0))
                Assert.False(myDome.AngleIsEqual(10.0, 10.5, 0))
                ' Both ends of a range belong to it.
                Assert.True(myDome.InRange(10, 20, 10))
                Assert.True(myDome.InRange(10, 20, 20))
                Assert.False(myDome.InRange(10, 20, 20.001))
                Assert.False(myDome.InRange(10, 20, 9.999))
                ' Folding into 0 .. 360.
                Assert.Equal(330.0, myDome.Mod360(-30), 6)
                Assert.Equal(0.0, myDome.Mod360(360), 6)
                Assert.Equal(5.0, myDome.Mod360(725), 6)
                Assert.Equal(0.0, myDome.Mod360(-720), 6)
            End Sub)
    End Sub

    <Fact>
    Public Sub Shutter_States_Of_The_Card_Give_The_ASCOM_Numbers()
        WithSettings({"Def_Use_Two_Shutters"},
            Sub()
                Dim card As CardIo = myDome.card
                Try
                    ASCOM.SolraVex.My.MySettings.Default.Def_Use_Two_Shutters = False
                    card.Shutter_1_State = CardIo.TShutterState.ShutterIsOpen
                    Assert.Equal(CInt(ShutterState.shutterOpen), myDome.GetShutterStatus())
                    card.Shutter_1_State = CardIo.TShutterState.ShutterIsClose
                    Assert.Equal(CInt(ShutterState.shutterClosed), myDome.GetShutterStatus())
                    Assert.Equal("Closed", myDome.GetShutterStatusTxt())
                    card.Shutter_1_State = CardIo.TShutterState.ShutterIsOpening
                    Assert.Equal(CInt(ShutterState.shutterOpening), myDome.GetShutterStatus())
                    Assert.Equal("Opening", myDome.GetShutterStatusTxt())
                    ' Stopped part-way is open for ASCOM.
                    Threading.Thread.Sleep(500)
                    card.Shutter_1_State = CardIo.TShutterState.ShutterStop
                    Assert.Equal(CInt(ShutterState.shutterOpen), myDome.GetShutterStatus())
                    card.Shutter_1_State = CardIo.TShutterState.ShutterIsClosing
                    Assert.Equal(CInt(ShutterState.shutterClosing), myDome.GetShutterStatus())

                    ' Two shutters: closed only when both are, moving wins over open.
                    ASCOM.SolraVex.My.MySettings.Default.Def_Use_Two_Shutters = True
                    card.Shutter_1_State = CardIo.TShutterState.ShutterIsClose
                    card.Shutter_2_State = CardIo.TShutterState.ShutterIsClose
                    Assert.Equal(CInt(ShutterState.shutterClosed), myDome.GetShutterStatus())
                    card.Shutter_2_State = CardIo.TShutterState.ShutterIsOpen
                    Assert.Equal(CInt(ShutterState.shutterOpen), myDome.GetShutterStatus())
                    card.Shutter_1_State = CardIo.TShutterState.ShutterIsOpening
                    Assert.Equal(CInt(ShutterState.shutterOpening), myDome.GetShutterStatus())
                Finally
                    card.Shutter_1_State = CardIo.TShutterState.ShutterIsClose
                    card.Shutter_2_State = CardIo.TShutterState.ShutterIsClose
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub Telescope_To_Dome_Azimuth_From_The_Dome_Geometry()
        WithSettings({"Def_MapPoint_UseMapPoint", "Def_Scope_X0", "Def_Scope_Y0", "Def_Scope_Z0", "Def_DomeRadius", "Def_Gem_Axis",
                      "Def_Site_Latitude_Direction", "Def_Site_Latitude_Degrees", "Def_Site_Latitude_Minutes", "Def_Site_Latitude_Seconds"},
            Sub()
                Dim s = ASCOM.SolraVex.My.MySettings.Default
                s.Def_MapPoint_UseMapPoint = False
                s.Def_Site_Latitude_Direction = "N" : s.Def_Site_Latitude_Degrees = 50 : s.Def_Site_Latitude_Minutes = 0 : s.Def_Site_Latitude_Seconds = 0
                s.Def_Scope_X0 = 0 : s.Def_Scope_Y0 = 0 : s.Def_Scope_Z0 = 0 : s.Def_DomeRadius = 1500 : s.Def_Gem_Axis = 0
                Dim unknownSky As Class_Telescope.PartsOfTheSky = Class_Telescope.PartsOfTheSky.PartUnknown
                ' Mount in the centre: the dome follows the telescope's azimuth.
                Assert.Equal(123.0, Deg(myDome.TelescopeToDomePosition(30, 123, -1, 0, PierSide.pierEast, unknownSky)), 2)
                ' Mount 500 mm east of the centre, R 1500, looking north on the horizon: asin(1/3).
                s.Def_Scope_Y0 = 500
                Assert.Equal(19.47, Deg(myDome.TelescopeToDomePosition(0, 0, -1, 0, PierSide.pierEast, unknownSky)), 2)
                ' GEM offset 300 mm, looking due south at altitude 40 (the equator at 50° N).
                s.Def_Scope_Y0 = 0 : s.Def_Gem_Axis = 300
                Assert.Equal(165.08, Deg(myDome.TelescopeToDomePosition(40, 180, 0, 0, PierSide.pierEast, unknownSky)), 1)
                Assert.Equal(194.92, Deg(myDome.TelescopeToDomePosition(40, 180, 0, 0, PierSide.pierWest, unknownSky)), 1)
                ' Unknown pier side: part of the sky decides, then the hour angle's sign.
                Assert.Equal(165.08, Deg(myDome.TelescopeToDomePosition(40, 180, 0, 0, PierSide.pierUnknown, Class_Telescope.PartsOfTheSky.PartC)), 1)
                Assert.Equal(194.92, Deg(myDome.TelescopeToDomePosition(40, 180, 0.5, 0, PierSide.pierUnknown, unknownSky)), 1)
                ' The opposite-position switch swaps the side.
                Try
                    myDome.DomeInOpisitPosition = True
                    Assert.Equal(194.92, Deg(myDome.TelescopeToDomePosition(40, 180, 0, 0, PierSide.pierEast, unknownSky)), 1)
                Finally
                    myDome.DomeInOpisitPosition = False
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub Settings_Saved_To_The_Profile_Load_Back()
        Dim p As ASCOM.Utilities.Profile = myDome.DomeProfile
        Dim id As String = myDome.csDriverID, desc As String = myDome.csDriverDescription
        WithSettings({"Def_DomeParkPosition", "Def_Site_Latitude_Direction", "Def_FormTopMostState", "Def_Precision"},
            Sub()
                Dim s = ASCOM.SolraVex.My.MySettings.Default
                Try
                    s.Def_DomeParkPosition = 123.456 : s.Def_Site_Latitude_Direction = "S" : s.Def_FormTopMostState = True : s.Def_Precision = 7
                    myDome.Config_Read_Write_to_Registry(p, id, desc, myDome.TReadWriteSelector.selSave)
                    s.Def_DomeParkPosition = 1 : s.Def_Site_Latitude_Direction = "N" : s.Def_FormTopMostState = False : s.Def_Precision = 3
                    myDome.Config_Read_Write_to_Registry(p, id, desc, myDome.TReadWriteSelector.selLoad)
                    Assert.Equal(123.456, s.Def_DomeParkPosition)
                    Assert.Equal("S", s.Def_Site_Latitude_Direction)
                    Assert.True(s.Def_FormTopMostState)
                    Assert.Equal(7, s.Def_Precision)
                    Assert.Equal(7, myDome.DomePositionComparePrecision)
                    ' A number written with a decimal comma reads back too.
                    p.WriteValue(id, "Def_DomeParkPosition", "12,5")
                    myDome.Config_Read_Write_to_Registry(p, id, desc, myDome.TReadWriteSelector.selLoad)
                    Assert.Equal(12.5, s.Def_DomeParkPosition)
                Finally
                    myDome.DomePositionComparePrecision = 0
                End Try
            End Sub)
        ' The profile gets the restored settings back.
        myDome.Config_Read_Write_to_Registry(p, id, desc, myDome.TReadWriteSelector.selSave)
        myDome.DomePositionComparePrecision = ASCOM.SolraVex.My.MySettings.Default.Def_Precision
    End Sub

    Private Shared Function Deg(ByVal r As Double) As Double
        Return r * 180.0 / Math.PI
    End Function

End Class
