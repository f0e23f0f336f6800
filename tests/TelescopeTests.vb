Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports ASCOM.DeviceInterface
Imports TelescopeSimulator

''' <summary>
''' Telescopes: every telescope type connects through Class_Telescope and reads the one
''' simulated mount of the stand-ins (ASCOM driver, TheSky6 and TheSkyX objects, the Cartes du Ciel
''' server started here, a status file written here); the main window's telescope buttons, a
''' scripted GoTo and Scope Sync turning the dome to the mount. Connects and disconnects go through
''' the telescope queue, as the buttons send them, so the program's telescope worker runs them.
''' </summary>
<Collection("Program")>
Public Class TelescopeTests
    Implements IDisposable

    ''' <summary>
    ''' Every class in the "Program" collection gets this same fixture, so all of them drive one
    ''' running program and must leave its state as they found it.
    ''' </summary>
    Private ReadOnly Program As ProgramFixture
    ''' <summary>
    ''' This is the single mount object that every telescope type ends up reading, so each assertion
    ''' compares the program's view against these properties.
    ''' </summary>
    Private ReadOnly Mount As SimulatedMount = SimulatedMount.Mount
    ''' <summary>
    ''' Values are captured in the constructor before any test setting is written, keyed by the
    ''' entries of Names, and written back in Dispose.
    ''' </summary>
    Private ReadOnly Saved As New Dictionary(Of String, Object)
    ''' <summary>
    ''' Only the settings listed here are restored after each test, so a test that writes any other
    ''' setting changes it for every later test.
    ''' </summary>
    Private Shared ReadOnly Names() As String = {"Def_Telescope_Type", "Def_TelescopePositionScanInterval", "Def_Site_Latitude_Direction",
        "Def_Site_Latitude_Degrees", "Def_Site_Longitude_Direction", "Def_Site_Longitude_Degrees", "Def_Site_Elevation", "Def_Telescope_IP_Port_For_CdC",
        "Def_TelescopeParkSensorType"}
    ''' <summary>
    ''' This is the Dome profile key under which the program stores its chosen telescope driver.
    ''' </summary>
    Private Const DriverID As String = "ASCOM.SolraVex.DomeLS"
    ''' <summary>
    ''' The profile value is read before the constructor overwrites it, so Dispose can put it back.
    ''' </summary>
    Private ReadOnly SavedDriver As String
    ''' <summary>
    ''' It stays Nothing unless the type test starts the server, so Dispose stops it only in that
    ''' case.
    ''' </summary>
    Private CdC As CartesDuCiel.CdCServer = Nothing

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this constructor runs before every test and
    ''' Dispose runs after it.
    ''' </summary>
    Public Sub New(ByVal fixture As ProgramFixture)
        Program = fixture
        ' The capture has to come before the site values below are written, or Dispose would
        ' restore the test values.
        For Each n In Names
            Saved(n) = ASCOM.SolraVex.My.MySettings.Default(n)
        Next
        ' The site of the simulated mount; status read every second.
        S.Def_Site_Latitude_Direction = "N"
        S.Def_Site_Latitude_Degrees = 50
        S.Def_Site_Longitude_Direction = "E"
        S.Def_Site_Longitude_Degrees = 15
        S.Def_Site_Elevation = 300
        S.Def_TelescopePositionScanInterval = 1
        ' The ASCOM telescope driver as Config's "Select Scope" stores it.
        Dim p As New ASCOM.Utilities.Profile With {.DeviceType = "Dome"}
        ' The previous driver is read before it is overwritten, so it can be restored.
        SavedDriver = p.GetValue(DriverID, "Telescope Driver")
        p.WriteValue(DriverID, "Telescope Driver", "ASCOM.Simulator.Telescope")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disconnect goes through the queue and waits, so the telescope is gone before the saved
        ' type and site settings come back.
        Disconnect()
        If CdC IsNot Nothing Then CdC.Stop()
        ' The settings are written back through the settings' string indexer, the same path the
        ' constructor used to read them.
        For Each kv In Saved
            ASCOM.SolraVex.My.MySettings.Default(kv.Key) = kv.Value
        Next
        Dim p As New ASCOM.Utilities.Profile With {.DeviceType = "Dome"}
        ' This restores the driver read in the constructor, so later runs see the profile
        ' unchanged.
        p.WriteValue(DriverID, "Telescope Driver", SavedDriver)
    End Sub

#Region "Helpers"

    Private Shared ReadOnly Property S As ASCOM.SolraVex.My.MySettings
        Get
            Return ASCOM.SolraVex.My.MySettings.Default
        End Get
    End Property

    Private Shared ReadOnly Property Main As MiveViaMain
        Get
            Return myDome.MiveViaMainForm
        End Get
    End Property

    Private Shared Function Connected() As Boolean
        Dim t As Class_Telescope = myDome.Global_Telescope
        ' The connection counts only when the global telescope exists and its Connect property
        ' reads back True; WaitFor polls this function.
        Return t IsNot Nothing AndAlso t.Connect
    End Function

    ''' <summary>Connects the given type as the Connect button does (queued for the telescope worker).</summary>
    Private Sub ConnectAs(ByVal type As String)
        ' Disconnecting first makes the new Def_Telescope_Type apply to a fresh connection made by
        ' the worker.
        Disconnect()
        S.Def_Telescope_Type = type
        Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Connect, 0, 0, 0, 0, "TelescopeTests")
        Assert.True(ProgramFixture.WaitFor(AddressOf Connected, 20), type & " connects")
    End Sub

    Private Sub Disconnect()
        ' When no telescope exists there is nothing to queue; otherwise the method waits for the
        ' object to go away and for the status label to read "Not Connected".
        If myDome.Global_Telescope Is Nothing Then Exit Sub
        Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Disconnect, 0, 0, 0, 0, "TelescopeTests")
        Assert.True(ProgramFixture.WaitFor(Function() myDome.Global_Telescope Is Nothing, 20), "disconnects")
        Assert.True(ProgramFixture.WaitFor(Function() Text(Main.Telescope_Status) = "Not Connected", 5))
    End Sub

    ''' <summary>Clicks a main-window button, its tab page brought to the front first.</summary>
    Private Shared Sub Click(ByVal button As Button)
        ProgramFixture.OnUi(Sub()
                                Dim c As Control = button
                                ' The loop walks up from the button and selects every TabPage it
                                ' meets, so nested tabs are all brought forward; PerformClick
                                ' raises Click only for a button that can be selected.
                                While c IsNot Nothing
                                    If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
                                    c = c.Parent
                                End While
                                button.PerformClick()
                            End Sub)
    End Sub

    Private Shared Function Text(ByVal label As Control) As String
        Dim t As String = ""
        ' The label is read on the UI thread, and the method relies on OnUi having run the lambda
        ' before it returns t.
        ProgramFixture.OnUi(Sub() t = label.Text)
        Return t
    End Function

    ''' <summary>A label's "+045°12'34''" or "+03h12m50s" as a number.</summary>
    Private Shared Function Sexa(ByVal label As Control) As Double
        ' The groups are sign, degrees or hours, minutes and seconds, and any fraction of a second
        ' is ignored. For example "+045°12'34''" gives 45 + 12/60 + 34/3600 = 45.2094, and
        ' "-03h30m00s" gives -3.5.
        Dim m As Match = Regex.Match(Text(label), "([+-])(\d+)[°h](\d+)['m](\d+)")
        Assert.True(m.Success, "sexagesimal label: " & label.Text)
        Dim v As Double = CDbl(m.Groups(2).Value) + CDbl(m.Groups(3).Value) / 60 + CDbl(m.Groups(4).Value) / 3600
        Return If(m.Groups(1).Value = "-", -v, v)
    End Function

    ''' <summary>Difference of two angles on a circle of the given size (360 degrees or 24 hours).</summary>
    Private Shared Function Apart(ByVal a As Double, ByVal b As Double, Optional ByVal circle As Double = 360) As Double
        ' For example, 359 and 1 on a 360 circle give 358 mod 360 = 358, and the minimum of 358
        ' and 2 is 2; 23.9 h and 0.1 h on a 24 circle give 0.2.
        Dim d As Double = Math.Abs(a - b) Mod circle
        Return Math.Min(d, circle - d)
    End Function

    Private Shared Function FreePort() As Integer
        ' Port 0 makes the OS pick a free loopback port, and the listener is stopped so that the
        ' server can bind it.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ''' <summary>Slews the mount (through the connected telescope) and waits until it is there.</summary>
    Private Sub SlewTo(ByVal alt As Double, ByVal az As Double)
        ' An ASCOM mount refuses slews while it is parked, so it is unparked first.
        If Mount.AtPark Then Mount.Unpark()
        myDome.Global_Telescope.Slew_To_AltAz(alt, az, True)
        ' The method waits up to 60 s for Slewing to turn False.
        Assert.True(ProgramFixture.WaitFor(Function() Not Mount.Slewing, 60))
    End Sub

#End Region

    <Fact>
    Public Sub Each_Telescope_Type_Connects_And_Reads_The_Mount()
        ' The "no Scope" and "Unknown" types must refuse to connect: setting Connect to True
        ' leaves it False.
        Dim none As New Class_Telescope("no Scope")
        none.Connect = True
        Assert.False(none.Connect)
        Dim unknown As New Class_Telescope("Unknown")
        unknown.Connect = True
        Assert.False(unknown.Connect)

        CdC = New CartesDuCiel.CdCServer
        ' The chosen port is stored in the CdC setting, so the CdC type connects to this server.
        Dim port As Integer = FreePort()
        CdC.Start(port)
        S.Def_Telescope_IP_Port_For_CdC = port.ToString()
        For Each type In {"ASCOM", "TheSky6", "TheSkyX", "CdC"}
            ConnectAs(type)
            Dim t As Class_Telescope = myDome.Global_Telescope
            t.Get_Telescope_Status()
            ' RA wraps at 24 h, so it is compared with Apart on a 24 circle.
            Assert.True(Apart(t.Ra, Mount.RightAscension, 24) < 0.01, type & " RA " & t.Ra & " mount " & Mount.RightAscension)
            Assert.True(Math.Abs(t.Dec - Mount.Declination) < 0.01, type & " Dec " & t.Dec & " mount " & Mount.Declination)
            Assert.True(Math.Abs(t.Alt - Mount.Altitude) < 0.1, type & " Alt " & t.Alt & " mount " & Mount.Altitude)
            ' Azimuth is excused above 89.9° altitude, where it barely depends on the pointing;
            ' the Or evaluates both sides.
            Assert.True(Apart(t.Az, Mount.Azimuth) < 0.1 Or Mount.Altitude > 89.9, type & " Az " & t.Az & " mount " & Mount.Azimuth)
            ' A SideOfPier of 0 on the mount must map to pierEast, and any other value to
            ' pierWest.
            Assert.Equal(If(Mount.SideOfPier = 0, PierSide.pierEast, PierSide.pierWest), t.SideOfPier)
            Assert.Equal(Mount.Tracking, CBool(t.Tracking))
            Disconnect()
        Next

        ' FileSystem: the state comes from the status file.
        Dim file As String = S.Def_TelescopeStatusFileName
        ' The FileSystem type parses key=value lines; with Tracking and Connected both True it
        ' reports the status "Track Conn".
        IO.File.WriteAllLines(file, {"RA=5.5", "Dec=22.1", "Alt=45.2", "Az=180.3", "SideOfPier=W", "Slewing=False", "AtPark=False",
                                     "Tracking=True", "Connected=True", "Object=M 42"})
        ConnectAs("FileSystem")
        Dim fs As Class_Telescope = myDome.Global_Telescope
        fs.Get_Telescope_Status()
        Assert.Equal(5.5, fs.Ra, 6)
        Assert.Equal(22.1, fs.Dec, 6)
        Assert.Equal(45.2, fs.Alt, 6)
        Assert.Equal(180.3, fs.Az, 6)
        Assert.Equal(PierSide.pierWest, fs.SideOfPier)
        Assert.Equal("M 42", fs.ObjectInfo)
        Assert.Equal("Track Conn", fs.TelescopeStatusTxt)
        ' Without Alt/Az in the file they are worked out from RA/Dec at the site of the settings.
        Mount.WriteStatusFile(file)
        ' Dropping the Alt=, Az= and Connected= lines from the mount's own file forces the reader
        ' to compute Alt/Az at N50 E15, 300 m from the constructor, so the tolerance is looser, at
        ' 0.2.
        IO.File.WriteAllLines(file, IO.File.ReadAllLines(file).Where(Function(l) Not l.StartsWith("Alt=") And Not l.StartsWith("Az=") And Not l.StartsWith("Connected=")).ToArray())
        fs.Get_Telescope_Status()
        Assert.True(Math.Abs(fs.Alt - Mount.Altitude) < 0.2, "computed Alt " & fs.Alt & " mount " & Mount.Altitude)
        Assert.True(Apart(fs.Az, Mount.Azimuth) < 0.2 Or Mount.Altitude > 89.8, "computed Az " & fs.Az & " mount " & Mount.Azimuth)
        Disconnect()
    End Sub

    <Fact>
    Public Sub Connect_Button_Shows_The_Mount_And_Disconnect_Clears_It()
        Disconnect()
        ' Disconnect waits only when a telescope exists, so this second wait checks the label even
        ' when nothing was connected.
        Assert.True(ProgramFixture.WaitFor(Function() Text(Main.Telescope_Status) = "Not Connected", 5))
        S.Def_Telescope_Type = "ASCOM"
        Click(Main.ButtonTelescopeConnect)
        ' A connection shows as a status ending in "Conn" together with the button toggled to
        ' "Disc".
        Assert.True(ProgramFixture.WaitFor(Function() Text(Main.Telescope_Status).EndsWith("Conn") And Text(Main.ButtonTelescopeConnect) = "Disc", 20),
                    Text(Main.Telescope_Status))
        Assert.True(Math.Abs(Sexa(Main.TelescopeDec) - Mount.Declination) < 0.01, Text(Main.TelescopeDec))
        Assert.True(Math.Abs(Sexa(Main.TelescopeAlt) - Mount.Altitude) < 0.2, Text(Main.TelescopeAlt))
        Assert.True(Apart(Sexa(Main.TelescopeRa), Mount.RightAscension, 24) < 0.01, Text(Main.TelescopeRa))
        Assert.StartsWith(If(Mount.SideOfPier = 0, "Side E-Part ", "Side W-Part "), Text(Main.Scope_Pier_Side))

        Click(Main.ButtonTelescopeConnect)
        Assert.True(ProgramFixture.WaitFor(Function() Text(Main.Telescope_Status) = "Not Connected", 20))
        ' The labels go back to their placeholders, and Mount.Connected turning False shows the
        ' driver released the mount.
        Assert.Equal("?---.--.--", Text(Main.TelescopeRa))
        Assert.Equal("SideOfPier", Text(Main.Scope_Pier_Side))
        Assert.Equal("Conn", Text(Main.ButtonTelescopeConnect))
        Assert.False(Mount.Connected)
    End Sub

    <Fact>
    Public Sub Park_Button_Parks_The_Mount_And_Unparks_It()
        ConnectAs("ASCOM")
        If Mount.AtPark Then Mount.Unpark()
        ' A button caption of "Park" means the program sees the mount as unparked.
        Assert.True(ProgramFixture.WaitFor(Function() Text(Main.ButtonTelescopePark) = "Park", 5))
        Click(Main.ButtonTelescopePark)
        Assert.True(ProgramFixture.WaitFor(Function() Mount.AtPark And Text(Main.ButtonTelescopePark) = "UnPark" And Text(Main.Telescope_Status).StartsWith("AtPark"), 60),
                    Text(Main.Telescope_Status))
        ' The parked position of this mount points at the zenith, so the altitude label reads
        ' above 89.9°.
        Assert.True(Sexa(Main.TelescopeAlt) > 89.9, Text(Main.TelescopeAlt))

        Click(Main.ButtonTelescopePark)
        ' Unparking must bring back tracking, which shows as "Track Conn".
        Assert.True(ProgramFixture.WaitFor(Function() Not Mount.AtPark And Text(Main.ButtonTelescopePark) = "Park" And Text(Main.Telescope_Status) = "Track Conn", 20),
                    Text(Main.Telescope_Status))
        Assert.True(Mount.Tracking)
    End Sub

    ' Config's park sensor "MiveVia Card Telescope AtPark Sensor": the board's scope-at-home input
    ' tells AtPark, whatever the driver says.
    <Fact>
    Public Sub Card_Park_Sensor_Reads_The_Scope_At_Home_Input()
        ' The park sensor type is set before connecting, so the connection uses the card input and
        ' not the driver's AtPark.
        S.Def_TelescopeParkSensorType = "MiveVia Card Telescope AtPark Sensor"
        ConnectAs("ASCOM")
        If Mount.AtPark Then Mount.Unpark()
        Try
            DomeSteps.Set_Card_Input(CardIo.TInpRole.ScopeAthome, CheckState.Checked, Main.CheckBox_ScopeAtHome)
            Assert.True(ProgramFixture.WaitFor(Function() Text(Main.Telescope_Status).StartsWith("AtPark"), 10), Text(Main.Telescope_Status))
            DomeSteps.Set_Card_Input(CardIo.TInpRole.ScopeAthome, CheckState.Unchecked, Main.CheckBox_ScopeAtHome)
            Assert.True(ProgramFixture.WaitFor(Function() Not Text(Main.Telescope_Status).StartsWith("AtPark"), 10), Text(Main.Telescope_Status))
        Finally
            ' Even when an assertion fails, the input is cleared directly on the card so later
            ' tests see the scope as not at home.
            myDome.card(CardIo.TInpRole.ScopeAthome) = CheckState.Unchecked
        End Try
    End Sub

    <Fact>
    Public Sub Home_Button_Slews_The_Mount_To_The_Pole()
        ConnectAs("ASCOM")
        ' off the pole first: 10 degrees above it
        If Mount.Declination > 89 Then SlewTo(60, 0)
        Click(Main.ButtonTelescopeHome)
        ' At the pole the altitude equals the site latitude, which is 50 N from the constructor,
        ' so the Alt label must read 50.
        Assert.True(ProgramFixture.WaitFor(Function() Mount.Declination > 89.999 And Not Mount.Slewing, 40), "Dec " & Mount.Declination)
        Assert.True(ProgramFixture.WaitFor(Function() Sexa(Main.TelescopeDec) > 89.99 And Math.Abs(Sexa(Main.TelescopeAlt) - 50) < 0.01, 5),
                    Text(Main.TelescopeDec) & " " & Text(Main.TelescopeAlt))
    End Sub

    <Fact>
    Public Sub Script_GoTo_AltAz_Slews_The_Mount_There()
        ConnectAs("ASCOM")
        ' The script is written to the script folder as ScopeGoTo.txt and run by its name without
        ' the extension, on the UI thread.
        IO.File.WriteAllText(Path.Combine(S.Def_Script_Directory, "ScopeGoTo.txt"), "SCOPEGOTOALTAZ 80 45" & vbCrLf)
        ProgramFixture.OnUi(Sub() ExecuteScript("ScopeGoTo"))
        Assert.True(ProgramFixture.WaitFor(Function() Not Mount.Slewing And Math.Abs(Mount.Altitude - 80) < 0.1 And Apart(Mount.Azimuth, 45) < 0.5, 60),
                    "Alt " & Mount.Altitude & " Az " & Mount.Azimuth)
        Assert.True(ProgramFixture.WaitFor(Function() Math.Abs(Sexa(Main.TelescopeAlt) - 80) < 0.1 And Apart(Sexa(Main.TelescopeAz), 45) < 0.5, 5),
                    Text(Main.TelescopeAlt) & " " & Text(Main.TelescopeAz))
    End Sub

    <Fact>
    Public Sub Scope_Sync_Turns_The_Dome_To_The_Mount()
        ConnectAs("ASCOM")
        ' a mount position 25 degrees from the dome, high up so the mount gets there fast
        SlewTo(80, myDome.Mod360(myDome.DomeAz + 25))
        Click(Main.ButtonSyncScope)
        Dim target As Func(Of Double) = Function()
                                            Dim t As Class_Telescope = myDome.Global_Telescope
                                            ' The result comes in radians and is turned into
                                            ' degrees. It is recomputed on every poll because the
                                            ' mount keeps tracking.
                                            Return myDome.TelescopeToDomePosition(t.Alt, t.Az, t.HourAngle, t.Dec, t.SideOfPier, t.PartOfTheSky) * 180 / Math.PI
                                        End Function
        Try
            Assert.True(ProgramFixture.WaitFor(Function() Text(Main.ButtonSyncScope) = "Scope Sync ON", 10))
            Assert.True(ProgramFixture.WaitFor(Function() Not myDome.Slewing And Apart(myDome.DomeAz, target()) < 1.5, 30),
                        "dome " & myDome.DomeAz & " target " & target())
        Finally
            ' Sync is turned off only when the card shows it on, and the wait for the dome to stop
            ' keeps the next test from starting with the dome following the mount.
            If myDome.card.ScopeSync = CheckState.Checked Then Click(Main.ButtonSyncScope)
            Assert.True(ProgramFixture.WaitFor(Function() myDome.card.ScopeSync = CheckState.Unchecked And Not myDome.Slewing, 20))
        End Try
        Assert.True(ProgramFixture.WaitFor(Function() Text(Main.ButtonSyncScope) = "Scope Sync OFF", 10))
    End Sub

End Class
