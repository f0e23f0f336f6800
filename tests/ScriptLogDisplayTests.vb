Imports System.IO

''' <summary>
''' Jobs of the main window from their real start: scripts (edit, run, event and daily scripts),
''' the status display, graphs, window size and TopMost, error labels, map points and the logs.
''' </summary>
<Collection("Program")>
Public Class ScriptLogDisplayTests
    ''' <summary>
    ''' Holds the program the fixture started once for the whole "Program" collection; the tests
    ''' reach the driver through its late-bound Dome object, as an ASCOM client would.
    ''' </summary>
    Private ReadOnly Program As ProgramFixture

    ''' <summary>
    ''' xUnit passes in the collection's shared fixture, so these tests run against the same program
    ''' instance and settings as MyDomeTests.
    ''' </summary>
    Public Sub New(ByVal fixture As ProgramFixture)
        Program = fixture
    End Sub

    ''' <summary>
    ''' Read again on every use, so it always gives the form myDome holds at that moment; after the
    ''' fixture's Dispose closes the window it is Nothing.
    ''' </summary>
    Private Shared ReadOnly Property Main As MiveViaMain
        Get
            Return myDome.MiveViaMainForm
        End Get
    End Property

    ''' <summary>Brings the button's tab to the front and clicks it, on the UI thread.</summary>
    Private Shared Sub Click(ByVal b As Button)
        ' Invoke waits for the UI thread, so the click handler's synchronous part has run before
        ' Click returns. Walking up the parents selects every enclosing TabPage, including nested
        ' ones, so the button is on a visible page when PerformClick runs.
        ProgramFixture.OnUi(Sub()
                                Dim c As Control = b
                                While c IsNot Nothing
                                    If TypeOf c Is TabPage AndAlso TypeOf c.Parent Is TabControl Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
                                    c = c.Parent
                                End While
                                b.PerformClick()
                            End Sub)
    End Sub

    ''' <summary>A click on a control without PerformClick (a label): its Click event as a click raises it.</summary>
    Private Shared Sub ClickControl(ByVal c As Control)
        ' OnClick is protected on Control, so it is found by reflection with NonPublic and
        ' Instance and invoked on the UI thread; this raises the label's Click handlers as a mouse
        ' click would.
        ProgramFixture.OnUi(Sub() GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty}))
    End Sub

    ''' <summary>
    ''' Scripts are plain files named after the script in the Scripts folder the fixture wrote to
    ''' the profile, e.g. "Edit Test" gives &lt;Folder&gt;\Scripts\Edit Test.txt.
    ''' </summary>
    Private Shared Function ScriptFile(ByVal name As String) As String
        Return Path.Combine(ProgramFixture.F("Scripts"), name & ".txt")
    End Function

    ''' <summary>
    ''' Sharing ReadWrite and Delete lets this read a log the program still holds open for writing;
    ''' a missing file gives "" so a WaitFor poll can begin before the log exists.
    ''' </summary>
    Private Shared Function ReadShared(ByVal file As String) As String
        If Not IO.File.Exists(file) Then Return ""
        Using fs As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete), r As New StreamReader(fs)
            Return r.ReadToEnd()
        End Using
    End Function

    ''' <summary>
    ''' The card's output state for a role; tests poll it to see that a script's RELAY command
    ''' reached the card.
    ''' </summary>
    Private Shared Function Relay(ByVal role As CardIo.TOutRole) As CheckState
        Return myDome.card.Out(role)
    End Function

    ''' <summary>
    ''' Puts back the three outputs these tests switch, so each later test starts with light, fan
    ''' and CCD unchecked.
    ''' </summary>
    Private Shared Sub RelaysOff()
        myDome.card.Out(CardIo.TOutRole.LightOnOff) = CheckState.Unchecked
        myDome.card.Out(CardIo.TOutRole.FanOnOff) = CheckState.Unchecked
        myDome.card.Out(CardIo.TOutRole.CCDOnOff) = CheckState.Unchecked
    End Sub

    <Fact>
    Public Sub Script_Edited_Saved_And_Loaded_On_The_Scripts_Tab()
        Dim name As String = "Edit Test"
        Try
            ProgramFixture.OnUi(Sub()
                                    Main.ScriptName.Text = name
                                    Main.ScriptRichTextBox.Text = "RELAY LIGHT ON" & vbLf & "GOTO 20"
                                End Sub)
            ' The saved file shows that the box's LF line breaks come out as CRLF, with a CRLF
            ' after the last line too.
            Click(Main.ButtonScript_Save)
            Assert.Equal("RELAY LIGHT ON" & vbCrLf & "GOTO 20" & vbCrLf, File.ReadAllText(ScriptFile(name)))

            ' The box is emptied first, so whatever the Load button puts in it can only have come
            ' from the file.
            ProgramFixture.OnUi(Sub() Main.ScriptRichTextBox.Text = "")
            Click(Main.ButtonScript_Load)
            Dim lines As String() = Nothing
            ProgramFixture.OnUi(Sub() lines = Main.ScriptRichTextBox.Lines)
            ' Trim tolerates trailing spaces or a stray CR in the rich text box's lines.
            Assert.Equal("RELAY LIGHT ON", lines(0).Trim())
            Assert.Equal("GOTO 20", lines(1).Trim())
            ' Load again appends the script once more, not the earlier loads with it.
            Click(Main.ButtonScript_Load)
            ProgramFixture.OnUi(Sub() lines = Main.ScriptRichTextBox.Lines)
            Assert.Equal(4, lines.Count(Function(l) l.Trim() <> ""))
        Finally
            ' Removing the file keeps the Scripts folder free of this test's script for the other
            ' tests.
            File.Delete(ScriptFile(name))
        End Try
    End Sub

    <Fact>
    Public Sub Script_Run_From_The_Scripts_Tab_Switches_A_Relay_And_Logs()
        Dim name As String = "Run Test"
        Try
            ProgramFixture.OnUi(Sub()
                                    Main.ScriptName.Text = name
                                    Main.ScriptRichTextBox.Text = "RELAY LIGHT ON"
                                End Sub)
            ' Running a script is asynchronous, so the test waits up to 20 seconds for the light
            ' relay instead of checking at once.
            Click(Main.Button_Script_Run)
            Assert.True(ProgramFixture.WaitFor(Function() Relay(CardIo.TOutRole.LightOnOff) = CheckState.Checked, 20))
            ' The log is read only after the relay switched, by which time the run's Start and End
            ' lines carrying the script's name are expected.
            Dim log As String = ReadShared(ProgramFixture.F("MiveViaUSBCard_Log.txt"))
            Assert.Contains(name & " - Start", log)
            Assert.Contains(name & " - End", log)
        Finally
            RelaysOff()
            File.Delete(ScriptFile(name))
        End Try
    End Sub

    <Fact>
    Public Sub Before_And_After_Park_Scripts_Run_When_Their_Files_Exist()
        Dim savedPark As Double = ASCOM.SolraVex.My.MySettings.Default.Def_DomeParkPosition
        Try
            ' Both park scripts are created before Park, as the test's name says they run only
            ' when their files exist; each switches a different relay so both can be seen.
            File.WriteAllText(ScriptFile("Before Park"), "RELAY LIGHT ON" & vbCrLf)
            File.WriteAllText(ScriptFile("After Park"), "RELAY FAN ON" & vbCrLf)
            ' Park where the dome stands: the scripts run without a long move.
            ASCOM.SolraVex.My.MySettings.Default.Def_DomeParkPosition = Math.Round(myDome.DomeAz, 2)
            ' Park goes through the COM object, the same path an ASCOM client takes.
            Program.Dome.Park()
            Assert.True(ProgramFixture.WaitFor(Function() Relay(CardIo.TOutRole.LightOnOff) = CheckState.Checked AndAlso Relay(CardIo.TOutRole.FanOnOff) = CheckState.Checked, 30))
            Dim log As String = ReadShared(ProgramFixture.F("MiveViaUSBCard_Log.txt"))
            Assert.Contains("Before Park - Start", log)
            Assert.Contains("After Park - End", log)
        Finally
            File.Delete(ScriptFile("Before Park"))
            File.Delete(ScriptFile("After Park"))
            ' Waits up to 10 seconds for the dome's queued actions to finish so the park job does
            ' not run into the next test; the result is ignored so the cleanup carries on
            ' regardless.
            ProgramFixture.WaitFor(Function() myDome.DomeAction_List.Count = 0, 10)
            RelaysOff()
            ASCOM.SolraVex.My.MySettings.Default.Def_DomeParkPosition = savedPark
        End Try
    End Sub

    <Fact>
    Public Sub Daily_Start_Script_Runs_At_Its_Time()
        Dim s = ASCOM.SolraVex.My.MySettings.Default
        ' The daily processor saves and reloads all settings (under Mono a reload empties String
        ' settings never assigned since start): every one is put back afterwards.
        Dim saved As New Dictionary(Of String, Object)
        For Each p As System.Configuration.SettingsProperty In s.Properties
            saved(p.Name) = s(p.Name)
        Next
        Try
            File.WriteAllText(ScriptFile("Daily_Start"), "RELAY CCD ON" & vbCrLf)
            ' All seven days are enabled, so the start script is due whatever weekday the test
            ' runs on.
            For Each d In {"Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "Sunday"}
                s("Def_Daily_Day_" & d) = True
            Next
            s.Def_Daily_Start_On_Time_Offset = "00:00"
            ' Object rise, finish and telescope slew are all off, leaving the time-based start as
            ' the only trigger.
            s.Def_Daily_Start_On_Object_Rise = False
            s.Def_Daily_Finish_On_Time = False
            s.Def_Daily_Finish_On_Object_Set = False
            s.Def_Daily_Telescope_Slew_To_Object = False
            ' Clearing this flag marks today's start script as not yet run, since the fixture set
            ' the old day number to today.
            s.Def_Daily_Start_Script_Was_Rised = False
            s.Def_Daily_Start_On_Time = True
            ' Activation is set last, so the daily processor finds every other setting already in
            ' place when it begins to act.
            s.Def_Daily_Activate_Daily_Scripts = True
            Assert.True(ProgramFixture.WaitFor(Function() Relay(CardIo.TOutRole.CCDOnOff) = CheckState.Checked, 30))
            Assert.True(s.Def_Daily_Start_Script_Was_Rised)
            ' Started on the day the profile names, the finish time is still the Sun's set plus
            ' the offset: with the current time as offset it is not due yet.
            File.WriteAllText(ScriptFile("Daily_Finish"), "RELAY FAN ON" & vbCrLf)
            s.Def_Daily_Object_Selector = "Sun"
            s.Def_Daily_Finish_On_Object_Set_Offset = Format(Now, "HH:mm")
            s.Def_Daily_Finish_On_Object_Set = True
            ' A fixed wait rather than WaitFor, because the check is that nothing happens in that
            ' time.
            Threading.Thread.Sleep(4000)
            Assert.False(s.Def_Daily_Finish_Script_Was_Rised)
            Assert.Equal(CheckState.Unchecked, Relay(CardIo.TOutRole.FanOnOff))
        Finally
            ' Deactivated before the settings are put back, so the processor does not act on a
            ' half-restored set.
            s.Def_Daily_Activate_Daily_Scripts = False
            File.Delete(ScriptFile("Daily_Start"))
            File.Delete(ScriptFile("Daily_Finish"))
            ProgramFixture.WaitFor(Function() myDome.DomeAction_List.Count = 0, 10)
            For Each n In saved.Keys
                s(n) = saved(n)
            Next
            ' The restored values are saved, so a later save-and-reload by the daily processor
            ' brings back these and not the test's values.
            s.Save()
            RelaysOff()
        End Try
    End Sub

    <Fact>
    Public Sub Status_Display_Shows_The_Position_After_A_GoTo()
        ' One degree is about 2 counts under the other tests' 720-count setting; e.g. DomeAz 357.6
        ' rounds to 358, plus 4 is 362, folded to 2.
        Dim target As Double = myDome.Mod360(Math.Round(myDome.DomeAz) + 4)
        Program.Dome.SlewToAzimuth(target)
        ' One count more than the compare precision lets a stop one count from the target still
        ' pass.
        Assert.True(ProgramFixture.WaitFor(Function() Not CBool(Program.Dome.Slewing) AndAlso myDome.AngleIsEqual(myDome.DomeAz, target, myDome.DomePositionComparePrecision + 1), 30),
                    "dome at " & myDome.DomeAz & ", target " & target)
        Dim expected As String = CStr(Astro32.FmtSexa(myDome.DomeAz, False))
        Dim shown As String = ""
        ' The label is refreshed by the program rather than at once, so its text is read on the UI
        ' thread on every poll for up to 5 seconds.
        Assert.True(ProgramFixture.WaitFor(Function()
                                               ProgramFixture.OnUi(Sub() shown = Main.LabelCurrentDomePosition.Text)
                                               Return shown = expected
                                           End Function, 5), "label shows " & shown & ", expected " & expected)
    End Sub

    <Fact>
    Public Sub Graph_Selection_Builds_One_Curve_Per_Ticked_Item()
        Dim labels As List(Of String) = Nothing
        ProgramFixture.OnUi(Sub()
                                Dim box As CheckedListBox = Main.CheckedListBox_Sel_Graph
                                Dim i As Integer = box.Items.IndexOf("Dome Azimuth")
                                Dim j As Integer = box.Items.IndexOf("Humidity")
                                box.SetItemChecked(i, True)
                                box.SetItemChecked(j, True)
                                ' Going through -1 makes the change to index i fire even if i was
                                ' already selected; the curve list is built on that selection
                                ' change.
                                box.SelectedIndex = -1
                                box.SelectedIndex = i
                                ' The labels are read in the same UI call, before the items are
                                ' unticked again and the graph is left as it was.
                                labels = Main.Zgc.GraphPane.CurveList.Select(Function(c) c.Label.Text).ToList()
                                box.SetItemChecked(i, False)
                                box.SetItemChecked(j, False)
                                box.SelectedIndex = -1
                            End Sub)
        ' Sorting both sides makes the compare independent of the order the curves were added.
        Assert.Equal(New String() {"Dome Azimuth", "Humidity"}, labels.OrderBy(Function(x) x).ToArray())
        Assert.Equal("Internal Sensors Monitor", Main.Zgc.GraphPane.Title.Text)
    End Sub

    <Fact>
    Public Sub Window_Size_Cycles_Three_Sizes_And_TopMost_Toggles()
        Dim sizes As New List(Of Drawing.Size)
        Dim start As Drawing.Size
        ProgramFixture.OnUi(Sub() start = Main.Size)
        ' Three clicks step through the three sizes the form takes.
        For k As Integer = 1 To 3
            Click(Main.ButtonMinMaxInterface)
            ProgramFixture.OnUi(Sub() sizes.Add(Main.Size))
        Next
        Assert.Equal({New Drawing.Size(235, 493), New Drawing.Size(235, 278), New Drawing.Size(468, 493)}, sizes.ToArray())
        ' The size button also writes its state to the settings; after the three clicks it holds
        ' 1.
        Assert.Equal(1, ASCOM.SolraVex.My.MySettings.Default.Def_FormSizeState)

        Dim top As Boolean = Main.TopMost
        ' Each click toggles TopMost and stores it in Def_FormTopMostState; the second click puts
        ' the window back as it was.
        Click(Main.ButtonTopMost)
        Assert.Equal(Not top, Main.TopMost)
        Assert.Equal(Not top, ASCOM.SolraVex.My.MySettings.Default.Def_FormTopMostState)
        Click(Main.ButtonTopMost)
        Assert.Equal(top, Main.TopMost)
    End Sub

    <Fact>
    Public Sub Error_Labels_Clear_On_Click_And_The_Error_Goes_To_The_Card_Error_Log()
        Try
            ' Setting the number writes the error's text with a timestamp to the card error log at
            ' once, which is why the log is read right after.
            myDome.DriverError.ErrorNum = 1000UI
            Dim errorLog As String = ReadShared(ProgramFixture.F("MiveViaUSBCard_Log_CardError.txt"))
            Assert.Matches("\d{4}-\d\d-\d\d \d\d:\d\d:\d\d \| Dome Rotate too Slow", errorLog)
        Finally
            myDome.DriverError.ErrorNum = 0UI
        End Try
        ProgramFixture.OnUi(Sub()
                                Main.S_Label_Error.Text = "Dome Rotate too Slow"
                                Main.Label_Shutter_Emergency_Error.Text = "Shutter emergency"
                            End Sub)
        ' This error label has its own PerformClick, unlike the shutter label, which goes through
        ' ClickControl.
        ProgramFixture.OnUi(Sub() Main.S_Label_Error.PerformClick())
        ClickControl(Main.Label_Shutter_Emergency_Error)
        Assert.Equal("", Main.S_Label_Error.Text)
        Assert.Equal("", Main.Label_Shutter_Emergency_Error.Text)
    End Sub

    <Fact>
    Public Sub Map_Points_Switch_And_Dome_Map_Window()
        Dim saved As Boolean = ASCOM.SolraVex.My.MySettings.Default.Def_MapPoint_UseMapPoint
        Try
            ' Toggling the checkbox updates Def_MapPoint_UseMapPoint immediately; the second
            ' toggle restores it.
            ProgramFixture.OnUi(Sub() Main.CheckBox_Map_Standard.Checked = Not saved)
            Assert.Equal(Not saved, ASCOM.SolraVex.My.MySettings.Default.Def_MapPoint_UseMapPoint)
            ProgramFixture.OnUi(Sub() Main.CheckBox_Map_Standard.Checked = saved)
            Assert.Equal(saved, ASCOM.SolraVex.My.MySettings.Default.Def_MapPoint_UseMapPoint)

            Click(Main.Button_DomeMap)
            Assert.NotNull(myDome.F_DomeMap)
            Assert.True(myDome.F_DomeMap.Visible)
            Dim first As DomeMap = myDome.F_DomeMap
            Click(Main.Button_DomeMap)
            ' A second click shows the map window the first created instead of making a new one.
            Assert.Same(first, myDome.F_DomeMap)
        Finally
            ASCOM.SolraVex.My.MySettings.Default.Def_MapPoint_UseMapPoint = saved
            ' The window is hidden, not closed, so the same instance stays in myDome.F_DomeMap for
            ' later use.
            If myDome.F_DomeMap IsNot Nothing Then ProgramFixture.OnUi(Sub() myDome.F_DomeMap.Hide())
        End Try
    End Sub

    <Fact>
    Public Sub Program_ASCOM_And_Sensor_Logs_Get_Their_Lines()
        ' Program log: a GoTo line in the documented columns.
        Dim target As Double = myDome.Mod360(Math.Round(myDome.DomeAz) - 3)
        Program.Dome.SlewToAzimuth(target)
        ProgramFixture.WaitFor(Function() Not CBool(Program.Dome.Slewing), 30)
        Dim log As String = ReadShared(ProgramFixture.F("MiveViaUSBCard_Log.txt"))
        ' The target is written as 000.00, e.g. 7 gives "007.00", after a 35-character column;
        ' Regex.Escape keeps the point literal.
        Assert.Matches("\d{4}/\d\d/\d\d \d\d:\d\d:\d\d; .{35}; GoTo Az: " & Text.RegularExpressions.Regex.Escape(Format(target, "000.00")) & " *; Shutter:", log)

        ' ASCOM log: one line per member.
        Dim az As Double = Program.Dome.Azimuth
        Dim ascomLog As String = ReadShared(ProgramFixture.F("MiveViaUSBCard_Log_ASCOM.txt"))
        Assert.Matches("\d{4}/\d\d/\d\d \d\d:\d\d:\d\d\| GET\| Azimuth\| ", ascomLog)

        ' A log named in the settings stays there before its file exists.
        Dim NewLog As String = ProgramFixture.F("New_Log.txt")
        Assert.Equal(NewLog, CStr(myDome.log.GetLogFileName(NewLog, "New_Log.txt")))

        ' Sensor log: written by the background sensor reading.
        Dim sensorLog As String = CStr(myDome.log.GetLogFileName("c:\MiveVia\MiveViaUSBCard_InternalSensors_Log.txt", "MiveViaUSBCard_InternalSensors_Log.txt"))
        Assert.True(ProgramFixture.WaitFor(Function() ReadShared(sensorLog).Contains("Dew Point;"), 40), sensorLog)
        Assert.Matches("Date/Time; \d{4}-\d\d-\d\d \d\d:\d\d:\d\d; Power Failure; .{9}; Observatory Safe; ", ReadShared(sensorLog))
    End Sub

End Class
