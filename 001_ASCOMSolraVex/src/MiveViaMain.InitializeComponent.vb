Partial Class MiveViaMain
    Inherits System.Windows.Forms.Form

    ' The main window's designer code: every control declared WithEvents in MiveViaMain*.vb is
    ' created and placed here. The left column (dome picture, dome and shutter buttons) is what the
    ' two narrow window sizes of MinMaxInterface show; the TabControl takes the rest of the window.

    ''' <summary>
    ''' Operation mode of the dome. omNormal (0) is the idle state, the same value as
    ''' CardIo.TAction.DomeDoNothing, so it compares with myDome.Mode.
    ''' </summary>
    Public Enum OperationMode
        ''' <summary>
        ''' Zero is also the default value of an OperationMode variable, so a field that is never
        ''' set starts in the idle mode.
        ''' </summary>
        omNormal = 0
    End Enum

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Form still releases its resources even if disposing the
        ' component container throws.
        Try
            ' The container holds ToolTip1, which is created with Me.components; it is released
            ' only on an explicit Dispose, not on the finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SyncWithScopeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.CCWToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CWToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.DomeStopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShutterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShutterOnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShutterOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShutterStopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuOnOffAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConfigToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Scripts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_RotateLimits = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_MapPoint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_Setup = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DriverRegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MiveViaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ASCOMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label_AtHome = New System.Windows.Forms.Label()
        Me.Label_AtPark = New System.Windows.Forms.Label()
        Me.PictureBox_DomeImage = New System.Windows.Forms.PictureBox()
        Me.LabelCurrentDomePosition = New System.Windows.Forms.Label()
        Me.ButtonMinMaxInterface = New System.Windows.Forms.Button()
        Me.ButtonTopMost = New System.Windows.Forms.Button()
        Me.DomeMoveDirection = New System.Windows.Forms.Label()
        Me.DomeActionLabel = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CurrentDomeGoToPosition = New System.Windows.Forms.ComboBox()
        Me.ButtonGoTo = New System.Windows.Forms.Button()
        Me.LabelDomeGoToPosition = New System.Windows.Forms.Label()
        Me.ButtonCCW = New System.Windows.Forms.Button()
        Me.ButtonDomeStop = New System.Windows.Forms.Button()
        Me.ButtonCW = New System.Windows.Forms.Button()
        Me.ButtonHome = New System.Windows.Forms.Button()
        Me.ButtonPark = New System.Windows.Forms.Button()
        Me.ButtonDerotate = New System.Windows.Forms.Button()
        Me.DomeModeLabelSmallSize = New System.Windows.Forms.Label()
        Me.GroupBox_Shutter_1 = New System.Windows.Forms.GroupBox()
        Me.Button_Shuter_1_On = New System.Windows.Forms.Button()
        Me.Button_Shuter_1_Stop = New System.Windows.Forms.Button()
        Me.Button_Shuter_1_Off = New System.Windows.Forms.Button()
        Me.Shutter_1_Angle_GoTo = New System.Windows.Forms.TextBox()
        Me.Button_Shutter_1_Angle_GoTo = New System.Windows.Forms.Button()
        Me.Label_Shutter_1_State_Txt = New System.Windows.Forms.Label()
        Me.Label_Shutter_1_Position_In_Degree = New System.Windows.Forms.Label()
        Me.GroupBox_Shutter_2 = New System.Windows.Forms.GroupBox()
        Me.Button_Shutter_2_On = New System.Windows.Forms.Button()
        Me.Button_Shuter_2_Stop = New System.Windows.Forms.Button()
        Me.Button_Shutter_2_Off = New System.Windows.Forms.Button()
        Me.Shutter_2_Angle_GoTo = New System.Windows.Forms.TextBox()
        Me.Button_Shutter_2_Angle_GoTo = New System.Windows.Forms.Button()
        Me.Label_Shutter_2_State_Txt = New System.Windows.Forms.Label()
        Me.Label_Shutter_2_Position_In_Degree = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label_Mode = New System.Windows.Forms.Label()
        Me.button_Config = New System.Windows.Forms.Button()
        Me.Button_Restart_USB_Card = New System.Windows.Forms.Button()
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_Main = New System.Windows.Forms.TabPage()
        Me.PictureBox_Radar = New System.Windows.Forms.PictureBox()
        Me.Label_DomeRadar = New System.Windows.Forms.Label()
        Me.PictureBox_SkyCondition_Small = New System.Windows.Forms.PictureBox()
        Me.PictureBox_ShutterLink = New System.Windows.Forms.PictureBox()
        Me.Label_Wind = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.CurrentScriptName = New System.Windows.Forms.Label()
        Me.ProgressBar_GoToBadWeatherCounter = New System.Windows.Forms.ProgressBar()
        Me.Label_Shutter_Emergency_Error = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ButtonSyncScope = New System.Windows.Forms.Button()
        Me.ButtonSkyTrack = New System.Windows.Forms.Button()
        Me.ButtonWindSync = New System.Windows.Forms.Button()
        Me.Button_Weather_Protect = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Button_PowerOnOff = New System.Windows.Forms.Button()
        Me.ButtonOnOff_All = New System.Windows.Forms.Button()
        Me.Ico_Telescope = New System.Windows.Forms.PictureBox()
        Me.Ico_CCD = New System.Windows.Forms.PictureBox()
        Me.Ico_Light = New System.Windows.Forms.PictureBox()
        Me.Ico_Fan = New System.Windows.Forms.PictureBox()
        Me.Button_REL1 = New System.Windows.Forms.Button()
        Me.Button_REL2 = New System.Windows.Forms.Button()
        Me.Button_REL3 = New System.Windows.Forms.Button()
        Me.Button_REL4 = New System.Windows.Forms.Button()
        Me.GroupBox_Telescope_Position = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TelescopeAz = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TelescopeAlt = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TelescopeRa = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TelescopeDec = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Scope_Pier_Side = New System.Windows.Forms.Label()
        Me.Telescope_Status = New System.Windows.Forms.Label()
        Me.ButtonTelescopeConnect = New System.Windows.Forms.Button()
        Me.ButtonTelescopeHome = New System.Windows.Forms.Button()
        Me.ButtonTelescopePark = New System.Windows.Forms.Button()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_Slaved = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Sleving = New System.Windows.Forms.CheckBox()
        Me.CheckBox_AtHome = New System.Windows.Forms.CheckBox()
        Me.CheckBox_AtPark = New System.Windows.Forms.CheckBox()
        Me.Label_Ascom_Shutter_Status = New System.Windows.Forms.Label()
        Me.Button_ASCOM_Shutter_Open = New System.Windows.Forms.Button()
        Me.Button_ASCOM_Shutter_Stop = New System.Windows.Forms.Button()
        Me.Button_ASCOM_Shutter_Close = New System.Windows.Forms.Button()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_Map_Standard = New System.Windows.Forms.CheckBox()
        Me.Oposite_Position = New System.Windows.Forms.CheckBox()
        Me.Button_DomeMap = New System.Windows.Forms.Button()
        Me.Label_MapPointStatus = New System.Windows.Forms.Label()
        Me.GoTo_Encoder_Value = New System.Windows.Forms.TextBox()
        Me.Button_ENC_GoTo = New System.Windows.Forms.Button()
        Me.TabPage_Sensors = New System.Windows.Forms.TabPage()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label_ShutterLinkStrength = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label_CardBatteryPower = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label_CardInternalPower = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label_ShutterBatteryPower = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label_ShutterInternalPower = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label_TemperatureInDome = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label_TemperatureOutsideDome = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label_TemperatureHumSensor = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label_Humidity = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label_Preassure = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label_DewPoint = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_PowerFailure = New System.Windows.Forms.CheckBox()
        Me.CheckBox_RainSensor = New System.Windows.Forms.CheckBox()
        Me.PictureBox_Rain = New System.Windows.Forms.PictureBox()
        Me.CheckBox_CloudSensor = New System.Windows.Forms.CheckBox()
        Me.CheckBox_FreeInput = New System.Windows.Forms.CheckBox()
        Me.CheckBox_ObservSafe = New System.Windows.Forms.CheckBox()
        Me.CheckBox_ScopeAtHome = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Sensor1 = New System.Windows.Forms.CheckBox()
        Me.Sensor1_Label = New System.Windows.Forms.Label()
        Me.Sensor3 = New System.Windows.Forms.CheckBox()
        Me.Sensor3_Label = New System.Windows.Forms.Label()
        Me.GroupBox_Shutter_1_Sensors = New System.Windows.Forms.GroupBox()
        Me.Sensor4 = New System.Windows.Forms.CheckBox()
        Me.Sensor4_Label = New System.Windows.Forms.Label()
        Me.Sensor5 = New System.Windows.Forms.CheckBox()
        Me.Sensor5_Label = New System.Windows.Forms.Label()
        Me.GroupBox_Shutter_2_Sensors = New System.Windows.Forms.GroupBox()
        Me.Sensor6 = New System.Windows.Forms.CheckBox()
        Me.Sensor6_Label = New System.Windows.Forms.Label()
        Me.Sensor7 = New System.Windows.Forms.CheckBox()
        Me.Sensor7_Label = New System.Windows.Forms.Label()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label_Shutter_1_Counter_Value = New System.Windows.Forms.Label()
        Me.Label_Shutter_1_Counter_MaxValue = New System.Windows.Forms.Label()
        Me.Label_Shutter_1_Counter_Value_In_Degree = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label_Shutter_2_Counter_Value = New System.Windows.Forms.Label()
        Me.Label_Shutter_2_Counter_MaxValue = New System.Windows.Forms.Label()
        Me.Label_Shutter_2_Counter_Value_In_Degree = New System.Windows.Forms.Label()
        Me.Shutter_1_Counter_Reset = New System.Windows.Forms.Button()
        Me.Shutter_2_Counter_Reset = New System.Windows.Forms.Button()
        Me.TabPage_Weather = New System.Windows.Forms.TabPage()
        Me.PictureBox_CurrentSkyImage = New System.Windows.Forms.PictureBox()
        Me.PictureBox_SkyCondition = New System.Windows.Forms.PictureBox()
        Me.Label_CloudSensorData = New System.Windows.Forms.Label()
        Me.Label_WeatherStationData = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label_Allow_Open_Shutter = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label_CloudSensorStatus = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label_DayNightSensorStatus = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label_WindSensorStatus = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label_RainSensorStatus = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label_sqmVal = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label_SwitchStatus = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label_HW_WindDirection = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label_HW_WindSpid = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label_HW_Indor_Temp = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label_Hw_OutDor_Temp = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label_HW_Indor_Hum = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label_Hw_Outdor_Hum = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label_Hw_Preassure = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label_Hw_Dew_Point = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label_Hw_Rain = New System.Windows.Forms.Label()
        Me.TabPage_Graph = New System.Windows.Forms.TabPage()
        Me.Zgc = New ZedGraph.ZedGraphControl()
        Me.TabPage_Graph_Select = New System.Windows.Forms.TabPage()
        Me.CheckedListBox_Sel_Graph = New System.Windows.Forms.CheckedListBox()
        Me.TabPage_Relays = New System.Windows.Forms.TabPage()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Relay_Dome_CCW = New System.Windows.Forms.CheckBox()
        Me.Label_Relay1 = New System.Windows.Forms.Label()
        Me.Relay_Dome_CW = New System.Windows.Forms.CheckBox()
        Me.Label_Relay2 = New System.Windows.Forms.Label()
        Me.Relay3 = New System.Windows.Forms.CheckBox()
        Me.Label_Relay3 = New System.Windows.Forms.Label()
        Me.Relay4 = New System.Windows.Forms.CheckBox()
        Me.Label_Relay4 = New System.Windows.Forms.Label()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Relay_Scope = New System.Windows.Forms.CheckBox()
        Me.Label_Relay5 = New System.Windows.Forms.Label()
        Me.Relay_CCD = New System.Windows.Forms.CheckBox()
        Me.Label_Relay6 = New System.Windows.Forms.Label()
        Me.Relay_Light = New System.Windows.Forms.CheckBox()
        Me.Label_Relay7 = New System.Windows.Forms.Label()
        Me.Relay_Fan = New System.Windows.Forms.CheckBox()
        Me.Label_Relay8 = New System.Windows.Forms.Label()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Relay_Rel_1 = New System.Windows.Forms.CheckBox()
        Me.Label_Relay9 = New System.Windows.Forms.Label()
        Me.Relay_Rel_2 = New System.Windows.Forms.CheckBox()
        Me.Label_Relay10 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Relay_Rel_3 = New System.Windows.Forms.CheckBox()
        Me.Label_Relay11 = New System.Windows.Forms.Label()
        Me.Relay_Rel_4 = New System.Windows.Forms.CheckBox()
        Me.Label_Relay12 = New System.Windows.Forms.Label()
        Me.Relay13 = New System.Windows.Forms.CheckBox()
        Me.Label_Relay13 = New System.Windows.Forms.Label()
        Me.Relay14 = New System.Windows.Forms.CheckBox()
        Me.Label_Relay14 = New System.Windows.Forms.Label()
        Me.TabPage_Script = New System.Windows.Forms.TabPage()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ScriptName = New System.Windows.Forms.ComboBox()
        Me.ButtonScript_Load = New System.Windows.Forms.Button()
        Me.ButtonScript_Save = New System.Windows.Forms.Button()
        Me.Button_Script_Run = New System.Windows.Forms.Button()
        Me.Button_ScriptClear = New System.Windows.Forms.Button()
        Me.ScriptRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ComboBox_Script_Command = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ComboBoxScript_Parameter1 = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.ComboBoxScript_Parameter2 = New System.Windows.Forms.ComboBox()
        Me.Button_Add_Line = New System.Windows.Forms.Button()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.S_Label_FTP_Status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.S_Label_Error = New System.Windows.Forms.ToolStripStatusLabel()
        Me.S_Label_Dome_Counter_Az = New System.Windows.Forms.ToolStripStatusLabel()
        Me.S_Label_Dome_Counter_Rotate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.S_Label_Dome_Command_Progress = New System.Windows.Forms.ToolStripStatusLabel()
        Me.S_Label_Dome_Status_progress = New System.Windows.Forms.ToolStripStatusLabel()
        Me.S_Label_Scope_Status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BackGround_Dome_Command = New System.ComponentModel.BackgroundWorker()
        Me.BackGround_Dome_State = New System.ComponentModel.BackgroundWorker()
        Me.BackGround_Telescope_State = New System.ComponentModel.BackgroundWorker()
        Me.BackGround_Ftp = New System.ComponentModel.BackgroundWorker()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox_Shutter_1.SuspendLayout()
        Me.GroupBox_Shutter_2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage_Main.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox_Telescope_Position.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TabPage_Sensors.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox_Shutter_1_Sensors.SuspendLayout()
        Me.GroupBox_Shutter_2_Sensors.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.TabPage_Weather.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabPage_Graph.SuspendLayout()
        Me.TabPage_Graph_Select.SuspendLayout()
        Me.TabPage_Relays.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage_Script.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        CType(Me.PictureBox_DomeImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Radar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_SkyCondition_Small, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_ShutterLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ico_Telescope, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ico_CCD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ico_Light, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ico_Fan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Rain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_CurrentSkyImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_SkyCondition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.S_Label_FTP_Status, Me.S_Label_Error, Me.S_Label_Dome_Counter_Az, Me.S_Label_Dome_Counter_Rotate, Me.S_Label_Dome_Command_Progress, Me.S_Label_Dome_Status_progress, Me.S_Label_Scope_Status})
        Me.StatusStrip.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.StatusStrip.Location = New System.Drawing.Point(0, 446)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(462, 22)
        Me.StatusStrip.TabIndex = 0
        Me.StatusStrip.Text = "StatusStrip"
        '
        'S_Label_FTP_Status
        '
        Me.S_Label_FTP_Status.Name = "S_Label_FTP_Status"
        Me.S_Label_FTP_Status.Size = New System.Drawing.Size(0, 17)
        '
        'S_Label_Error
        '
        Me.S_Label_Error.ForeColor = System.Drawing.Color.DarkRed
        Me.S_Label_Error.Name = "S_Label_Error"
        Me.S_Label_Error.Size = New System.Drawing.Size(0, 17)
        '
        'S_Label_Dome_Counter_Az
        '
        Me.S_Label_Dome_Counter_Az.Name = "S_Label_Dome_Counter_Az"
        Me.S_Label_Dome_Counter_Az.Size = New System.Drawing.Size(0, 17)
        '
        'S_Label_Dome_Counter_Rotate
        '
        Me.S_Label_Dome_Counter_Rotate.Name = "S_Label_Dome_Counter_Rotate"
        Me.S_Label_Dome_Counter_Rotate.Size = New System.Drawing.Size(0, 17)
        '
        'S_Label_Dome_Command_Progress
        '
        Me.S_Label_Dome_Command_Progress.Name = "S_Label_Dome_Command_Progress"
        Me.S_Label_Dome_Command_Progress.Size = New System.Drawing.Size(0, 17)
        '
        'S_Label_Dome_Status_progress
        '
        Me.S_Label_Dome_Status_progress.Name = "S_Label_Dome_Status_progress"
        Me.S_Label_Dome_Status_progress.Size = New System.Drawing.Size(0, 17)
        '
        'S_Label_Scope_Status
        '
        Me.S_Label_Scope_Status.Name = "S_Label_Scope_Status"
        Me.S_Label_Scope_Status.Size = New System.Drawing.Size(0, 17)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(462, 24)
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DomeToolStripMenuItem, Me.ShutterToolStripMenuItem, Me.ToolStripSeparator3, Me.ToolStripMenuOnOffAll, Me.ToolStripSeparator6, Me.ConfigToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(44, 22)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.ToolStripMenuItem_Scripts, Me.ToolStripMenuItem_RotateLimits, Me.ToolStripMenuItem_MapPoint, Me.ToolStripSeparator8, Me.ToolStripMenuItem_Setup, Me.VersionHistoryToolStripMenuItem, Me.DriverRegistrationToolStripMenuItem, Me.AboutToolStripMenuItem, Me.ToolStripSeparator2, Me.MiveViaToolStripMenuItem, Me.ASCOMToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 22)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'DomeToolStripMenuItem
        '
        Me.DomeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SyncWithScopeToolStripMenuItem, Me.ToolStripSeparator7, Me.CCWToolStripMenuItem, Me.CWToolStripMenuItem, Me.GoToToolStripMenuItem, Me.HomeToolStripMenuItem, Me.ParkToolStripMenuItem, Me.ToolStripSeparator4, Me.DomeStopToolStripMenuItem})
        Me.DomeToolStripMenuItem.Name = "DomeToolStripMenuItem"
        Me.DomeToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.DomeToolStripMenuItem.Text = "&Dome"
        '
        'ShutterToolStripMenuItem
        '
        Me.ShutterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShutterOnToolStripMenuItem, Me.ShutterOffToolStripMenuItem, Me.ToolStripSeparator5, Me.ShutterStopToolStripMenuItem})
        Me.ShutterToolStripMenuItem.Name = "ShutterToolStripMenuItem"
        Me.ShutterToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ShutterToolStripMenuItem.Text = "&Shutter"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuOnOffAll
        '
        Me.ToolStripMenuOnOffAll.Name = "ToolStripMenuOnOffAll"
        Me.ToolStripMenuOnOffAll.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuOnOffAll.Text = "All Relays On/Off"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(177, 6)
        '
        'ConfigToolStripMenuItem
        '
        Me.ConfigToolStripMenuItem.Name = "ConfigToolStripMenuItem"
        Me.ConfigToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ConfigToolStripMenuItem.Text = "&Config"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(177, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'SyncWithScopeToolStripMenuItem
        '
        Me.SyncWithScopeToolStripMenuItem.Name = "SyncWithScopeToolStripMenuItem"
        Me.SyncWithScopeToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SyncWithScopeToolStripMenuItem.Text = "Sync With Scope"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(177, 6)
        '
        'CCWToolStripMenuItem
        '
        Me.CCWToolStripMenuItem.Name = "CCWToolStripMenuItem"
        Me.CCWToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.CCWToolStripMenuItem.Text = "Rotate CCW (hold)"
        '
        'CWToolStripMenuItem
        '
        Me.CWToolStripMenuItem.Name = "CWToolStripMenuItem"
        Me.CWToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.CWToolStripMenuItem.Text = "Rotate CW (hold)"
        '
        'GoToToolStripMenuItem
        '
        Me.GoToToolStripMenuItem.Name = "GoToToolStripMenuItem"
        Me.GoToToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.GoToToolStripMenuItem.Text = "GoTo"
        '
        'HomeToolStripMenuItem
        '
        Me.HomeToolStripMenuItem.Name = "HomeToolStripMenuItem"
        Me.HomeToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.HomeToolStripMenuItem.Text = "Home"
        '
        'ParkToolStripMenuItem
        '
        Me.ParkToolStripMenuItem.Name = "ParkToolStripMenuItem"
        Me.ParkToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ParkToolStripMenuItem.Text = "Park"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(177, 6)
        '
        'DomeStopToolStripMenuItem
        '
        Me.DomeStopToolStripMenuItem.Name = "DomeStopToolStripMenuItem"
        Me.DomeStopToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.DomeStopToolStripMenuItem.Text = "Stop"
        '
        'ShutterOnToolStripMenuItem
        '
        Me.ShutterOnToolStripMenuItem.Name = "ShutterOnToolStripMenuItem"
        Me.ShutterOnToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ShutterOnToolStripMenuItem.Text = "Open"
        '
        'ShutterOffToolStripMenuItem
        '
        Me.ShutterOffToolStripMenuItem.Name = "ShutterOffToolStripMenuItem"
        Me.ShutterOffToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ShutterOffToolStripMenuItem.Text = "Close"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(177, 6)
        '
        'ShutterStopToolStripMenuItem
        '
        Me.ShutterStopToolStripMenuItem.Name = "ShutterStopToolStripMenuItem"
        Me.ShutterStopToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ShutterStopToolStripMenuItem.Text = "Stop"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.HelpToolStripMenuItem1.Text = "Help"
        '
        'ToolStripMenuItem_Scripts
        '
        Me.ToolStripMenuItem_Scripts.Name = "ToolStripMenuItem_Scripts"
        Me.ToolStripMenuItem_Scripts.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem_Scripts.Text = "Scripts Guide"
        '
        'ToolStripMenuItem_RotateLimits
        '
        Me.ToolStripMenuItem_RotateLimits.Name = "ToolStripMenuItem_RotateLimits"
        Me.ToolStripMenuItem_RotateLimits.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem_RotateLimits.Text = "Rotate Limits Guide"
        '
        'ToolStripMenuItem_MapPoint
        '
        Me.ToolStripMenuItem_MapPoint.Name = "ToolStripMenuItem_MapPoint"
        Me.ToolStripMenuItem_MapPoint.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem_MapPoint.Text = "Map Point Guide"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItem_Setup
        '
        Me.ToolStripMenuItem_Setup.Name = "ToolStripMenuItem_Setup"
        Me.ToolStripMenuItem_Setup.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem_Setup.Text = "Setup Wizard"
        '
        'VersionHistoryToolStripMenuItem
        '
        Me.VersionHistoryToolStripMenuItem.Name = "VersionHistoryToolStripMenuItem"
        Me.VersionHistoryToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.VersionHistoryToolStripMenuItem.Text = "Version History"
        '
        'DriverRegistrationToolStripMenuItem
        '
        Me.DriverRegistrationToolStripMenuItem.Name = "DriverRegistrationToolStripMenuItem"
        Me.DriverRegistrationToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.DriverRegistrationToolStripMenuItem.Text = "Driver Registration"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(177, 6)
        '
        'MiveViaToolStripMenuItem
        '
        Me.MiveViaToolStripMenuItem.Name = "MiveViaToolStripMenuItem"
        Me.MiveViaToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.MiveViaToolStripMenuItem.Text = "MiveVia Web Page"
        '
        'ASCOMToolStripMenuItem
        '
        Me.ASCOMToolStripMenuItem.Name = "ASCOMToolStripMenuItem"
        Me.ASCOMToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ASCOMToolStripMenuItem.Text = "ASCOM Web Page"
        '
        'Label_AtHome
        '
        Me.Label_AtHome.ForeColor = System.Drawing.Color.Maroon
        Me.Label_AtHome.Location = New System.Drawing.Point(4, 80)
        Me.Label_AtHome.Name = "Label_AtHome"
        Me.Label_AtHome.Size = New System.Drawing.Size(36, 13)
        Me.Label_AtHome.TabIndex = 1
        Me.Label_AtHome.Text = "Home"
        '
        'Label_AtPark
        '
        Me.Label_AtPark.ForeColor = System.Drawing.Color.Maroon
        Me.Label_AtPark.Location = New System.Drawing.Point(42, 80)
        Me.Label_AtPark.Name = "Label_AtPark"
        Me.Label_AtPark.Size = New System.Drawing.Size(36, 13)
        Me.Label_AtPark.TabIndex = 2
        Me.Label_AtPark.Text = "Park"
        '
        'PictureBox_DomeImage
        '
        Me.PictureBox_DomeImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_DomeImage.Location = New System.Drawing.Point(3, 27)
        Me.PictureBox_DomeImage.Name = "PictureBox_DomeImage"
        Me.PictureBox_DomeImage.Size = New System.Drawing.Size(77, 67)
        Me.PictureBox_DomeImage.TabIndex = 3
        Me.PictureBox_DomeImage.TabStop = False
        '
        'LabelCurrentDomePosition
        '
        Me.LabelCurrentDomePosition.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.LabelCurrentDomePosition.Location = New System.Drawing.Point(84, 27)
        Me.LabelCurrentDomePosition.Name = "LabelCurrentDomePosition"
        Me.LabelCurrentDomePosition.Size = New System.Drawing.Size(86, 20)
        Me.LabelCurrentDomePosition.TabIndex = 4
        Me.LabelCurrentDomePosition.Text = "000:00:00"
        '
        'ButtonMinMaxInterface
        '
        Me.ButtonMinMaxInterface.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonMinMaxInterface.Location = New System.Drawing.Point(172, 27)
        Me.ButtonMinMaxInterface.Name = "ButtonMinMaxInterface"
        Me.ButtonMinMaxInterface.Size = New System.Drawing.Size(22, 22)
        Me.ButtonMinMaxInterface.TabIndex = 5
        Me.ButtonMinMaxInterface.Text = ""
        Me.ButtonMinMaxInterface.UseVisualStyleBackColor = True
        Me.ToolTip1.SetToolTip(Me.ButtonMinMaxInterface, "Change the window size")
        '
        'ButtonTopMost
        '
        Me.ButtonTopMost.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonTopMost.Location = New System.Drawing.Point(197, 27)
        Me.ButtonTopMost.Name = "ButtonTopMost"
        Me.ButtonTopMost.Size = New System.Drawing.Size(22, 22)
        Me.ButtonTopMost.TabIndex = 6
        Me.ButtonTopMost.Text = ""
        Me.ButtonTopMost.UseVisualStyleBackColor = True
        Me.ToolTip1.SetToolTip(Me.ButtonTopMost, "Keep the window on top of other windows")
        '
        'DomeMoveDirection
        '
        Me.DomeMoveDirection.Location = New System.Drawing.Point(84, 52)
        Me.DomeMoveDirection.Name = "DomeMoveDirection"
        Me.DomeMoveDirection.Size = New System.Drawing.Size(135, 13)
        Me.DomeMoveDirection.TabIndex = 7
        Me.DomeMoveDirection.Text = ""
        '
        'DomeActionLabel
        '
        Me.DomeActionLabel.Location = New System.Drawing.Point(84, 67)
        Me.DomeActionLabel.Name = "DomeActionLabel"
        Me.DomeActionLabel.Size = New System.Drawing.Size(135, 13)
        Me.DomeActionLabel.TabIndex = 8
        Me.DomeActionLabel.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CurrentDomeGoToPosition)
        Me.GroupBox1.Controls.Add(Me.ButtonGoTo)
        Me.GroupBox1.Controls.Add(Me.LabelDomeGoToPosition)
        Me.GroupBox1.Controls.Add(Me.ButtonCCW)
        Me.GroupBox1.Controls.Add(Me.ButtonDomeStop)
        Me.GroupBox1.Controls.Add(Me.ButtonCW)
        Me.GroupBox1.Controls.Add(Me.ButtonHome)
        Me.GroupBox1.Controls.Add(Me.ButtonPark)
        Me.GroupBox1.Controls.Add(Me.ButtonDerotate)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 96)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(216, 98)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dome"
        '
        'CurrentDomeGoToPosition
        '
        Me.CurrentDomeGoToPosition.FormattingEnabled = True
        Me.CurrentDomeGoToPosition.Items.AddRange(New Object() {"Home", "Park"})
        Me.CurrentDomeGoToPosition.Location = New System.Drawing.Point(6, 18)
        Me.CurrentDomeGoToPosition.Name = "CurrentDomeGoToPosition"
        Me.CurrentDomeGoToPosition.Size = New System.Drawing.Size(70, 21)
        Me.CurrentDomeGoToPosition.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.CurrentDomeGoToPosition, "Home, Park, an azimuth, or 15+ / 15- to move relative to the current azimuth")
        '
        'ButtonGoTo
        '
        Me.ButtonGoTo.Location = New System.Drawing.Point(80, 17)
        Me.ButtonGoTo.Name = "ButtonGoTo"
        Me.ButtonGoTo.Size = New System.Drawing.Size(50, 23)
        Me.ButtonGoTo.TabIndex = 1
        Me.ButtonGoTo.Text = "GoTo"
        Me.ButtonGoTo.UseVisualStyleBackColor = True
        '
        'LabelDomeGoToPosition
        '
        Me.LabelDomeGoToPosition.Location = New System.Drawing.Point(134, 22)
        Me.LabelDomeGoToPosition.Name = "LabelDomeGoToPosition"
        Me.LabelDomeGoToPosition.Size = New System.Drawing.Size(78, 13)
        Me.LabelDomeGoToPosition.TabIndex = 2
        Me.LabelDomeGoToPosition.Text = ""
        '
        'ButtonCCW
        '
        Me.ButtonCCW.Location = New System.Drawing.Point(6, 44)
        Me.ButtonCCW.Name = "ButtonCCW"
        Me.ButtonCCW.Size = New System.Drawing.Size(66, 23)
        Me.ButtonCCW.TabIndex = 3
        Me.ButtonCCW.Text = "CCW"
        Me.ButtonCCW.UseVisualStyleBackColor = True
        '
        'ButtonDomeStop
        '
        Me.ButtonDomeStop.Location = New System.Drawing.Point(75, 44)
        Me.ButtonDomeStop.Name = "ButtonDomeStop"
        Me.ButtonDomeStop.Size = New System.Drawing.Size(66, 23)
        Me.ButtonDomeStop.TabIndex = 4
        Me.ButtonDomeStop.Text = "Stop"
        Me.ButtonDomeStop.UseVisualStyleBackColor = True
        '
        'ButtonCW
        '
        Me.ButtonCW.Location = New System.Drawing.Point(144, 44)
        Me.ButtonCW.Name = "ButtonCW"
        Me.ButtonCW.Size = New System.Drawing.Size(66, 23)
        Me.ButtonCW.TabIndex = 5
        Me.ButtonCW.Text = "CW"
        Me.ButtonCW.UseVisualStyleBackColor = True
        '
        'ButtonHome
        '
        Me.ButtonHome.Location = New System.Drawing.Point(6, 70)
        Me.ButtonHome.Name = "ButtonHome"
        Me.ButtonHome.Size = New System.Drawing.Size(66, 23)
        Me.ButtonHome.TabIndex = 6
        Me.ButtonHome.Text = "Home"
        Me.ButtonHome.UseVisualStyleBackColor = True
        '
        'ButtonPark
        '
        Me.ButtonPark.Location = New System.Drawing.Point(75, 70)
        Me.ButtonPark.Name = "ButtonPark"
        Me.ButtonPark.Size = New System.Drawing.Size(66, 23)
        Me.ButtonPark.TabIndex = 7
        Me.ButtonPark.Text = "Park"
        Me.ButtonPark.UseVisualStyleBackColor = True
        '
        'ButtonDerotate
        '
        Me.ButtonDerotate.Location = New System.Drawing.Point(144, 70)
        Me.ButtonDerotate.Name = "ButtonDerotate"
        Me.ButtonDerotate.Size = New System.Drawing.Size(66, 23)
        Me.ButtonDerotate.TabIndex = 8
        Me.ButtonDerotate.Text = "Derotate"
        Me.ButtonDerotate.UseVisualStyleBackColor = True
        '
        'DomeModeLabelSmallSize
        '
        Me.DomeModeLabelSmallSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.DomeModeLabelSmallSize.Location = New System.Drawing.Point(3, 197)
        Me.DomeModeLabelSmallSize.Name = "DomeModeLabelSmallSize"
        Me.DomeModeLabelSmallSize.Size = New System.Drawing.Size(216, 34)
        Me.DomeModeLabelSmallSize.TabIndex = 10
        Me.DomeModeLabelSmallSize.Text = ""
        Me.DomeModeLabelSmallSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.DomeModeLabelSmallSize.Visible = False
        '
        'GroupBox_Shutter_1
        '
        Me.GroupBox_Shutter_1.Controls.Add(Me.Button_Shuter_1_On)
        Me.GroupBox_Shutter_1.Controls.Add(Me.Button_Shuter_1_Stop)
        Me.GroupBox_Shutter_1.Controls.Add(Me.Button_Shuter_1_Off)
        Me.GroupBox_Shutter_1.Controls.Add(Me.Shutter_1_Angle_GoTo)
        Me.GroupBox_Shutter_1.Controls.Add(Me.Button_Shutter_1_Angle_GoTo)
        Me.GroupBox_Shutter_1.Controls.Add(Me.Label_Shutter_1_State_Txt)
        Me.GroupBox_Shutter_1.Controls.Add(Me.Label_Shutter_1_Position_In_Degree)
        Me.GroupBox_Shutter_1.Location = New System.Drawing.Point(3, 197)
        Me.GroupBox_Shutter_1.Name = "GroupBox_Shutter_1"
        Me.GroupBox_Shutter_1.Size = New System.Drawing.Size(216, 72)
        Me.GroupBox_Shutter_1.TabIndex = 11
        Me.GroupBox_Shutter_1.TabStop = False
        Me.GroupBox_Shutter_1.Text = "Shutter 1"
        '
        'Button_Shuter_1_On
        '
        Me.Button_Shuter_1_On.Location = New System.Drawing.Point(6, 17)
        Me.Button_Shuter_1_On.Name = "Button_Shuter_1_On"
        Me.Button_Shuter_1_On.Size = New System.Drawing.Size(66, 23)
        Me.Button_Shuter_1_On.TabIndex = 0
        Me.Button_Shuter_1_On.Text = "Open"
        Me.Button_Shuter_1_On.UseVisualStyleBackColor = True
        '
        'Button_Shuter_1_Stop
        '
        Me.Button_Shuter_1_Stop.Location = New System.Drawing.Point(75, 17)
        Me.Button_Shuter_1_Stop.Name = "Button_Shuter_1_Stop"
        Me.Button_Shuter_1_Stop.Size = New System.Drawing.Size(66, 23)
        Me.Button_Shuter_1_Stop.TabIndex = 1
        Me.Button_Shuter_1_Stop.Text = "Stop"
        Me.Button_Shuter_1_Stop.UseVisualStyleBackColor = True
        '
        'Button_Shuter_1_Off
        '
        Me.Button_Shuter_1_Off.Location = New System.Drawing.Point(144, 17)
        Me.Button_Shuter_1_Off.Name = "Button_Shuter_1_Off"
        Me.Button_Shuter_1_Off.Size = New System.Drawing.Size(66, 23)
        Me.Button_Shuter_1_Off.TabIndex = 2
        Me.Button_Shuter_1_Off.Text = "Close"
        Me.Button_Shuter_1_Off.UseVisualStyleBackColor = True
        '
        'Shutter_1_Angle_GoTo
        '
        Me.Shutter_1_Angle_GoTo.Location = New System.Drawing.Point(6, 45)
        Me.Shutter_1_Angle_GoTo.Name = "Shutter_1_Angle_GoTo"
        Me.Shutter_1_Angle_GoTo.Size = New System.Drawing.Size(36, 20)
        Me.Shutter_1_Angle_GoTo.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Shutter_1_Angle_GoTo, "Shutter 1 opening angle in degrees")
        '
        'Button_Shutter_1_Angle_GoTo
        '
        Me.Button_Shutter_1_Angle_GoTo.Location = New System.Drawing.Point(45, 44)
        Me.Button_Shutter_1_Angle_GoTo.Name = "Button_Shutter_1_Angle_GoTo"
        Me.Button_Shutter_1_Angle_GoTo.Size = New System.Drawing.Size(50, 23)
        Me.Button_Shutter_1_Angle_GoTo.TabIndex = 4
        Me.Button_Shutter_1_Angle_GoTo.Text = "GoTo °"
        Me.Button_Shutter_1_Angle_GoTo.UseVisualStyleBackColor = True
        '
        'Label_Shutter_1_State_Txt
        '
        Me.Label_Shutter_1_State_Txt.Location = New System.Drawing.Point(99, 49)
        Me.Label_Shutter_1_State_Txt.Name = "Label_Shutter_1_State_Txt"
        Me.Label_Shutter_1_State_Txt.Size = New System.Drawing.Size(72, 13)
        Me.Label_Shutter_1_State_Txt.TabIndex = 5
        Me.Label_Shutter_1_State_Txt.Text = ""
        '
        'Label_Shutter_1_Position_In_Degree
        '
        Me.Label_Shutter_1_Position_In_Degree.Location = New System.Drawing.Point(172, 49)
        Me.Label_Shutter_1_Position_In_Degree.Name = "Label_Shutter_1_Position_In_Degree"
        Me.Label_Shutter_1_Position_In_Degree.Size = New System.Drawing.Size(40, 13)
        Me.Label_Shutter_1_Position_In_Degree.TabIndex = 6
        Me.Label_Shutter_1_Position_In_Degree.Text = ""
        '
        'GroupBox_Shutter_2
        '
        Me.GroupBox_Shutter_2.Controls.Add(Me.Button_Shutter_2_On)
        Me.GroupBox_Shutter_2.Controls.Add(Me.Button_Shuter_2_Stop)
        Me.GroupBox_Shutter_2.Controls.Add(Me.Button_Shutter_2_Off)
        Me.GroupBox_Shutter_2.Controls.Add(Me.Shutter_2_Angle_GoTo)
        Me.GroupBox_Shutter_2.Controls.Add(Me.Button_Shutter_2_Angle_GoTo)
        Me.GroupBox_Shutter_2.Controls.Add(Me.Label_Shutter_2_State_Txt)
        Me.GroupBox_Shutter_2.Controls.Add(Me.Label_Shutter_2_Position_In_Degree)
        Me.GroupBox_Shutter_2.Enabled = False
        Me.GroupBox_Shutter_2.Location = New System.Drawing.Point(3, 271)
        Me.GroupBox_Shutter_2.Name = "GroupBox_Shutter_2"
        Me.GroupBox_Shutter_2.Size = New System.Drawing.Size(216, 72)
        Me.GroupBox_Shutter_2.TabIndex = 12
        Me.GroupBox_Shutter_2.TabStop = False
        Me.GroupBox_Shutter_2.Text = "Shutter 2"
        '
        'Button_Shutter_2_On
        '
        Me.Button_Shutter_2_On.Location = New System.Drawing.Point(6, 17)
        Me.Button_Shutter_2_On.Name = "Button_Shutter_2_On"
        Me.Button_Shutter_2_On.Size = New System.Drawing.Size(66, 23)
        Me.Button_Shutter_2_On.TabIndex = 0
        Me.Button_Shutter_2_On.Text = "Open"
        Me.Button_Shutter_2_On.UseVisualStyleBackColor = True
        '
        'Button_Shuter_2_Stop
        '
        Me.Button_Shuter_2_Stop.Location = New System.Drawing.Point(75, 17)
        Me.Button_Shuter_2_Stop.Name = "Button_Shuter_2_Stop"
        Me.Button_Shuter_2_Stop.Size = New System.Drawing.Size(66, 23)
        Me.Button_Shuter_2_Stop.TabIndex = 1
        Me.Button_Shuter_2_Stop.Text = "Stop"
        Me.Button_Shuter_2_Stop.UseVisualStyleBackColor = True
        '
        'Button_Shutter_2_Off
        '
        Me.Button_Shutter_2_Off.Location = New System.Drawing.Point(144, 17)
        Me.Button_Shutter_2_Off.Name = "Button_Shutter_2_Off"
        Me.Button_Shutter_2_Off.Size = New System.Drawing.Size(66, 23)
        Me.Button_Shutter_2_Off.TabIndex = 2
        Me.Button_Shutter_2_Off.Text = "Close"
        Me.Button_Shutter_2_Off.UseVisualStyleBackColor = True
        '
        'Shutter_2_Angle_GoTo
        '
        Me.Shutter_2_Angle_GoTo.Location = New System.Drawing.Point(6, 45)
        Me.Shutter_2_Angle_GoTo.Name = "Shutter_2_Angle_GoTo"
        Me.Shutter_2_Angle_GoTo.Size = New System.Drawing.Size(36, 20)
        Me.Shutter_2_Angle_GoTo.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Shutter_2_Angle_GoTo, "Shutter 2 opening angle in degrees")
        '
        'Button_Shutter_2_Angle_GoTo
        '
        Me.Button_Shutter_2_Angle_GoTo.Location = New System.Drawing.Point(45, 44)
        Me.Button_Shutter_2_Angle_GoTo.Name = "Button_Shutter_2_Angle_GoTo"
        Me.Button_Shutter_2_Angle_GoTo.Size = New System.Drawing.Size(50, 23)
        Me.Button_Shutter_2_Angle_GoTo.TabIndex = 4
        Me.Button_Shutter_2_Angle_GoTo.Text = "GoTo °"
        Me.Button_Shutter_2_Angle_GoTo.UseVisualStyleBackColor = True
        '
        'Label_Shutter_2_State_Txt
        '
        Me.Label_Shutter_2_State_Txt.Location = New System.Drawing.Point(99, 49)
        Me.Label_Shutter_2_State_Txt.Name = "Label_Shutter_2_State_Txt"
        Me.Label_Shutter_2_State_Txt.Size = New System.Drawing.Size(72, 13)
        Me.Label_Shutter_2_State_Txt.TabIndex = 5
        Me.Label_Shutter_2_State_Txt.Text = ""
        Me.Label_Shutter_2_State_Txt.Visible = False
        '
        'Label_Shutter_2_Position_In_Degree
        '
        Me.Label_Shutter_2_Position_In_Degree.Location = New System.Drawing.Point(172, 49)
        Me.Label_Shutter_2_Position_In_Degree.Name = "Label_Shutter_2_Position_In_Degree"
        Me.Label_Shutter_2_Position_In_Degree.Size = New System.Drawing.Size(40, 13)
        Me.Label_Shutter_2_Position_In_Degree.TabIndex = 6
        Me.Label_Shutter_2_Position_In_Degree.Text = ""
        Me.Label_Shutter_2_Position_In_Degree.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label44)
        Me.GroupBox6.Controls.Add(Me.Label_Mode)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 345)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(216, 38)
        Me.GroupBox6.TabIndex = 13
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Mode"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(6, 17)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(38, 13)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "Mode:"
        '
        'Label_Mode
        '
        Me.Label_Mode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label_Mode.Location = New System.Drawing.Point(46, 17)
        Me.Label_Mode.Name = "Label_Mode"
        Me.Label_Mode.Size = New System.Drawing.Size(164, 13)
        Me.Label_Mode.TabIndex = 1
        Me.Label_Mode.Text = ""
        '
        'button_Config
        '
        Me.button_Config.Location = New System.Drawing.Point(3, 388)
        Me.button_Config.Name = "button_Config"
        Me.button_Config.Size = New System.Drawing.Size(70, 26)
        Me.button_Config.TabIndex = 14
        Me.button_Config.Text = "Config"
        Me.button_Config.UseVisualStyleBackColor = True
        '
        'Button_Restart_USB_Card
        '
        Me.Button_Restart_USB_Card.Location = New System.Drawing.Point(76, 388)
        Me.Button_Restart_USB_Card.Name = "Button_Restart_USB_Card"
        Me.Button_Restart_USB_Card.Size = New System.Drawing.Size(70, 26)
        Me.Button_Restart_USB_Card.TabIndex = 15
        Me.Button_Restart_USB_Card.Text = "Restart USB"
        Me.Button_Restart_USB_Card.UseVisualStyleBackColor = True
        '
        'ButtonExit
        '
        Me.ButtonExit.Location = New System.Drawing.Point(149, 388)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(70, 26)
        Me.ButtonExit.TabIndex = 16
        Me.ButtonExit.Text = "Exit"
        Me.ButtonExit.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_Main)
        Me.TabControl1.Controls.Add(Me.TabPage_Sensors)
        Me.TabControl1.Controls.Add(Me.TabPage_Weather)
        Me.TabControl1.Controls.Add(Me.TabPage_Graph)
        Me.TabControl1.Controls.Add(Me.TabPage_Graph_Select)
        Me.TabControl1.Controls.Add(Me.TabPage_Relays)
        Me.TabControl1.Controls.Add(Me.TabPage_Script)
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Location = New System.Drawing.Point(222, 27)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(237, 417)
        Me.TabControl1.TabIndex = 17
        '
        'TabPage_Main
        '
        Me.TabPage_Main.Controls.Add(Me.PictureBox_Radar)
        Me.TabPage_Main.Controls.Add(Me.Label_DomeRadar)
        Me.TabPage_Main.Controls.Add(Me.PictureBox_SkyCondition_Small)
        Me.TabPage_Main.Controls.Add(Me.PictureBox_ShutterLink)
        Me.TabPage_Main.Controls.Add(Me.Label_Wind)
        Me.TabPage_Main.Controls.Add(Me.Label36)
        Me.TabPage_Main.Controls.Add(Me.CurrentScriptName)
        Me.TabPage_Main.Controls.Add(Me.ProgressBar_GoToBadWeatherCounter)
        Me.TabPage_Main.Controls.Add(Me.Label_Shutter_Emergency_Error)
        Me.TabPage_Main.Controls.Add(Me.GroupBox3)
        Me.TabPage_Main.Controls.Add(Me.GroupBox5)
        Me.TabPage_Main.Controls.Add(Me.GroupBox_Telescope_Position)
        Me.TabPage_Main.Controls.Add(Me.GroupBox14)
        Me.TabPage_Main.Controls.Add(Me.GroupBox13)
        Me.TabPage_Main.Controls.Add(Me.GoTo_Encoder_Value)
        Me.TabPage_Main.Controls.Add(Me.Button_ENC_GoTo)
        Me.TabPage_Main.AutoScroll = True
        Me.TabPage_Main.Location = New System.Drawing.Point(4, 40)
        Me.TabPage_Main.Name = "TabPage_Main"
        Me.TabPage_Main.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Main.Size = New System.Drawing.Size(229, 373)
        Me.TabPage_Main.TabIndex = 0
        Me.TabPage_Main.Text = "Main"
        Me.TabPage_Main.UseVisualStyleBackColor = True
        '
        'PictureBox_Radar
        '
        Me.PictureBox_Radar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_Radar.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox_Radar.Name = "PictureBox_Radar"
        Me.PictureBox_Radar.Size = New System.Drawing.Size(96, 96)
        Me.PictureBox_Radar.TabIndex = 0
        Me.PictureBox_Radar.TabStop = False
        '
        'Label_DomeRadar
        '
        Me.Label_DomeRadar.Location = New System.Drawing.Point(3, 100)
        Me.Label_DomeRadar.Name = "Label_DomeRadar"
        Me.Label_DomeRadar.Size = New System.Drawing.Size(96, 13)
        Me.Label_DomeRadar.TabIndex = 1
        Me.Label_DomeRadar.Text = "Dome Radar"
        Me.Label_DomeRadar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox_SkyCondition_Small
        '
        Me.PictureBox_SkyCondition_Small.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox_SkyCondition_Small.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_SkyCondition_Small.Location = New System.Drawing.Point(104, 3)
        Me.PictureBox_SkyCondition_Small.Name = "PictureBox_SkyCondition_Small"
        Me.PictureBox_SkyCondition_Small.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox_SkyCondition_Small.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox_SkyCondition_Small.TabIndex = 2
        Me.PictureBox_SkyCondition_Small.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_SkyCondition_Small, "Sky condition (click to read the weather now)")
        '
        'PictureBox_ShutterLink
        '
        Me.PictureBox_ShutterLink.Location = New System.Drawing.Point(158, 3)
        Me.PictureBox_ShutterLink.Name = "PictureBox_ShutterLink"
        Me.PictureBox_ShutterLink.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox_ShutterLink.TabIndex = 3
        Me.PictureBox_ShutterLink.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_ShutterLink, "Shutter link strength")
        '
        'Label_Wind
        '
        Me.Label_Wind.Location = New System.Drawing.Point(104, 54)
        Me.Label_Wind.Name = "Label_Wind"
        Me.Label_Wind.Size = New System.Drawing.Size(104, 28)
        Me.Label_Wind.TabIndex = 4
        Me.Label_Wind.Text = ""
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(104, 84)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(38, 13)
        Me.Label36.TabIndex = 5
        Me.Label36.Text = "Script:"
        '
        'CurrentScriptName
        '
        Me.CurrentScriptName.Location = New System.Drawing.Point(142, 84)
        Me.CurrentScriptName.Name = "CurrentScriptName"
        Me.CurrentScriptName.Size = New System.Drawing.Size(66, 13)
        Me.CurrentScriptName.TabIndex = 6
        Me.CurrentScriptName.Text = ""
        '
        'ProgressBar_GoToBadWeatherCounter
        '
        Me.ProgressBar_GoToBadWeatherCounter.Location = New System.Drawing.Point(104, 100)
        Me.ProgressBar_GoToBadWeatherCounter.Name = "ProgressBar_GoToBadWeatherCounter"
        Me.ProgressBar_GoToBadWeatherCounter.Size = New System.Drawing.Size(104, 12)
        Me.ProgressBar_GoToBadWeatherCounter.TabIndex = 7
        '
        'Label_Shutter_Emergency_Error
        '
        Me.Label_Shutter_Emergency_Error.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Shutter_Emergency_Error.ForeColor = System.Drawing.Color.Red
        Me.Label_Shutter_Emergency_Error.Location = New System.Drawing.Point(3, 116)
        Me.Label_Shutter_Emergency_Error.Name = "Label_Shutter_Emergency_Error"
        Me.Label_Shutter_Emergency_Error.Size = New System.Drawing.Size(204, 26)
        Me.Label_Shutter_Emergency_Error.TabIndex = 8
        Me.Label_Shutter_Emergency_Error.Text = ""
        Me.ToolTip1.SetToolTip(Me.Label_Shutter_Emergency_Error, "Click to clear the message")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ButtonSyncScope)
        Me.GroupBox3.Controls.Add(Me.ButtonSkyTrack)
        Me.GroupBox3.Controls.Add(Me.ButtonWindSync)
        Me.GroupBox3.Controls.Add(Me.Button_Weather_Protect)
        Me.GroupBox3.Location = New System.Drawing.Point(2, 144)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(208, 88)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Dome Sync"
        '
        'ButtonSyncScope
        '
        Me.ButtonSyncScope.Location = New System.Drawing.Point(4, 17)
        Me.ButtonSyncScope.Name = "ButtonSyncScope"
        Me.ButtonSyncScope.Size = New System.Drawing.Size(99, 32)
        Me.ButtonSyncScope.TabIndex = 0
        Me.ButtonSyncScope.Text = "Scope Sync OFF"
        Me.ButtonSyncScope.UseVisualStyleBackColor = True
        '
        'ButtonSkyTrack
        '
        Me.ButtonSkyTrack.Location = New System.Drawing.Point(105, 17)
        Me.ButtonSkyTrack.Name = "ButtonSkyTrack"
        Me.ButtonSkyTrack.Size = New System.Drawing.Size(99, 32)
        Me.ButtonSkyTrack.TabIndex = 1
        Me.ButtonSkyTrack.Text = "Sky Sync OFF"
        Me.ButtonSkyTrack.UseVisualStyleBackColor = True
        '
        'ButtonWindSync
        '
        Me.ButtonWindSync.Location = New System.Drawing.Point(4, 51)
        Me.ButtonWindSync.Name = "ButtonWindSync"
        Me.ButtonWindSync.Size = New System.Drawing.Size(99, 32)
        Me.ButtonWindSync.TabIndex = 2
        Me.ButtonWindSync.Text = "Wind Sync OFF"
        Me.ButtonWindSync.UseVisualStyleBackColor = True
        '
        'Button_Weather_Protect
        '
        Me.Button_Weather_Protect.Location = New System.Drawing.Point(105, 51)
        Me.Button_Weather_Protect.Name = "Button_Weather_Protect"
        Me.Button_Weather_Protect.Size = New System.Drawing.Size(99, 32)
        Me.Button_Weather_Protect.TabIndex = 3
        Me.Button_Weather_Protect.Text = "Weather Prot. OFF"
        Me.Button_Weather_Protect.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button_PowerOnOff)
        Me.GroupBox5.Controls.Add(Me.ButtonOnOff_All)
        Me.GroupBox5.Controls.Add(Me.Ico_Telescope)
        Me.GroupBox5.Controls.Add(Me.Ico_CCD)
        Me.GroupBox5.Controls.Add(Me.Ico_Light)
        Me.GroupBox5.Controls.Add(Me.Ico_Fan)
        Me.GroupBox5.Controls.Add(Me.Button_REL1)
        Me.GroupBox5.Controls.Add(Me.Button_REL2)
        Me.GroupBox5.Controls.Add(Me.Button_REL3)
        Me.GroupBox5.Controls.Add(Me.Button_REL4)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 234)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(204, 104)
        Me.GroupBox5.TabIndex = 10
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Power and Relays"
        '
        'Button_PowerOnOff
        '
        Me.Button_PowerOnOff.Location = New System.Drawing.Point(6, 17)
        Me.Button_PowerOnOff.Name = "Button_PowerOnOff"
        Me.Button_PowerOnOff.Size = New System.Drawing.Size(94, 23)
        Me.Button_PowerOnOff.TabIndex = 0
        Me.Button_PowerOnOff.Text = "Power OFF"
        Me.Button_PowerOnOff.UseVisualStyleBackColor = True
        '
        'ButtonOnOff_All
        '
        Me.ButtonOnOff_All.Location = New System.Drawing.Point(104, 17)
        Me.ButtonOnOff_All.Name = "ButtonOnOff_All"
        Me.ButtonOnOff_All.Size = New System.Drawing.Size(94, 23)
        Me.ButtonOnOff_All.TabIndex = 1
        Me.ButtonOnOff_All.Text = "ON All"
        Me.ButtonOnOff_All.UseVisualStyleBackColor = True
        '
        'Ico_Telescope
        '
        Me.Ico_Telescope.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Ico_Telescope.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Ico_Telescope.Location = New System.Drawing.Point(6, 44)
        Me.Ico_Telescope.Name = "Ico_Telescope"
        Me.Ico_Telescope.Size = New System.Drawing.Size(28, 28)
        Me.Ico_Telescope.TabIndex = 2
        Me.Ico_Telescope.TabStop = False
        '
        'Ico_CCD
        '
        Me.Ico_CCD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Ico_CCD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Ico_CCD.Location = New System.Drawing.Point(40, 44)
        Me.Ico_CCD.Name = "Ico_CCD"
        Me.Ico_CCD.Size = New System.Drawing.Size(28, 28)
        Me.Ico_CCD.TabIndex = 3
        Me.Ico_CCD.TabStop = False
        '
        'Ico_Light
        '
        Me.Ico_Light.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Ico_Light.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Ico_Light.Location = New System.Drawing.Point(74, 44)
        Me.Ico_Light.Name = "Ico_Light"
        Me.Ico_Light.Size = New System.Drawing.Size(28, 28)
        Me.Ico_Light.TabIndex = 4
        Me.Ico_Light.TabStop = False
        '
        'Ico_Fan
        '
        Me.Ico_Fan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Ico_Fan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Ico_Fan.Location = New System.Drawing.Point(108, 44)
        Me.Ico_Fan.Name = "Ico_Fan"
        Me.Ico_Fan.Size = New System.Drawing.Size(28, 28)
        Me.Ico_Fan.TabIndex = 5
        Me.Ico_Fan.TabStop = False
        '
        'Button_REL1
        '
        Me.Button_REL1.Location = New System.Drawing.Point(6, 76)
        Me.Button_REL1.Name = "Button_REL1"
        Me.Button_REL1.Size = New System.Drawing.Size(46, 23)
        Me.Button_REL1.TabIndex = 6
        Me.Button_REL1.Text = "REL1"
        Me.Button_REL1.UseVisualStyleBackColor = True
        '
        'Button_REL2
        '
        Me.Button_REL2.Location = New System.Drawing.Point(54, 76)
        Me.Button_REL2.Name = "Button_REL2"
        Me.Button_REL2.Size = New System.Drawing.Size(46, 23)
        Me.Button_REL2.TabIndex = 7
        Me.Button_REL2.Text = "REL2"
        Me.Button_REL2.UseVisualStyleBackColor = True
        '
        'Button_REL3
        '
        Me.Button_REL3.Location = New System.Drawing.Point(102, 76)
        Me.Button_REL3.Name = "Button_REL3"
        Me.Button_REL3.Size = New System.Drawing.Size(46, 23)
        Me.Button_REL3.TabIndex = 8
        Me.Button_REL3.Text = "REL3"
        Me.Button_REL3.UseVisualStyleBackColor = True
        '
        'Button_REL4
        '
        Me.Button_REL4.Location = New System.Drawing.Point(150, 76)
        Me.Button_REL4.Name = "Button_REL4"
        Me.Button_REL4.Size = New System.Drawing.Size(46, 23)
        Me.Button_REL4.TabIndex = 9
        Me.Button_REL4.Text = "REL4"
        Me.Button_REL4.UseVisualStyleBackColor = True
        '
        'GroupBox_Telescope_Position
        '
        Me.GroupBox_Telescope_Position.Controls.Add(Me.Label2)
        Me.GroupBox_Telescope_Position.Controls.Add(Me.TelescopeAz)
        Me.GroupBox_Telescope_Position.Controls.Add(Me.Label3)
        Me.GroupBox_Telescope_Position.Controls.Add(Me.TelescopeAlt)
        Me.GroupBox_Telescope_Position.Controls.Add(Me.Label4)
        Me.GroupBox_Telescope_Position.Controls.Add(Me.TelescopeRa)
        Me.GroupBox_Telescope_Position.Controls.Add(Me.Label5)
        Me.GroupBox_Telescope_Position.Controls.Add(Me.TelescopeDec)
        Me.GroupBox_Telescope_Position.Controls.Add(Me.Label7)
        Me.GroupBox_Telescope_Position.Controls.Add(Me.Scope_Pier_Side)
        Me.GroupBox_Telescope_Position.Controls.Add(Me.Telescope_Status)
        Me.GroupBox_Telescope_Position.Controls.Add(Me.ButtonTelescopeConnect)
        Me.GroupBox_Telescope_Position.Controls.Add(Me.ButtonTelescopeHome)
        Me.GroupBox_Telescope_Position.Controls.Add(Me.ButtonTelescopePark)
        Me.GroupBox_Telescope_Position.Location = New System.Drawing.Point(3, 340)
        Me.GroupBox_Telescope_Position.Name = "GroupBox_Telescope_Position"
        Me.GroupBox_Telescope_Position.Size = New System.Drawing.Size(204, 96)
        Me.GroupBox_Telescope_Position.TabIndex = 11
        Me.GroupBox_Telescope_Position.TabStop = False
        Me.GroupBox_Telescope_Position.Text = "Telescope"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Az:"
        '
        'TelescopeAz
        '
        Me.TelescopeAz.Location = New System.Drawing.Point(32, 17)
        Me.TelescopeAz.Name = "TelescopeAz"
        Me.TelescopeAz.Size = New System.Drawing.Size(70, 13)
        Me.TelescopeAz.TabIndex = 1
        Me.TelescopeAz.Text = "?---.--.--"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(104, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Alt:"
        '
        'TelescopeAlt
        '
        Me.TelescopeAlt.Location = New System.Drawing.Point(130, 17)
        Me.TelescopeAlt.Name = "TelescopeAlt"
        Me.TelescopeAlt.Size = New System.Drawing.Size(70, 13)
        Me.TelescopeAlt.TabIndex = 3
        Me.TelescopeAlt.Text = "?---.--.--"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "RA:"
        '
        'TelescopeRa
        '
        Me.TelescopeRa.Location = New System.Drawing.Point(32, 32)
        Me.TelescopeRa.Name = "TelescopeRa"
        Me.TelescopeRa.Size = New System.Drawing.Size(70, 13)
        Me.TelescopeRa.TabIndex = 5
        Me.TelescopeRa.Text = "?---.--.--"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(104, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Dec:"
        '
        'TelescopeDec
        '
        Me.TelescopeDec.Location = New System.Drawing.Point(130, 32)
        Me.TelescopeDec.Name = "TelescopeDec"
        Me.TelescopeDec.Size = New System.Drawing.Size(70, 13)
        Me.TelescopeDec.TabIndex = 7
        Me.TelescopeDec.Text = "?---.--.--"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Pier:"
        '
        'Scope_Pier_Side
        '
        Me.Scope_Pier_Side.Location = New System.Drawing.Point(32, 47)
        Me.Scope_Pier_Side.Name = "Scope_Pier_Side"
        Me.Scope_Pier_Side.Size = New System.Drawing.Size(70, 13)
        Me.Scope_Pier_Side.TabIndex = 9
        Me.Scope_Pier_Side.Text = "SideOfPier"
        '
        'Telescope_Status
        '
        Me.Telescope_Status.Location = New System.Drawing.Point(104, 47)
        Me.Telescope_Status.Name = "Telescope_Status"
        Me.Telescope_Status.Size = New System.Drawing.Size(96, 13)
        Me.Telescope_Status.TabIndex = 10
        Me.Telescope_Status.Text = "Not Connected"
        '
        'ButtonTelescopeConnect
        '
        Me.ButtonTelescopeConnect.Location = New System.Drawing.Point(6, 66)
        Me.ButtonTelescopeConnect.Name = "ButtonTelescopeConnect"
        Me.ButtonTelescopeConnect.Size = New System.Drawing.Size(62, 23)
        Me.ButtonTelescopeConnect.TabIndex = 11
        Me.ButtonTelescopeConnect.Text = "Conn"
        Me.ButtonTelescopeConnect.UseVisualStyleBackColor = True
        '
        'ButtonTelescopeHome
        '
        Me.ButtonTelescopeHome.Location = New System.Drawing.Point(71, 66)
        Me.ButtonTelescopeHome.Name = "ButtonTelescopeHome"
        Me.ButtonTelescopeHome.Size = New System.Drawing.Size(62, 23)
        Me.ButtonTelescopeHome.TabIndex = 12
        Me.ButtonTelescopeHome.Text = "Home"
        Me.ButtonTelescopeHome.UseVisualStyleBackColor = True
        '
        'ButtonTelescopePark
        '
        Me.ButtonTelescopePark.Location = New System.Drawing.Point(136, 66)
        Me.ButtonTelescopePark.Name = "ButtonTelescopePark"
        Me.ButtonTelescopePark.Size = New System.Drawing.Size(62, 23)
        Me.ButtonTelescopePark.TabIndex = 13
        Me.ButtonTelescopePark.Text = "Park"
        Me.ButtonTelescopePark.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.CheckBox_Slaved)
        Me.GroupBox14.Controls.Add(Me.CheckBox_Sleving)
        Me.GroupBox14.Controls.Add(Me.CheckBox_AtHome)
        Me.GroupBox14.Controls.Add(Me.CheckBox_AtPark)
        Me.GroupBox14.Controls.Add(Me.Label_Ascom_Shutter_Status)
        Me.GroupBox14.Controls.Add(Me.Button_ASCOM_Shutter_Open)
        Me.GroupBox14.Controls.Add(Me.Button_ASCOM_Shutter_Stop)
        Me.GroupBox14.Controls.Add(Me.Button_ASCOM_Shutter_Close)
        Me.GroupBox14.Location = New System.Drawing.Point(3, 438)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(204, 97)
        Me.GroupBox14.TabIndex = 12
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "ASCOM"
        '
        'CheckBox_Slaved
        '
        Me.CheckBox_Slaved.AutoCheck = False
        Me.CheckBox_Slaved.Location = New System.Drawing.Point(6, 17)
        Me.CheckBox_Slaved.Name = "CheckBox_Slaved"
        Me.CheckBox_Slaved.Size = New System.Drawing.Size(94, 17)
        Me.CheckBox_Slaved.TabIndex = 0
        Me.CheckBox_Slaved.Text = "Slaved"
        Me.CheckBox_Slaved.UseVisualStyleBackColor = True
        '
        'CheckBox_Sleving
        '
        Me.CheckBox_Sleving.AutoCheck = False
        Me.CheckBox_Sleving.Location = New System.Drawing.Point(104, 17)
        Me.CheckBox_Sleving.Name = "CheckBox_Sleving"
        Me.CheckBox_Sleving.Size = New System.Drawing.Size(94, 17)
        Me.CheckBox_Sleving.TabIndex = 1
        Me.CheckBox_Sleving.Text = "Slewing"
        Me.CheckBox_Sleving.UseVisualStyleBackColor = True
        '
        'CheckBox_AtHome
        '
        Me.CheckBox_AtHome.AutoCheck = False
        Me.CheckBox_AtHome.Location = New System.Drawing.Point(6, 35)
        Me.CheckBox_AtHome.Name = "CheckBox_AtHome"
        Me.CheckBox_AtHome.Size = New System.Drawing.Size(94, 17)
        Me.CheckBox_AtHome.TabIndex = 2
        Me.CheckBox_AtHome.Text = "At Home"
        Me.CheckBox_AtHome.UseVisualStyleBackColor = True
        '
        'CheckBox_AtPark
        '
        Me.CheckBox_AtPark.AutoCheck = False
        Me.CheckBox_AtPark.Location = New System.Drawing.Point(104, 35)
        Me.CheckBox_AtPark.Name = "CheckBox_AtPark"
        Me.CheckBox_AtPark.Size = New System.Drawing.Size(94, 17)
        Me.CheckBox_AtPark.TabIndex = 3
        Me.CheckBox_AtPark.Text = "At Park"
        Me.CheckBox_AtPark.UseVisualStyleBackColor = True
        '
        'Label_Ascom_Shutter_Status
        '
        Me.Label_Ascom_Shutter_Status.Location = New System.Drawing.Point(6, 54)
        Me.Label_Ascom_Shutter_Status.Name = "Label_Ascom_Shutter_Status"
        Me.Label_Ascom_Shutter_Status.Size = New System.Drawing.Size(192, 13)
        Me.Label_Ascom_Shutter_Status.TabIndex = 4
        Me.Label_Ascom_Shutter_Status.Text = ""
        '
        'Button_ASCOM_Shutter_Open
        '
        Me.Button_ASCOM_Shutter_Open.Location = New System.Drawing.Point(6, 68)
        Me.Button_ASCOM_Shutter_Open.Name = "Button_ASCOM_Shutter_Open"
        Me.Button_ASCOM_Shutter_Open.Size = New System.Drawing.Size(62, 23)
        Me.Button_ASCOM_Shutter_Open.TabIndex = 5
        Me.Button_ASCOM_Shutter_Open.Text = "Open"
        Me.Button_ASCOM_Shutter_Open.UseVisualStyleBackColor = True
        '
        'Button_ASCOM_Shutter_Stop
        '
        Me.Button_ASCOM_Shutter_Stop.Location = New System.Drawing.Point(71, 68)
        Me.Button_ASCOM_Shutter_Stop.Name = "Button_ASCOM_Shutter_Stop"
        Me.Button_ASCOM_Shutter_Stop.Size = New System.Drawing.Size(62, 23)
        Me.Button_ASCOM_Shutter_Stop.TabIndex = 6
        Me.Button_ASCOM_Shutter_Stop.Text = "Stop"
        Me.Button_ASCOM_Shutter_Stop.UseVisualStyleBackColor = True
        '
        'Button_ASCOM_Shutter_Close
        '
        Me.Button_ASCOM_Shutter_Close.Location = New System.Drawing.Point(136, 68)
        Me.Button_ASCOM_Shutter_Close.Name = "Button_ASCOM_Shutter_Close"
        Me.Button_ASCOM_Shutter_Close.Size = New System.Drawing.Size(62, 23)
        Me.Button_ASCOM_Shutter_Close.TabIndex = 7
        Me.Button_ASCOM_Shutter_Close.Text = "Close"
        Me.Button_ASCOM_Shutter_Close.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.CheckBox_Map_Standard)
        Me.GroupBox13.Controls.Add(Me.Oposite_Position)
        Me.GroupBox13.Controls.Add(Me.Button_DomeMap)
        Me.GroupBox13.Controls.Add(Me.Label_MapPointStatus)
        Me.GroupBox13.Location = New System.Drawing.Point(3, 537)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(204, 68)
        Me.GroupBox13.TabIndex = 13
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Dome Map"
        '
        'CheckBox_Map_Standard
        '
        Me.CheckBox_Map_Standard.Location = New System.Drawing.Point(6, 17)
        Me.CheckBox_Map_Standard.Name = "CheckBox_Map_Standard"
        Me.CheckBox_Map_Standard.Size = New System.Drawing.Size(104, 17)
        Me.CheckBox_Map_Standard.TabIndex = 0
        Me.CheckBox_Map_Standard.Text = "Use Map Points"
        Me.CheckBox_Map_Standard.UseVisualStyleBackColor = True
        '
        'Oposite_Position
        '
        Me.Oposite_Position.Location = New System.Drawing.Point(112, 17)
        Me.Oposite_Position.Name = "Oposite_Position"
        Me.Oposite_Position.Size = New System.Drawing.Size(88, 17)
        Me.Oposite_Position.TabIndex = 1
        Me.Oposite_Position.Text = "Opposite"
        Me.Oposite_Position.UseVisualStyleBackColor = True
        '
        'Button_DomeMap
        '
        Me.Button_DomeMap.Location = New System.Drawing.Point(6, 38)
        Me.Button_DomeMap.Name = "Button_DomeMap"
        Me.Button_DomeMap.Size = New System.Drawing.Size(70, 23)
        Me.Button_DomeMap.TabIndex = 2
        Me.Button_DomeMap.Text = "Dome Map"
        Me.Button_DomeMap.UseVisualStyleBackColor = True
        '
        'Label_MapPointStatus
        '
        Me.Label_MapPointStatus.Location = New System.Drawing.Point(80, 43)
        Me.Label_MapPointStatus.Name = "Label_MapPointStatus"
        Me.Label_MapPointStatus.Size = New System.Drawing.Size(118, 13)
        Me.Label_MapPointStatus.TabIndex = 3
        Me.Label_MapPointStatus.Text = ""
        '
        'GoTo_Encoder_Value
        '
        Me.GoTo_Encoder_Value.Location = New System.Drawing.Point(3, 610)
        Me.GoTo_Encoder_Value.Name = "GoTo_Encoder_Value"
        Me.GoTo_Encoder_Value.Size = New System.Drawing.Size(60, 20)
        Me.GoTo_Encoder_Value.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.GoTo_Encoder_Value, "Encoder value for Encoder GoTo")
        '
        'Button_ENC_GoTo
        '
        Me.Button_ENC_GoTo.Location = New System.Drawing.Point(67, 609)
        Me.Button_ENC_GoTo.Name = "Button_ENC_GoTo"
        Me.Button_ENC_GoTo.Size = New System.Drawing.Size(100, 23)
        Me.Button_ENC_GoTo.TabIndex = 15
        Me.Button_ENC_GoTo.Text = "Encoder GoTo"
        Me.Button_ENC_GoTo.UseVisualStyleBackColor = True
        '
        'TabPage_Sensors
        '
        Me.TabPage_Sensors.Controls.Add(Me.GroupBox15)
        Me.TabPage_Sensors.Controls.Add(Me.GroupBox16)
        Me.TabPage_Sensors.Controls.Add(Me.GroupBox7)
        Me.TabPage_Sensors.Controls.Add(Me.GroupBox_Shutter_1_Sensors)
        Me.TabPage_Sensors.Controls.Add(Me.GroupBox_Shutter_2_Sensors)
        Me.TabPage_Sensors.Controls.Add(Me.GroupBox20)
        Me.TabPage_Sensors.AutoScroll = True
        Me.TabPage_Sensors.Location = New System.Drawing.Point(4, 40)
        Me.TabPage_Sensors.Name = "TabPage_Sensors"
        Me.TabPage_Sensors.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Sensors.Size = New System.Drawing.Size(229, 373)
        Me.TabPage_Sensors.TabIndex = 1
        Me.TabPage_Sensors.Text = "Sensors"
        Me.TabPage_Sensors.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label1)
        Me.GroupBox15.Controls.Add(Me.Label_ShutterLinkStrength)
        Me.GroupBox15.Controls.Add(Me.Label6)
        Me.GroupBox15.Controls.Add(Me.Label_CardBatteryPower)
        Me.GroupBox15.Controls.Add(Me.Label8)
        Me.GroupBox15.Controls.Add(Me.Label_CardInternalPower)
        Me.GroupBox15.Controls.Add(Me.Label9)
        Me.GroupBox15.Controls.Add(Me.Label_ShutterBatteryPower)
        Me.GroupBox15.Controls.Add(Me.Label23)
        Me.GroupBox15.Controls.Add(Me.Label_ShutterInternalPower)
        Me.GroupBox15.Controls.Add(Me.Label25)
        Me.GroupBox15.Controls.Add(Me.Label_TemperatureInDome)
        Me.GroupBox15.Controls.Add(Me.Label26)
        Me.GroupBox15.Controls.Add(Me.Label_TemperatureOutsideDome)
        Me.GroupBox15.Controls.Add(Me.Label27)
        Me.GroupBox15.Controls.Add(Me.Label_TemperatureHumSensor)
        Me.GroupBox15.Controls.Add(Me.Label28)
        Me.GroupBox15.Controls.Add(Me.Label_Humidity)
        Me.GroupBox15.Controls.Add(Me.Label30)
        Me.GroupBox15.Controls.Add(Me.Label_Preassure)
        Me.GroupBox15.Controls.Add(Me.Label31)
        Me.GroupBox15.Controls.Add(Me.Label_DewPoint)
        Me.GroupBox15.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(204, 186)
        Me.GroupBox15.TabIndex = 0
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Internal Sensors"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Shutter Link Strength:"
        '
        'Label_ShutterLinkStrength
        '
        Me.Label_ShutterLinkStrength.Location = New System.Drawing.Point(128, 17)
        Me.Label_ShutterLinkStrength.Name = "Label_ShutterLinkStrength"
        Me.Label_ShutterLinkStrength.Size = New System.Drawing.Size(70, 13)
        Me.Label_ShutterLinkStrength.TabIndex = 1
        Me.Label_ShutterLinkStrength.Text = ""
        Me.Label_ShutterLinkStrength.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Card Battery Power:"
        '
        'Label_CardBatteryPower
        '
        Me.Label_CardBatteryPower.Location = New System.Drawing.Point(128, 32)
        Me.Label_CardBatteryPower.Name = "Label_CardBatteryPower"
        Me.Label_CardBatteryPower.Size = New System.Drawing.Size(70, 13)
        Me.Label_CardBatteryPower.TabIndex = 3
        Me.Label_CardBatteryPower.Text = ""
        Me.Label_CardBatteryPower.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Card Internal Power:"
        '
        'Label_CardInternalPower
        '
        Me.Label_CardInternalPower.Location = New System.Drawing.Point(128, 47)
        Me.Label_CardInternalPower.Name = "Label_CardInternalPower"
        Me.Label_CardInternalPower.Size = New System.Drawing.Size(70, 13)
        Me.Label_CardInternalPower.TabIndex = 5
        Me.Label_CardInternalPower.Text = ""
        Me.Label_CardInternalPower.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 62)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Shutter Battery Power:"
        '
        'Label_ShutterBatteryPower
        '
        Me.Label_ShutterBatteryPower.Location = New System.Drawing.Point(128, 62)
        Me.Label_ShutterBatteryPower.Name = "Label_ShutterBatteryPower"
        Me.Label_ShutterBatteryPower.Size = New System.Drawing.Size(70, 13)
        Me.Label_ShutterBatteryPower.TabIndex = 7
        Me.Label_ShutterBatteryPower.Text = ""
        Me.Label_ShutterBatteryPower.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(6, 77)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(120, 13)
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "Shutter Internal Power:"
        '
        'Label_ShutterInternalPower
        '
        Me.Label_ShutterInternalPower.Location = New System.Drawing.Point(128, 77)
        Me.Label_ShutterInternalPower.Name = "Label_ShutterInternalPower"
        Me.Label_ShutterInternalPower.Size = New System.Drawing.Size(70, 13)
        Me.Label_ShutterInternalPower.TabIndex = 9
        Me.Label_ShutterInternalPower.Text = ""
        Me.Label_ShutterInternalPower.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(6, 92)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(120, 13)
        Me.Label25.TabIndex = 10
        Me.Label25.Text = "Temperature In Dome:"
        '
        'Label_TemperatureInDome
        '
        Me.Label_TemperatureInDome.Location = New System.Drawing.Point(128, 92)
        Me.Label_TemperatureInDome.Name = "Label_TemperatureInDome"
        Me.Label_TemperatureInDome.Size = New System.Drawing.Size(70, 13)
        Me.Label_TemperatureInDome.TabIndex = 11
        Me.Label_TemperatureInDome.Text = ""
        Me.Label_TemperatureInDome.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(6, 107)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(120, 13)
        Me.Label26.TabIndex = 12
        Me.Label26.Text = "Temperature Outside:"
        '
        'Label_TemperatureOutsideDome
        '
        Me.Label_TemperatureOutsideDome.Location = New System.Drawing.Point(128, 107)
        Me.Label_TemperatureOutsideDome.Name = "Label_TemperatureOutsideDome"
        Me.Label_TemperatureOutsideDome.Size = New System.Drawing.Size(70, 13)
        Me.Label_TemperatureOutsideDome.TabIndex = 13
        Me.Label_TemperatureOutsideDome.Text = ""
        Me.Label_TemperatureOutsideDome.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(6, 122)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(120, 13)
        Me.Label27.TabIndex = 14
        Me.Label27.Text = "Temp. Hum. Sensor:"
        '
        'Label_TemperatureHumSensor
        '
        Me.Label_TemperatureHumSensor.Location = New System.Drawing.Point(128, 122)
        Me.Label_TemperatureHumSensor.Name = "Label_TemperatureHumSensor"
        Me.Label_TemperatureHumSensor.Size = New System.Drawing.Size(70, 13)
        Me.Label_TemperatureHumSensor.TabIndex = 15
        Me.Label_TemperatureHumSensor.Text = ""
        Me.Label_TemperatureHumSensor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(6, 137)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(120, 13)
        Me.Label28.TabIndex = 16
        Me.Label28.Text = "Humidity:"
        '
        'Label_Humidity
        '
        Me.Label_Humidity.Location = New System.Drawing.Point(128, 137)
        Me.Label_Humidity.Name = "Label_Humidity"
        Me.Label_Humidity.Size = New System.Drawing.Size(70, 13)
        Me.Label_Humidity.TabIndex = 17
        Me.Label_Humidity.Text = ""
        Me.Label_Humidity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(6, 152)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(120, 13)
        Me.Label30.TabIndex = 18
        Me.Label30.Text = "Pressure:"
        '
        'Label_Preassure
        '
        Me.Label_Preassure.Location = New System.Drawing.Point(128, 152)
        Me.Label_Preassure.Name = "Label_Preassure"
        Me.Label_Preassure.Size = New System.Drawing.Size(70, 13)
        Me.Label_Preassure.TabIndex = 19
        Me.Label_Preassure.Text = ""
        Me.Label_Preassure.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(6, 167)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(120, 13)
        Me.Label31.TabIndex = 20
        Me.Label31.Text = "Dew Point:"
        '
        'Label_DewPoint
        '
        Me.Label_DewPoint.Location = New System.Drawing.Point(128, 167)
        Me.Label_DewPoint.Name = "Label_DewPoint"
        Me.Label_DewPoint.Size = New System.Drawing.Size(70, 13)
        Me.Label_DewPoint.TabIndex = 21
        Me.Label_DewPoint.Text = ""
        Me.Label_DewPoint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.CheckBox_PowerFailure)
        Me.GroupBox16.Controls.Add(Me.CheckBox_RainSensor)
        Me.GroupBox16.Controls.Add(Me.PictureBox_Rain)
        Me.GroupBox16.Controls.Add(Me.CheckBox_CloudSensor)
        Me.GroupBox16.Controls.Add(Me.CheckBox_FreeInput)
        Me.GroupBox16.Controls.Add(Me.CheckBox_ObservSafe)
        Me.GroupBox16.Controls.Add(Me.CheckBox_ScopeAtHome)
        Me.GroupBox16.Location = New System.Drawing.Point(3, 191)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(204, 78)
        Me.GroupBox16.TabIndex = 1
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Inputs"
        '
        'CheckBox_PowerFailure
        '
        Me.CheckBox_PowerFailure.AutoCheck = False
        Me.CheckBox_PowerFailure.Location = New System.Drawing.Point(6, 17)
        Me.CheckBox_PowerFailure.Name = "CheckBox_PowerFailure"
        Me.CheckBox_PowerFailure.Size = New System.Drawing.Size(96, 17)
        Me.CheckBox_PowerFailure.TabIndex = 0
        Me.CheckBox_PowerFailure.Text = "Power Failure"
        Me.CheckBox_PowerFailure.UseVisualStyleBackColor = True
        '
        'CheckBox_RainSensor
        '
        Me.CheckBox_RainSensor.AutoCheck = False
        Me.CheckBox_RainSensor.Location = New System.Drawing.Point(104, 17)
        Me.CheckBox_RainSensor.Name = "CheckBox_RainSensor"
        Me.CheckBox_RainSensor.Size = New System.Drawing.Size(76, 17)
        Me.CheckBox_RainSensor.TabIndex = 1
        Me.CheckBox_RainSensor.Text = "Rain"
        Me.CheckBox_RainSensor.UseVisualStyleBackColor = True
        '
        'PictureBox_Rain
        '
        Me.PictureBox_Rain.BackColor = System.Drawing.Color.SteelBlue
        Me.PictureBox_Rain.Location = New System.Drawing.Point(180, 17)
        Me.PictureBox_Rain.Name = "PictureBox_Rain"
        Me.PictureBox_Rain.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox_Rain.TabIndex = 2
        Me.PictureBox_Rain.TabStop = False
        Me.PictureBox_Rain.Visible = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_Rain, "Rain detected")
        '
        'CheckBox_CloudSensor
        '
        Me.CheckBox_CloudSensor.AutoCheck = False
        Me.CheckBox_CloudSensor.Location = New System.Drawing.Point(6, 35)
        Me.CheckBox_CloudSensor.Name = "CheckBox_CloudSensor"
        Me.CheckBox_CloudSensor.Size = New System.Drawing.Size(96, 17)
        Me.CheckBox_CloudSensor.TabIndex = 3
        Me.CheckBox_CloudSensor.Text = "Cloud Sensor"
        Me.CheckBox_CloudSensor.UseVisualStyleBackColor = True
        '
        'CheckBox_FreeInput
        '
        Me.CheckBox_FreeInput.AutoCheck = False
        Me.CheckBox_FreeInput.Location = New System.Drawing.Point(104, 35)
        Me.CheckBox_FreeInput.Name = "CheckBox_FreeInput"
        Me.CheckBox_FreeInput.Size = New System.Drawing.Size(96, 17)
        Me.CheckBox_FreeInput.TabIndex = 4
        Me.CheckBox_FreeInput.Text = "Free Input"
        Me.CheckBox_FreeInput.UseVisualStyleBackColor = True
        '
        'CheckBox_ObservSafe
        '
        Me.CheckBox_ObservSafe.AutoCheck = False
        Me.CheckBox_ObservSafe.Location = New System.Drawing.Point(6, 53)
        Me.CheckBox_ObservSafe.Name = "CheckBox_ObservSafe"
        Me.CheckBox_ObservSafe.Size = New System.Drawing.Size(96, 17)
        Me.CheckBox_ObservSafe.TabIndex = 5
        Me.CheckBox_ObservSafe.Text = "Observ. Safe"
        Me.CheckBox_ObservSafe.UseVisualStyleBackColor = True
        '
        'CheckBox_ScopeAtHome
        '
        Me.CheckBox_ScopeAtHome.AutoCheck = False
        Me.CheckBox_ScopeAtHome.Location = New System.Drawing.Point(104, 53)
        Me.CheckBox_ScopeAtHome.Name = "CheckBox_ScopeAtHome"
        Me.CheckBox_ScopeAtHome.Size = New System.Drawing.Size(96, 17)
        Me.CheckBox_ScopeAtHome.TabIndex = 6
        Me.CheckBox_ScopeAtHome.Text = "Scope Home"
        Me.CheckBox_ScopeAtHome.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Sensor1)
        Me.GroupBox7.Controls.Add(Me.Sensor1_Label)
        Me.GroupBox7.Controls.Add(Me.Sensor3)
        Me.GroupBox7.Controls.Add(Me.Sensor3_Label)
        Me.GroupBox7.Location = New System.Drawing.Point(3, 273)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(204, 40)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Dome Sensors"
        '
        'Sensor1
        '
        Me.Sensor1.AutoCheck = False
        Me.Sensor1.Location = New System.Drawing.Point(6, 17)
        Me.Sensor1.Name = "Sensor1"
        Me.Sensor1.Size = New System.Drawing.Size(15, 14)
        Me.Sensor1.TabIndex = 0
        Me.Sensor1.Text = ""
        Me.Sensor1.UseVisualStyleBackColor = True
        '
        'Sensor1_Label
        '
        Me.Sensor1_Label.Location = New System.Drawing.Point(22, 17)
        Me.Sensor1_Label.Name = "Sensor1_Label"
        Me.Sensor1_Label.Size = New System.Drawing.Size(76, 13)
        Me.Sensor1_Label.TabIndex = 1
        Me.Sensor1_Label.Text = "Az Counter"
        '
        'Sensor3
        '
        Me.Sensor3.AutoCheck = False
        Me.Sensor3.Location = New System.Drawing.Point(100, 17)
        Me.Sensor3.Name = "Sensor3"
        Me.Sensor3.Size = New System.Drawing.Size(15, 14)
        Me.Sensor3.TabIndex = 2
        Me.Sensor3.Text = ""
        Me.Sensor3.UseVisualStyleBackColor = True
        '
        'Sensor3_Label
        '
        Me.Sensor3_Label.Location = New System.Drawing.Point(116, 17)
        Me.Sensor3_Label.Name = "Sensor3_Label"
        Me.Sensor3_Label.Size = New System.Drawing.Size(84, 13)
        Me.Sensor3_Label.TabIndex = 3
        Me.Sensor3_Label.Text = "Dome At Home"
        '
        'GroupBox_Shutter_1_Sensors
        '
        Me.GroupBox_Shutter_1_Sensors.Controls.Add(Me.Sensor4)
        Me.GroupBox_Shutter_1_Sensors.Controls.Add(Me.Sensor4_Label)
        Me.GroupBox_Shutter_1_Sensors.Controls.Add(Me.Sensor5)
        Me.GroupBox_Shutter_1_Sensors.Controls.Add(Me.Sensor5_Label)
        Me.GroupBox_Shutter_1_Sensors.Location = New System.Drawing.Point(3, 315)
        Me.GroupBox_Shutter_1_Sensors.Name = "GroupBox_Shutter_1_Sensors"
        Me.GroupBox_Shutter_1_Sensors.Size = New System.Drawing.Size(204, 40)
        Me.GroupBox_Shutter_1_Sensors.TabIndex = 3
        Me.GroupBox_Shutter_1_Sensors.TabStop = False
        Me.GroupBox_Shutter_1_Sensors.Text = "Shutter 1 Sensors"
        '
        'Sensor4
        '
        Me.Sensor4.AutoCheck = False
        Me.Sensor4.Location = New System.Drawing.Point(6, 17)
        Me.Sensor4.Name = "Sensor4"
        Me.Sensor4.Size = New System.Drawing.Size(15, 14)
        Me.Sensor4.TabIndex = 0
        Me.Sensor4.Text = ""
        Me.Sensor4.UseVisualStyleBackColor = True
        '
        'Sensor4_Label
        '
        Me.Sensor4_Label.Location = New System.Drawing.Point(22, 17)
        Me.Sensor4_Label.Name = "Sensor4_Label"
        Me.Sensor4_Label.Size = New System.Drawing.Size(76, 13)
        Me.Sensor4_Label.TabIndex = 1
        Me.Sensor4_Label.Text = "Shutter 1 Open"
        '
        'Sensor5
        '
        Me.Sensor5.AutoCheck = False
        Me.Sensor5.Location = New System.Drawing.Point(100, 17)
        Me.Sensor5.Name = "Sensor5"
        Me.Sensor5.Size = New System.Drawing.Size(15, 14)
        Me.Sensor5.TabIndex = 2
        Me.Sensor5.Text = ""
        Me.Sensor5.UseVisualStyleBackColor = True
        '
        'Sensor5_Label
        '
        Me.Sensor5_Label.Location = New System.Drawing.Point(116, 17)
        Me.Sensor5_Label.Name = "Sensor5_Label"
        Me.Sensor5_Label.Size = New System.Drawing.Size(84, 13)
        Me.Sensor5_Label.TabIndex = 3
        Me.Sensor5_Label.Text = "Shutter 1 Close"
        '
        'GroupBox_Shutter_2_Sensors
        '
        Me.GroupBox_Shutter_2_Sensors.Controls.Add(Me.Sensor6)
        Me.GroupBox_Shutter_2_Sensors.Controls.Add(Me.Sensor6_Label)
        Me.GroupBox_Shutter_2_Sensors.Controls.Add(Me.Sensor7)
        Me.GroupBox_Shutter_2_Sensors.Controls.Add(Me.Sensor7_Label)
        Me.GroupBox_Shutter_2_Sensors.Enabled = False
        Me.GroupBox_Shutter_2_Sensors.Location = New System.Drawing.Point(3, 357)
        Me.GroupBox_Shutter_2_Sensors.Name = "GroupBox_Shutter_2_Sensors"
        Me.GroupBox_Shutter_2_Sensors.Size = New System.Drawing.Size(204, 40)
        Me.GroupBox_Shutter_2_Sensors.TabIndex = 4
        Me.GroupBox_Shutter_2_Sensors.TabStop = False
        Me.GroupBox_Shutter_2_Sensors.Text = "Shutter 2 Sensors"
        '
        'Sensor6
        '
        Me.Sensor6.AutoCheck = False
        Me.Sensor6.Location = New System.Drawing.Point(6, 17)
        Me.Sensor6.Name = "Sensor6"
        Me.Sensor6.Size = New System.Drawing.Size(15, 14)
        Me.Sensor6.TabIndex = 0
        Me.Sensor6.Text = ""
        Me.Sensor6.UseVisualStyleBackColor = True
        '
        'Sensor6_Label
        '
        Me.Sensor6_Label.Location = New System.Drawing.Point(22, 17)
        Me.Sensor6_Label.Name = "Sensor6_Label"
        Me.Sensor6_Label.Size = New System.Drawing.Size(76, 13)
        Me.Sensor6_Label.TabIndex = 1
        Me.Sensor6_Label.Text = "Shutter 2 Open"
        '
        'Sensor7
        '
        Me.Sensor7.AutoCheck = False
        Me.Sensor7.Location = New System.Drawing.Point(100, 17)
        Me.Sensor7.Name = "Sensor7"
        Me.Sensor7.Size = New System.Drawing.Size(15, 14)
        Me.Sensor7.TabIndex = 2
        Me.Sensor7.Text = ""
        Me.Sensor7.UseVisualStyleBackColor = True
        '
        'Sensor7_Label
        '
        Me.Sensor7_Label.Location = New System.Drawing.Point(116, 17)
        Me.Sensor7_Label.Name = "Sensor7_Label"
        Me.Sensor7_Label.Size = New System.Drawing.Size(84, 13)
        Me.Sensor7_Label.TabIndex = 3
        Me.Sensor7_Label.Text = "Shutter 2 Close"
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.Label40)
        Me.GroupBox20.Controls.Add(Me.Label41)
        Me.GroupBox20.Controls.Add(Me.Label42)
        Me.GroupBox20.Controls.Add(Me.Label37)
        Me.GroupBox20.Controls.Add(Me.Label_Shutter_1_Counter_Value)
        Me.GroupBox20.Controls.Add(Me.Label_Shutter_1_Counter_MaxValue)
        Me.GroupBox20.Controls.Add(Me.Label_Shutter_1_Counter_Value_In_Degree)
        Me.GroupBox20.Controls.Add(Me.Label38)
        Me.GroupBox20.Controls.Add(Me.Label_Shutter_2_Counter_Value)
        Me.GroupBox20.Controls.Add(Me.Label_Shutter_2_Counter_MaxValue)
        Me.GroupBox20.Controls.Add(Me.Label_Shutter_2_Counter_Value_In_Degree)
        Me.GroupBox20.Controls.Add(Me.Shutter_1_Counter_Reset)
        Me.GroupBox20.Controls.Add(Me.Shutter_2_Counter_Reset)
        Me.GroupBox20.Location = New System.Drawing.Point(3, 399)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(204, 95)
        Me.GroupBox20.TabIndex = 5
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Shutter Counters"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(60, 17)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(44, 13)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "Counter"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(106, 17)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(44, 13)
        Me.Label41.TabIndex = 1
        Me.Label41.Text = "Max"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(152, 17)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(44, 13)
        Me.Label42.TabIndex = 2
        Me.Label42.Text = "Degree"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(6, 33)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(54, 13)
        Me.Label37.TabIndex = 3
        Me.Label37.Text = "Shutter 1"
        '
        'Label_Shutter_1_Counter_Value
        '
        Me.Label_Shutter_1_Counter_Value.Location = New System.Drawing.Point(60, 33)
        Me.Label_Shutter_1_Counter_Value.Name = "Label_Shutter_1_Counter_Value"
        Me.Label_Shutter_1_Counter_Value.Size = New System.Drawing.Size(44, 13)
        Me.Label_Shutter_1_Counter_Value.TabIndex = 4
        Me.Label_Shutter_1_Counter_Value.Text = ""
        Me.Label_Shutter_1_Counter_Value.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Shutter_1_Counter_MaxValue
        '
        Me.Label_Shutter_1_Counter_MaxValue.Location = New System.Drawing.Point(106, 33)
        Me.Label_Shutter_1_Counter_MaxValue.Name = "Label_Shutter_1_Counter_MaxValue"
        Me.Label_Shutter_1_Counter_MaxValue.Size = New System.Drawing.Size(44, 13)
        Me.Label_Shutter_1_Counter_MaxValue.TabIndex = 5
        Me.Label_Shutter_1_Counter_MaxValue.Text = ""
        Me.Label_Shutter_1_Counter_MaxValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Shutter_1_Counter_Value_In_Degree
        '
        Me.Label_Shutter_1_Counter_Value_In_Degree.Location = New System.Drawing.Point(152, 33)
        Me.Label_Shutter_1_Counter_Value_In_Degree.Name = "Label_Shutter_1_Counter_Value_In_Degree"
        Me.Label_Shutter_1_Counter_Value_In_Degree.Size = New System.Drawing.Size(44, 13)
        Me.Label_Shutter_1_Counter_Value_In_Degree.TabIndex = 6
        Me.Label_Shutter_1_Counter_Value_In_Degree.Text = ""
        Me.Label_Shutter_1_Counter_Value_In_Degree.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(6, 49)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(54, 13)
        Me.Label38.TabIndex = 7
        Me.Label38.Text = "Shutter 2"
        '
        'Label_Shutter_2_Counter_Value
        '
        Me.Label_Shutter_2_Counter_Value.Location = New System.Drawing.Point(60, 49)
        Me.Label_Shutter_2_Counter_Value.Name = "Label_Shutter_2_Counter_Value"
        Me.Label_Shutter_2_Counter_Value.Size = New System.Drawing.Size(44, 13)
        Me.Label_Shutter_2_Counter_Value.TabIndex = 8
        Me.Label_Shutter_2_Counter_Value.Text = ""
        Me.Label_Shutter_2_Counter_Value.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Shutter_2_Counter_MaxValue
        '
        Me.Label_Shutter_2_Counter_MaxValue.Location = New System.Drawing.Point(106, 49)
        Me.Label_Shutter_2_Counter_MaxValue.Name = "Label_Shutter_2_Counter_MaxValue"
        Me.Label_Shutter_2_Counter_MaxValue.Size = New System.Drawing.Size(44, 13)
        Me.Label_Shutter_2_Counter_MaxValue.TabIndex = 9
        Me.Label_Shutter_2_Counter_MaxValue.Text = ""
        Me.Label_Shutter_2_Counter_MaxValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Shutter_2_Counter_Value_In_Degree
        '
        Me.Label_Shutter_2_Counter_Value_In_Degree.Location = New System.Drawing.Point(152, 49)
        Me.Label_Shutter_2_Counter_Value_In_Degree.Name = "Label_Shutter_2_Counter_Value_In_Degree"
        Me.Label_Shutter_2_Counter_Value_In_Degree.Size = New System.Drawing.Size(44, 13)
        Me.Label_Shutter_2_Counter_Value_In_Degree.TabIndex = 10
        Me.Label_Shutter_2_Counter_Value_In_Degree.Text = ""
        Me.Label_Shutter_2_Counter_Value_In_Degree.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Shutter_1_Counter_Reset
        '
        Me.Shutter_1_Counter_Reset.Location = New System.Drawing.Point(6, 66)
        Me.Shutter_1_Counter_Reset.Name = "Shutter_1_Counter_Reset"
        Me.Shutter_1_Counter_Reset.Size = New System.Drawing.Size(94, 23)
        Me.Shutter_1_Counter_Reset.TabIndex = 11
        Me.Shutter_1_Counter_Reset.Text = "Reset Counter 1"
        Me.Shutter_1_Counter_Reset.UseVisualStyleBackColor = True
        '
        'Shutter_2_Counter_Reset
        '
        Me.Shutter_2_Counter_Reset.Location = New System.Drawing.Point(104, 66)
        Me.Shutter_2_Counter_Reset.Name = "Shutter_2_Counter_Reset"
        Me.Shutter_2_Counter_Reset.Size = New System.Drawing.Size(94, 23)
        Me.Shutter_2_Counter_Reset.TabIndex = 12
        Me.Shutter_2_Counter_Reset.Text = "Reset Counter 2"
        Me.Shutter_2_Counter_Reset.UseVisualStyleBackColor = True
        '
        'TabPage_Weather
        '
        Me.TabPage_Weather.Controls.Add(Me.PictureBox_CurrentSkyImage)
        Me.TabPage_Weather.Controls.Add(Me.PictureBox_SkyCondition)
        Me.TabPage_Weather.Controls.Add(Me.Label_CloudSensorData)
        Me.TabPage_Weather.Controls.Add(Me.Label_WeatherStationData)
        Me.TabPage_Weather.Controls.Add(Me.GroupBox8)
        Me.TabPage_Weather.Controls.Add(Me.GroupBox11)
        Me.TabPage_Weather.Controls.Add(Me.GroupBox10)
        Me.TabPage_Weather.Controls.Add(Me.GroupBox12)
        Me.TabPage_Weather.AutoScroll = True
        Me.TabPage_Weather.Location = New System.Drawing.Point(4, 40)
        Me.TabPage_Weather.Name = "TabPage_Weather"
        Me.TabPage_Weather.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Weather.Size = New System.Drawing.Size(229, 373)
        Me.TabPage_Weather.TabIndex = 2
        Me.TabPage_Weather.Text = "Weather"
        Me.TabPage_Weather.UseVisualStyleBackColor = True
        '
        'PictureBox_CurrentSkyImage
        '
        Me.PictureBox_CurrentSkyImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_CurrentSkyImage.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox_CurrentSkyImage.Name = "PictureBox_CurrentSkyImage"
        Me.PictureBox_CurrentSkyImage.Size = New System.Drawing.Size(120, 90)
        Me.PictureBox_CurrentSkyImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox_CurrentSkyImage.TabIndex = 0
        Me.PictureBox_CurrentSkyImage.TabStop = False
        '
        'PictureBox_SkyCondition
        '
        Me.PictureBox_SkyCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_SkyCondition.Location = New System.Drawing.Point(131, 3)
        Me.PictureBox_SkyCondition.Name = "PictureBox_SkyCondition"
        Me.PictureBox_SkyCondition.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox_SkyCondition.TabIndex = 1
        Me.PictureBox_SkyCondition.TabStop = False
        '
        'Label_CloudSensorData
        '
        Me.Label_CloudSensorData.Location = New System.Drawing.Point(3, 96)
        Me.Label_CloudSensorData.Name = "Label_CloudSensorData"
        Me.Label_CloudSensorData.Size = New System.Drawing.Size(204, 26)
        Me.Label_CloudSensorData.TabIndex = 2
        Me.Label_CloudSensorData.Text = ""
        '
        'Label_WeatherStationData
        '
        Me.Label_WeatherStationData.Location = New System.Drawing.Point(3, 124)
        Me.Label_WeatherStationData.Name = "Label_WeatherStationData"
        Me.Label_WeatherStationData.Size = New System.Drawing.Size(204, 26)
        Me.Label_WeatherStationData.TabIndex = 3
        Me.Label_WeatherStationData.Text = ""
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label18)
        Me.GroupBox8.Controls.Add(Me.Label_Allow_Open_Shutter)
        Me.GroupBox8.Controls.Add(Me.Label20)
        Me.GroupBox8.Controls.Add(Me.Label_CloudSensorStatus)
        Me.GroupBox8.Controls.Add(Me.Label21)
        Me.GroupBox8.Controls.Add(Me.Label_DayNightSensorStatus)
        Me.GroupBox8.Controls.Add(Me.Label22)
        Me.GroupBox8.Controls.Add(Me.Label_WindSensorStatus)
        Me.GroupBox8.Controls.Add(Me.Label24)
        Me.GroupBox8.Controls.Add(Me.Label_RainSensorStatus)
        Me.GroupBox8.Controls.Add(Me.Label32)
        Me.GroupBox8.Controls.Add(Me.Label_sqmVal)
        Me.GroupBox8.Controls.Add(Me.Label39)
        Me.GroupBox8.Controls.Add(Me.Label_SwitchStatus)
        Me.GroupBox8.Location = New System.Drawing.Point(3, 152)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(204, 126)
        Me.GroupBox8.TabIndex = 4
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Cloud Sensor"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(6, 17)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Open Shutter:"
        '
        'Label_Allow_Open_Shutter
        '
        Me.Label_Allow_Open_Shutter.Location = New System.Drawing.Point(104, 17)
        Me.Label_Allow_Open_Shutter.Name = "Label_Allow_Open_Shutter"
        Me.Label_Allow_Open_Shutter.Size = New System.Drawing.Size(94, 13)
        Me.Label_Allow_Open_Shutter.TabIndex = 1
        Me.Label_Allow_Open_Shutter.Text = ""
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(6, 32)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(96, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Clouds:"
        '
        'Label_CloudSensorStatus
        '
        Me.Label_CloudSensorStatus.Location = New System.Drawing.Point(104, 32)
        Me.Label_CloudSensorStatus.Name = "Label_CloudSensorStatus"
        Me.Label_CloudSensorStatus.Size = New System.Drawing.Size(94, 13)
        Me.Label_CloudSensorStatus.TabIndex = 3
        Me.Label_CloudSensorStatus.Text = ""
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(6, 47)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Day/Night:"
        '
        'Label_DayNightSensorStatus
        '
        Me.Label_DayNightSensorStatus.Location = New System.Drawing.Point(104, 47)
        Me.Label_DayNightSensorStatus.Name = "Label_DayNightSensorStatus"
        Me.Label_DayNightSensorStatus.Size = New System.Drawing.Size(94, 13)
        Me.Label_DayNightSensorStatus.TabIndex = 5
        Me.Label_DayNightSensorStatus.Text = ""
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(6, 62)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 13)
        Me.Label22.TabIndex = 6
        Me.Label22.Text = "Wind:"
        '
        'Label_WindSensorStatus
        '
        Me.Label_WindSensorStatus.Location = New System.Drawing.Point(104, 62)
        Me.Label_WindSensorStatus.Name = "Label_WindSensorStatus"
        Me.Label_WindSensorStatus.Size = New System.Drawing.Size(94, 13)
        Me.Label_WindSensorStatus.TabIndex = 7
        Me.Label_WindSensorStatus.Text = ""
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(6, 77)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 13)
        Me.Label24.TabIndex = 8
        Me.Label24.Text = "Rain:"
        '
        'Label_RainSensorStatus
        '
        Me.Label_RainSensorStatus.Location = New System.Drawing.Point(104, 77)
        Me.Label_RainSensorStatus.Name = "Label_RainSensorStatus"
        Me.Label_RainSensorStatus.Size = New System.Drawing.Size(94, 13)
        Me.Label_RainSensorStatus.TabIndex = 9
        Me.Label_RainSensorStatus.Text = ""
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(6, 92)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(96, 13)
        Me.Label32.TabIndex = 10
        Me.Label32.Text = "SQM:"
        '
        'Label_sqmVal
        '
        Me.Label_sqmVal.Location = New System.Drawing.Point(104, 92)
        Me.Label_sqmVal.Name = "Label_sqmVal"
        Me.Label_sqmVal.Size = New System.Drawing.Size(94, 13)
        Me.Label_sqmVal.TabIndex = 11
        Me.Label_sqmVal.Text = ""
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(6, 107)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(96, 13)
        Me.Label39.TabIndex = 12
        Me.Label39.Text = "Switch:"
        '
        'Label_SwitchStatus
        '
        Me.Label_SwitchStatus.Location = New System.Drawing.Point(104, 107)
        Me.Label_SwitchStatus.Name = "Label_SwitchStatus"
        Me.Label_SwitchStatus.Size = New System.Drawing.Size(94, 13)
        Me.Label_SwitchStatus.TabIndex = 13
        Me.Label_SwitchStatus.Text = ""
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label10)
        Me.GroupBox11.Controls.Add(Me.Label_HW_WindDirection)
        Me.GroupBox11.Controls.Add(Me.Label11)
        Me.GroupBox11.Controls.Add(Me.Label_HW_WindSpid)
        Me.GroupBox11.Location = New System.Drawing.Point(3, 280)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(204, 51)
        Me.GroupBox11.TabIndex = 5
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Weather Station Wind"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Direction:"
        '
        'Label_HW_WindDirection
        '
        Me.Label_HW_WindDirection.Location = New System.Drawing.Point(104, 17)
        Me.Label_HW_WindDirection.Name = "Label_HW_WindDirection"
        Me.Label_HW_WindDirection.Size = New System.Drawing.Size(94, 13)
        Me.Label_HW_WindDirection.TabIndex = 1
        Me.Label_HW_WindDirection.Text = ""
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Speed:"
        '
        'Label_HW_WindSpid
        '
        Me.Label_HW_WindSpid.Location = New System.Drawing.Point(104, 32)
        Me.Label_HW_WindSpid.Name = "Label_HW_WindSpid"
        Me.Label_HW_WindSpid.Size = New System.Drawing.Size(94, 13)
        Me.Label_HW_WindSpid.TabIndex = 3
        Me.Label_HW_WindSpid.Text = ""
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label12)
        Me.GroupBox10.Controls.Add(Me.Label_HW_Indor_Temp)
        Me.GroupBox10.Controls.Add(Me.Label13)
        Me.GroupBox10.Controls.Add(Me.Label_Hw_OutDor_Temp)
        Me.GroupBox10.Controls.Add(Me.Label14)
        Me.GroupBox10.Controls.Add(Me.Label_HW_Indor_Hum)
        Me.GroupBox10.Controls.Add(Me.Label15)
        Me.GroupBox10.Controls.Add(Me.Label_Hw_Outdor_Hum)
        Me.GroupBox10.Location = New System.Drawing.Point(3, 333)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(204, 81)
        Me.GroupBox10.TabIndex = 6
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Weather Station Temp./Hum."
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Indoor Temp.:"
        '
        'Label_HW_Indor_Temp
        '
        Me.Label_HW_Indor_Temp.Location = New System.Drawing.Point(104, 17)
        Me.Label_HW_Indor_Temp.Name = "Label_HW_Indor_Temp"
        Me.Label_HW_Indor_Temp.Size = New System.Drawing.Size(94, 13)
        Me.Label_HW_Indor_Temp.TabIndex = 1
        Me.Label_HW_Indor_Temp.Text = ""
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 13)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Outdoor Temp.:"
        '
        'Label_Hw_OutDor_Temp
        '
        Me.Label_Hw_OutDor_Temp.Location = New System.Drawing.Point(104, 32)
        Me.Label_Hw_OutDor_Temp.Name = "Label_Hw_OutDor_Temp"
        Me.Label_Hw_OutDor_Temp.Size = New System.Drawing.Size(94, 13)
        Me.Label_Hw_OutDor_Temp.TabIndex = 3
        Me.Label_Hw_OutDor_Temp.Text = ""
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 47)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Indoor Hum.:"
        '
        'Label_HW_Indor_Hum
        '
        Me.Label_HW_Indor_Hum.Location = New System.Drawing.Point(104, 47)
        Me.Label_HW_Indor_Hum.Name = "Label_HW_Indor_Hum"
        Me.Label_HW_Indor_Hum.Size = New System.Drawing.Size(94, 13)
        Me.Label_HW_Indor_Hum.TabIndex = 5
        Me.Label_HW_Indor_Hum.Text = ""
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(6, 62)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 13)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Outdoor Hum.:"
        '
        'Label_Hw_Outdor_Hum
        '
        Me.Label_Hw_Outdor_Hum.Location = New System.Drawing.Point(104, 62)
        Me.Label_Hw_Outdor_Hum.Name = "Label_Hw_Outdor_Hum"
        Me.Label_Hw_Outdor_Hum.Size = New System.Drawing.Size(94, 13)
        Me.Label_Hw_Outdor_Hum.TabIndex = 7
        Me.Label_Hw_Outdor_Hum.Text = ""
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label16)
        Me.GroupBox12.Controls.Add(Me.Label_Hw_Preassure)
        Me.GroupBox12.Controls.Add(Me.Label17)
        Me.GroupBox12.Controls.Add(Me.Label_Hw_Dew_Point)
        Me.GroupBox12.Controls.Add(Me.Label19)
        Me.GroupBox12.Controls.Add(Me.Label_Hw_Rain)
        Me.GroupBox12.Location = New System.Drawing.Point(3, 416)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(204, 66)
        Me.GroupBox12.TabIndex = 7
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Weather Station"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(6, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Pressure:"
        '
        'Label_Hw_Preassure
        '
        Me.Label_Hw_Preassure.Location = New System.Drawing.Point(104, 17)
        Me.Label_Hw_Preassure.Name = "Label_Hw_Preassure"
        Me.Label_Hw_Preassure.Size = New System.Drawing.Size(94, 13)
        Me.Label_Hw_Preassure.TabIndex = 1
        Me.Label_Hw_Preassure.Text = ""
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 13)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Dew Point:"
        '
        'Label_Hw_Dew_Point
        '
        Me.Label_Hw_Dew_Point.Location = New System.Drawing.Point(104, 32)
        Me.Label_Hw_Dew_Point.Name = "Label_Hw_Dew_Point"
        Me.Label_Hw_Dew_Point.Size = New System.Drawing.Size(94, 13)
        Me.Label_Hw_Dew_Point.TabIndex = 3
        Me.Label_Hw_Dew_Point.Text = ""
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(6, 47)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 13)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Rain:"
        '
        'Label_Hw_Rain
        '
        Me.Label_Hw_Rain.Location = New System.Drawing.Point(104, 47)
        Me.Label_Hw_Rain.Name = "Label_Hw_Rain"
        Me.Label_Hw_Rain.Size = New System.Drawing.Size(94, 13)
        Me.Label_Hw_Rain.TabIndex = 5
        Me.Label_Hw_Rain.Text = ""
        '
        'TabPage_Graph
        '
        Me.TabPage_Graph.Controls.Add(Me.Zgc)
        Me.TabPage_Graph.Location = New System.Drawing.Point(4, 40)
        Me.TabPage_Graph.Name = "TabPage_Graph"
        Me.TabPage_Graph.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Graph.Size = New System.Drawing.Size(229, 373)
        Me.TabPage_Graph.TabIndex = 3
        Me.TabPage_Graph.Text = "Graph"
        Me.TabPage_Graph.UseVisualStyleBackColor = True
        '
        'Zgc
        '
        Me.Zgc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Zgc.Location = New System.Drawing.Point(3, 3)
        Me.Zgc.Name = "Zgc"
        Me.Zgc.ScrollGrace = 0R
        Me.Zgc.ScrollMaxX = 0R
        Me.Zgc.ScrollMaxY = 0R
        Me.Zgc.ScrollMaxY2 = 0R
        Me.Zgc.ScrollMinX = 0R
        Me.Zgc.ScrollMinY = 0R
        Me.Zgc.ScrollMinY2 = 0R
        Me.Zgc.Size = New System.Drawing.Size(223, 367)
        Me.Zgc.TabIndex = 0
        '
        'TabPage_Graph_Select
        '
        Me.TabPage_Graph_Select.Controls.Add(Me.CheckedListBox_Sel_Graph)
        Me.TabPage_Graph_Select.Location = New System.Drawing.Point(4, 40)
        Me.TabPage_Graph_Select.Name = "TabPage_Graph_Select"
        Me.TabPage_Graph_Select.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Graph_Select.Size = New System.Drawing.Size(229, 373)
        Me.TabPage_Graph_Select.TabIndex = 4
        Me.TabPage_Graph_Select.Text = "Curves"
        Me.TabPage_Graph_Select.UseVisualStyleBackColor = True
        '
        'CheckedListBox_Sel_Graph
        '
        Me.CheckedListBox_Sel_Graph.CheckOnClick = True
        Me.CheckedListBox_Sel_Graph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckedListBox_Sel_Graph.FormattingEnabled = True
        Me.CheckedListBox_Sel_Graph.Items.AddRange(New Object() {"Power Failure", "Shutter Link Strength", "Humidity", "Preassure", "Temperature In Dome", "Temperature Outside Dome", "Delta Temperature", "Temperature Hum. Sensor", "Shutter Battery Power", "Shutter Internal Power", "Card Battery Power", "Card Internal Power", "Dome Azimuth", "Shutter State", "Cloud Sensor Day/Night", "Cloud Sensor Clouds", "Cloud Sensor Rain", "Cloud Sensor Wind", "Cloud Sensor Temperature", "Weather Station Wind Speed", "Weather Station Wind Direction", "Weather Station Temperature IN", "Weather Station Temperature OUT", "SQM Meter"})
        Me.CheckedListBox_Sel_Graph.Location = New System.Drawing.Point(3, 3)
        Me.CheckedListBox_Sel_Graph.Name = "CheckedListBox_Sel_Graph"
        Me.CheckedListBox_Sel_Graph.Size = New System.Drawing.Size(223, 367)
        Me.CheckedListBox_Sel_Graph.TabIndex = 0
        '
        'TabPage_Relays
        '
        Me.TabPage_Relays.Controls.Add(Me.GroupBox17)
        Me.TabPage_Relays.Controls.Add(Me.GroupBox18)
        Me.TabPage_Relays.Controls.Add(Me.GroupBox19)
        Me.TabPage_Relays.Controls.Add(Me.GroupBox4)
        Me.TabPage_Relays.AutoScroll = True
        Me.TabPage_Relays.Location = New System.Drawing.Point(4, 40)
        Me.TabPage_Relays.Name = "TabPage_Relays"
        Me.TabPage_Relays.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Relays.Size = New System.Drawing.Size(229, 373)
        Me.TabPage_Relays.TabIndex = 5
        Me.TabPage_Relays.Text = "Relays"
        Me.TabPage_Relays.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Relay_Dome_CCW)
        Me.GroupBox17.Controls.Add(Me.Label_Relay1)
        Me.GroupBox17.Controls.Add(Me.Relay_Dome_CW)
        Me.GroupBox17.Controls.Add(Me.Label_Relay2)
        Me.GroupBox17.Controls.Add(Me.Relay3)
        Me.GroupBox17.Controls.Add(Me.Label_Relay3)
        Me.GroupBox17.Controls.Add(Me.Relay4)
        Me.GroupBox17.Controls.Add(Me.Label_Relay4)
        Me.GroupBox17.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(204, 93)
        Me.GroupBox17.TabIndex = 0
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Dome Relays"
        '
        'Relay_Dome_CCW
        '
        Me.Relay_Dome_CCW.Location = New System.Drawing.Point(6, 17)
        Me.Relay_Dome_CCW.Name = "Relay_Dome_CCW"
        Me.Relay_Dome_CCW.Size = New System.Drawing.Size(15, 14)
        Me.Relay_Dome_CCW.TabIndex = 0
        Me.Relay_Dome_CCW.Text = ""
        Me.Relay_Dome_CCW.UseVisualStyleBackColor = True
        '
        'Label_Relay1
        '
        Me.Label_Relay1.Location = New System.Drawing.Point(24, 17)
        Me.Label_Relay1.Name = "Label_Relay1"
        Me.Label_Relay1.Size = New System.Drawing.Size(174, 13)
        Me.Label_Relay1.TabIndex = 1
        Me.Label_Relay1.Text = "Rotation CCW"
        '
        'Relay_Dome_CW
        '
        Me.Relay_Dome_CW.Location = New System.Drawing.Point(6, 35)
        Me.Relay_Dome_CW.Name = "Relay_Dome_CW"
        Me.Relay_Dome_CW.Size = New System.Drawing.Size(15, 14)
        Me.Relay_Dome_CW.TabIndex = 2
        Me.Relay_Dome_CW.Text = ""
        Me.Relay_Dome_CW.UseVisualStyleBackColor = True
        '
        'Label_Relay2
        '
        Me.Label_Relay2.Location = New System.Drawing.Point(24, 35)
        Me.Label_Relay2.Name = "Label_Relay2"
        Me.Label_Relay2.Size = New System.Drawing.Size(174, 13)
        Me.Label_Relay2.TabIndex = 3
        Me.Label_Relay2.Text = "Rotation CW"
        '
        'Relay3
        '
        Me.Relay3.Location = New System.Drawing.Point(6, 53)
        Me.Relay3.Name = "Relay3"
        Me.Relay3.Size = New System.Drawing.Size(15, 14)
        Me.Relay3.TabIndex = 4
        Me.Relay3.Text = ""
        Me.Relay3.UseVisualStyleBackColor = True
        '
        'Label_Relay3
        '
        Me.Label_Relay3.Location = New System.Drawing.Point(24, 53)
        Me.Label_Relay3.Name = "Label_Relay3"
        Me.Label_Relay3.Size = New System.Drawing.Size(174, 13)
        Me.Label_Relay3.TabIndex = 5
        Me.Label_Relay3.Text = "Shutter Open"
        '
        'Relay4
        '
        Me.Relay4.Location = New System.Drawing.Point(6, 71)
        Me.Relay4.Name = "Relay4"
        Me.Relay4.Size = New System.Drawing.Size(15, 14)
        Me.Relay4.TabIndex = 6
        Me.Relay4.Text = ""
        Me.Relay4.UseVisualStyleBackColor = True
        '
        'Label_Relay4
        '
        Me.Label_Relay4.Location = New System.Drawing.Point(24, 71)
        Me.Label_Relay4.Name = "Label_Relay4"
        Me.Label_Relay4.Size = New System.Drawing.Size(174, 13)
        Me.Label_Relay4.TabIndex = 7
        Me.Label_Relay4.Text = "Shutter Close"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Relay_Scope)
        Me.GroupBox18.Controls.Add(Me.Label_Relay5)
        Me.GroupBox18.Controls.Add(Me.Relay_CCD)
        Me.GroupBox18.Controls.Add(Me.Label_Relay6)
        Me.GroupBox18.Controls.Add(Me.Relay_Light)
        Me.GroupBox18.Controls.Add(Me.Label_Relay7)
        Me.GroupBox18.Controls.Add(Me.Relay_Fan)
        Me.GroupBox18.Controls.Add(Me.Label_Relay8)
        Me.GroupBox18.Location = New System.Drawing.Point(3, 100)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(204, 93)
        Me.GroupBox18.TabIndex = 1
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Equipment Relays"
        '
        'Relay_Scope
        '
        Me.Relay_Scope.Location = New System.Drawing.Point(6, 17)
        Me.Relay_Scope.Name = "Relay_Scope"
        Me.Relay_Scope.Size = New System.Drawing.Size(15, 14)
        Me.Relay_Scope.TabIndex = 0
        Me.Relay_Scope.Text = ""
        Me.Relay_Scope.UseVisualStyleBackColor = True
        '
        'Label_Relay5
        '
        Me.Label_Relay5.Location = New System.Drawing.Point(24, 17)
        Me.Label_Relay5.Name = "Label_Relay5"
        Me.Label_Relay5.Size = New System.Drawing.Size(174, 13)
        Me.Label_Relay5.TabIndex = 1
        Me.Label_Relay5.Text = "Telescope On/Off"
        '
        'Relay_CCD
        '
        Me.Relay_CCD.Location = New System.Drawing.Point(6, 35)
        Me.Relay_CCD.Name = "Relay_CCD"
        Me.Relay_CCD.Size = New System.Drawing.Size(15, 14)
        Me.Relay_CCD.TabIndex = 2
        Me.Relay_CCD.Text = ""
        Me.Relay_CCD.UseVisualStyleBackColor = True
        '
        'Label_Relay6
        '
        Me.Label_Relay6.Location = New System.Drawing.Point(24, 35)
        Me.Label_Relay6.Name = "Label_Relay6"
        Me.Label_Relay6.Size = New System.Drawing.Size(174, 13)
        Me.Label_Relay6.TabIndex = 3
        Me.Label_Relay6.Text = "Camera On/Off"
        '
        'Relay_Light
        '
        Me.Relay_Light.Location = New System.Drawing.Point(6, 53)
        Me.Relay_Light.Name = "Relay_Light"
        Me.Relay_Light.Size = New System.Drawing.Size(15, 14)
        Me.Relay_Light.TabIndex = 4
        Me.Relay_Light.Text = ""
        Me.Relay_Light.UseVisualStyleBackColor = True
        '
        'Label_Relay7
        '
        Me.Label_Relay7.Location = New System.Drawing.Point(24, 53)
        Me.Label_Relay7.Name = "Label_Relay7"
        Me.Label_Relay7.Size = New System.Drawing.Size(174, 13)
        Me.Label_Relay7.TabIndex = 5
        Me.Label_Relay7.Text = "Light On/Off"
        '
        'Relay_Fan
        '
        Me.Relay_Fan.Location = New System.Drawing.Point(6, 71)
        Me.Relay_Fan.Name = "Relay_Fan"
        Me.Relay_Fan.Size = New System.Drawing.Size(15, 14)
        Me.Relay_Fan.TabIndex = 6
        Me.Relay_Fan.Text = ""
        Me.Relay_Fan.UseVisualStyleBackColor = True
        '
        'Label_Relay8
        '
        Me.Label_Relay8.Location = New System.Drawing.Point(24, 71)
        Me.Label_Relay8.Name = "Label_Relay8"
        Me.Label_Relay8.Size = New System.Drawing.Size(174, 13)
        Me.Label_Relay8.TabIndex = 7
        Me.Label_Relay8.Text = "Fan On/Off"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Relay_Rel_1)
        Me.GroupBox19.Controls.Add(Me.Label_Relay9)
        Me.GroupBox19.Controls.Add(Me.Relay_Rel_2)
        Me.GroupBox19.Controls.Add(Me.Label_Relay10)
        Me.GroupBox19.Location = New System.Drawing.Point(3, 197)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(204, 57)
        Me.GroupBox19.TabIndex = 2
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Relays 1 and 2"
        '
        'Relay_Rel_1
        '
        Me.Relay_Rel_1.Location = New System.Drawing.Point(6, 17)
        Me.Relay_Rel_1.Name = "Relay_Rel_1"
        Me.Relay_Rel_1.Size = New System.Drawing.Size(15, 14)
        Me.Relay_Rel_1.TabIndex = 0
        Me.Relay_Rel_1.Text = ""
        Me.Relay_Rel_1.UseVisualStyleBackColor = True
        '
        'Label_Relay9
        '
        Me.Label_Relay9.Location = New System.Drawing.Point(24, 17)
        Me.Label_Relay9.Name = "Label_Relay9"
        Me.Label_Relay9.Size = New System.Drawing.Size(174, 13)
        Me.Label_Relay9.TabIndex = 1
        Me.Label_Relay9.Text = "REL1"
        '
        'Relay_Rel_2
        '
        Me.Relay_Rel_2.Location = New System.Drawing.Point(6, 35)
        Me.Relay_Rel_2.Name = "Relay_Rel_2"
        Me.Relay_Rel_2.Size = New System.Drawing.Size(15, 14)
        Me.Relay_Rel_2.TabIndex = 2
        Me.Relay_Rel_2.Text = ""
        Me.Relay_Rel_2.UseVisualStyleBackColor = True
        '
        'Label_Relay10
        '
        Me.Label_Relay10.Location = New System.Drawing.Point(24, 35)
        Me.Label_Relay10.Name = "Label_Relay10"
        Me.Label_Relay10.Size = New System.Drawing.Size(174, 13)
        Me.Label_Relay10.TabIndex = 3
        Me.Label_Relay10.Text = "REL2"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Relay_Rel_3)
        Me.GroupBox4.Controls.Add(Me.Label_Relay11)
        Me.GroupBox4.Controls.Add(Me.Relay_Rel_4)
        Me.GroupBox4.Controls.Add(Me.Label_Relay12)
        Me.GroupBox4.Controls.Add(Me.Relay13)
        Me.GroupBox4.Controls.Add(Me.Label_Relay13)
        Me.GroupBox4.Controls.Add(Me.Relay14)
        Me.GroupBox4.Controls.Add(Me.Label_Relay14)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 258)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(204, 93)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Relays 3 and 4, Shutter 2"
        '
        'Relay_Rel_3
        '
        Me.Relay_Rel_3.Location = New System.Drawing.Point(6, 17)
        Me.Relay_Rel_3.Name = "Relay_Rel_3"
        Me.Relay_Rel_3.Size = New System.Drawing.Size(15, 14)
        Me.Relay_Rel_3.TabIndex = 0
        Me.Relay_Rel_3.Text = ""
        Me.Relay_Rel_3.UseVisualStyleBackColor = True
        '
        'Label_Relay11
        '
        Me.Label_Relay11.Location = New System.Drawing.Point(24, 17)
        Me.Label_Relay11.Name = "Label_Relay11"
        Me.Label_Relay11.Size = New System.Drawing.Size(174, 13)
        Me.Label_Relay11.TabIndex = 1
        Me.Label_Relay11.Text = "REL3"
        '
        'Relay_Rel_4
        '
        Me.Relay_Rel_4.Location = New System.Drawing.Point(6, 35)
        Me.Relay_Rel_4.Name = "Relay_Rel_4"
        Me.Relay_Rel_4.Size = New System.Drawing.Size(15, 14)
        Me.Relay_Rel_4.TabIndex = 2
        Me.Relay_Rel_4.Text = ""
        Me.Relay_Rel_4.UseVisualStyleBackColor = True
        '
        'Label_Relay12
        '
        Me.Label_Relay12.Location = New System.Drawing.Point(24, 35)
        Me.Label_Relay12.Name = "Label_Relay12"
        Me.Label_Relay12.Size = New System.Drawing.Size(174, 13)
        Me.Label_Relay12.TabIndex = 3
        Me.Label_Relay12.Text = "REL4"
        '
        'Relay13
        '
        Me.Relay13.Location = New System.Drawing.Point(6, 53)
        Me.Relay13.Name = "Relay13"
        Me.Relay13.Size = New System.Drawing.Size(15, 14)
        Me.Relay13.TabIndex = 4
        Me.Relay13.Text = ""
        Me.Relay13.UseVisualStyleBackColor = True
        '
        'Label_Relay13
        '
        Me.Label_Relay13.Location = New System.Drawing.Point(24, 53)
        Me.Label_Relay13.Name = "Label_Relay13"
        Me.Label_Relay13.Size = New System.Drawing.Size(174, 13)
        Me.Label_Relay13.TabIndex = 5
        Me.Label_Relay13.Text = "Shutter 2 Open"
        '
        'Relay14
        '
        Me.Relay14.Location = New System.Drawing.Point(6, 71)
        Me.Relay14.Name = "Relay14"
        Me.Relay14.Size = New System.Drawing.Size(15, 14)
        Me.Relay14.TabIndex = 6
        Me.Relay14.Text = ""
        Me.Relay14.UseVisualStyleBackColor = True
        '
        'Label_Relay14
        '
        Me.Label_Relay14.Location = New System.Drawing.Point(24, 71)
        Me.Label_Relay14.Name = "Label_Relay14"
        Me.Label_Relay14.Size = New System.Drawing.Size(174, 13)
        Me.Label_Relay14.TabIndex = 7
        Me.Label_Relay14.Text = "Shutter 2 Close"
        '
        'TabPage_Script
        '
        Me.TabPage_Script.Controls.Add(Me.Label29)
        Me.TabPage_Script.Controls.Add(Me.ScriptName)
        Me.TabPage_Script.Controls.Add(Me.ButtonScript_Load)
        Me.TabPage_Script.Controls.Add(Me.ButtonScript_Save)
        Me.TabPage_Script.Controls.Add(Me.Button_Script_Run)
        Me.TabPage_Script.Controls.Add(Me.Button_ScriptClear)
        Me.TabPage_Script.Controls.Add(Me.ScriptRichTextBox)
        Me.TabPage_Script.Controls.Add(Me.GroupBox2)
        Me.TabPage_Script.Location = New System.Drawing.Point(4, 40)
        Me.TabPage_Script.Name = "TabPage_Script"
        Me.TabPage_Script.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Script.Size = New System.Drawing.Size(229, 373)
        Me.TabPage_Script.TabIndex = 6
        Me.TabPage_Script.Text = "Scripts"
        Me.TabPage_Script.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(3, 6)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(40, 13)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Script:"
        '
        'ScriptName
        '
        Me.ScriptName.FormattingEnabled = True
        Me.ScriptName.Items.AddRange(New Object() {"Driver Start", "Driver End", "Daily_Start", "Daily_Finish", "Before Home", "After Home", "Before Park", "After Park", "Before Derotate", "After Derotate", "Before Shutter 1 Open", "After Shutter 1 Open", "Before Shutter 1 Close", "After Shutter 1 Close", "Before Shutter 2 Open", "After Shutter 2 Open", "Before Shutter 2 Close", "After Shutter 2 Close", "Shutter Open-Close OnPowerContacts"})
        Me.ScriptName.Location = New System.Drawing.Point(46, 3)
        Me.ScriptName.Name = "ScriptName"
        Me.ScriptName.Size = New System.Drawing.Size(161, 21)
        Me.ScriptName.TabIndex = 1
        '
        'ButtonScript_Load
        '
        Me.ButtonScript_Load.Location = New System.Drawing.Point(3, 28)
        Me.ButtonScript_Load.Name = "ButtonScript_Load"
        Me.ButtonScript_Load.Size = New System.Drawing.Size(49, 23)
        Me.ButtonScript_Load.TabIndex = 2
        Me.ButtonScript_Load.Text = "Load"
        Me.ButtonScript_Load.UseVisualStyleBackColor = True
        '
        'ButtonScript_Save
        '
        Me.ButtonScript_Save.Location = New System.Drawing.Point(55, 28)
        Me.ButtonScript_Save.Name = "ButtonScript_Save"
        Me.ButtonScript_Save.Size = New System.Drawing.Size(49, 23)
        Me.ButtonScript_Save.TabIndex = 3
        Me.ButtonScript_Save.Text = "Save"
        Me.ButtonScript_Save.UseVisualStyleBackColor = True
        '
        'Button_Script_Run
        '
        Me.Button_Script_Run.Location = New System.Drawing.Point(107, 28)
        Me.Button_Script_Run.Name = "Button_Script_Run"
        Me.Button_Script_Run.Size = New System.Drawing.Size(49, 23)
        Me.Button_Script_Run.TabIndex = 4
        Me.Button_Script_Run.Text = "Run"
        Me.Button_Script_Run.UseVisualStyleBackColor = True
        '
        'Button_ScriptClear
        '
        Me.Button_ScriptClear.Location = New System.Drawing.Point(159, 28)
        Me.Button_ScriptClear.Name = "Button_ScriptClear"
        Me.Button_ScriptClear.Size = New System.Drawing.Size(48, 23)
        Me.Button_ScriptClear.TabIndex = 5
        Me.Button_ScriptClear.Text = "Clear"
        Me.Button_ScriptClear.UseVisualStyleBackColor = True
        '
        'ScriptRichTextBox
        '
        Me.ScriptRichTextBox.Location = New System.Drawing.Point(3, 55)
        Me.ScriptRichTextBox.Name = "ScriptRichTextBox"
        Me.ScriptRichTextBox.Size = New System.Drawing.Size(204, 174)
        Me.ScriptRichTextBox.TabIndex = 6
        Me.ScriptRichTextBox.Text = ""
        Me.ScriptRichTextBox.WordWrap = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.ComboBox_Script_Command)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.ComboBoxScript_Parameter1)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.ComboBoxScript_Parameter2)
        Me.GroupBox2.Controls.Add(Me.Button_Add_Line)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 232)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(204, 122)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Add Script Line"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(6, 20)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(66, 13)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "Command:"
        '
        'ComboBox_Script_Command
        '
        Me.ComboBox_Script_Command.FormattingEnabled = True
        Me.ComboBox_Script_Command.Items.AddRange(New Object() {"GOTO", "ENCGOTO", "STOP", "FINDHOME", "PARK", "DEROTATE", "SCOPECONNECT", "SCOPEDISCONNECT", "SCOPEPARK", "SCOPEUNPARK", "SCOPEGOTOALTAZ", "SCOPEGOTORADEC", "SCOPEWAITFOROPERATIONFINISH", "SCOPEHOME", "SCOPEGOTOCURRENTMOONPOSITION", "SCOPEGOTOCURRENTSUNPOSITION", "SCOPESETRATES", "SYNCSCOPE_ON", "SYNCSCOPE_OFF", "GOTOTELESCOPEPOSITION", "SHUTTER1", "SHUTTER2", "RELAY", "WAIT", "WEATHERPROTECT_ON", "WEATHERPROTECT_OFF", "MESSAGE", "CARDRECONNECT", "EXIT"})
        Me.ComboBox_Script_Command.Location = New System.Drawing.Point(74, 17)
        Me.ComboBox_Script_Command.Name = "ComboBox_Script_Command"
        Me.ComboBox_Script_Command.Size = New System.Drawing.Size(124, 21)
        Me.ComboBox_Script_Command.TabIndex = 1
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(6, 45)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(66, 13)
        Me.Label34.TabIndex = 2
        Me.Label34.Text = "Parameter 1:"
        '
        'ComboBoxScript_Parameter1
        '
        Me.ComboBoxScript_Parameter1.FormattingEnabled = True
        Me.ComboBoxScript_Parameter1.Items.AddRange(New Object() {"OPEN", "CLOSE", "STOP", "GOTOALTITUDE", "CCD", "FAN", "LIGHT", "SCOPE", "REL_1", "REL_2", "REL_3", "REL_4", "REL_SHUTTER_1_OPEN", "REL_SHUTTER_1_CLOSE", "REL_SHUTTER_2_OPEN", "REL_SHUTTER_2_CLOSE", "DOME_CW", "DOME_CCW"})
        Me.ComboBoxScript_Parameter1.Location = New System.Drawing.Point(74, 42)
        Me.ComboBoxScript_Parameter1.Name = "ComboBoxScript_Parameter1"
        Me.ComboBoxScript_Parameter1.Size = New System.Drawing.Size(124, 21)
        Me.ComboBoxScript_Parameter1.TabIndex = 3
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(6, 70)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(66, 13)
        Me.Label35.TabIndex = 4
        Me.Label35.Text = "Parameter 2:"
        '
        'ComboBoxScript_Parameter2
        '
        Me.ComboBoxScript_Parameter2.FormattingEnabled = True
        Me.ComboBoxScript_Parameter2.Items.AddRange(New Object() {"ON", "OFF", "0", "1"})
        Me.ComboBoxScript_Parameter2.Location = New System.Drawing.Point(74, 67)
        Me.ComboBoxScript_Parameter2.Name = "ComboBoxScript_Parameter2"
        Me.ComboBoxScript_Parameter2.Size = New System.Drawing.Size(124, 21)
        Me.ComboBoxScript_Parameter2.TabIndex = 5
        '
        'Button_Add_Line
        '
        Me.Button_Add_Line.Location = New System.Drawing.Point(74, 93)
        Me.Button_Add_Line.Name = "Button_Add_Line"
        Me.Button_Add_Line.Size = New System.Drawing.Size(124, 23)
        Me.Button_Add_Line.TabIndex = 6
        Me.Button_Add_Line.Text = "Add Line"
        Me.Button_Add_Line.UseVisualStyleBackColor = True
        '
        'BackGround_Dome_Command
        '
        Me.BackGround_Dome_Command.WorkerReportsProgress = True
        Me.BackGround_Dome_Command.WorkerSupportsCancellation = True
        '
        'BackGround_Dome_State
        '
        Me.BackGround_Dome_State.WorkerReportsProgress = True
        Me.BackGround_Dome_State.WorkerSupportsCancellation = True
        '
        'BackGround_Telescope_State
        '
        Me.BackGround_Telescope_State.WorkerReportsProgress = True
        Me.BackGround_Telescope_State.WorkerSupportsCancellation = True
        '
        'BackGround_Ftp
        '
        Me.BackGround_Ftp.WorkerReportsProgress = True
        Me.BackGround_Ftp.WorkerSupportsCancellation = True
        '
        'MiveViaMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(462, 468)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Label_AtHome)
        Me.Controls.Add(Me.Label_AtPark)
        Me.Controls.Add(Me.PictureBox_DomeImage)
        Me.Controls.Add(Me.LabelCurrentDomePosition)
        Me.Controls.Add(Me.ButtonMinMaxInterface)
        Me.Controls.Add(Me.ButtonTopMost)
        Me.Controls.Add(Me.DomeMoveDirection)
        Me.Controls.Add(Me.DomeActionLabel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DomeModeLabelSmallSize)
        Me.Controls.Add(Me.GroupBox_Shutter_1)
        Me.Controls.Add(Me.GroupBox_Shutter_2)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.button_Config)
        Me.Controls.Add(Me.Button_Restart_USB_Card)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "MiveViaMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "MiveVia Dome Driver"
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage_Script.ResumeLayout(False)
        Me.TabPage_Script.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.TabPage_Relays.ResumeLayout(False)
        Me.TabPage_Relays.PerformLayout()
        Me.TabPage_Graph_Select.ResumeLayout(False)
        Me.TabPage_Graph_Select.PerformLayout()
        Me.TabPage_Graph.ResumeLayout(False)
        Me.TabPage_Graph.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabPage_Weather.ResumeLayout(False)
        Me.TabPage_Weather.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox_Shutter_2_Sensors.ResumeLayout(False)
        Me.GroupBox_Shutter_2_Sensors.PerformLayout()
        Me.GroupBox_Shutter_1_Sensors.ResumeLayout(False)
        Me.GroupBox_Shutter_1_Sensors.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.TabPage_Sensors.ResumeLayout(False)
        Me.TabPage_Sensors.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox_Telescope_Position.ResumeLayout(False)
        Me.GroupBox_Telescope_Position.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage_Main.ResumeLayout(False)
        Me.TabPage_Main.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox_Shutter_2.ResumeLayout(False)
        Me.GroupBox_Shutter_2.PerformLayout()
        Me.GroupBox_Shutter_1.ResumeLayout(False)
        Me.GroupBox_Shutter_1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox_DomeImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Radar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_SkyCondition_Small, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_ShutterLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ico_Telescope, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ico_CCD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ico_Light, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ico_Fan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Rain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_CurrentSkyImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_SkyCondition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
