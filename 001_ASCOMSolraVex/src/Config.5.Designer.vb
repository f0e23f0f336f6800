Partial Class Config
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Me.Def_TelescopeParkMethod.Text = "ASCOM AtPark"
        Me.ToolTip1.SetToolTip(Me.Def_TelescopeParkMethod, "Select method for telescop park function")
        '
        'Def_TelescopeParkSensorType
        '
        Me.Def_TelescopeParkSensorType.FormattingEnabled = True
        Me.Def_TelescopeParkSensorType.Items.AddRange(New Object() {"Telescope Driver AtPark Solution", "Telescop Alt/Az Position", "MiveVia Card Telescope AtPark Sensor", "Manual Control"})
        Me.Def_TelescopeParkSensorType.Location = New System.Drawing.Point(9, 19)
        Me.Def_TelescopeParkSensorType.Name = "Def_TelescopeParkSensorType"
        Me.Def_TelescopeParkSensorType.Size = New System.Drawing.Size(191, 21)
        Me.Def_TelescopeParkSensorType.TabIndex = 72
        Me.Def_TelescopeParkSensorType.Text = "ASCOM AtPark"
        Me.ToolTip1.SetToolTip(Me.Def_TelescopeParkSensorType, "Select Park Sensor Type")
        '
        'Def_TelescopeAtPark_Az
        '
        Me.Def_TelescopeAtPark_Az.Location = New System.Drawing.Point(64, 114)
        Me.Def_TelescopeAtPark_Az.Name = "Def_TelescopeAtPark_Az"
        Me.Def_TelescopeAtPark_Az.Size = New System.Drawing.Size(53, 20)
        Me.Def_TelescopeAtPark_Az.TabIndex = 73
        Me.Def_TelescopeAtPark_Az.Text = "0"
        Me.ToolTip1.SetToolTip(Me.Def_TelescopeAtPark_Az, "Telescope at Park  Azimuth posution")
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(4, 75)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(153, 13)
        Me.Label58.TabIndex = 78
        Me.Label58.Text = "Telescope Park Alt/Az position"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(6, 94)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(42, 13)
        Me.Label72.TabIndex = 75
        Me.Label72.Text = "Altitude"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(6, 117)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(44, 13)
        Me.Label73.TabIndex = 76
        Me.Label73.Text = "Azimuth"
        '
        'Def_TelescopeAtPark_Alt
        '
        Me.Def_TelescopeAtPark_Alt.Location = New System.Drawing.Point(64, 91)
        Me.Def_TelescopeAtPark_Alt.Name = "Def_TelescopeAtPark_Alt"
        Me.Def_TelescopeAtPark_Alt.Size = New System.Drawing.Size(53, 20)
        Me.Def_TelescopeAtPark_Alt.TabIndex = 74
        Me.Def_TelescopeAtPark_Alt.Text = "0"
        Me.ToolTip1.SetToolTip(Me.Def_TelescopeAtPark_Alt, "Telescope at Park  Altitude posution")
        '
        'ButtonGetCurrentPosition
        '
        Me.ButtonGetCurrentPosition.Location = New System.Drawing.Point(130, 91)
        Me.ButtonGetCurrentPosition.Name = "ButtonGetCurrentPosition"
        Me.ButtonGetCurrentPosition.Size = New System.Drawing.Size(75, 43)
        Me.ButtonGetCurrentPosition.TabIndex = 77
        Me.ButtonGetCurrentPosition.Text = "Get Current Position"
        Me.ToolTip1.SetToolTip(Me.ButtonGetCurrentPosition, "Get current telescope position " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and set Alt/Az position" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for telescope park punction")
        Me.ButtonGetCurrentPosition.UseVisualStyleBackColor = True
        '
        'GroupBox_TelescopeSetup
        '
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Button_Select_Telescope_FileSystem_FileName)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Def_TelescopeStatusFileName)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Label85)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Def_Telescope_IP_Port_For_CdC)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Def_Telescope_Calculate_Sleving)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Def_Telescope_Calculate_Alt_Az_On_Ra_Dec)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Def_Telescope_Init_After_Power_It_On)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Button_SetTime)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.ButtonSelectScope)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Def_TelescopePositionScanInterval)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Label3)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Label77)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Label74)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Def_telescopeWakeUpPause)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Label75)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Label76)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Def_Telescope_Type)
        Me.GroupBox_TelescopeSetup.Controls.Add(Me.Def_Telescope_Sync_Slave)
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox_TelescopeSetup, System.Windows.Forms.HelpNavigator.TopicId)
        Me.HelpProvider1.SetHelpString(Me.GroupBox_TelescopeSetup, "")
        Me.GroupBox_TelescopeSetup.Location = New System.Drawing.Point(8, 11)
        Me.GroupBox_TelescopeSetup.Name = "GroupBox_TelescopeSetup"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox_TelescopeSetup, True)
        Me.GroupBox_TelescopeSetup.Size = New System.Drawing.Size(213, 295)
        Me.GroupBox_TelescopeSetup.TabIndex = 90
        Me.GroupBox_TelescopeSetup.TabStop = False
        Me.GroupBox_TelescopeSetup.Text = "Telescope Setup"
        '
        'Button_Select_Telescope_FileSystem_FileName
        '
        Me.Button_Select_Telescope_FileSystem_FileName.BackgroundImage = My.Resources.Resources.ArrowRight
        Me.Button_Select_Telescope_FileSystem_FileName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Select_Telescope_FileSystem_FileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Select_Telescope_FileSystem_FileName.Location = New System.Drawing.Point(186, 138)
        Me.Button_Select_Telescope_FileSystem_FileName.Margin = New System.Windows.Forms.Padding(5)
        Me.Button_Select_Telescope_FileSystem_FileName.Name = "Button_Select_Telescope_FileSystem_FileName"
        Me.Button_Select_Telescope_FileSystem_FileName.Size = New System.Drawing.Size(16, 16)
        Me.Button_Select_Telescope_FileSystem_FileName.TabIndex = 98
        Me.ToolTip1.SetToolTip(Me.Button_Select_Telescope_FileSystem_FileName, "Select Telescope Ststus File Name")
        Me.Button_Select_Telescope_FileSystem_FileName.UseVisualStyleBackColor = True
        '
        'Def_TelescopeStatusFileName
        '
        Me.Def_TelescopeStatusFileName.Location = New System.Drawing.Point(9, 136)
        Me.Def_TelescopeStatusFileName.Name = "Def_TelescopeStatusFileName"
        Me.Def_TelescopeStatusFileName.Size = New System.Drawing.Size(177, 20)
        Me.Def_TelescopeStatusFileName.TabIndex = 97
        Me.Def_TelescopeStatusFileName.Text = "c:\MiveVia\CurrentTelescopeStatus.txt"
        Me.ToolTip1.SetToolTip(Me.Def_TelescopeStatusFileName, "Telescope status log file name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for FileSystem telescope driver")
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(6, 114)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(110, 13)
        Me.Label85.TabIndex = 96
        Me.Label85.Text = "Server Ip Port for CdC"
        '
        'Def_Telescope_IP_Port_For_CdC
        '
        Me.Def_Telescope_IP_Port_For_CdC.Location = New System.Drawing.Point(119, 111)
        Me.Def_Telescope_IP_Port_For_CdC.Name = "Def_Telescope_IP_Port_For_CdC"
        Me.Def_Telescope_IP_Port_For_CdC.Size = New System.Drawing.Size(81, 20)
        Me.Def_Telescope_IP_Port_For_CdC.TabIndex = 95
        Me.Def_Telescope_IP_Port_For_CdC.Text = "3292"
        '
        'Def_Telescope_Calculate_Sleving
        '
        Me.Def_Telescope_Calculate_Sleving.AutoSize = True
        Me.Def_Telescope_Calculate_Sleving.Location = New System.Drawing.Point(9, 272)
        Me.Def_Telescope_Calculate_Sleving.Name = "Def_Telescope_Calculate_Sleving"
        Me.Def_Telescope_Calculate_Sleving.Size = New System.Drawing.Size(108, 17)
        Me.Def_Telescope_Calculate_Sleving.TabIndex = 93
        Me.Def_Telescope_Calculate_Sleving.Text = "Calculate Sleving"
        Me.Def_Telescope_Calculate_Sleving.UseVisualStyleBackColor = True
        '
        'Def_Telescope_Calculate_Alt_Az_On_Ra_Dec
        '
        Me.Def_Telescope_Calculate_Alt_Az_On_Ra_Dec.AutoSize = True
        Me.Def_Telescope_Calculate_Alt_Az_On_Ra_Dec.Location = New System.Drawing.Point(9, 256)
        Me.Def_Telescope_Calculate_Alt_Az_On_Ra_Dec.Name = "Def_Telescope_Calculate_Alt_Az_On_Ra_Dec"
        Me.Def_Telescope_Calculate_Alt_Az_On_Ra_Dec.Size = New System.Drawing.Size(167, 17)
        Me.Def_Telescope_Calculate_Alt_Az_On_Ra_Dec.TabIndex = 93
        Me.Def_Telescope_Calculate_Alt_Az_On_Ra_Dec.Text = "Calculate Alt/Az form Ra/Dec"
        Me.Def_Telescope_Calculate_Alt_Az_On_Ra_Dec.UseVisualStyleBackColor = True
        '
        'Def_Telescope_Init_After_Power_It_On
        '
        Me.Def_Telescope_Init_After_Power_It_On.AutoSize = True
        Me.Def_Telescope_Init_After_Power_It_On.Location = New System.Drawing.Point(9, 233)
        Me.Def_Telescope_Init_After_Power_It_On.Name = "Def_Telescope_Init_After_Power_It_On"
        Me.Def_Telescope_Init_After_Power_It_On.Size = New System.Drawing.Size(177, 17)
        Me.Def_Telescope_Init_After_Power_It_On.TabIndex = 93
        Me.Def_Telescope_Init_After_Power_It_On.Text = "Telescope Init After Power It On"
        Me.Def_Telescope_Init_After_Power_It_On.UseVisualStyleBackColor = True
        '
        'Button_SetTime
        '
        Me.Button_SetTime.Location = New System.Drawing.Point(119, 161)
        Me.Button_SetTime.Name = "Button_SetTime"
        Me.Button_SetTime.Size = New System.Drawing.Size(81, 44)
        Me.Button_SetTime.TabIndex = 92
        Me.Button_SetTime.Text = "Set Scope Time"
        Me.ToolTip1.SetToolTip(Me.Button_SetTime, "Set scope mount time to current date and time")
        Me.Button_SetTime.UseVisualStyleBackColor = True
        '
        'ButtonSelectScope
        '
        Me.ButtonSelectScope.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ButtonSelectScope.ForeColor = System.Drawing.Color.Maroon
        Me.ButtonSelectScope.Location = New System.Drawing.Point(8, 161)
        Me.ButtonSelectScope.Name = "ButtonSelectScope"
        Me.ButtonSelectScope.Size = New System.Drawing.Size(101, 43)
        Me.ButtonSelectScope.TabIndex = 65
        Me.ButtonSelectScope.Text = "Select Scope"
        Me.ToolTip1.SetToolTip(Me.ButtonSelectScope, "Select Scope in ASCOM Chooser")
        Me.ButtonSelectScope.UseVisualStyleBackColor = True
        '
        'Def_TelescopePositionScanInterval
        '
        Me.Def_TelescopePositionScanInterval.Location = New System.Drawing.Point(136, 17)
        Me.Def_TelescopePositionScanInterval.Name = "Def_TelescopePositionScanInterval"
        Me.Def_TelescopePositionScanInterval.Size = New System.Drawing.Size(50, 20)
        Me.Def_TelescopePositionScanInterval.TabIndex = 26
        Me.Def_TelescopePositionScanInterval.Text = "2"
        Me.ToolTip1.SetToolTip(Me.Def_TelescopePositionScanInterval, "Telescope position update interval")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Scope Scan Interval"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label77.Location = New System.Drawing.Point(192, 25)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(13, 13)
        Me.Label77.TabIndex = 25
        Me.Label77.Text = "s"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label74.Location = New System.Drawing.Point(192, 48)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(13, 13)
        Me.Label74.TabIndex = 25
        Me.Label74.Text = "s"
        '
        'Def_telescopeWakeUpPause
        '
        Me.Def_telescopeWakeUpPause.Location = New System.Drawing.Point(136, 40)
        Me.Def_telescopeWakeUpPause.Name = "Def_TelescopeWakeUpPause"
        Me.Def_telescopeWakeUpPause.Size = New System.Drawing.Size(50, 20)
        Me.Def_telescopeWakeUpPause.TabIndex = 23
        Me.Def_telescopeWakeUpPause.Text = "2"
        Me.ToolTip1.SetToolTip(Me.Def_telescopeWakeUpPause, "Telescope Wake Up time")
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(6, 43)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(120, 13)
        Me.Label75.TabIndex = 24
        Me.Label75.Text = "Scope Wake Up Pause"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(6, 89)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(65, 13)
        Me.Label76.TabIndex = 22
        Me.Label76.Text = "Scope Type"
        '
        'Def_Telescope_Type
        '
        Me.Def_Telescope_Type.FormattingEnabled = True
        Me.Def_Telescope_Type.Items.AddRange(New Object() {"no Scope", "ASCOM", "TheSky6", "TheSkyX", "CdC", "FileSystem"})
        Me.Def_Telescope_Type.Location = New System.Drawing.Point(97, 85)
        Me.Def_Telescope_Type.Name = "Def_Telescope_Type"
        Me.Def_Telescope_Type.Size = New System.Drawing.Size(103, 21)
        Me.Def_Telescope_Type.TabIndex = 21
        Me.Def_Telescope_Type.Text = "ASCOM"
        Me.ToolTip1.SetToolTip(Me.Def_Telescope_Type, "Choose telescope type")
        '
        'Def_Telescope_Sync_Slave
        '
        Me.Def_Telescope_Sync_Slave.AutoSize = True
        Me.Def_Telescope_Sync_Slave.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Def_Telescope_Sync_Slave.Location = New System.Drawing.Point(5, 64)
        Me.Def_Telescope_Sync_Slave.Name = "Def_Telescope_Sync_Slave"
        Me.Def_Telescope_Sync_Slave.Size = New System.Drawing.Size(179, 17)
        Me.Def_Telescope_Sync_Slave.TabIndex = 20
        Me.Def_Telescope_Sync_Slave.Text = "Slew mode (Sync On/Async Off)"
        Me.ToolTip1.SetToolTip(Me.Def_Telescope_Sync_Slave, "Telescope Sync/Async slew mode")
        Me.Def_Telescope_Sync_Slave.UseVisualStyleBackColor = True
        '
        'GroupBox_Side_Of_Pier
        '
        Me.GroupBox_Side_Of_Pier.Controls.Add(Me.Def_SideOfPier_From_Diagram)
        Me.GroupBox_Side_Of_Pier.Controls.Add(Me.Def_SideOfPier_Calculate)
        Me.GroupBox_Side_Of_Pier.Controls.Add(Me.Def_SideOfPier_Use)
        Me.GroupBox_Side_Of_Pier.Controls.Add(Me.Def_SideOfPier_Invers)
        Me.GroupBox_Side_Of_Pier.Location = New System.Drawing.Point(227, 181)
        Me.GroupBox_Side_Of_Pier.Name = "GroupBox_Side_Of_Pier"
        Me.GroupBox_Side_Of_Pier.Size = New System.Drawing.Size(189, 125)
        Me.GroupBox_Side_Of_Pier.TabIndex = 93
        Me.GroupBox_Side_Of_Pier.TabStop = False
        Me.GroupBox_Side_Of_Pier.Text = "SideOfPier"
        '
        'Def_SideOfPier_From_Diagram
        '
        Me.Def_SideOfPier_From_Diagram.AutoSize = True
        Me.Def_SideOfPier_From_Diagram.Location = New System.Drawing.Point(17, 64)
        Me.Def_SideOfPier_From_Diagram.Name = "Def_SideOfPier_From_Diagram"
        Me.Def_SideOfPier_From_Diagram.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Def_SideOfPier_From_Diagram.Size = New System.Drawing.Size(161, 17)
        Me.Def_SideOfPier_From_Diagram.TabIndex = 94
        Me.Def_SideOfPier_From_Diagram.Text = "Use SideOfPier from diagram"
        Me.Def_SideOfPier_From_Diagram.UseVisualStyleBackColor = True
        '
        'Def_SideOfPier_Calculate
        '
        Me.Def_SideOfPier_Calculate.AutoSize = True
        Me.Def_SideOfPier_Calculate.Location = New System.Drawing.Point(55, 39)
        Me.Def_SideOfPier_Calculate.Name = "Def_SideOfPier_Calculate"
        Me.Def_SideOfPier_Calculate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Def_SideOfPier_Calculate.Size = New System.Drawing.Size(123, 17)
        Me.Def_SideOfPier_Calculate.TabIndex = 94
        Me.Def_SideOfPier_Calculate.Text = "Calculate SideOfPier"
        Me.ToolTip1.SetToolTip(Me.Def_SideOfPier_Calculate, "Calculate SideOfPier base on scope azimuth")
        Me.Def_SideOfPier_Calculate.UseVisualStyleBackColor = True
        '
        'Def_SideOfPier_Use
        '
        Me.Def_SideOfPier_Use.AutoSize = True
        Me.Def_SideOfPier_Use.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Def_SideOfPier_Use.Checked = True
        Me.Def_SideOfPier_Use.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Def_SideOfPier_Use.Location = New System.Drawing.Point(25, 17)
        Me.Def_SideOfPier_Use.Name = "Def_SideOfPier_Use"
        Me.Def_SideOfPier_Use.Size = New System.Drawing.Size(153, 17)
        Me.Def_SideOfPier_Use.TabIndex = 93
        Me.Def_SideOfPier_Use.Text = "Use SideOfPier from scope"
        Me.ToolTip1.SetToolTip(Me.Def_SideOfPier_Use, "Get SideOfPier information from telescope driver")
        Me.Def_SideOfPier_Use.UseVisualStyleBackColor = True
        '
        'Def_SideOfPier_Invers
        '
        Me.Def_SideOfPier_Invers.AutoSize = True
        Me.Def_SideOfPier_Invers.Location = New System.Drawing.Point(102, 81)
        Me.Def_SideOfPier_Invers.Name = "Def_SideOfPier_Invers"
        Me.Def_SideOfPier_Invers.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Def_SideOfPier_Invers.Size = New System.Drawing.Size(76, 30)
        Me.Def_SideOfPier_Invers.TabIndex = 95
        Me.Def_SideOfPier_Invers.Text = "Invers " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SideOfPier"
        Me.Def_SideOfPier_Invers.UseVisualStyleBackColor = True
        '
        'Program
        '
        Me.Program.Controls.Add(Me.GroupBox18)
        Me.Program.Controls.Add(Me.GroupBox12)
        Me.Program.Controls.Add(Me.GroupBox6)
        Me.Program.Controls.Add(Me.GroupBox2)
        Me.Program.Controls.Add(Me.GroupBox_Program)
        Me.Program.Controls.Add(Me.GroupBox_AscomBox)
        Me.Program.Controls.Add(Me.GroupBox_MapPoints)
        Me.Program.Controls.Add(Me.GroupBox_ASCOMLogFiles)
        Me.Program.Controls.Add(Me.GroupBox_LogFiles)
        Me.HelpProvider1.SetHelpKeyword(Me.Program, "480")
        Me.HelpProvider1.SetHelpNavigator(Me.Program, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Program.Location = New System.Drawing.Point(4, 22)
        Me.Program.Name = "Program"
        Me.Program.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProvider1.SetShowHelp(Me.Program, True)
        Me.Program.Size = New System.Drawing.Size(422, 461)
        Me.Program.TabIndex = 3
        Me.Program.Text = "Program"
        Me.Program.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Def_FormTopMostState)
        Me.GroupBox18.Controls.Add(Me.Def_FormSizeState)
        Me.GroupBox18.Location = New System.Drawing.Point(10, 417)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(242, 38)
        Me.GroupBox18.TabIndex = 88
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Main Window Size/State"
        '
        'Def_FormTopMostState
        '
        Me.Def_FormTopMostState.AutoSize = True
        Me.Def_FormTopMostState.Location = New System.Drawing.Point(118, 16)
        Me.Def_FormTopMostState.Name = "Def_FormTopMostState"
        Me.Def_FormTopMostState.Size = New System.Drawing.Size(93, 17)
        Me.Def_FormTopMostState.TabIndex = 88
        Me.Def_FormTopMostState.Text = "TopMostState"
        Me.Def_FormTopMostState.UseVisualStyleBackColor = True
        '
        'Def_FormSizeState
        '
        Me.Def_FormSizeState.Location = New System.Drawing.Point(6, 13)
        Me.Def_FormSizeState.Name = "Def_FormSizeState"
        Me.Def_FormSizeState.Size = New System.Drawing.Size(60, 20)
        Me.Def_FormSizeState.TabIndex = 88
        Me.Def_FormSizeState.Text = "1"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Button_Load_Config_From_File)
        Me.GroupBox12.Controls.Add(Me.Button_Select_FileName_For_Save_Load_Config)
        Me.GroupBox12.Controls.Add(Me.Button_Save_Config_To_File)
        Me.GroupBox12.Controls.Add(Me.Def_Load_Save_Config_ToFile)
        Me.GroupBox12.Location = New System.Drawing.Point(260, 268)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(149, 79)
        Me.GroupBox12.TabIndex = 95
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Save/Load Config to File"
        '
        'Button_Load_Config_From_File
        '
        Me.Button_Load_Config_From_File.Location = New System.Drawing.Point(60, 46)
        Me.Button_Load_Config_From_File.Name = "Button_Load_Config_From_File"
        Me.Button_Load_Config_From_File.Size = New System.Drawing.Size(51, 22)
        Me.Button_Load_Config_From_File.TabIndex = 92
        Me.Button_Load_Config_From_File.Text = "Load"
        Me.Button_Load_Config_From_File.UseVisualStyleBackColor = True
        '
        'Button_Select_FileName_For_Save_Load_Config
        '
        Me.Button_Select_FileName_For_Save_Load_Config.BackgroundImage = My.Resources.Resources.ArrowRight
        Me.Button_Select_FileName_For_Save_Load_Config.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Select_FileName_For_Save_Load_Config.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Select_FileName_For_Save_Load_Config.Location = New System.Drawing.Point(119, 49)
        Me.Button_Select_FileName_For_Save_Load_Config.Margin = New System.Windows.Forms.Padding(5)
        Me.Button_Select_FileName_For_Save_Load_Config.Name = "Button_Select_FileName_For_Save_Load_Config"
        Me.Button_Select_FileName_For_Save_Load_Config.Size = New System.Drawing.Size(16, 16)
        Me.Button_Select_FileName_For_Save_Load_Config.TabIndex = 85
        Me.ToolTip1.SetToolTip(Me.Button_Select_FileName_For_Save_Load_Config, "Select file name")
        Me.Button_Select_FileName_For_Save_Load_Config.UseVisualStyleBackColor = True
        '
        'Button_Save_Config_To_File
        '
        Me.Button_Save_Config_To_File.Location = New System.Drawing.Point(4, 46)
        Me.Button_Save_Config_To_File.Name = "Button_Save_Config_To_File"
        Me.Button_Save_Config_To_File.Size = New System.Drawing.Size(50, 23)
        Me.Button_Save_Config_To_File.TabIndex = 91
        Me.Button_Save_Config_To_File.Text = "Save"
        Me.ToolTip1.SetToolTip(Me.Button_Save_Config_To_File, "Save config to selected file")
        Me.Button_Save_Config_To_File.UseVisualStyleBackColor = True
        '
        'Def_Load_Save_Config_ToFile
        '
        Me.Def_Load_Save_Config_ToFile.Location = New System.Drawing.Point(4, 23)
        Me.Def_Load_Save_Config_ToFile.Name = "Def_Load_Save_Config_ToFile"
        Me.Def_Load_Save_Config_ToFile.Size = New System.Drawing.Size(136, 20)
        Me.Def_Load_Save_Config_ToFile.TabIndex = 90
        Me.Def_Load_Save_Config_ToFile.Text = "C:\MiveVia\MiveVia_Config.ini"
        Me.Def_Load_Save_Config_ToFile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_Load_Save_Config_ToFile, "File name for save config parameters to separate files")
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Def_Script_Directory)
        Me.GroupBox6.Location = New System.Drawing.Point(258, 214)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(152, 48)
        Me.GroupBox6.TabIndex = 92
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Scripts Directory"
        '
        'Def_Script_Directory
        '
        Me.Def_Script_Directory.Location = New System.Drawing.Point(6, 19)
        Me.Def_Script_Directory.Name = "Def_Script_Directory"
        Me.Def_Script_Directory.Size = New System.Drawing.Size(136, 20)
        Me.Def_Script_Directory.TabIndex = 90
        Me.Def_Script_Directory.Text = "c:\MiveVia\Scripts"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Def_Internal_Sensors_Read_Interval)
        Me.GroupBox2.Controls.Add(Me.Def_Max_Graph_List_Count)
        Me.GroupBox2.Controls.Add(Me.Label220)
        Me.GroupBox2.Controls.Add(Me.Label156)
        Me.GroupBox2.Controls.Add(Me.Label221)
        Me.GroupBox2.Location = New System.Drawing.Point(260, 353)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(152, 102)
        Me.GroupBox2.TabIndex = 88
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Graph Panel"
        '
        'Def_Internal_Sensors_Read_Interval
        '
        Me.Def_Internal_Sensors_Read_Interval.Location = New System.Drawing.Point(95, 58)
        Me.Def_Internal_Sensors_Read_Interval.Mask = "00000"
        Me.Def_Internal_Sensors_Read_Interval.Name = "Def_Internal_Sensors_Read_Interval"
        Me.Def_Internal_Sensors_Read_Interval.Size = New System.Drawing.Size(40, 20)
        Me.Def_Internal_Sensors_Read_Interval.TabIndex = 87
        Me.Def_Internal_Sensors_Read_Interval.Text = "10"
        Me.Def_Internal_Sensors_Read_Interval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Def_Internal_Sensors_Read_Interval.ValidatingType = GetType(Integer)
        '
        'Def_Max_Graph_List_Count
        '
        Me.Def_Max_Graph_List_Count.Location = New System.Drawing.Point(95, 20)
        Me.Def_Max_Graph_List_Count.Mask = "00000"
        Me.Def_Max_Graph_List_Count.Name = "Def_Max_Graph_List_Count"
        Me.Def_Max_Graph_List_Count.Size = New System.Drawing.Size(40, 20)
        Me.Def_Max_Graph_List_Count.TabIndex = 87
        Me.Def_Max_Graph_List_Count.Text = "1000"
        Me.Def_Max_Graph_List_Count.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Def_Max_Graph_List_Count.ValidatingType = GetType(Integer)
        '
        'Label220
        '
        Me.Label220.AutoSize = True
        Me.Label220.Location = New System.Drawing.Point(6, 55)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(79, 26)
        Me.Label220.TabIndex = 76
        Me.Label220.Text = "Internal sensor " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "read interval"
        '
        'Label156
        '
        Me.Label156.AutoSize = True
        Me.Label156.Location = New System.Drawing.Point(6, 20)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(62, 26)
        Me.Label156.TabIndex = 76
        Me.Label156.Text = "Max Points " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "on Graph"
        '
        'Label221
        '
        Me.Label221.AutoSize = True
        Me.Label221.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label221.Location = New System.Drawing.Point(136, 61)
        Me.Label221.Name = "Label221"
        Me.Label221.Size = New System.Drawing.Size(13, 13)
        Me.Label221.TabIndex = 79
        Me.Label221.Text = "s"
        '
        'GroupBox_Program
        '
        Me.GroupBox_Program.Controls.Add(Me.Def_Driver_First_Run)
        Me.GroupBox_Program.Location = New System.Drawing.Point(258, 6)
        Me.GroupBox_Program.Name = "GroupBox_Program"
        Me.GroupBox_Program.Size = New System.Drawing.Size(152, 38)
        Me.GroupBox_Program.TabIndex = 80
        Me.GroupBox_Program.TabStop = False
        Me.GroupBox_Program.Text = "Program"
        '
        'Def_Driver_First_Run
        '
        Me.Def_Driver_First_Run.AutoSize = True
        Me.Def_Driver_First_Run.Checked = True
        Me.Def_Driver_First_Run.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Def_Driver_First_Run.Location = New System.Drawing.Point(11, 16)
        Me.Def_Driver_First_Run.Name = "Def_Driver_First_Run"
        Me.Def_Driver_First_Run.Size = New System.Drawing.Size(99, 17)
        Me.Def_Driver_First_Run.TabIndex = 80
        Me.Def_Driver_First_Run.Text = "Driver First Run"
        Me.ToolTip1.SetToolTip(Me.Def_Driver_First_Run, "Select this option for force " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "driver first execute procedure " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- similar to setup")
        Me.Def_Driver_First_Run.UseVisualStyleBackColor = True
        '
        'GroupBox_AscomBox
        '
        Me.GroupBox_AscomBox.Controls.Add(Me.Def_ASCOM_Use_Async_ScopeSync)
        Me.GroupBox_AscomBox.Controls.Add(Me.Def_ASCOM_Disable_SlewTo_Azimuth)
        Me.GroupBox_AscomBox.Controls.Add(Me.Def_ASCOM_Use_Async_SlewToAzimuth)
        Me.GroupBox_AscomBox.Controls.Add(Me.Def_ASCOM_Disable_SlewTo_ALt)
        Me.GroupBox_AscomBox.Controls.Add(Me.Button_UnReg_ASCOM)
        Me.GroupBox_AscomBox.Controls.Add(Me.Button_Reg_ASCOM)
        Me.GroupBox_AscomBox.Location = New System.Drawing.Point(258, 46)
        Me.GroupBox_AscomBox.Name = "GroupBox_AscomBox"
        Me.GroupBox_AscomBox.Size = New System.Drawing.Size(152, 167)
        Me.GroupBox_AscomBox.TabIndex = 76
        Me.GroupBox_AscomBox.TabStop = False
        Me.GroupBox_AscomBox.Text = "ASCOM "
        '
        'Def_ASCOM_Use_Async_ScopeSync
        '
        Me.Def_ASCOM_Use_Async_ScopeSync.AutoSize = True
        Me.Def_ASCOM_Use_Async_ScopeSync.Location = New System.Drawing.Point(10, 102)
        Me.Def_ASCOM_Use_Async_ScopeSync.Name = "Def_ASCOM_Use_Async_ScopeSync"
        Me.Def_ASCOM_Use_Async_ScopeSync.Size = New System.Drawing.Size(135, 30)
        Me.Def_ASCOM_Use_Async_ScopeSync.TabIndex = 77
        Me.Def_ASCOM_Use_Async_ScopeSync.Text = "Use Async ScopeSync" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mode"
        Me.ToolTip1.SetToolTip(Me.Def_ASCOM_Use_Async_ScopeSync, "Set this option for faster dome start sleving." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When this feature is enabled, the dome  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is not waiting for the end of the telescope" & _
                " slewing." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Def_ASCOM_Use_Async_ScopeSync.UseVisualStyleBackColor = True
        '
        'Def_ASCOM_Disable_SlewTo_Azimuth
        '
        Me.Def_ASCOM_Disable_SlewTo_Azimuth.AutoSize = True
        Me.Def_ASCOM_Disable_SlewTo_Azimuth.Location = New System.Drawing.Point(10, 43)
        Me.Def_ASCOM_Disable_SlewTo_Azimuth.Name = "Def_ASCOM_Disable_SlewTo_Azimuth"
        Me.Def_ASCOM_Disable_SlewTo_Azimuth.Size = New System.Drawing.Size(143, 30)
        Me.Def_ASCOM_Disable_SlewTo_Azimuth.TabIndex = 76
        Me.Def_ASCOM_Disable_SlewTo_Azimuth.Text = "Disable SlewTo Azimuth " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in ASCOM"
        Me.ToolTip1.SetToolTip(Me.Def_ASCOM_Disable_SlewTo_Azimuth, "Set this option if you have " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "RollOffRoof observatory")
        Me.Def_ASCOM_Disable_SlewTo_Azimuth.UseVisualStyleBackColor = True
        '
        'Def_ASCOM_Use_Async_SlewToAzimuth
        '
        Me.Def_ASCOM_Use_Async_SlewToAzimuth.AutoSize = True
        Me.Def_ASCOM_Use_Async_SlewToAzimuth.Location = New System.Drawing.Point(10, 71)
        Me.Def_ASCOM_Use_Async_SlewToAzimuth.Name = "Def_ASCOM_Use_Async_SlewToAzimuth"
        Me.Def_ASCOM_Use_Async_SlewToAzimuth.Size = New System.Drawing.Size(133, 30)
        Me.Def_ASCOM_Use_Async_SlewToAzimuth.TabIndex = 75
        Me.Def_ASCOM_Use_Async_SlewToAzimuth.Text = "Use Async Mode on" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SlewTo Dome Azimuth"
        Me.ToolTip1.SetToolTip(Me.Def_ASCOM_Use_Async_SlewToAzimuth, "Set this option for ACP compatibility." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When this feature is enabled, the telescope " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is not waiting for the end of the dome" & _
                " slewing." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Def_ASCOM_Use_Async_SlewToAzimuth.UseVisualStyleBackColor = True
        '
        'Def_ASCOM_Disable_SlewTo_ALt
        '
        Me.Def_ASCOM_Disable_SlewTo_ALt.AutoSize = True
        Me.Def_ASCOM_Disable_SlewTo_ALt.Location = New System.Drawing.Point(10, 14)
        Me.Def_ASCOM_Disable_SlewTo_ALt.Name = "Def_ASCOM_Disable_SlewTo_ALt"
        Me.Def_ASCOM_Disable_SlewTo_ALt.Size = New System.Drawing.Size(113, 30)
        Me.Def_ASCOM_Disable_SlewTo_ALt.TabIndex = 74
        Me.Def_ASCOM_Disable_SlewTo_ALt.Text = "Disable SlewTo " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Altitude in ASCOM"
        Me.ToolTip1.SetToolTip(Me.Def_ASCOM_Disable_SlewTo_ALt, "Set this option for ACP compatibility.")
        Me.Def_ASCOM_Disable_SlewTo_ALt.UseVisualStyleBackColor = True
        '
        'Button_UnReg_ASCOM
        '
        Me.Button_UnReg_ASCOM.Location = New System.Drawing.Point(64, 137)
        Me.Button_UnReg_ASCOM.Name = "Button_UnReg_ASCOM"
        Me.Button_UnReg_ASCOM.Size = New System.Drawing.Size(78, 23)
        Me.Button_UnReg_ASCOM.TabIndex = 73
        Me.Button_UnReg_ASCOM.Text = "UnRegister"
        Me.Button_UnReg_ASCOM.UseVisualStyleBackColor = True
        '
        'Button_Reg_ASCOM
        '
        Me.Button_Reg_ASCOM.Location = New System.Drawing.Point(6, 137)
        Me.Button_Reg_ASCOM.Name = "Button_Reg_ASCOM"
        Me.Button_Reg_ASCOM.Size = New System.Drawing.Size(57, 23)
        Me.Button_Reg_ASCOM.TabIndex = 72
        Me.Button_Reg_ASCOM.Text = "Register"
        Me.Button_Reg_ASCOM.UseVisualStyleBackColor = True
        '
        'GroupBox_MapPoints
        '
        Me.GroupBox_MapPoints.Controls.Add(Me.Button_View_MapPoint_File)
        Me.GroupBox_MapPoints.Controls.Add(Me.Button_Select_MapPoint_FileName)
        Me.GroupBox_MapPoints.Controls.Add(Me.Label102)
        Me.GroupBox_MapPoints.Controls.Add(Me.Def_MapPoint_FileName)
        Me.GroupBox_MapPoints.Controls.Add(Me.Def_MapPoint_UseMapPoint)
        Me.GroupBox_MapPoints.Location = New System.Drawing.Point(9, 178)
        Me.GroupBox_MapPoints.Name = "GroupBox_MapPoints"
        Me.GroupBox_MapPoints.Size = New System.Drawing.Size(243, 68)
        Me.GroupBox_MapPoints.TabIndex = 74
        Me.GroupBox_MapPoints.TabStop = False
        Me.GroupBox_MapPoints.Text = "Dome MapPoints"
        '
        'Button_View_MapPoint_File
        '
        Me.Button_View_MapPoint_File.Location = New System.Drawing.Point(116, 14)
        Me.Button_View_MapPoint_File.Name = "Button_View_MapPoint_File"
        Me.Button_View_MapPoint_File.Size = New System.Drawing.Size(116, 23)
        Me.Button_View_MapPoint_File.TabIndex = 86
        Me.Button_View_MapPoint_File.Text = "View MapPoint file"
        Me.ToolTip1.SetToolTip(Me.Button_View_MapPoint_File, "View MapPoint file in Notepad")
        Me.Button_View_MapPoint_File.UseVisualStyleBackColor = True
        '
        'Button_Select_MapPoint_FileName
        '
        Me.Button_Select_MapPoint_FileName.BackgroundImage = My.Resources.Resources.ArrowRight
        Me.Button_Select_MapPoint_FileName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Select_MapPoint_FileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Select_MapPoint_FileName.Location = New System.Drawing.Point(216, 40)
        Me.Button_Select_MapPoint_FileName.Margin = New System.Windows.Forms.Padding(5)
        Me.Button_Select_MapPoint_FileName.Name = "Button_Select_MapPoint_FileName"
        Me.Button_Select_MapPoint_FileName.Size = New System.Drawing.Size(16, 16)
        Me.Button_Select_MapPoint_FileName.TabIndex = 85
        Me.ToolTip1.SetToolTip(Me.Button_Select_MapPoint_FileName, "Select MapPoints File Name")
        Me.Button_Select_MapPoint_FileName.UseVisualStyleBackColor = True
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(7, 35)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(60, 26)
        Me.Label102.TabIndex = 84
        Me.Label102.Text = "MapPoints " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FileName"
        '
        'Def_MapPoint_FileName
        '
        Me.Def_MapPoint_FileName.Location = New System.Drawing.Point(73, 39)
        Me.Def_MapPoint_FileName.Name = "Def_MapPoint_FileName"
        Me.Def_MapPoint_FileName.Size = New System.Drawing.Size(135, 20)
        Me.Def_MapPoint_FileName.TabIndex = 83
        Me.Def_MapPoint_FileName.Text = "c:\MiveVia\MapPoints.txt"
        Me.Def_MapPoint_FileName.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_MapPoint_FileName, "MapPoint File Name")
        '
        'Def_MapPoint_UseMapPoint
        '
        Me.Def_MapPoint_UseMapPoint.AutoSize = True
        Me.Def_MapPoint_UseMapPoint.Location = New System.Drawing.Point(9, 18)
        Me.Def_MapPoint_UseMapPoint.Name = "Def_MapPoint_UseMapPoint"
        Me.Def_MapPoint_UseMapPoint.Size = New System.Drawing.Size(93, 17)
        Me.Def_MapPoint_UseMapPoint.TabIndex = 82
        Me.Def_MapPoint_UseMapPoint.Text = "Use MapPoint"
        Me.Def_MapPoint_UseMapPoint.UseVisualStyleBackColor = True
        '
        'GroupBox_ASCOMLogFiles
        '
        Me.GroupBox_ASCOMLogFiles.Controls.Add(Me.Button_Select_Log_FileName_ASCOM)
        Me.GroupBox_ASCOMLogFiles.Controls.Add(Me.Button_ViewLog_ASCOM)
        Me.GroupBox_ASCOMLogFiles.Controls.Add(Me.Def_Log_FileName_ASCOM)
        Me.GroupBox_ASCOMLogFiles.Location = New System.Drawing.Point(9, 106)
        Me.GroupBox_ASCOMLogFiles.Name = "GroupBox_ASCOMLogFiles"
        Me.GroupBox_ASCOMLogFiles.Size = New System.Drawing.Size(243, 66)
        Me.GroupBox_ASCOMLogFiles.TabIndex = 71
        Me.GroupBox_ASCOMLogFiles.TabStop = False
        Me.GroupBox_ASCOMLogFiles.Text = "ASCOM Command Log File"
        '
        'Button_Select_Log_FileName_ASCOM
        '
        Me.Button_Select_Log_FileName_ASCOM.BackgroundImage = My.Resources.Resources.ArrowRight
        Me.Button_Select_Log_FileName_ASCOM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Select_Log_FileName_ASCOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Select_Log_FileName_ASCOM.Location = New System.Drawing.Point(216, 19)
        Me.Button_Select_Log_FileName_ASCOM.Margin = New System.Windows.Forms.Padding(5)
        Me.Button_Select_Log_FileName_ASCOM.Name = "Button_Select_Log_FileName_ASCOM"
        Me.Button_Select_Log_FileName_ASCOM.Size = New System.Drawing.Size(16, 16)
        Me.Button_Select_Log_FileName_ASCOM.TabIndex = 66
        Me.ToolTip1.SetToolTip(Me.Button_Select_Log_FileName_ASCOM, "Select ASCOM Log File Name")
        Me.Button_Select_Log_FileName_ASCOM.UseVisualStyleBackColor = True
        '
        'Button_ViewLog_ASCOM
        '
        Me.Button_ViewLog_ASCOM.Location = New System.Drawing.Point(116, 40)
        Me.Button_ViewLog_ASCOM.Name = "Button_ViewLog_ASCOM"
        Me.Button_ViewLog_ASCOM.Size = New System.Drawing.Size(116, 23)
        Me.Button_ViewLog_ASCOM.TabIndex = 2
        Me.Button_ViewLog_ASCOM.Text = "View Ascom Log"
        Me.Button_ViewLog_ASCOM.UseVisualStyleBackColor = True
        '
        'Def_Log_FileName_ASCOM
        '
        Me.Def_Log_FileName_ASCOM.Location = New System.Drawing.Point(11, 18)
        Me.Def_Log_FileName_ASCOM.Name = "Def_Log_FileName_ASCOM"
        Me.Def_Log_FileName_ASCOM.Size = New System.Drawing.Size(197, 20)
        Me.Def_Log_FileName_ASCOM.TabIndex = 0
        Me.Def_Log_FileName_ASCOM.Text = "c:\MiveVia\MiveViaUSBCard_Log_ASCOM.txt"
        Me.Def_Log_FileName_ASCOM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_Log_FileName_ASCOM, "Log File Name")
        '
        'GroupBox_LogFiles
        '
        Me.GroupBox_LogFiles.Controls.Add(Me.Def_Log_Max_File_Size)
        Me.GroupBox_LogFiles.Controls.Add(Me.Label101)
        Me.GroupBox_LogFiles.Controls.Add(Me.Label99)
        Me.GroupBox_LogFiles.Controls.Add(Me.Button_Select_Log_FileName)
        Me.GroupBox_LogFiles.Controls.Add(Me.Button_ViewLog)
        Me.GroupBox_LogFiles.Controls.Add(Me.Def_Log_Enable)
        Me.GroupBox_LogFiles.Controls.Add(Me.Def_Log_FileName)
        Me.GroupBox_LogFiles.Location = New System.Drawing.Point(9, 6)
        Me.GroupBox_LogFiles.Name = "GroupBox_LogFiles"
        Me.GroupBox_LogFiles.Size = New System.Drawing.Size(243, 94)
        Me.GroupBox_LogFiles.TabIndex = 62
        Me.GroupBox_LogFiles.TabStop = False
        Me.GroupBox_LogFiles.Text = "MiveVia Log File"
        '
        'Def_Log_Max_File_Size
        '
        Me.Def_Log_Max_File_Size.Location = New System.Drawing.Point(116, 69)
        Me.Def_Log_Max_File_Size.Name = "Def_Log_Max_File_Size"
        Me.Def_Log_Max_File_Size.Size = New System.Drawing.Size(51, 20)
        Me.Def_Log_Max_File_Size.TabIndex = 70
        Me.Def_Log_Max_File_Size.Text = "1024"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label101.Location = New System.Drawing.Point(174, 72)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(22, 13)
        Me.Label101.TabIndex = 69
        Me.Label101.Text = "kB"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(9, 72)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(87, 13)
        Me.Label99.TabIndex = 67
        Me.Label99.Text = "Max Log file Size"
        '
        'Button_Select_Log_FileName
        '
        Me.Button_Select_Log_FileName.BackgroundImage = My.Resources.Resources.ArrowRight
        Me.Button_Select_Log_FileName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Select_Log_FileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Select_Log_FileName.Location = New System.Drawing.Point(214, 19)
        Me.Button_Select_Log_FileName.Margin = New System.Windows.Forms.Padding(5)
        Me.Button_Select_Log_FileName.Name = "Button_Select_Log_FileName"
        Me.Button_Select_Log_FileName.Size = New System.Drawing.Size(16, 16)
        Me.Button_Select_Log_FileName.TabIndex = 66
        Me.ToolTip1.SetToolTip(Me.Button_Select_Log_FileName, "Select Log File Name")
        Me.Button_Select_Log_FileName.UseVisualStyleBackColor = True
        '
        'Button_ViewLog
        '
        Me.Button_ViewLog.Location = New System.Drawing.Point(116, 40)
        Me.Button_ViewLog.Name = "Button_ViewLog"
        Me.Button_ViewLog.Size = New System.Drawing.Size(114, 23)
        Me.Button_ViewLog.TabIndex = 2
        Me.Button_ViewLog.Text = "View Log File"
        Me.Button_ViewLog.UseVisualStyleBackColor = True
        '
        'Def_Log_Enable
        '
        Me.Def_Log_Enable.AutoSize = True
        Me.Def_Log_Enable.Location = New System.Drawing.Point(11, 44)
        Me.Def_Log_Enable.Name = "Def_Log_Enable"
        Me.Def_Log_Enable.Size = New System.Drawing.Size(80, 17)
        Me.Def_Log_Enable.TabIndex = 1
        Me.Def_Log_Enable.Text = "Log Enable"
        Me.ToolTip1.SetToolTip(Me.Def_Log_Enable, "Log Enable/Disable")
        Me.Def_Log_Enable.UseVisualStyleBackColor = True
        '
        'Def_Log_FileName
        '
        Me.Def_Log_FileName.Location = New System.Drawing.Point(11, 18)
        Me.Def_Log_FileName.Name = "Def_Log_FileName"
        Me.Def_Log_FileName.Size = New System.Drawing.Size(197, 20)
        Me.Def_Log_FileName.TabIndex = 0
        Me.Def_Log_FileName.Text = "c:\MiveVia\MiveViaUSBCard_Log.txt"
        Me.Def_Log_FileName.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_Log_FileName, "Log File Name")
        '
        'DomeHeat
        '
        Me.DomeHeat.Controls.Add(Me.GroupBox10)
        Me.DomeHeat.Controls.Add(Me.GroupBox7)
        Me.DomeHeat.Location = New System.Drawing.Point(4, 22)
        Me.DomeHeat.Name = "DomeHeat"
        Me.DomeHeat.Size = New System.Drawing.Size(422, 461)
        Me.DomeHeat.TabIndex = 7
        Me.DomeHeat.Text = "Dome Heat"
        Me.DomeHeat.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.def_thermometers_name_2)
        Me.GroupBox10.Controls.Add(Me.def_thermometers_name_1)
        Me.GroupBox10.Controls.Add(Me.Label153)
        Me.GroupBox10.Controls.Add(Me.Def_Thermometers_Delta_Temp)
        Me.GroupBox10.Controls.Add(Me.Label154)
        Me.GroupBox10.Controls.Add(Me.Def_Thermometers_RelayName_2)
        Me.GroupBox10.Controls.Add(Me.Def_Thermometers_RelayName_1)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 385)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(398, 73)
        Me.GroupBox10.TabIndex = 94
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Delta Temerature for Fan/Heater Control"
        '
        'def_thermometers_name_2
        '
        Me.def_thermometers_name_2.FormattingEnabled = True
        Me.def_thermometers_name_2.Items.AddRange(New Object() {"Card Temp. In", "Card Temp. Out", "Card Temp. Hum.", "Temp. CloudSensor", "Weather Temp. In", "Weather Temp. Out"})
        Me.def_thermometers_name_2.Location = New System.Drawing.Point(270, 43)
        Me.def_thermometers_name_2.Name = "Def_Thermometers_Name_2"
        Me.def_thermometers_name_2.Size = New System.Drawing.Size(122, 21)
        Me.def_thermometers_name_2.TabIndex = 92
        Me.def_thermometers_name_2.Text = "Card Temp. Out"
        Me.ToolTip1.SetToolTip(Me.def_thermometers_name_2, "Select thermometer 2")
        '
        'def_thermometers_name_1
        '
        Me.def_thermometers_name_1.FormattingEnabled = True
        Me.def_thermometers_name_1.Items.AddRange(New Object() {"Card Temp. In", "Card Temp. Out", "Card Temp. Hum.", "Temp. CloudSensor", "Weather Temp. In", "Weather Temp. Out"})
        Me.def_thermometers_name_1.Location = New System.Drawing.Point(270, 16)
        Me.def_thermometers_name_1.Name = "Def_Thermometers_Name_1"
        Me.def_thermometers_name_1.Size = New System.Drawing.Size(122, 21)
        Me.def_thermometers_name_1.TabIndex = 92
        Me.def_thermometers_name_1.Text = "Card Temp. In"
        Me.ToolTip1.SetToolTip(Me.def_thermometers_name_1, "Select thermometer 1")
        '
        'Def_Thermometers_RelayName_2
        '
        Me.Def_Thermometers_RelayName_2.FormattingEnabled = True
        Me.Def_Thermometers_RelayName_2.Items.AddRange(New Object() {"none", "CCD", "Light", "Fan", "Rel1", "Rel2", "Rel3", "Rel4", "Rel_Shutter_1_Open", "Rel_Shutter_1_Close", "Rel_Shutter_2_Open", "Rel_Shutter_2_Close"})
        Me.Def_Thermometers_RelayName_2.Location = New System.Drawing.Point(210, 16)
        Me.Def_Thermometers_RelayName_2.Name = "Def_Thermometers_RelayName_2"
        Me.Def_Thermometers_RelayName_2.Size = New System.Drawing.Size(54, 21)
        Me.Def_Thermometers_RelayName_2.TabIndex = 3
        Me.Def_Thermometers_RelayName_2.Text = "none"
        Me.ToolTip1.SetToolTip(Me.Def_Thermometers_RelayName_2, "Select relay to activate for delta temp.")
        '
        'Def_Thermometers_RelayName_1
        '
        Me.Def_Thermometers_RelayName_1.FormattingEnabled = True
        Me.Def_Thermometers_RelayName_1.Items.AddRange(New Object() {"none", "CCD", "Light", "Fan", "Rel1", "Rel2", "Rel3", "Rel4", "Rel_Shutter_1_Open", "Rel_Shutter_1_Close", "Rel_Shutter_2_Open", "Rel_Shutter_2_Close"})
        Me.Def_Thermometers_RelayName_1.Location = New System.Drawing.Point(150, 16)
        Me.Def_Thermometers_RelayName_1.Name = "Def_Thermometers_RelayName_1"
        Me.Def_Thermometers_RelayName_1.Size = New System.Drawing.Size(54, 21)
        Me.Def_Thermometers_RelayName_1.TabIndex = 3
        Me.Def_Thermometers_RelayName_1.Text = "none"
        Me.ToolTip1.SetToolTip(Me.Def_Thermometers_RelayName_1, "Select relay to activate for delta temp.")
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button_Heat_Disable)
        Me.GroupBox7.Controls.Add(Me.Button_Heat_Card_2_1_Preset)
        Me.GroupBox7.Controls.Add(Me.Button_Heat_Card_2_0_Preset)
        Me.GroupBox7.Controls.Add(Me.Label180)
        Me.GroupBox7.Controls.Add(Me.Label163)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_CloudSensor_Active_If_Biger_Lower)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Weather_Out_Active_If_Biger_Lower)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Offset_Out)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Weather_In_Active_If_Biger_Lower)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Hum_Active_If_Biger_Lower)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Offset_In)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Offset_CloudSensor)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Offset_Weather_Out)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Offset_Weather_In)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Offset_Humidity)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Out_Active_If_Biger_Lower)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_In_Active_If_Biger_Lower)
        Me.GroupBox7.Controls.Add(Me.Label176)
        Me.GroupBox7.Controls.Add(Me.Label162)
        Me.GroupBox7.Controls.Add(Me.Label194)
        Me.GroupBox7.Controls.Add(Me.Label193)
        Me.GroupBox7.Controls.Add(Me.Label174)
        Me.GroupBox7.Controls.Add(Me.Label175)
        Me.GroupBox7.Controls.Add(Me.Label173)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_CloudSensor_Treshold)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Weather_Out_Treshold)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Weather_In_Treshold)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Hum_Treshold)
        Me.GroupBox7.Controls.Add(Me.Label179)
        Me.GroupBox7.Controls.Add(Me.Label178)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Out_Treshold)
        Me.GroupBox7.Controls.Add(Me.Label177)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Hum_Hist)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Out_Hist)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_In_Hist)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_In_Treshold)
        Me.GroupBox7.Controls.Add(Me.Label172)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_CloudSensor_ActiveRelay2)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Weather_Out_ActiveRelay2)
        Me.GroupBox7.Controls.Add(Me.Label161)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Weather_In_ActiveRelay2)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_CloudSensor_ActiveRelay1)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Weather_Out_ActiveRelay1)
        Me.GroupBox7.Controls.Add(Me.Label160)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Weather_In_ActiveRelay1)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Hum_ActiveRelay2)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Hum_ActiveRelay1)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Out_ActiveRelay2)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_Out_ActiveRelay1)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_In_ActiveRelay2)
        Me.GroupBox7.Controls.Add(Me.Def_Temp_In_ActiveRelay1)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 14)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(399, 365)
        Me.GroupBox7.TabIndex = 93
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Dome Heating"
        '
        'Button_Heat_Disable
        '
        Me.Button_Heat_Disable.Location = New System.Drawing.Point(6, 297)
        Me.Button_Heat_Disable.Name = "Button_Heat_Disable"
        Me.Button_Heat_Disable.Size = New System.Drawing.Size(138, 23)
        Me.Button_Heat_Disable.TabIndex = 91
        Me.Button_Heat_Disable.Text = "Disable heating system"
        Me.Button_Heat_Disable.UseVisualStyleBackColor = True
        '
        'Button_Heat_Card_2_1_Preset
        '
        Me.Button_Heat_Card_2_1_Preset.Location = New System.Drawing.Point(6, 268)
        Me.Button_Heat_Card_2_1_Preset.Name = "Button_Heat_Card_2_1_Preset"
        Me.Button_Heat_Card_2_1_Preset.Size = New System.Drawing.Size(138, 23)
        Me.Button_Heat_Card_2_1_Preset.TabIndex = 91
        Me.Button_Heat_Card_2_1_Preset.Text = "Preset for card ver 2.1"
        Me.ToolTip1.SetToolTip(Me.Button_Heat_Card_2_1_Preset, "Tipical settings for " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MiveVia USB Card ver 2.1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "with heating system and PlugAndPlay option" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Button_Heat_Card_2_1_Preset.UseVisualStyleBackColor = True
        '
        'Button_Heat_Card_2_0_Preset
        '
        Me.Button_Heat_Card_2_0_Preset.Location = New System.Drawing.Point(6, 239)
        Me.Button_Heat_Card_2_0_Preset.Name = "Button_Heat_Card_2_0_Preset"
        Me.Button_Heat_Card_2_0_Preset.Size = New System.Drawing.Size(138, 23)
        Me.Button_Heat_Card_2_0_Preset.TabIndex = 91
        Me.Button_Heat_Card_2_0_Preset.Text = "Preset for card ver 2.0"
        Me.ToolTip1.SetToolTip(Me.Button_Heat_Card_2_0_Preset, "Tipical settings for " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MiveVia USB Card ver 2.0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "with heating system and PlugAndPlay option")
        Me.Button_Heat_Card_2_0_Preset.UseVisualStyleBackColor = True
        '
        'Label180
        '
        Me.Label180.AutoSize = True
        Me.Label180.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label180.Location = New System.Drawing.Point(110, 46)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(20, 13)
        Me.Label180.TabIndex = 90
        Me.Label180.Text = "°C"
        '
        'Def_Temp_CloudSensor_Active_If_Biger_Lower
        '
        Me.Def_Temp_CloudSensor_Active_If_Biger_Lower.FormattingEnabled = True
        Me.Def_Temp_CloudSensor_Active_If_Biger_Lower.Items.AddRange(New Object() {"None", "Biger", "Lower"})
        Me.Def_Temp_CloudSensor_Active_If_Biger_Lower.Location = New System.Drawing.Point(270, 194)
        Me.Def_Temp_CloudSensor_Active_If_Biger_Lower.Name = "Def_Temp_CloudSensor_Active_If_Biger_Lower"
        Me.Def_Temp_CloudSensor_Active_If_Biger_Lower.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_CloudSensor_Active_If_Biger_Lower.TabIndex = 10
        Me.Def_Temp_CloudSensor_Active_If_Biger_Lower.Text = "None"
        '
        'Def_Temp_Weather_Out_Active_If_Biger_Lower
        '
        Me.Def_Temp_Weather_Out_Active_If_Biger_Lower.FormattingEnabled = True
        Me.Def_Temp_Weather_Out_Active_If_Biger_Lower.Items.AddRange(New Object() {"None", "Biger", "Lower"})
        Me.Def_Temp_Weather_Out_Active_If_Biger_Lower.Location = New System.Drawing.Point(270, 167)
        Me.Def_Temp_Weather_Out_Active_If_Biger_Lower.Name = "Def_Temp_Weather_Out_Active_If_Biger_Lower"
        Me.Def_Temp_Weather_Out_Active_If_Biger_Lower.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_Weather_Out_Active_If_Biger_Lower.TabIndex = 10
        Me.Def_Temp_Weather_Out_Active_If_Biger_Lower.Text = "None"
        '
        'Def_Temp_Weather_In_Active_If_Biger_Lower
        '
        Me.Def_Temp_Weather_In_Active_If_Biger_Lower.FormattingEnabled = True
        Me.Def_Temp_Weather_In_Active_If_Biger_Lower.Items.AddRange(New Object() {"None", "Biger", "Lower"})
        Me.Def_Temp_Weather_In_Active_If_Biger_Lower.Location = New System.Drawing.Point(270, 141)
        Me.Def_Temp_Weather_In_Active_If_Biger_Lower.Name = "Def_Temp_Weather_In_Active_If_Biger_Lower"
        Me.Def_Temp_Weather_In_Active_If_Biger_Lower.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_Weather_In_Active_If_Biger_Lower.TabIndex = 10
        Me.Def_Temp_Weather_In_Active_If_Biger_Lower.Text = "None"
        '
        'Def_Temp_Hum_Active_If_Biger_Lower
        '
        Me.Def_Temp_Hum_Active_If_Biger_Lower.FormattingEnabled = True
        Me.Def_Temp_Hum_Active_If_Biger_Lower.Items.AddRange(New Object() {"None", "Biger", "Lower"})
        Me.Def_Temp_Hum_Active_If_Biger_Lower.Location = New System.Drawing.Point(270, 113)
        Me.Def_Temp_Hum_Active_If_Biger_Lower.Name = "Def_Temp_Hum_Active_If_Biger_Lower"
        Me.Def_Temp_Hum_Active_If_Biger_Lower.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_Hum_Active_If_Biger_Lower.TabIndex = 10
        Me.Def_Temp_Hum_Active_If_Biger_Lower.Text = "None"
        '
        'Def_Temp_Offset_CloudSensor
        '
        Me.Def_Temp_Offset_CloudSensor.Location = New System.Drawing.Point(366, 193)
        Me.Def_Temp_Offset_CloudSensor.Name = "Def_Temp_Offset_CloudSensor"
        Me.Def_Temp_Offset_CloudSensor.Size = New System.Drawing.Size(27, 20)
        Me.Def_Temp_Offset_CloudSensor.TabIndex = 88
        Me.Def_Temp_Offset_CloudSensor.Text = "0"
        Me.Def_Temp_Offset_CloudSensor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_Temp_Offset_CloudSensor, "Temperature offset for calibrating " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "cloud sensor outside thermometer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Def_Temp_Offset_Weather_Out
        '
        Me.Def_Temp_Offset_Weather_Out.Location = New System.Drawing.Point(366, 165)
        Me.Def_Temp_Offset_Weather_Out.Name = "Def_Temp_Offset_Weather_Out"
        Me.Def_Temp_Offset_Weather_Out.Size = New System.Drawing.Size(27, 20)
        Me.Def_Temp_Offset_Weather_Out.TabIndex = 88
        Me.Def_Temp_Offset_Weather_Out.Text = "0"
        Me.Def_Temp_Offset_Weather_Out.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_Temp_Offset_Weather_Out, "Temperature offset for calibrating " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "weather station outside thermometer")
        '
        'Def_Temp_Offset_Weather_In
        '
        Me.Def_Temp_Offset_Weather_In.Location = New System.Drawing.Point(366, 139)
        Me.Def_Temp_Offset_Weather_In.Name = "Def_Temp_Offset_Weather_In"
        Me.Def_Temp_Offset_Weather_In.Size = New System.Drawing.Size(27, 20)
        Me.Def_Temp_Offset_Weather_In.TabIndex = 88
        Me.Def_Temp_Offset_Weather_In.Text = "0"
        Me.Def_Temp_Offset_Weather_In.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_Temp_Offset_Weather_In, "Temperature offset for calibrating " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "weather station inside thermometer")
        '
        'Def_Temp_Out_Active_If_Biger_Lower
        '
        Me.Def_Temp_Out_Active_If_Biger_Lower.FormattingEnabled = True
        Me.Def_Temp_Out_Active_If_Biger_Lower.Items.AddRange(New Object() {"None", "Biger", "Lower"})
        Me.Def_Temp_Out_Active_If_Biger_Lower.Location = New System.Drawing.Point(270, 87)
End Sub

End Class
