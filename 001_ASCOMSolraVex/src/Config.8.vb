' Backs a settings form for a dome controller: it fills controls with defaults, saves them,
' browses for files, and reads or writes telescope and card values. Most handlers only change
' control text, and that text reaches the stored settings when SaveSettings runs. Some handlers
' write straight to the card, to My.Settings or to dome state, so those take effect at once.
' zn_DefUpdated marks edits that are not yet saved. Telescope handlers create
' myDome.Global_Telescope when needed and set it back to Nothing afterwards. The calibration
' buttons queue a command, set the dome mode and close the form.
Option Strict On
Option Explicit On

Imports ASCOM
Imports ASCOM.Interface
Imports ASCOM.Utilities


Imports System.Environment


Partial Public Class Config
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Set True by restoring defaults, by reading site info from the telescope and by a weather
    ''' interval edit. It is cleared only after a confirmed save, so it can be checked to tell
    ''' whether the form holds unsaved changes.
    ''' </summary>
    Public zn_DefUpdated As Boolean = False
    Private st_emergency_exit As Boolean = False

#Region "Default Buttons"
#Region "Restore Defaults Settings"

    ''' <summary>
    ''' Runs the input/output defaults first, then overwrites the remaining controls with fixed
    ''' values. Only the card read loop time is also written to My.Settings here. Every other value
    ''' stays in its control until a save copies it.
    ''' </summary>
    Private Sub RestoreDefaultsSettings_00()
        RestoreDefaultsSettings_00_InpOut()

        ' This value is written both to the box and to My.Settings, so the one millisecond loop
        ' time applies even if the user never saves.
        Def_Card_Read_Loop_Time_in_Miliseconds.Text = CStr(1)
        My.Settings.Def_Card_Read_Loop_Time_in_Miliseconds = 1

        Def_Card_NegHomeSensor.CheckState = CheckState.Checked

        Def_Low_Battery_Treshold_Shutter.Text = "11"
        Def_Low_Battery_Treshold_Dome.Text = "11"
        Def_DomeAzCounterFor360.Text = CStr(360)
        Def_DomeAzCounter_Min.Text = CStr(-2000)
        Def_DomeAzCounter_Max.Text = CStr(2000)
        Def_DomeHomePosition.Text = CStr(0)
        Def_DomeParkPosition.Text = CStr(0)
        Def_DomeStopPause.Text = CStr(2000)
        Def_Gem_Axis.Text = CStr(0)

        Def_Relays_Name_01.Text = "Rotation CW"
        Def_Relays_Name_02.Text = "Rotation CCW"
        Def_Relays_Name_03.Text = "Shutter Open"
        Def_Relays_Name_04.Text = "Shutter Close"
        Def_Relays_Name_05.Text = "Telescope On/Off"
        Def_Relays_Name_06.Text = "Camera On/Off"
        Def_Relays_Name_07.Text = "Light On/Off"
        Def_Relays_Name_08.Text = "Fan On/Off"
        Def_Relays_Name_09.Text = "REL1"
        Def_Relays_Name_10.Text = "REL2"
        Def_Relays_Name_11.Text = "REL3"
        Def_Relays_Name_12.Text = "REL4"
        Def_Relays_Name_13.Text = "Shutter 2 - Open"
        Def_Relays_Name_14.Text = "Shutter 2 - Close"

        Def_Scope_X0.Text = CStr(0)
        Def_Scope_Y0.Text = CStr(0)
        Def_Scope_Z0.Text = CStr(0)
        Def_TelescopePositionScanInterval.Text = CStr(2)

        Def_SideOfPier_Use.Checked = True

        Def_Sensor_Name_01.Text = "Az Counter"
        Def_Sensor_Name_02.Text = "Rotate CWW"
        Def_Sensor_Name_03.Text = "Dome At Home"
        Def_Sensor_Name_04.Text = "Shutter 1 Open"
        Def_Sensor_Name_05.Text = "Shutter 1 Close"
        Def_Sensor_Name_06.Text = "Shutter 2 Open"
        Def_Sensor_Name_07.Text = "Shutter 2 Close"
        Def_Sensor_Name_08.Text = "Scope At Home"
        Def_Sensor_Name_09.Text = "Rain Sensor"
        Def_Sensor_Name_10.Text = "Cloud Sensor"
        Def_Sensor_Name_11.Text = "Observatory Safe"
        Def_Sensor_Name_12.Text = "Power Failure"
        Def_Sensor_Name_13.Text = "Free Input"

        Def_DebounceTime_Counter.Text = CStr(2)
        Def_DebounceTime_Sensors.Text = CStr(30)

        Def_Site_Latitude_Direction.Text = "N"
        Def_Site_Latitude_Degrees.Text = CStr(0)
        Def_Site_Latitude_Minutes.Text = CStr(0)
        Def_Site_Latitude_Seconds.Text = CStr(0)

        Def_Site_Longitude_Direction.Text = "E"
        Def_Site_Longitude_Degrees.Text = CStr(0)
        Def_Site_Longitude_Minutes.Text = CStr(0)
        Def_Site_Longitude_Seconds.Text = CStr(0)

        Def_TelescopeAtPark_Alt.Text = CStr(0)
        Def_TelescopeAtPark_Az.Text = CStr(0)

        Def_telescopeWakeUpPause.Text = CStr(2)

        Def_Telescope_Type.Text = CStr("ASCOM")

        Def_Telescope_Sync_Slave.CheckState = CheckState.Checked

        Def_Shutter_1_SensorDelay.Text = CStr(3000)
        Def_Shutter_1_MaxOpeningTime.Text = CStr(50)


        Def_RotateMinDelta.Text = CStr(1)
        Def_DomeInertia.Text = CStr(0)
        Def_Rotate_TimeCheck.Text = CStr(5)

        ' The log boxes take their defaults from myDome rather than from a literal, so they match
        ' the names the dome object uses when no file is set.
        Def_Log_FileName.Text = myDome.DefaultProgramLogFileName
        Def_Log_FileName_ASCOM.Text = myDome.DefaultProgramLogASCOMFileName
        Def_Log_Enable.Checked = True
        Def_Log_Max_File_Size.Text = CStr(1024)

        Def_Weather_AllSky_Camera_Ip_Address.Text = ""
        Def_Weather_Current_Sky_Condition_Log_Filename.Text = ""
        Def_Weather_CurrentData_FileName.Text = ""
        Def_Weather_StationType.Text = "None"
        Def_Weather_Boltwood_CloudSensor_Log_Directory.Text = ""

        Def_Weather_CloudSensor_Type.Text = "None"
        ' Setting this text fires Def_WeatherScanInterval_TextChanged, so the weather refresh
        ' interval changes at once when a weather object exists.
        Def_WeatherScanInterval.Text = CStr(5) ' 5 Minutes
        Def_WeatherMidWindSpeed.Text = CStr(5)
        Def_WeatherHiWindSpeed.Text = CStr(40)
        Def_Weather_SQM_Status_FileName.Text = ""

        Def_Thermometers_Delta_Temp.Text = CStr(0)

        Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable.Checked = False

        Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable.Checked = False

        Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable.Checked = False

        Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable.Checked = False

        Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable.Checked = False
        Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable.Checked = False
        Def_CloseShutter_Automatically_Bad_Weather_Enable.Checked = False

        Def_Max_Graph_List_Count.Text = CStr(100)

        Def_MapPoint_UseMapPoint.Checked = False
        Def_MapPoint_FileName.Text = "MapPoints.txt"
        Def_Rotate_Range_To.Text = CStr(0)
        Def_Rotate_Range_From.Text = CStr(0)
        Def_Max_Derotate_Angle.Text = CStr(180)

        Def_Use_Two_Shutters.Checked = False
        Def_Script_Directory.Text = "c:\MiveVia\Scripts"


        ' Raised last, after every control holds its default, so any caller sees the form as
        ' needing a save.
        zn_DefUpdated = True                            'Setup need to save

    End Sub
#End Region


#End Region

#Region "Hendle control"

    Private Sub Button_Exit_Click(sender As Object, e As EventArgs) Handles Button_Exit.Click
        Me.Close()
    End Sub

    Private Sub ButtonSaveSettings_Click(sender As Object, e As EventArgs) Handles ButtonSaveSettings.Click
        ' Cancel leaves both the stored settings and zn_DefUpdated as they were.
        If MsgBox("Do You want Save Settings?", MsgBoxStyle.OkCancel, "Save Settings") = MsgBoxResult.Ok Then
            SaveSettings()
            zn_DefUpdated = False
        End If
    End Sub

    Public Sub Button_RestoreDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_RestoreDefault.Click
        If MsgBox("Do You want Restore Default Settings?", MsgBoxStyle.OkCancel, "Restore Default") = MsgBoxResult.Ok Then
            ' Passes the card type stored in settings to the general restore routine, so which
            ' defaults are applied depends on the saved card type and not on what the form shows.
            RestoreDefaultsSettings(Dome_TopLevel_Command.GetCardTypeFromSettings_Top)
        End If
    End Sub


    Private Sub ButtonSetParkPosition_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSetParkPosition.Click
        ' The box is refreshed from My.Settings after setPark, so it shows the stored value rather
        ' than anything typed there before.
        myDome.setPark()
        Def_DomeParkPosition.Text = CStr(My.Settings.Def_DomeParkPosition)
    End Sub

    Private Sub ButtonCalibrate_Click(sender As Object, e As EventArgs) Handles ButtonCalibrate.Click
        ' The calibration is queued as a command with zero arguments. DomeAction and Mode are then
        ' set as well, and the form closes so the dome can run the calibration.
        Dome_TopLevel_Command.DomeAction_List_Add_Command(CardIo.TAction.Dome_Calibrate, CStr(0), CStr(0), "")

        myDome.DomeAction = CardIo.TAction.Dome_Calibrate
        myDome.Mode = CardIo.TAction.Dome_Calibrate
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the telescope driver's setup dialog. If no telescope object exists, one is created
    ''' first. The object is released in both branches, so the next caller creates a new one.
    ''' </summary>
    Public Sub ScopeSetupDialog()
        If myDome.Global_Telescope IsNot Nothing Then

            myDome.Global_Telescope.SetupDialog()

        Else
            Dome_TopLevel_Command.Global_Telescope_Init()
            myDome.Global_Telescope.SetupDialog()
        End If
        myDome.Global_Telescope = Nothing
    End Sub

    Private Sub ButtonSelectScope_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSelectScope.Click
        ScopeSetupDialog()
    End Sub


    Private Sub ButtonGetCurrentPosition_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonGetCurrentPosition.Click
        ' Unlike the site handlers, this one never creates the telescope object. A missing object
        ' is reported as telescope power being off.
        If myDome.Global_Telescope IsNot Nothing Then
            If myDome.Global_Telescope.Connect = True Then          'Now check to see if the telescope driver is already connected
                ' The current az and alt become the park position. SaveSettings then stores every
                ' setting on the form, including other unsaved edits, but it does not clear
                ' zn_DefUpdated.
                Def_TelescopeAtPark_Az.Text = CStr(myDome.Global_Telescope.Az) 'Yes - so just read the current az and alt
                Def_TelescopeAtPark_Alt.Text = CStr(myDome.Global_Telescope.Alt)
                SaveSettings()
            Else
                MsgBox("Telescope is not connected", MsgBoxStyle.Critical, "Telescope")
            End If
        Else
            MsgBox("Telescope is not on" & Chr(13) & Chr(10) & "Turn on telescope power relay", MsgBoxStyle.Critical, "Telescope")
        End If
    End Sub

    Private Sub Button_SetTime_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_SetTime.Click
        If myDome.Global_Telescope IsNot Nothing Then
            ' Sends the PC clock converted to UTC. When there is no telescope object, the button
            ' does nothing and shows no message.
            myDome.Global_Telescope.UTCDate = Now.ToUniversalTime
        End If

    End Sub

    Private Sub Button_ViewLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_ViewLog.Click
        Dim file = My.Settings.Def_Log_FileName
        ' GetLogFileName resolves the stored name against the default log name, and that resolved
        ' path is the one opened.
        file = CStr(myDome.log.GetLogFileName(file, myDome.DefaultProgramLogFileName))

        ' The path is wrapped in quotes, so a path with spaces reaches the editor as one argument.
        Shell("notepad.exe """ & file & """", AppWinStyle.NormalFocus)
    End Sub

    Private Sub Button_Select_Current_Wether_FileName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Select_Current_Wether_FileName.Click
        ' The dialog opens with the current value, and its result is copied back whatever the user
        ' chose. On Cancel the dialog keeps the preset name, so the box keeps its old text.
        OpenFileDialog1.FileName = Def_Weather_CurrentData_FileName.Text
        OpenFileDialog1.ShowDialog()
        Def_Weather_CurrentData_FileName.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub Button_Select_CloudSensor_Status_FileName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Select_CloudSensor_Status_FileName.Click
        ' Any error in these three steps, such as a malformed path in the box, is skipped and the
        ' remaining lines still run. On Error GoTo 0 turns normal error handling back on before
        ' the handler returns.
        On Error Resume Next
        OpenFileDialog1.FileName = Def_Weather_Current_Sky_Condition_Log_Filename.Text
        OpenFileDialog1.ShowDialog()
        Def_Weather_Current_Sky_Condition_Log_Filename.Text = OpenFileDialog1.FileName
        On Error GoTo 0
    End Sub

    Private Sub Button_Select_Boltwood_Log_Directory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Select_Boltwood_Log_Directory.Click
        ' On Cancel, SelectedPath keeps the preset folder, so the box keeps its old directory.
        FolderBrowserDialog1.SelectedPath = Def_Weather_Boltwood_CloudSensor_Log_Directory.Text
        FolderBrowserDialog1.ShowDialog()
        Def_Weather_Boltwood_CloudSensor_Log_Directory.Text = FolderBrowserDialog1.SelectedPath
    End Sub


    ''' <summary>
    ''' Setting Text from code also fires this handler, so restoring defaults applies the 5
    ''' minute interval at once when a weather object exists. Val takes the leading digits, as
    ''' Mono shows the mask's prompt characters while the box is filled. The unsaved flag is set
    ''' only when a weather object exists.
    ''' </summary>
    Private Sub Def_WeatherScanInterval_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Def_WeatherScanInterval.TextChanged
        If myDome.m_Weather IsNot Nothing Then
            myDome.m_Weather.RefreshInterval = CInt(Val(Def_WeatherScanInterval.Text))
            zn_DefUpdated = True                            'Setup need to save
        End If
    End Sub

    Private Sub Button_Select_Log_FileName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Select_Log_FileName.Click
        Dim file = My.Settings.Def_Log_FileName
        file = CStr(myDome.log.GetLogFileName(file, myDome.DefaultProgramLogFileName))

        ' The dialog starts in the folder of the resolved log file. FileName is cleared and copied
        ' back only when it is non-empty, so Cancel leaves the box unchanged.
        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.GetParentPath(file)
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()

        If OpenFileDialog1.FileName <> "" Then
            Def_Log_FileName.Text = OpenFileDialog1.FileName
        End If

    End Sub
    Private Sub Button_Select_Log_FileName_ASCOM_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Select_Log_FileName_ASCOM.Click
        Dim file = My.Settings.Def_Log_FileName_ASCOM
        ' Same flow as the program log picker, but it uses the ASCOM log setting and its own
        ' default name.
        file = CStr(myDome.log.GetLogFileName(file, myDome.DefaultProgramLogASCOMFileName))

        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.GetParentPath(file)
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()

        If OpenFileDialog1.FileName <> "" Then
            Def_Log_FileName_ASCOM.Text = OpenFileDialog1.FileName
        End If

    End Sub


    Private Sub Button_ViewLog_ASCOM_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_ViewLog_ASCOM.Click
        Dim file = My.Settings.Def_Log_FileName_ASCOM
        file = CStr(myDome.log.GetLogFileName(file, myDome.DefaultProgramLogASCOMFileName))

        Shell("notepad.exe """ & file & """", AppWinStyle.NormalFocus)
    End Sub

    Private Sub Button_Select_MapPoint_FileName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Select_MapPoint_FileName.Click
        Dim file = Def_MapPoint_FileName.Text
        ' The map points file is resolved like a log name, with MapPoints.txt as the fallback. The
        ' dialog result is copied back as the other pickers do.
        file = CStr(myDome.log.GetLogFileName(file, "MapPoints.txt"))

        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.GetParentPath(file)
        OpenFileDialog1.FileName = file
        OpenFileDialog1.ShowDialog()

        Def_MapPoint_FileName.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub Button_View_MapPoint_File_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_View_MapPoint_File.Click
        Dim file = Def_MapPoint_FileName.Text
        file = CStr(myDome.log.GetLogFileName(file, "MapPoints.txt"))

        Shell("notepad.exe """ & file & """", AppWinStyle.NormalFocus)
    End Sub

    Private Sub Button_Def_Rotate_Range_From_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Def_Rotate_Range_From.Click
        ' setposition returns the dome position to use as the start of the rotate range. It goes
        ' to the box and is pushed to the card straight away, so the range applies before any
        ' save. CStr and CDbl both use the current culture, so the text converts back cleanly.
        Def_Rotate_Range_From.Text = CStr(myDome.setposition("Rotate From"))
        myDome.card.Rotate_Range_From = CDbl(Def_Rotate_Range_From.Text)
    End Sub


    Private Sub Button_Def_Rotate_Range_To_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Def_Rotate_Range_To.Click
        ' Sets the end of the rotate range, mirroring the handler above.
        Def_Rotate_Range_To.Text = CStr(myDome.setposition("Rotate To"))
        myDome.card.Rotate_Range_To = CDbl(Def_Rotate_Range_To.Text)
    End Sub


    Private Sub Button_About_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_About.Click
        ' The about box is shown modeless, and a new instance is made on each click.
        Dim submenu = New MiveViaAboutBox()
        submenu.Show()

    End Sub


    Private Sub Button_select_sqmstatusfile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Select_SQM_Status_FileName.Click
        ' Same error-skipping picker pattern as the cloud sensor status file.
        On Error Resume Next
        OpenFileDialog1.FileName = Def_Weather_SQM_Status_FileName.Text
        OpenFileDialog1.ShowDialog()
        Def_Weather_SQM_Status_FileName.Text = OpenFileDialog1.FileName
        On Error GoTo 0
    End Sub

    Private Sub Button_ResetDerotateCounter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_ResetDerotateCounter.Click
        ' Clears the stored count and the card's counter. The local counter is set to zero, then
        ' read back from the card, so it holds the card's real value after the reset.
        My.Settings.Def_Dome_Counter_Rotate = 0
        myDome.card.CardRotateCounter_Reset()
        myDome.DomeRotateCounter = 0
        myDome.DomeRotateCounter = CLng(myDome.card.CardRotateCounter_Read)
    End Sub

    Private Sub Button_Reset_Dome_Counter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Reset_Dome_Counter.Click
        ' Resets the card counter for the input assigned to the azimuth counter role, and zeroes
        ' both the stored and the live azimuth count.
        My.Settings.Def_Dome_Counter_Az = 0
        myDome.card.CardResetCounter(My.Settings.Def_Sensor_Role_Number_01_Az_Counter)
        myDome.DomeAzCounter = 0
    End Sub

    Private Sub Button_Save_Config_To_File_Click(sender As Object, e As EventArgs) Handles Button_Save_Config_To_File.Click
        ' The path in the box is used as typed, without resolving it against a default.
        Dim file = Def_Load_Save_Config_ToFile.Text

        Settings_Save_To_File(file)
    End Sub

    Private Sub Button_Load_Config_From_File_Click(sender As Object, e As EventArgs) Handles Button_Load_Config_From_File.Click
        Dim file = Def_Load_Save_Config_ToFile.Text

        ' Uses the same path box as the save button, so one file name serves both directions.
        Settings_Load_From_File(file)
    End Sub


    Private Sub Button_Select_FileName_For_Save_Load_Config_Click(sender As Object, e As EventArgs) Handles Button_Select_FileName_For_Save_Load_Config.Click
        Dim file = Def_Load_Save_Config_ToFile.Text
        ' An empty or partial name is resolved against the default config file name before the
        ' dialog opens.
        file = CStr(myDome.log.GetLogFileName(file, "MiveVia_Config.ini"))

        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.GetParentPath(file)
        OpenFileDialog1.FileName = file
        OpenFileDialog1.ShowDialog()

        If OpenFileDialog1.FileName <> "" Then
            Def_Load_Save_Config_ToFile.Text = OpenFileDialog1.FileName
        End If

    End Sub

    Private Sub Button_Calibrate_Engine_Click(sender As Object, e As EventArgs) Handles Button_Calibrate_Engine.Click
        ' Unlike ButtonCalibrate, this sets Mode before queueing and leaves DomeAction unchanged.
        myDome.Mode = CardIo.TAction.Dome_Calibrate_Motor_Inertia
        Dome_TopLevel_Command.DomeAction_List_Add_Command(CardIo.TAction.Dome_Calibrate_Motor_Inertia, CStr(0), CStr(0), "")
        Me.Close()
    End Sub



#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Def_Precision_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Def_Precision.SelectedIndexChanged
        ' The selection is parsed with My_CDbl and rounded by CInt, which rounds halves to even:
        ' "2.5" becomes 2. The stored integer is then applied as the dome's compare precision.
        My.Settings.Def_Precision = CInt(Dome_TopLevel_Command.My_CDbl(Def_Precision.Text))
        myDome.DomePositionComparePrecision = CInt(Dome_TopLevel_Command.My_CDbl(CStr(My.Settings.Def_Precision)))
    End Sub


    Private Sub Button_Get_Site_Info_From_Scope_Click(sender As Object, e As EventArgs) Handles Button_Get_Site_Info_From_Scope.Click
        Dim degree As Double
        Dim minute As Double
        Dim second As Double
        Dim sign As String = ""

        Try
            ' A missing telescope object is created here, unlike in the park position handler.
            If myDome.Global_Telescope Is Nothing Then
                Dome_TopLevel_Command.Global_Telescope_Init()
            End If
            Dim Site As Object = myDome.Global_Telescope.Site_Lat_Long_Elevation(My.Settings.Def_Telescope_Type)

            Dim lat As String
            Dim longit As String

            ' Each coordinate is turned into a DMS string and then split into parts and a sign.
            ' degree, minute, second and sign are reused for latitude and then longitude, so each
            ' set is written to the boxes before the next call overwrites it.
            lat = Astro32.ASCOMUtilitiesUtil.DegreesToDMS(myDome.Global_Telescope.Site_Latitude)
            longit = Astro32.ASCOMUtilitiesUtil.DegreesToDMS(myDome.Global_Telescope.Site_Longitude)

            Def_Site_Elevation.Text = CStr(myDome.Global_Telescope.Site_Elevation).Trim


            Astro32.Degrees_To_DD_MM_SS_Sign(lat, degree, minute, second, sign)
            ' Only a "+" sign counts as north or east. Any other sign string gives south or west.
            If sign = "+" Then
                Def_Site_Latitude_Direction.Text = "N"
            Else
                Def_Site_Latitude_Direction.Text = "S"
            End If
            Def_Site_Latitude_Degrees.Text = CStr(degree)
            Def_Site_Latitude_Minutes.Text = CStr(minute)
            Def_Site_Latitude_Seconds.Text = CStr(second)

            Astro32.Degrees_To_DD_MM_SS_Sign(longit, degree, minute, second, sign)
            If sign = "+" Then
                Def_Site_Longitude_Direction.Text = "E"
            Else
                Def_Site_Longitude_Direction.Text = "W"
            End If
            Def_Site_Longitude_Degrees.Text = CStr(degree)
            Def_Site_Longitude_Minutes.Text = CStr(minute)
            Def_Site_Longitude_Seconds.Text = CStr(second)


            ' The site values change only the boxes and the unsaved flag. The telescope object is
            ' released afterwards. If an exception is thrown first, the release is skipped and a
            ' general message is shown.
            zn_DefUpdated = True                            'Setup need to save
            Me.Refresh()

            myDome.Global_Telescope = Nothing

        Catch ex As Exception
            MsgBox("There is the problem with get Site Info from telescope")
        End Try

    End Sub

    Private Sub Button_Set_Site_Info_Into_Scope_Click(sender As Object, e As EventArgs) Handles Button_Set_Site_Info_Into_Scope.Click
        Try
            If myDome.Global_Telescope Is Nothing Then
                Dome_TopLevel_Command.Global_Telescope_Init()                          'that should open Telescope
            End If

            ' The form is saved before the property is set, so the stored settings already hold
            ' the form's site values when the telescope setter runs. The 0 is only the value given
            ' to the assignment.
            SaveSettings()

            myDome.Global_Telescope.Site_Lat_Long_Elevation(My.Settings.Def_Telescope_Type) = 0

            myDome.Global_Telescope = Nothing
        Catch ex As Exception
            MsgBox("There is the problem with Set Site Info into then telescope")
        End Try
    End Sub

    Private Sub Button_Select_Telescope_FileSystem_FileName_Click(sender As Object, e As EventArgs) Handles Button_Select_Telescope_FileSystem_FileName.Click
        Dim file = My.Settings.Def_TelescopeStatusFileName
        ' Same picker flow as the log files, with CurrentTelescopeStatus.txt as the default name.
        file = CStr(myDome.log.GetLogFileName(file, "CurrentTelescopeStatus.txt"))

        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.GetParentPath(file)
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()

        If OpenFileDialog1.FileName <> "" Then
            Def_TelescopeStatusFileName.Text = OpenFileDialog1.FileName
        End If

    End Sub

    Private Sub Daily_Script_Display_Planet_Value()
        Dim planet As Dome_TopLevel_Command.Planet_Struct
        planet = New Dome_TopLevel_Command.Planet_Struct

        ' Looks up the body by the selector's text and computes its position for the current local
        ' time. Rise, set and RA are formatted as hours, while alt, az and dec are formatted as
        ' degrees.
        planet = Dome_TopLevel_Command.Get_Planet(Def_Daily_Object_Selector.Text)
        Dome_TopLevel_Command.Calculate_Current_Sun_Moon_Position(planet, Now())
        Planet_Rise_Label.Text = CStr(Astro32.FmtSexaHour(planet.Rise_Time, False))
        Planet_Set_Label.Text = CStr(Astro32.FmtSexaHour(planet.Set_Time, False))
        Planet_ALT_Label.Text = CStr(Astro32.FmtSexa(planet.Alt, False))
        Planet_AZ_Label.Text = CStr(Astro32.FmtSexa(planet.Az, False))
        Planet_RA_Label.Text = CStr(Astro32.FmtSexaHour(planet.Ra, False))
        Planet_DEC_Label.Text = CStr(Astro32.FmtSexa(planet.Dec, False))
    End Sub

    Private Sub Def_Daily_Object_Selector_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Def_Daily_Object_Selector.SelectedIndexChanged
        ' Refreshes the labels each time a different body is picked.
        Daily_Script_Display_Planet_Value()
    End Sub


    ''' <summary>
    ''' Heater preset for card version 2.0 and 1.2: only the outside sensor drives relays, switching
    ''' when the temperature falls below 20 with a hysteresis of 1. The card output names change at
    ''' once, while the thermostat boxes wait for a save.
    ''' </summary>
    Public Sub Heat_Card_2_0_Preset()                   'Setup Evan Heat control cards 2.0 ( AND V1.2)
        Def_Temp_In_ActiveRelay1.Text = "none"
        Def_Temp_In_ActiveRelay2.Text = "none"
        Def_Temp_Out_ActiveRelay1.Text = "Rel_Shutter_2_Close"
        Def_Temp_Out_ActiveRelay2.Text = "Rel2"

        Def_Temp_In_Active_If_Biger_Lower.Text = "none"
        Def_Temp_Out_Active_If_Biger_Lower.Text = "Lower"
        Def_Temp_In_Treshold.Text = "0"
        Def_Temp_Out_Treshold.Text = "20"
        Def_Temp_In_Hist.Text = "1"
        Def_Temp_Out_Hist.Text = "1"

        myDome.card.OutputName(CardIo.TOutRole.Rel2) = "Heat DM"
        myDome.card.OutputName(CardIo.TOutRole.Shutter_2_Close) = "Heat SM"

        ' The renamed outputs are read back into relay name boxes 10 and 14, which match Rel2 and
        ' Shutter_2_Close in the default relay names. SetLabelsName then updates the dome labels.
        Def_Relays_Name_10.Text = myDome.card.OutputName(CardIo.TOutRole.Rel2)
        Def_Relays_Name_14.Text = myDome.card.OutputName(CardIo.TOutRole.Shutter_2_Close)

        myDome.SetLabelsName()

    End Sub

    ''' <summary>
    ''' Same as the 2.0 preset, except the inside sensor also drives Shutter_2_Open when the
    ''' temperature falls below 20. That output is renamed and shown in relay name box 13.
    ''' </summary>
    Public Sub Heat_Card_2_1_Preset()                    'Setup Evan Heat control cards 2.1
        Def_Temp_In_ActiveRelay1.Text = "Rel_Shutter_2_Open"
        Def_Temp_In_ActiveRelay2.Text = "none"
        Def_Temp_Out_ActiveRelay1.Text = "Rel_Shutter_2_Close"
        Def_Temp_Out_ActiveRelay2.Text = "Rel2"

        Def_Temp_In_Active_If_Biger_Lower.Text = "Lower"
        Def_Temp_Out_Active_If_Biger_Lower.Text = "Lower"
        Def_Temp_In_Treshold.Text = "20"
        Def_Temp_Out_Treshold.Text = "20"
        Def_Temp_In_Hist.Text = "1"
        Def_Temp_Out_Hist.Text = "1"

        myDome.card.OutputName(CardIo.TOutRole.Rel2) = "Heat DM"
        myDome.card.OutputName(CardIo.TOutRole.Shutter_2_Close) = "Heat SM"
        myDome.card.OutputName(CardIo.TOutRole.Shutter_2_Open) = "Heat SB"

        Def_Relays_Name_10.Text = myDome.card.OutputName(CardIo.TOutRole.Rel2)
        Def_Relays_Name_14.Text = myDome.card.OutputName(CardIo.TOutRole.Shutter_2_Close)
        Def_Relays_Name_13.Text = myDome.card.OutputName(CardIo.TOutRole.Shutter_2_Open)

        myDome.SetLabelsName()

    End Sub

End Class
