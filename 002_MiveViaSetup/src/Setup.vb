''' <summary>
''' Runs a step-by-step setup wizard for a dome driver. A step list for the chosen language is built
''' into ConfigList and shown as numbered labels and a step combo box, and each step's Html page is
''' shown in the embedded browser. ConfigStep holds the current step: Next, Prev and the combo box
''' change it, and SetLabelsStep redraws the form for it. The Action button passes the step's
''' Command through ConfigAction, which either opens a Config form on a given tab and control or has
''' a late-bound ASCOM dome object run a named action. Done closes that form, saving its settings,
''' and turns navigation back on, so each step runs as Action, then Done, then Next.
''' </summary>
Public Class Setup

    ''' <summary>
    ''' Zero-based index of the current step in ConfigList. It is kept across language changes, so
    ''' the same step stays selected when the texts are rebuilt.
    ''' </summary>
    Private ConfigStep As Integer = 0
    ''' <summary>
    ''' Highest valid step index, set from ConfigList.Count - 1. With the 24 entries each MakeList_
    ''' method adds, it is 23. ConfigStepNextPrev clamps against it.
    ''' </summary>
    Private ConfigStep_Last As Integer
    ''' <summary>
    ''' The Config form opened by OpenConfigWindow, or Nothing when none is open. ConfigWindowClose
    ''' and Ascom_Dome_Action close it and clear it.
    ''' </summary>
    Public ConfigWindow As ASCOM.SolraVex.Config
    ''' <summary>
    ''' Late-bound dome driver object, created the first time a dome action runs. OpenConfigWindow
    ''' disconnects it and clears it.
    ''' </summary>
    Public Dome As Object

    ''' <summary>
    ''' One wizard step: the label text (Info), the key ConfigAction dispatches on (Command), the
    ''' page file name under the language folder (Html), and a Done flag.
    ''' </summary>
    Private Structure TConfigLine
        Public Info As String
        Public Command As String
        Public Html As String
        Public Done As Boolean
    End Structure

    ''' <summary>
    ''' Holds the steps of the current language in display order. The list index is the step number
    ''' used by the labels, the combo box and GetUrl.
    ''' </summary>
    Private ConfigList As New List(Of TConfigLine)

    ''' <summary>
    ''' Each language list has the same Command and Html values in the same order; only Info is
    ''' translated. Step numbers and dispatch therefore do not depend on the language.
    ''' </summary>
    Private Sub MakeList_PL()
        ConfigList.Add(Get_CnfLine("Witamy", "Welcome", "Welcome.htm"))
        ConfigList.Add(Get_CnfLine("Instalacja platformy ASCOM", "Nothing", "ASCOM.htm"))
        ConfigList.Add(Get_CnfLine("Zainstaluj FTDI Driver", "Nothing", "FTDI.htm"))
        ConfigList.Add(Get_CnfLine("Upgrade drivera", "DriverUpgrade", "Upgrade.htm"))
        ConfigList.Add(Get_CnfLine("Firmware Upgrade", "Nothing", "FirmwareUpgrade.htm"))
        ConfigList.Add(Get_CnfLine("Konfiguracja drivera teleskopu", "SelectTelescope", "Telescope.htm"))
        ConfigList.Add(Get_CnfLine("Wprowadź promień kopuły", "DomeRadius", "DomeRadius.htm"))
        ConfigList.Add(Get_CnfLine("Wybierz typ karty MiveVia", "CardType", "CardType.htm"))
        ConfigList.Add(Get_CnfLine("Naciśnij przycisk Restore Default", "RestoreDefault", "RestoreDefault.htm"))
        ConfigList.Add(Get_CnfLine("Wybierz typ Home Sensora", "SelectHomeSensor", "SelectHomeSensor.htm"))
        ConfigList.Add(Get_CnfLine("Wybierz sposób zasilania klapy", "SelectShutterPower", "SelectShutterPower.htm"))
        ConfigList.Add(Get_CnfLine("Naciśnij Save Settings i Exit", "SaveConfigSettings", "SaveConfigSettings.htm"))
        ConfigList.Add(Get_CnfLine("Manualnie przesuń kopułę do pozycji Home Sensora", "Nothing", "MoveDomeToHomeSensor.htm"))
        ConfigList.Add(Get_CnfLine("Zresetuj licznik pozycji DomeAz Encodera", "ResetAzEncoder", "ResetAzEncoder.htm"))
        ConfigList.Add(Get_CnfLine("Zresetuj licznik Dome Rotate Encoder", "ResetRotateEncoder", "ResetRotateEncoder.htm"))
        ConfigList.Add(Get_CnfLine("Wykonaj procedure kalibracji enkodera", "CalibrateEncoder", "CalibrateEncoder.htm"))
        ConfigList.Add(Get_CnfLine("Wykonaj procedure calibracji bezwładności silnika kopuły", "CalibrateInertia", "CalibrateInertia.htm"))
        ConfigList.Add(Get_CnfLine("Wprowadź pozycję (kąt) Home Sensora ", "HomeSensorPositionSet", "HomeSensorPositionSet.htm"))
        ConfigList.Add(Get_CnfLine("Wprowadź pozycję obserwatorium (Lat, Long)", "SiteLocation", "SiteLocation.htm"))
        ConfigList.Add(Get_CnfLine("Wprowadź parametry teleskopu X,Y,Z i Gem", "XZYGem", "XZYGem.htm"))
        ConfigList.Add(Get_CnfLine("Wprowadź parametr Telescope SideOfPier", "SideOfPier", "SideOfPier.htm"))
        ConfigList.Add(Get_CnfLine("Driver jest gotowy do pracy", "Nothing", "DriverIsReady.htm"))
        ConfigList.Add(Get_CnfLine("Co możesz zrobić jeszcze?", "NextSteps", "NextSteps.htm"))
        ConfigList.Add(Get_CnfLine("Kontakt do pomocy technicznej", "Nothing", "HelpDesk.htm"))
    End Sub

    Private Sub MakeList_EN()
        ConfigList.Add(Get_CnfLine("Welcome", "Welcome", "Welcome.htm"))
        ConfigList.Add(Get_CnfLine("Install ASCOM Platform", "Nothing", "ASCOM.htm"))
        ConfigList.Add(Get_CnfLine("Install FTDI Driver", "Nothing", "FTDI.htm"))
        ConfigList.Add(Get_CnfLine("Driver Upgrade", "DriverUpgrade", "Upgrade.htm"))
        ConfigList.Add(Get_CnfLine("Firmware Upgrade", "Nothing", "FirmwareUpgrade.htm"))
        ConfigList.Add(Get_CnfLine("Configure proper Telescope Driver", "SelectTelescope", "Telescope.htm"))
        ConfigList.Add(Get_CnfLine("Enter Dome Radius", "DomeRadius", "DomeRadius.htm"))
        ConfigList.Add(Get_CnfLine("Select Card Type", "CardType", "CardType.htm"))
        ConfigList.Add(Get_CnfLine("Press Restore Default Button", "RestoreDefault", "RestoreDefault.htm"))
        ConfigList.Add(Get_CnfLine("Select HomeSensor type", "SelectHomeSensor", "SelectHomeSensor.htm"))
        ConfigList.Add(Get_CnfLine("Select Shutter power type", "SelectShutterPower", "SelectShutterPower.htm"))
        ConfigList.Add(Get_CnfLine("Press Save settings and Exit", "SaveConfigSettings", "SaveConfigSettings.htm"))
        ConfigList.Add(Get_CnfLine("Manually move dome to HomeSensor position", "Nothing", "MoveDomeToHomeSensor.htm"))
        ConfigList.Add(Get_CnfLine("Reset Dome Az position encoder", "ResetAzEncoder", "ResetAzEncoder.htm"))
        ConfigList.Add(Get_CnfLine("Reset Dome Rotate encoder", "ResetRotateEncoder", "ResetRotateEncoder.htm"))
        ConfigList.Add(Get_CnfLine("Calibrate Dome Encoder", "CalibrateEncoder", "CalibrateEncoder.htm"))
        ConfigList.Add(Get_CnfLine("Calibrate Dome Motor Inertia", "CalibrateInertia", "CalibrateInertia.htm"))
        ConfigList.Add(Get_CnfLine("Enter HomeSensor position angle", "HomeSensorPositionSet", "HomeSensorPositionSet.htm"))
        ConfigList.Add(Get_CnfLine("Enter your observatory Site Info (Lat, Long)", "SiteLocation", "SiteLocation.htm"))
        ConfigList.Add(Get_CnfLine("Enter your telescope X,Y,Z and Gem parameters", "XZYGem", "XZYGem.htm"))
        ConfigList.Add(Get_CnfLine("Enter your telescope driver SideOfPier parameters", "SideOfPier", "SideOfPier.htm"))
        ConfigList.Add(Get_CnfLine("Driver is ready to work", "Nothing", "DriverIsReady.htm"))
        ConfigList.Add(Get_CnfLine("What can you do next?", "NextSteps", "NextSteps.htm"))
        ConfigList.Add(Get_CnfLine("Help desk contact", "Nothing", "HelpDesk.htm"))
    End Sub

    Private Sub MakeList_DE()
        ConfigList.Add(Get_CnfLine("Welkomen", "Welcome", "Welcome.htm"))
        ConfigList.Add(Get_CnfLine("Install ASCOM Platform", "Nothing", "ASCOM.htm"))
        ConfigList.Add(Get_CnfLine("Install FTDI Driver", "Nothing", "FTDI.htm"))
        ConfigList.Add(Get_CnfLine("Driver Upgrade", "DriverUpgrade", "Upgrade.htm"))
        ConfigList.Add(Get_CnfLine("Firmware Upgrade", "Nothing", "FirmwareUpgrade.htm"))
        ConfigList.Add(Get_CnfLine("Configure proper Telescope Driver", "SelectTelescope", "Telescope.htm"))
        ConfigList.Add(Get_CnfLine("Enter Dome Radius", "DomeRadius", "DomeRadius.htm"))
        ConfigList.Add(Get_CnfLine("Select Card Type", "CardType", "CardType.htm"))
        ConfigList.Add(Get_CnfLine("Press Restore Default Button", "RestoreDefault", "RestoreDefault.htm"))
        ConfigList.Add(Get_CnfLine("Select HomeSensor type", "SelectHomeSensor", "SelectHomeSensor.htm"))
        ConfigList.Add(Get_CnfLine("Select Shutter power type", "SelectShutterPower", "SelectShutterPower.htm"))
        ConfigList.Add(Get_CnfLine("Press Save settings and Exit", "SaveConfigSettings", "SaveConfigSettings.htm"))
        ConfigList.Add(Get_CnfLine("Manually move dome to HomeSensor position", "Nothing", "MoveDomeToHomeSensor.htm"))
        ConfigList.Add(Get_CnfLine("Reset Dome Az position encoder", "ResetAzEncoder", "ResetAzEncoder.htm"))
        ConfigList.Add(Get_CnfLine("Reset Dome Rotate encoder", "ResetRotateEncoder", "ResetRotateEncoder.htm"))
        ConfigList.Add(Get_CnfLine("Calibrate Dome Az position encoder", "CalibrateEncoder", "CalibrateEncoder.htm"))
        ConfigList.Add(Get_CnfLine("Calibrate Dome Inertia", "CalibrateInertia", "CalibrateInertia.htm"))
        ConfigList.Add(Get_CnfLine("Enter HomeSensor position angle", "HomeSensorPositionSet", "HomeSensorPositionSet.htm"))
        ConfigList.Add(Get_CnfLine("Enter your observatory Site Info (Lat, Long)", "SiteLocation", "SiteLocation.htm"))
        ConfigList.Add(Get_CnfLine("Enter your telescope X,Y,Z and Gem parameters", "XZYGem", "XZYGem.htm"))
        ConfigList.Add(Get_CnfLine("Enter your telescope driver SideOfPier parameters", "SideOfPier", "SideOfPier.htm"))
        ConfigList.Add(Get_CnfLine("Driver is ready to work", "Nothing", "DriverIsReady.htm"))
        ConfigList.Add(Get_CnfLine("What can you do next?", "NextSteps", "NextSteps.htm"))
        ConfigList.Add(Get_CnfLine("Help desk contact", "Nothing", "HelpDesk.htm"))
    End Sub

    ''' <summary>
    ''' Appends to ConfigList, so callers must give it an empty list; the language handler makes a
    ''' new one first. Any unknown language text gets the English list.
    ''' </summary>
    Private Sub Define_ConfigList(ByVal Language As String)
        ' construct ConfigList und Com Box with steps
        Select Case Language
            Case "Polski"
                Call MakeList_PL()
            Case "English"
                Call MakeList_EN()
            Case "Germany"
                Call MakeList_DE()
            Case Else
                Call MakeList_EN()
        End Select
        ' 24 entries give ConfigStep_Last = 23.
        ConfigStep_Last = ConfigList.Count - 1
        Dim Step_no As Integer = 0
        ' The combo box items are simply the step numbers 0 to ConfigStep_Last, so a selected
        ' index equals its step number.
        ComboBox_Steps.Items.Clear()
        For Each CnfLine In ConfigList
            ' add selection to combi box
            ComboBox_Steps.Items.Add(Step_no)
            Step_no += 1
        Next
        ' This can raise ComboBox_Steps_SelectedIndexChanged. At load it runs before
        ' Display_ConfigList has made any labels, which works only because step 0 takes
        ' SetLabelsStep's Welcome branch and looks up no label.
        ComboBox_Steps.SelectedIndex = ConfigStep
    End Sub

    ''' <summary>
    ''' Runs the action of the current step, chosen by its language-neutral Command. "Nothing" steps
    ''' are pages to read only. A Command with no matching case shows an error box instead of
    ''' throwing.
    ''' </summary>
    Private Sub ConfigAction()
        Dim Command As String = ConfigList.ElementAt(ConfigStep).Command
        Select Case Command
            Case "Nothing"
            Case "Welcome"
                Welcome()
            Case "DomeRadius"
                DomeRadius()
            Case "CardType"
                CardType()
            Case "SelectHomeSensor"
                SelectHomeSensor()
            Case "SelectShutterPower"
                SelectShutterPower()
            Case "SaveConfigSettings"
                SaveConfigSettings()
            Case "CalibrateEncoder"
                CalibrateEncoder()
            Case "ResetAzEncoder"
                ResetAzEncoder()
            Case "ResetRotateEncoder"
                ResetRotateEncoder()
            Case "RestoreDefault"
                RestoreDefault()
            Case "CalibrateInertia"
                CalibrateInertia()
            Case "HomeSensorPositionSet"
                HomeSensorPositionSet()
            Case "SiteLocation"
                SiteLocation()
            Case "XZYGem"
                XZYGem()
            Case "SideOfPier"
                SideOfPier()
            Case "NextSteps"
                NextSteps()
            Case "SelectTelescope"
                SelectTelescope()
            Case "DriverUpgrade"
                DriverUpgrade()
            Case Else
                MsgBox("Config Action Error: " & Command)
        End Select
    End Sub

    ''' <summary>
    ''' The step list must exist before Display_ConfigList builds labels from it. The form is moved
    ''' to the screen's top-left corner so the Config form, which OpenConfigWindow places 800 px to
    ''' the right, opens beside it.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Define_ConfigList(ComboBox_Language.Text)
        Call Display_ConfigList()
        Dim Loc As System.Drawing.Point
        Loc.X = 0
        Loc.Y = 0
        Location = Loc
        Call Welcome()

    End Sub

    ''' <summary>
    ''' The parameters are untyped and are converted to String when assigned. Each new step starts
    ''' with Done = False.
    ''' </summary>
    Private Function Get_CnfLine(ByVal Info, ByVal Command, ByVal Html) As TConfigLine
        Dim ConfigLine As New TConfigLine
        ConfigLine.Info = Info
        ConfigLine.Command = Command
        ConfigLine.Html = Html
        ConfigLine.Done = False
        Return ConfigLine
    End Function

    ''' <summary>
    ''' Any open Config form is saved and closed before the step changes, so a form opened for one
    ''' step never stays open into another.
    ''' </summary>
    Private Sub ComboBox_Steps_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Steps.SelectedIndexChanged
        ' change to selected Step
        ConfigWindowClose()
        ConfigStep = ComboBox_Steps.SelectedIndex
        Call SetLabelsStep(ConfigStep)
    End Sub

    ''' <summary>
    ''' Process.Start launches the batch file and returns at once without waiting for it.
    ''' </summary>
    Private Sub DriverUpgrade()
        ' The batch file is looked up in the application directory, the same one that GetUrl
        ' uses.
        Call System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath + "\_ASCOM_Local_Server_Register.bat")
    End Sub

    ''' <summary>
    ''' Creates one label per step, named "Label" &amp; index; SetLabelsStep and the language
    ''' handler find labels by that name. For example, step 5 is shown as "5. Configure proper
    ''' Telescope Driver" at y = 5*18+10 = 100. The 18 px pitch leaves 4 px between the 14 px
    ''' labels.
    ''' </summary>
    Private Sub Display_ConfigList()
        Dim i As Integer = 0
        For Each ConfigLine In ConfigList
            Dim NewLabel As New Label
            NewLabel.Text = Format(i, "##0") & ". " & ConfigLine.Info
            ' Done is False for every entry Get_CnfLine makes, so all labels start disabled
            ' (greyed).
            NewLabel.Enabled = ConfigLine.Done
            NewLabel.Name = "Label" & i
            NewLabel.Size = New Size(350, 14)
            NewLabel.Location = New Point(15, i * 18 + 10)
            Me.Controls.Add(NewLabel)
            i = i + 1
            NewLabel = Nothing
        Next

    End Sub

    Private Sub Button_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Exit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows which step is current: it greys every Label on the form, then turns on only that
    ''' step's label and copies its text onto the Action button. Last, it loads the step's page in
    ''' the browser.
    ''' </summary>
    Private Sub SetLabelsStep(ByVal i)
        Dim ctl As Control() = Me.Controls.Find("Label" & i, True)

        ' This loop covers only controls placed directly on the form, which is where
        ' Display_ConfigList puts the step labels.
        For Each a_control As Object In Me.Controls
            If TypeOf a_control Is Label Then
                ' make all labels invisible
                CType(a_control, Label).Enabled = False
            End If
        Next

        ' On step 0 no label is looked up and label 0 stays greyed. The button reads "Welcome"
        ' instead.
        If ConfigStep > 0 Then
            ' make confgstep visible
            Dim thing As Control = Me.Controls.Find("Label" & i, True).First()
            thing.Enabled = True
            Button_Action.Text = thing.Text
        Else
            ' Welcome Step
            Button_Action.Text = "Welcome"
        End If
        WebBrowser.Url = GetUrl(ConfigStep)
    End Sub

    ''' <summary>
    ''' Builds the page path from the parent of the application directory. For example, step 7 in
    ''' German gives &lt;parent&gt;\Doc\Html\DE\CardType.htm. A language text that matches no case
    ''' keeps the "EN\" default.
    ''' </summary>
    Private Function GetUrl(ByVal ConfigStep As Integer) As Uri
        Dim appPath As String = My.Application.Info.DirectoryPath
        Dim prtPath As String = My.Computer.FileSystem.GetParentPath(appPath)
        Dim appHtml As String = ConfigList.ElementAt(ConfigStep).Html
        Dim PathHtml As String = "EN\"
        Select Case ComboBox_Language.Text
            Case "Polski"
                PathHtml = "PL\"
            Case "English"
                PathHtml = "EN\"
            Case "Germany"
                PathHtml = "DE\"
        End Select
        Dim url As String = prtPath & "\Doc\Html\" & PathHtml & appHtml
        Return New Uri(url, UriKind.RelativeOrAbsolute)
    End Function

    ''' <summary>
    ''' Moves by i steps and clamps to 0..ConfigStep_Last. For example, Next on step 23 gives 24,
    ''' which is cut back to 23. The combo box selection is not changed here.
    ''' </summary>
    Private Sub ConfigStepNextPrev(ByVal i)
        ConfigStep = ConfigStep + i
        If ConfigStep < 0 Then ConfigStep = 0
        If ConfigStep > ConfigStep_Last Then ConfigStep = ConfigStep_Last
        Call SetLabelsStep(ConfigStep)
    End Sub

    ''' <summary>
    ''' While an action runs, only Done is enabled, so the user must finish with Done before moving
    ''' on.
    ''' </summary>
    Private Sub Button_Action_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Action.Click
        Button_Action.Enabled = False
        Button_Done.Enabled = True
        Button_Next.Enabled = False
        Button_Prev.Enabled = False
        ' Brings the combo box in line with a ConfigStep that Next or Prev changed. If the index
        ' really changes, its handler closes any Config form and redraws the labels before the
        ' action starts.
        ComboBox_Steps.SelectedIndex = ConfigStep
        Call ConfigAction()

    End Sub

    ''' <summary>
    ''' Settings are saved before the form closes. zn_DefUpdated is cleared on the form first.
    ''' </summary>
    Private Sub ConfigWindowClose()
        If ConfigWindow IsNot Nothing Then
            ConfigWindow.SaveSettings()
            ConfigWindow.zn_DefUpdated = False
            ConfigWindow.Close()
            ConfigWindow = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Ends the current action: the Config form is saved and closed, and Next and Prev are enabled
    ''' again.
    ''' </summary>
    Private Sub Button_Done_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Done.Click
        Button_Action.Enabled = False
        Button_Done.Enabled = False
        Button_Next.Enabled = True
        Button_Prev.Enabled = True
        Call ConfigWindowClose()

    End Sub

    ''' <summary>
    ''' After moving, Next is disabled until Action and then Done have run, so steps cannot be
    ''' skipped with Next. The combo box can still jump to any step.
    ''' </summary>
    Private Sub Button_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Next.Click
        ' increment configStep and set label
        ConfigStepNextPrev(1)
        Button_Action.Enabled = True
        Button_Done.Enabled = False
        Button_Next.Enabled = False
        Button_Prev.Enabled = True
        Call ConfigWindowClose()
    End Sub

    ''' <summary>
    ''' Prev stays enabled, so the user can keep stepping back without running actions.
    ''' </summary>
    Private Sub Button_Prev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Prev.Click
        ' decrement configStep and set label
        ConfigStepNextPrev(-1)
        Button_Action.Enabled = True
        Button_Done.Enabled = False
        Button_Next.Enabled = False
        Button_Prev.Enabled = True
        Call ConfigWindowClose()
    End Sub

    ''' <summary>
    ''' Closes any Config form without saving its settings, unlike ConfigWindowClose. It then makes
    ''' sure the dome object exists and is connected, and sends a fixed wait action before the
    ''' requested one.
    ''' </summary>
    Private Sub Ascom_Dome_Action(ByVal ActionName As String)
        If ConfigWindow IsNot Nothing Then
            ConfigWindow.Close()
            ConfigWindow = Nothing
        End If
        ' Create the Scope object
        Dim DomeType As String
        ' The dome object is created from its COM ProgID only once and then reused, until
        ' OpenConfigWindow clears it.
        If Dome Is Nothing Then
            DomeType = "Ascom.SolraVex.DomeLS"
            Dome = GetObject("", DomeType)
        End If
        Dome.Connected = True

        Dome.Action("dome_wait_1000ms", "")
        Dome.Action(ActionName, "")
    End Sub

    Private Sub OpenConfigWindow()
        If ConfigWindow IsNot Nothing Then
            ' ConfigWindow is showing in windows manager  
            ConfigWindow.SaveSettings()
            If Not ConfigWindow.Created Then
                ' ConfigWindow is not existing
                ConfigWindow = Nothing
            End If
        End If
        ConfigWindow = Nothing
        If Dome IsNot Nothing Then
            ' close wmivevia soft if it is open
            Dome.Connected = False
            Dome = Nothing
        End If
        If ConfigWindow Is Nothing Then
            ConfigWindow = New ASCOM.SolraVex.Config
            ConfigWindow.WindowState = FormWindowState.Normal
            ConfigWindow.Show()
            Dim Loc As System.Drawing.Point
            ' Places the Config form 800 px to the right of this form, with the same top edge.
            Loc.X = Location.X + 800
            Loc.Y = Location.Y
            ConfigWindow.Location = Loc
        End If
    End Sub

    ''' <summary>
    ''' TabPageIdx must be a valid page of "ConfigTabs" in the Config form, and ControlName must
    ''' exist there. Otherwise the indexer or First() throws.
    ''' </summary>
    Private Sub SelectControlInConfigWindow(ByVal TabPageIdx As Integer, ByVal ControlName As String)
        OpenConfigWindow()
        Dim TabControl As New TabControl
        Dim NewControl As Control
        ' select Configwindow tab control
        NewControl = ConfigWindow.Controls.Find("ConfigTabs", True).First()
        TabControl = CType(NewControl, TabControl)
        ' select Configwindow tab page
        Dim NewTabPage As New TabPage
        NewTabPage = TabControl.TabPages(TabPageIdx)
        TabControl.SelectedTab = NewTabPage
        ' select Configwindow control
        Dim ActiveControl As Control = ConfigWindow.Controls.Find(ControlName, True).First
        ConfigWindow.ActiveControl = ActiveControl
        ActiveControl.Focus()
        NewTabPage = Nothing
    End Sub

    ''' <summary>
    ''' Step 0 only shows its page and turns on Action and Next, so the user can move on without a
    ''' Done.
    ''' </summary>
    Private Sub Welcome()
        WebBrowser.Url = GetUrl(ConfigStep)
        Button_Action.Enabled = True
        Button_Next.Enabled = True
    End Sub

    Private Sub DomeRadius()
        ' Tab 1 holds the dome radius, home position and scope X0 fields; tab 0 holds card, home
        ' sensor, shutter and save; tab 3 holds site and SideOfPier.
        SelectControlInConfigWindow(1, "Def_DomeRadius")
    End Sub

    Private Sub CardType()
        SelectControlInConfigWindow(0, "Def_Card_Name")
    End Sub

    Private Sub CalibrateEncoder()
        Ascom_Dome_Action("Calibrate_Dome_Az_Encoder")
    End Sub

    Private Sub ResetAzEncoder()
        Ascom_Dome_Action("reset_dome_az_encoder")
    End Sub

    Private Sub ResetRotateEncoder()
        Ascom_Dome_Action("reset_dome_rotate_encoder")
    End Sub

    Private Sub CalibrateInertia()
        Ascom_Dome_Action("calibrate_dome_inertia")
    End Sub

    Private Sub HomeSensorPositionSet()
        SelectControlInConfigWindow(1, "Def_DomeHomePosition")
    End Sub

    Private Sub SiteLocation()
        SelectControlInConfigWindow(3, "Def_Site_Latitude_Degrees")
    End Sub

    Private Sub XZYGem()
        SelectControlInConfigWindow(1, "Def_Scope_X0")
    End Sub

    Private Sub RestoreDefault()
        Dim resultbox As MsgBoxResult
        resultbox = MsgBox("Do you want restore dafault values", MsgBoxStyle.OkCancel, "Restore Default")
        Select Case resultbox
            Case MsgBoxResult.Ok
                ' The Config form must be open before its card type can be read, because
                ' ConfigWindow is Nothing until SelectControlInConfigWindow creates it. Defaults
                ' are then restored for that card type. Cancel leaves everything as it is.
                SelectControlInConfigWindow(1, "Def_DomeHomePosition")
                Dim i As Integer = ConfigWindow.SelectedCardType
                ConfigWindow.RestoreDefaultsSettings(i)
        End Select

    End Sub

    Private Sub SelectHomeSensor()
        SelectControlInConfigWindow(0, "Def_Card_NegHomeSensor")
    End Sub

    Private Sub SelectShutterPower()
        SelectControlInConfigWindow(0, "Def_Shutter_Powered_By_Cable")
    End Sub

    Private Sub SaveConfigSettings()
        ' A new Config form is opened with the Save button focused, and its settings are saved at
        ' once.
        SelectControlInConfigWindow(0, "ButtonSaveSettings")
        ConfigWindow.SaveSettings()
    End Sub

    ''' <summary>
    ''' Focuses the same control as SideOfPier.
    ''' </summary>
    Private Sub NextSteps()
        SelectControlInConfigWindow(3, "Def_SideOfPier_Use")
    End Sub

    Private Sub SideOfPier()
        SelectControlInConfigWindow(3, "Def_SideOfPier_Use")
    End Sub

    Private Sub SelectTelescope()
        ' Any exception from creating the telescope object or from its setup dialog only produces
        ' a message box.
        Try
            Dim s As New ASCOM.SolraVex.Class_Telescope("ASCOM")
            s.SetupDialog()
        Catch ex As Exception
            MsgBox("Probably you have some problem with ASCOM Platform")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the step texts for the new language and keeps the current step.
    ''' </summary>
    Private Sub ComboBox_Language_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Language.SelectedIndexChanged
        ' A new empty list is needed because Define_ConfigList appends. Reusing the old list would
        ' give 48 entries.
        ConfigList = Nothing
        ConfigList = New List(Of TConfigLine)
        Call Define_ConfigList(ComboBox_Language.Text)
        ' change labels
        Dim i As Integer = 0
        ' Only the existing labels Label0..Label23 are renamed, not recreated. This relies on
        ' every language list having the same 24 entries.
        For Each ConfigLine In ConfigList
            Dim thing As Label = Me.Controls.Find("Label" & i, True).First()
            thing.Text = Format(i, "##0") & ". " & ConfigLine.Info
            i = i + 1
        Next

        Call SetLabelsStep(ConfigStep)
    End Sub

End Class
