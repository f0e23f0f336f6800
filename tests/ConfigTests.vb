Imports System.IO

''' <summary>
''' The Config window's jobs: save and load the fields by setting name, restore the
''' defaults of a card type, export and import the settings file, the Dome tab buttons (park,
''' rotate limits, counters), the log viewer, and the setup wizard opening Config at its field.
''' Each test opens Config as the main window does (a new form shown on the UI thread), closes it
''' with nothing left to save, and puts back every setting it changed.
''' </summary>
<Collection("Program")>
Public Class ConfigTests
    Implements IDisposable

    Private ReadOnly Program As ProgramFixture
    Private ReadOnly Saved As New Dictionary(Of String, Object)

    Public Sub New(ByVal fixture As ProgramFixture)
        Program = fixture
        Assert.True(ProgramFixture.WaitFor(Function() myDome.Mode = CardIo.TAction.DomeDoNothing, 60))
        ' The dome counters follow the card (the encoder buttons zero both), so they are not put back.
        For Each p As System.Configuration.SettingsProperty In S.Properties
            If p.Name <> "Def_Dome_Counter_Az" AndAlso p.Name <> "Def_Dome_Counter_Rotate" Then Saved(p.Name) = S(p.Name)
        Next
    End Sub

    ''' <summary>Every setting back as it was, in My.Settings and the ASCOM profile.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ProgramFixture.OnUi(Sub() PutBack())
    End Sub

#Region "Helpers"

    Private Shared ReadOnly Property S As ASCOM.SolraVex.My.MySettings
        Get
            Return ASCOM.SolraVex.My.MySettings.Default
        End Get
    End Property

    Private Sub PutBack()
        For Each kv In Saved
            S(kv.Key) = kv.Value
        Next
        S.Save()
        myDome.Config_Read_Write_to_Registry(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription, myDome.TReadWriteSelector.selSave)
        myDome.DomePositionComparePrecision = S.Def_Precision
        If myDome.m_Weather IsNot Nothing Then myDome.m_Weather.RefreshInterval = S.Def_WeatherScanInterval
    End Sub

    ''' <summary>Config as File ▸ Config opens it (Config_Load runs), shown non-modally.</summary>
    Private Shared Function OpenConfig() As Config
        Dim c As Config = Nothing
        ProgramFixture.OnUi(Sub()
                                c = New Config
                                myDome.ConfigForm = c
                                c.Show()
                            End Sub)
        Return c
    End Function

    ''' <summary>Closes Config with nothing pending, so no "Save Settings?" box is asked.</summary>
    Private Shared Sub CloseConfig(ByVal c As Config)
        ProgramFixture.OnUi(Sub()
                                c.zn_DefUpdated = False
                                c.Close()
                            End Sub)
    End Sub

    ''' <summary>Brings the tab page holding a control to the front, as a click on its tab does.</summary>
    Private Shared Sub ShowPageOf(ByVal c As Config, ByVal item As Control)
        Dim page As Control = item
        While Not TypeOf page Is TabPage
            page = page.Parent
        End While
        c.ConfigTabs.SelectedTab = CType(page, TabPage)
    End Sub

    Private Shared Function ProfileValue(ByVal name As String) As String
        Dim p As New ASCOM.Utilities.Profile With {.DeviceType = "Dome"}
        Return p.GetValue("ASCOM.SolraVex.DomeLS", name, "", "")
    End Function

#End Region

    ''' <summary>
    ''' SaveSettings stores each field under the setting of its name (text, number, check box) in
    ''' My.Settings and the profile; LoadSettings puts settings back into the fields.
    ''' </summary>
    <Fact>
    Public Sub Save_Stores_Fields_By_Name_And_Load_Fills_Them()
        Dim c As Config = OpenConfig()
        Try
            ProgramFixture.OnUi(Sub()
                                    Assert.Equal(CStr(S.Def_DomeRadius), c.Def_DomeRadius.Text)
                                    c.Def_DomeRadius.Text = "2750"
                                    c.Def_Site_Latitude_Direction.Text = "S"
                                    c.Def_Use_Two_Shutters.Checked = True
                                    c.SaveSettings()
                                End Sub)
            Assert.Equal(2750, CInt(S.Def_DomeRadius))
            Assert.Equal("S", S.Def_Site_Latitude_Direction)
            Assert.True(S.Def_Use_Two_Shutters)
            Assert.Equal("2750", ProfileValue("Def_DomeRadius"))
            Assert.Equal("True", ProfileValue("Def_Use_Two_Shutters"))

            ProgramFixture.OnUi(Sub()
                                    S.Def_DomeRadius = 1000
                                    S.Def_Use_Two_Shutters = False
                                    c.LoadSettings()
                                    Assert.Equal("1000", c.Def_DomeRadius.Text)
                                    Assert.False(c.Def_Use_Two_Shutters.Checked)
                                End Sub)
        Finally
            CloseConfig(c)
        End Try
    End Sub

    ''' <summary>
    ''' RestoreDefaultsSettings(type) fills the fields with that card's table: the simulator counts
    ''' 360 per turn within ±2000, a v2.0 card counts by dome radius (2000 mm → 4627) within
    ''' ±16000; card name and radius stay. My.Settings is reset on the way, so it is put back in
    ''' the same UI call (the simulator table also writes a 1 ms card loop time).
    ''' </summary>
    <Fact>
    Public Sub Restore_Defaults_Gives_The_Card_Types_Values()
        Dim c As Config = OpenConfig()
        Dim sim(2), v20(2) As String
        Dim simCard As String = "", radius As String = ""
        Try
            ProgramFixture.OnUi(Sub()
                                    Try
                                        c.Def_DomeRadius.Text = "2000"
                                        c.Def_DomeAzCounterFor360.Text = "1234"
                                        c.RestoreDefaultsSettings(CardIo.TCardTypes.stMiveViaUSBCard_Simulator)
                                        sim = {c.Def_DomeAzCounterFor360.Text, c.Def_DomeAzCounter_Min.Text, c.Def_DomeAzCounter_Max.Text}
                                        simCard = c.Def_Card_Name.Text
                                        radius = c.Def_DomeRadius.Text
                                        c.RestoreDefaultsSettings(CardIo.TCardTypes.stMiveViaUSBCard_v20)
                                        v20 = {c.Def_DomeAzCounterFor360.Text, c.Def_DomeAzCounter_Min.Text, c.Def_DomeAzCounter_Max.Text}
                                    Finally
                                        PutBack()
                                    End Try
                                End Sub)
            Assert.Equal({"360", "-2000", "2000"}, sim)
            Assert.Equal(Dome_TopLevel_Command.CardType_To_Txt(CardIo.TCardTypes.stMiveViaUSBCard_Simulator), simCard)
            Assert.Equal("2000", radius)
            Assert.Equal({"4627", "-16000", "16000"}, v20)
            Assert.True(c.zn_DefUpdated)
        Finally
            CloseConfig(c)
        End Try
    End Sub

    ''' <summary>
    ''' Save and Load of the Program tab: the file gets the header and one [SC] line per field;
    ''' fields changed afterwards (text and check box) come back from the file.
    ''' </summary>
    <Fact>
    Public Sub Exported_File_Imports_Back()
        Dim file As String = ProgramFixture.F("ConfigTests_Config.ini")
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Dim c As Config = OpenConfig()
        Try
            Dim radius As String = "", check As Boolean
            ProgramFixture.OnUi(Sub()
                                    c.Def_Load_Save_Config_ToFile.Text = file
                                    radius = c.Def_DomeRadius.Text
                                    check = c.Def_Log_Enable.Checked
                                    ShowPageOf(c, c.Button_Save_Config_To_File)
                                    c.Button_Save_Config_To_File.PerformClick()
                                End Sub)
            Dim lines() As String = IO.File.ReadAllLines(file)
            Assert.Equal("[header]", lines(0).TrimStart(ChrW(&HFEFF)))
            Assert.Contains("file_name = """ & file & """", lines)
            Assert.Contains("[SC]", lines)
            Assert.Contains("Def_DomeRadius = """ & radius & """", lines)
            Assert.Contains("Def_Log_Enable = """ & CStr(check) & """", lines)

            ProgramFixture.OnUi(Sub()
                                    c.Def_DomeRadius.Text = "1111"
                                    c.Def_Log_Enable.Checked = Not check
                                    c.Button_Load_Config_From_File.PerformClick()
                                    Assert.Equal(radius, c.Def_DomeRadius.Text)
                                    Assert.Equal(check, c.Def_Log_Enable.Checked)
                                End Sub)
        Finally
            CloseConfig(c)
        End Try
    End Sub

    ''' <summary>
    ''' Dome tab: Set (park) stores the current azimuth and shows it; the rotate-limit buttons put
    ''' the current azimuth into From/To and on the card; the encoder buttons zero the counters and
    ''' the status bar shows "Az: 0|"; a precision choice applies to the dome at once.
    ''' </summary>
    <Fact>
    Public Sub Dome_Tab_Buttons_Use_The_Current_Azimuth_And_Zero_The_Counters()
        Dim c As Config = OpenConfig()
        Try
            ProgramFixture.OnUi(Sub()
                                    ShowPageOf(c, c.ButtonSetParkPosition)
                                    Dim az As Double = Math.Round(myDome.DomeAz, 2)
                                    c.ButtonSetParkPosition.PerformClick()
                                    Assert.Equal(az, S.Def_DomeParkPosition)
                                    Assert.Equal(CStr(az), c.Def_DomeParkPosition.Text)
                                    Assert.Equal(az, Double.Parse(ProfileValue("Def_DomeParkPosition"), Globalization.CultureInfo.InvariantCulture))

                                    c.Button_Def_Rotate_Range_From.PerformClick()
                                    c.Button_Def_Rotate_Range_To.PerformClick()
                                    Assert.Equal(CStr(az), c.Def_Rotate_Range_From.Text)
                                    Assert.Equal(CStr(az), c.Def_Rotate_Range_To.Text)
                                    Assert.Equal(az, myDome.card.Rotate_Range_From)
                                    Assert.Equal(az, myDome.card.Rotate_Range_To)
                                    c.Def_Rotate_Range_From.Text = "0"
                                    c.Def_Rotate_Range_To.Text = "0"

                                    c.Button_Reset_Dome_Counter.PerformClick()
                                    c.Button_ResetDerotateCounter.PerformClick()
                                    Assert.Equal(0L, myDome.DomeAzCounter)
                                    Assert.Equal(0L, myDome.DomeRotateCounter)
                                    Assert.Equal(0L, CLng(S.Def_Dome_Counter_Az))

                                    ShowPageOf(c, c.Def_Precision)
                                    c.Def_Precision.SelectedItem = "7"
                                    Assert.Equal(7, myDome.DomePositionComparePrecision)
                                    Assert.Equal(7, CInt(S.Def_Precision))
                                End Sub)
            Assert.True(ProgramFixture.WaitFor(Function() myDome.MiveViaMainForm.S_Label_Dome_Counter_Az.Text.StartsWith("Az: 0|"), 10))
        Finally
            CloseConfig(c)
        End Try
    End Sub

    ''' <summary>View Log File starts notepad.exe (the stand-in on PATH) with the program log.</summary>
    <Fact>
    Public Sub View_Log_Starts_Notepad_With_The_Log()
        Dim before As New HashSet(Of Integer)(Process.GetProcesses().Select(Function(p) p.Id))
        Dim c As Config = OpenConfig()
        Try
            ProgramFixture.OnUi(Sub()
                                    ShowPageOf(c, c.Button_ViewLog)
                                    c.Button_ViewLog.PerformClick()
                                End Sub)
            Dim viewer As Process = Nothing
            Assert.True(ProgramFixture.WaitFor(Function()
                                                   viewer = Process.GetProcesses().FirstOrDefault(Function(p) Not before.Contains(p.Id) AndAlso CommandLine(p).Contains("notepad.exe"))
                                                   Return viewer IsNot Nothing
                                               End Function, 20))
            Assert.Contains(S.Def_Log_FileName, CommandLine(viewer))
            viewer.Kill()
        Finally
            CloseConfig(c)
        End Try
    End Sub

    Private Shared Function CommandLine(ByVal p As Process) As String
        Try
            Return IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Replace(ChrW(0), " ")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Setup wizard: Action on "Enter Dome Radius" opens Config on the page holding the radius
    ''' field and focuses it; Done saves and closes that Config.
    ''' </summary>
    <Fact>
    Public Sub Wizard_Step_Opens_Config_At_Its_Field()
        Dim w As MiveVia_Setup.Setup = Nothing
        Try
            ProgramFixture.OnUi(Sub()
                                    w = New MiveVia_Setup.Setup
                                    w.Show()
                                    Dim steps = CType(w.Controls.Find("ComboBox_Steps", True).First(), ComboBox)
                                    steps.SelectedIndex = 6
                                    CType(w.Controls.Find("Button_Action", True).First(), Button).PerformClick()
                                    Dim c As Config = w.ConfigWindow
                                    Assert.NotNull(c)
                                    Assert.True(c.ConfigTabs.SelectedTab.Contains(c.Def_DomeRadius))
                                    Assert.Same(c.Def_DomeRadius, c.ActiveControl)
                                    CType(w.Controls.Find("Button_Done", True).First(), Button).PerformClick()
                                    Assert.Null(w.ConfigWindow)
                                    Assert.False(c.Created)
                                End Sub)
        Finally
            ProgramFixture.OnUi(Sub() If w IsNot Nothing Then w.Close())
        End Try
    End Sub

End Class
