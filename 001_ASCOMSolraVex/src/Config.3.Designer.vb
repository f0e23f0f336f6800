Partial Class Config
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'ToolTip1
        '
        Me.ToolTip1.SetToolTip(Me.Def_DomeAzCounter_Max, "Max value of MiveVia USB Card Az counter" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "use 9000 for 1.0,  1.1 and 1.2 card" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "use 16000 for 2.0 card" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Set this value to 0 to di" & _
            "sable this function for 2.0 card only")
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(5, 138)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(109, 13)
        Me.Label127.TabIndex = 28
        Me.Label127.Text = "Az Counter Min Value"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(5, 116)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(112, 13)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = "Az Counter Max Value"
        '
        'Def_Card_Name
        '
        Me.Def_Card_Name.FormattingEnabled = True
        Me.Def_Card_Name.Location = New System.Drawing.Point(69, 21)
        Me.Def_Card_Name.Name = "Def_Card_Name"
        Me.Def_Card_Name.Size = New System.Drawing.Size(170, 21)
        Me.Def_Card_Name.TabIndex = 26
        Me.Def_Card_Name.Text = "MiveViaUSB v2.1 f3.6"
        Me.ToolTip1.SetToolTip(Me.Def_Card_Name, "Select Io Card")
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(7, 23)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(56, 13)
        Me.Label56.TabIndex = 25
        Me.Label56.Text = "Card Type"
        '
        'Def_Card_Read_Loop_Time_in_Miliseconds
        '
        Me.Def_Card_Read_Loop_Time_in_Miliseconds.Location = New System.Drawing.Point(159, 45)
        Me.Def_Card_Read_Loop_Time_in_Miliseconds.Name = "Def_Card_Read_Loop_Time_in_Miliseconds"
        Me.Def_Card_Read_Loop_Time_in_Miliseconds.Size = New System.Drawing.Size(50, 20)
        Me.Def_Card_Read_Loop_Time_in_Miliseconds.TabIndex = 20
        Me.Def_Card_Read_Loop_Time_in_Miliseconds.Text = "100"
        Me.Def_Card_Read_Loop_Time_in_Miliseconds.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_Card_Read_Loop_Time_in_Miliseconds, "Card read state loop time")
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(5, 48)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(107, 13)
        Me.Label46.TabIndex = 21
        Me.Label46.Text = "USB Card Loop Time"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label125.Location = New System.Drawing.Point(215, 93)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(22, 13)
        Me.Label125.TabIndex = 19
        Me.Label125.Text = "ms"
        '
        'Label222
        '
        Me.Label222.AutoSize = True
        Me.Label222.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label222.Location = New System.Drawing.Point(217, 48)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(22, 13)
        Me.Label222.TabIndex = 19
        Me.Label222.Text = "ms"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label44.Location = New System.Drawing.Point(215, 71)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(22, 13)
        Me.Label44.TabIndex = 19
        Me.Label44.Text = "ms"
        '
        'Def_DebounceTime_Sensors
        '
        Me.Def_DebounceTime_Sensors.Location = New System.Drawing.Point(159, 90)
        Me.Def_DebounceTime_Sensors.Name = "Def_DebounceTime_Sensors"
        Me.Def_DebounceTime_Sensors.Size = New System.Drawing.Size(50, 20)
        Me.Def_DebounceTime_Sensors.TabIndex = 17
        Me.Def_DebounceTime_Sensors.Text = "30"
        Me.Def_DebounceTime_Sensors.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_DebounceTime_Sensors, "Shutter sensors debounce time")
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(5, 93)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(124, 13)
        Me.Label124.TabIndex = 18
        Me.Label124.Text = "Sensors Debounce Time"
        '
        'Def_DebounceTime_Counter
        '
        Me.Def_DebounceTime_Counter.Location = New System.Drawing.Point(159, 68)
        Me.Def_DebounceTime_Counter.Name = "Def_DebounceTime_Counter"
        Me.Def_DebounceTime_Counter.Size = New System.Drawing.Size(50, 20)
        Me.Def_DebounceTime_Counter.TabIndex = 17
        Me.Def_DebounceTime_Counter.Text = "10"
        Me.Def_DebounceTime_Counter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_DebounceTime_Counter, "Encoder debounce time")
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(5, 71)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(120, 13)
        Me.Label45.TabIndex = 18
        Me.Label45.Text = "Counter DebounceTime"
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label149.Location = New System.Drawing.Point(302, 164)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(15, 13)
        Me.Label149.TabIndex = 82
        Me.Label149.Text = "V"
        '
        'Def_Low_Battery_Treshold_Dome
        '
        Me.Def_Low_Battery_Treshold_Dome.Location = New System.Drawing.Point(263, 134)
        Me.Def_Low_Battery_Treshold_Dome.Name = "Def_Low_Battery_Treshold_Dome"
        Me.Def_Low_Battery_Treshold_Dome.Size = New System.Drawing.Size(35, 20)
        Me.Def_Low_Battery_Treshold_Dome.TabIndex = 80
        Me.Def_Low_Battery_Treshold_Dome.Text = "0"
        Me.Def_Low_Battery_Treshold_Dome.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_Low_Battery_Treshold_Dome, "Low Dome battery treshold" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Value = 0 disable shutter auto close " & _
                " on low battery " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label145.Location = New System.Drawing.Point(302, 138)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(15, 13)
        Me.Label145.TabIndex = 31
        Me.Label145.Text = "V"
        '
        'Def_Low_Battery_Treshold_Shutter
        '
        Me.Def_Low_Battery_Treshold_Shutter.Location = New System.Drawing.Point(263, 160)
        Me.Def_Low_Battery_Treshold_Shutter.Name = "Def_Low_Battery_Treshold_Shutter"
        Me.Def_Low_Battery_Treshold_Shutter.Size = New System.Drawing.Size(35, 20)
        Me.Def_Low_Battery_Treshold_Shutter.TabIndex = 29
        Me.Def_Low_Battery_Treshold_Shutter.Text = "0"
        Me.Def_Low_Battery_Treshold_Shutter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_Low_Battery_Treshold_Shutter, "Low Shutter battery treshold" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Value = 0 disable" & _
                " shutter auto close on low battery ")
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label163.Location = New System.Drawing.Point(373, 46)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(20, 13)
        Me.Label163.TabIndex = 90
        Me.Label163.Text = "°C"
        '
        'Def_Temp_Offset_Out
        '
        Me.Def_Temp_Offset_Out.Location = New System.Drawing.Point(366, 87)
        Me.Def_Temp_Offset_Out.Name = "Def_Temp_Offset_Out"
        Me.Def_Temp_Offset_Out.Size = New System.Drawing.Size(27, 20)
        Me.Def_Temp_Offset_Out.TabIndex = 89
        Me.Def_Temp_Offset_Out.Text = "0"
        Me.Def_Temp_Offset_Out.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_Temp_Offset_Out, "Temperature offset for calibrating Thermometer OUT")
        '
        'Def_Temp_Offset_Humidity
        '
        Me.Def_Temp_Offset_Humidity.Location = New System.Drawing.Point(366, 113)
        Me.Def_Temp_Offset_Humidity.Name = "Def_Temp_Offset_Humidity"
        Me.Def_Temp_Offset_Humidity.Size = New System.Drawing.Size(27, 20)
        Me.Def_Temp_Offset_Humidity.TabIndex = 88
        Me.Def_Temp_Offset_Humidity.Text = "0"
        Me.Def_Temp_Offset_Humidity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_Temp_Offset_Humidity, "Temperature offset for calibrating Humidity Sensor ")
        '
        'Def_Temp_Offset_In
        '
        Me.Def_Temp_Offset_In.Location = New System.Drawing.Point(366, 61)
        Me.Def_Temp_Offset_In.Name = "Def_Temp_Offset_In"
        Me.Def_Temp_Offset_In.Size = New System.Drawing.Size(27, 20)
        Me.Def_Temp_Offset_In.TabIndex = 87
        Me.Def_Temp_Offset_In.Text = "0"
        Me.Def_Temp_Offset_In.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_Temp_Offset_In, "Temperature offset for calibrating Thermometer IN")
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label154.Location = New System.Drawing.Point(113, 18)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(20, 13)
        Me.Label154.TabIndex = 31
        Me.Label154.Text = "°C"
        '
        'Def_Thermometers_Delta_Temp
        '
        Me.Def_Thermometers_Delta_Temp.Location = New System.Drawing.Point(76, 16)
        Me.Def_Thermometers_Delta_Temp.Name = "Def_Thermometers_Delta_Temp"
        Me.Def_Thermometers_Delta_Temp.Size = New System.Drawing.Size(31, 20)
        Me.Def_Thermometers_Delta_Temp.TabIndex = 29
        Me.Def_Thermometers_Delta_Temp.Text = "0"
        Me.Def_Thermometers_Delta_Temp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_Thermometers_Delta_Temp, "Set value >0 for fan control " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or <0 for heater control" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Set valu" & _
                "e to 0 (zero) for turn off this option" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DeltaT = LastTempIn - LastTempOut")
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Location = New System.Drawing.Point(6, 16)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(61, 13)
        Me.Label153.TabIndex = 30
        Me.Label153.Text = "Delta temp."
        '
        'GroupBox_Shutter_Auto_Close
        '
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Enable)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Site_ToCheck)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label144)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label151)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label155)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label226)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Time_In_Hours_Enable)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_On_Time_Enable)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Time_In_Hours_HH)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_On_Time_HH_MM)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label149)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label150)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_Low_Battery_Treshold_Dome)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label243)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label242)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label241)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label239)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label145)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label237)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label235)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label233)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_Low_Battery_Treshold_Shutter)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label231)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label229)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label240)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label238)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label236)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label234)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label232)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label230)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label228)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label170)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label146)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label205)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label213)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Label171)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Bad_Weather_Enable)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_CMax)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Enable)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_CMax)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Bad_Weather_CMax)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_CMax)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Period)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_CMax)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Period)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_CMax)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Period)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_CMax)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Period)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_CMax)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Period)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_CMax)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Period)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_CMax)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Period)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Period)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Bad_Weather_Period)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Period)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable)
        Me.GroupBox_Shutter_Auto_Close.Controls.Add(Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable)
        Me.GroupBox_Shutter_Auto_Close.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox_Shutter_Auto_Close.Name = "GroupBox_Shutter_Auto_Close"
        Me.GroupBox_Shutter_Auto_Close.Size = New System.Drawing.Size(410, 449)
        Me.GroupBox_Shutter_Auto_Close.TabIndex = 79
        Me.GroupBox_Shutter_Auto_Close.TabStop = False
        Me.GroupBox_Shutter_Auto_Close.Text = "Close shutter on input:"
        Me.ToolTip1.SetToolTip(Me.GroupBox_Shutter_Auto_Close, "This function works with 2.0 card only ")
        '
        'Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Enable
        '
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Enable.AutoSize = True
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Enable.Location = New System.Drawing.Point(6, 274)
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Enable.Name = "Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Enable"
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Enable.Size = New System.Drawing.Size(133, 30)
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Enable.TabIndex = 0
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Enable.Text = "On Unsafe State " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from Cloud Sensor Log"
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Enable, "Close shutter base on CloudSensor log (for eq AAG or Boltwood)")
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Enable.UseVisualStyleBackColor = True
        '
        'Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Site_ToCheck
        '
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Site_ToCheck.Location = New System.Drawing.Point(6, 425)
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Site_ToCheck.Name = "Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Site_ToCheck"
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Site_ToCheck.Size = New System.Drawing.Size(329, 20)
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Site_ToCheck.TabIndex = 77
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Site_ToCheck.Text = "http://www.google.com; http://www.onet.pl"
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Site_ToCheck, "Enter http addreses to check " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for eq." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "http://www" & _
                ".google.com; http://www.mivevia.com")
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label144.Location = New System.Drawing.Point(6, 403)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(231, 13)
        Me.Label144.TabIndex = 81
        Me.Label144.Text = "Site names for internet connection test:"
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label151.Location = New System.Drawing.Point(320, 145)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(44, 26)
        Me.Label151.TabIndex = 81
        Me.Label151.Text = "Battery " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "treshold"
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label155.Location = New System.Drawing.Point(7, 16)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(137, 13)
        Me.Label155.TabIndex = 81
        Me.Label155.Text = "----- Card inputs events"
        '
        'Label226
        '
        Me.Label226.AutoSize = True
        Me.Label226.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label226.Location = New System.Drawing.Point(6, 210)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(123, 13)
        Me.Label226.TabIndex = 81
        Me.Label226.Text = "----- Software events"
        '
        'Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable
        '
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable.AutoSize = True
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable.Location = New System.Drawing.Point(6, 188)
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable.Name = "Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable"
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable.Size = New System.Drawing.Size(128, 17)
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable.TabIndex = 80
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable.Text = "Lost USB Connection"
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable, "Select this option to close shutter " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "when card have problem " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "with" & _
                " USB connection")
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable.UseVisualStyleBackColor = True
        '
        'Def_CloseShutter_Automatically_Time_In_Hours_Enable
        '
        Me.Def_CloseShutter_Automatically_Time_In_Hours_Enable.AutoSize = True
        Me.Def_CloseShutter_Automatically_Time_In_Hours_Enable.Location = New System.Drawing.Point(6, 326)
        Me.Def_CloseShutter_Automatically_Time_In_Hours_Enable.Name = "Def_CloseShutter_Automatically_Time_In_Hours_Enable"
        Me.Def_CloseShutter_Automatically_Time_In_Hours_Enable.Size = New System.Drawing.Size(134, 30)
        Me.Def_CloseShutter_Automatically_Time_In_Hours_Enable.TabIndex = 81
        Me.Def_CloseShutter_Automatically_Time_In_Hours_Enable.Text = "Shutter opened longer " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "then "
        Me.Def_CloseShutter_Automatically_Time_In_Hours_Enable.UseVisualStyleBackColor = True
        '
        'Def_CloseShutter_Automatically_On_Time_Enable
        '
        Me.Def_CloseShutter_Automatically_On_Time_Enable.AutoSize = True
        Me.Def_CloseShutter_Automatically_On_Time_Enable.Location = New System.Drawing.Point(6, 307)
        Me.Def_CloseShutter_Automatically_On_Time_Enable.Name = "Def_CloseShutter_Automatically_On_Time_Enable"
        Me.Def_CloseShutter_Automatically_On_Time_Enable.Size = New System.Drawing.Size(65, 17)
        Me.Def_CloseShutter_Automatically_On_Time_Enable.TabIndex = 81
        Me.Def_CloseShutter_Automatically_On_Time_Enable.Text = "On time:"
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_On_Time_Enable, "Set this option if you need close shutter on selected time")
        Me.Def_CloseShutter_Automatically_On_Time_Enable.UseVisualStyleBackColor = True
        '
        'Def_CloseShutter_Automatically_Time_In_Hours_HH
        '
        Me.Def_CloseShutter_Automatically_Time_In_Hours_HH.Location = New System.Drawing.Point(150, 334)
        Me.Def_CloseShutter_Automatically_Time_In_Hours_HH.Name = "Def_CloseShutter_Automatically_Time_In_Hours_HH"
        Me.Def_CloseShutter_Automatically_Time_In_Hours_HH.Size = New System.Drawing.Size(49, 20)
        Me.Def_CloseShutter_Automatically_Time_In_Hours_HH.TabIndex = 80
        Me.Def_CloseShutter_Automatically_Time_In_Hours_HH.Text = "00:00:00"
        Me.Def_CloseShutter_Automatically_Time_In_Hours_HH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_On_Time_HH_MM
        '
        Me.Def_CloseShutter_Automatically_On_Time_HH_MM.Location = New System.Drawing.Point(150, 307)
        Me.Def_CloseShutter_Automatically_On_Time_HH_MM.Name = "Def_CloseShutter_Automatically_On_Time_HH_MM"
        Me.Def_CloseShutter_Automatically_On_Time_HH_MM.Size = New System.Drawing.Size(50, 20)
        Me.Def_CloseShutter_Automatically_On_Time_HH_MM.TabIndex = 80
        Me.Def_CloseShutter_Automatically_On_Time_HH_MM.Text = "00:00:00"
        Me.Def_CloseShutter_Automatically_On_Time_HH_MM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_On_Time_HH_MM, "Enter hours and minutes (hh:mm) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for automatically shutter close " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "at" & _
                " selected time")
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label150.Location = New System.Drawing.Point(228, 282)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(24, 13)
        Me.Label150.TabIndex = 79
        Me.Label150.Text = "clk"
        '
        'Label243
        '
        Me.Label243.AutoSize = True
        Me.Label243.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label243.Location = New System.Drawing.Point(228, 255)
        Me.Label243.Name = "Label243"
        Me.Label243.Size = New System.Drawing.Size(24, 13)
        Me.Label243.TabIndex = 79
        Me.Label243.Text = "clk"
        '
        'Label242
        '
        Me.Label242.AutoSize = True
        Me.Label242.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label242.Location = New System.Drawing.Point(228, 228)
        Me.Label242.Name = "Label242"
        Me.Label242.Size = New System.Drawing.Size(24, 13)
        Me.Label242.TabIndex = 79
        Me.Label242.Text = "clk"
        '
        'Label241
        '
        Me.Label241.AutoSize = True
        Me.Label241.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label241.Location = New System.Drawing.Point(228, 190)
        Me.Label241.Name = "Label241"
        Me.Label241.Size = New System.Drawing.Size(24, 13)
        Me.Label241.TabIndex = 79
        Me.Label241.Text = "clk"
        '
        'Label239
        '
        Me.Label239.AutoSize = True
        Me.Label239.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label239.Location = New System.Drawing.Point(228, 164)
        Me.Label239.Name = "Label239"
        Me.Label239.Size = New System.Drawing.Size(24, 13)
        Me.Label239.TabIndex = 79
        Me.Label239.Text = "clk"
        '
        'Label237
        '
        Me.Label237.AutoSize = True
        Me.Label237.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label237.Location = New System.Drawing.Point(228, 138)
        Me.Label237.Name = "Label237"
        Me.Label237.Size = New System.Drawing.Size(24, 13)
        Me.Label237.TabIndex = 79
        Me.Label237.Text = "clk"
        '
        'Label235
        '
        Me.Label235.AutoSize = True
        Me.Label235.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label235.Location = New System.Drawing.Point(228, 112)
        Me.Label235.Name = "Label235"
        Me.Label235.Size = New System.Drawing.Size(24, 13)
        Me.Label235.TabIndex = 79
        Me.Label235.Text = "clk"
        '
        'Label233
        '
        Me.Label233.AutoSize = True
        Me.Label233.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label233.Location = New System.Drawing.Point(228, 86)
        Me.Label233.Name = "Label233"
        Me.Label233.Size = New System.Drawing.Size(24, 13)
        Me.Label233.TabIndex = 79
        Me.Label233.Text = "clk"
        '
        'Label231
        '
        Me.Label231.AutoSize = True
        Me.Label231.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label231.Location = New System.Drawing.Point(228, 60)
        Me.Label231.Name = "Label231"
        Me.Label231.Size = New System.Drawing.Size(24, 13)
        Me.Label231.TabIndex = 79
        Me.Label231.Text = "clk"
        '
        'Label229
        '
        Me.Label229.AutoSize = True
        Me.Label229.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label229.Location = New System.Drawing.Point(228, 34)
        Me.Label229.Name = "Label229"
        Me.Label229.Size = New System.Drawing.Size(24, 13)
        Me.Label229.TabIndex = 79
        Me.Label229.Text = "clk"
        '
        'Label240
        '
        Me.Label240.AutoSize = True
        Me.Label240.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label240.Location = New System.Drawing.Point(176, 190)
        Me.Label240.Name = "Label240"
        Me.Label240.Size = New System.Drawing.Size(13, 13)
        Me.Label240.TabIndex = 79
        Me.Label240.Text = "s"
        '
        'Label238
        '
        Me.Label238.AutoSize = True
        Me.Label238.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label238.Location = New System.Drawing.Point(176, 164)
        Me.Label238.Name = "Label238"
        Me.Label238.Size = New System.Drawing.Size(13, 13)
        Me.Label238.TabIndex = 79
        Me.Label238.Text = "s"
        '
        'Label236
        '
        Me.Label236.AutoSize = True
        Me.Label236.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label236.Location = New System.Drawing.Point(176, 138)
        Me.Label236.Name = "Label236"
        Me.Label236.Size = New System.Drawing.Size(13, 13)
        Me.Label236.TabIndex = 79
        Me.Label236.Text = "s"
        '
        'Label234
        '
        Me.Label234.AutoSize = True
        Me.Label234.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label234.Location = New System.Drawing.Point(176, 112)
        Me.Label234.Name = "Label234"
        Me.Label234.Size = New System.Drawing.Size(13, 13)
        Me.Label234.TabIndex = 79
        Me.Label234.Text = "s"
        '
        'Label232
        '
        Me.Label232.AutoSize = True
        Me.Label232.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label232.Location = New System.Drawing.Point(176, 86)
        Me.Label232.Name = "Label232"
        Me.Label232.Size = New System.Drawing.Size(13, 13)
        Me.Label232.TabIndex = 79
        Me.Label232.Text = "s"
        '
        'Label230
        '
        Me.Label230.AutoSize = True
        Me.Label230.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label230.Location = New System.Drawing.Point(176, 60)
        Me.Label230.Name = "Label230"
        Me.Label230.Size = New System.Drawing.Size(13, 13)
        Me.Label230.TabIndex = 79
        Me.Label230.Text = "s"
        '
        'Label228
        '
        Me.Label228.AutoSize = True
        Me.Label228.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label228.Location = New System.Drawing.Point(176, 34)
        Me.Label228.Name = "Label228"
        Me.Label228.Size = New System.Drawing.Size(13, 13)
        Me.Label228.TabIndex = 79
        Me.Label228.Text = "s"
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label170.Location = New System.Drawing.Point(180, 228)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(13, 13)
        Me.Label170.TabIndex = 79
        Me.Label170.Text = "s"
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label146.Location = New System.Drawing.Point(180, 282)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(13, 13)
        Me.Label146.TabIndex = 79
        Me.Label146.Text = "s"
        '
        'Label205
        '
        Me.Label205.AutoSize = True
        Me.Label205.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label205.Location = New System.Drawing.Point(180, 253)
        Me.Label205.Name = "Label205"
        Me.Label205.Size = New System.Drawing.Size(13, 13)
        Me.Label205.TabIndex = 79
        Me.Label205.Text = "s"
        '
        'Label213
        '
        Me.Label213.AutoSize = True
        Me.Label213.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label213.Location = New System.Drawing.Point(205, 336)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(59, 13)
        Me.Label213.TabIndex = 79
        Me.Label213.Text = "hh:mm:ss"
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label171.Location = New System.Drawing.Point(205, 310)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(59, 13)
        Me.Label171.TabIndex = 79
        Me.Label171.Text = "hh:mm:ss"
        '
        'Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable
        '
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable.AutoSize = True
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable.Location = New System.Drawing.Point(6, 32)
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable.Name = "Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable"
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable.Size = New System.Drawing.Size(89, 17)
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable.TabIndex = 79
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable.Text = "Cloud Sensor"
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable, "Select option to close shutter on Cloud Sensor ")
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable.UseVisualStyleBackColor = True
        '
        'Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable
        '
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable.AutoSize = True
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable.Location = New System.Drawing.Point(6, 57)
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable.Name = "Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable"
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable.Size = New System.Drawing.Size(84, 17)
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable.TabIndex = 78
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable.Text = "Rain Sensor"
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable, "Select option to close shutter on Rain Sensor")
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable.UseVisualStyleBackColor = True
        '
        'Def_CloseShutter_Automatically_Bad_Weather_Enable
        '
        Me.Def_CloseShutter_Automatically_Bad_Weather_Enable.AutoSize = True
        Me.Def_CloseShutter_Automatically_Bad_Weather_Enable.Location = New System.Drawing.Point(6, 225)
        Me.Def_CloseShutter_Automatically_Bad_Weather_Enable.Name = "Def_CloseShutter_Automatically_Bad_Weather_Enable"
        Me.Def_CloseShutter_Automatically_Bad_Weather_Enable.Size = New System.Drawing.Size(89, 17)
        Me.Def_CloseShutter_Automatically_Bad_Weather_Enable.TabIndex = 78
        Me.Def_CloseShutter_Automatically_Bad_Weather_Enable.Text = "Bad Weather"
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_Bad_Weather_Enable, "Select this option to close shutter " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "on bad weather signal " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from weather s" & _
                "tation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(rain, clouds, too hi wind speed)")
        Me.Def_CloseShutter_Automatically_Bad_Weather_Enable.UseVisualStyleBackColor = True
        '
        'Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_CMax
        '
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_CMax.Location = New System.Drawing.Point(194, 278)
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_CMax.Name = "Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_CMax"
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_CMax.Size = New System.Drawing.Size(28, 20)
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_CMax.TabIndex = 77
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_CMax.Text = "1"
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_CMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Enable
        '
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Enable.AutoSize = True
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Enable.Location = New System.Drawing.Point(6, 253)
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Enable.Name = "Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Enable"
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Enable.Size = New System.Drawing.Size(140, 17)
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Enable.TabIndex = 0
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Enable.Text = "Lost internet connection"
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Enable, "Check this option for close shutter on lost internet connection from sites listed" & _
                " below")
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Enable.UseVisualStyleBackColor = True
        '
        'Def_CloseShutter_Automatically_On_Lost_Internet_Connection_CMax
        '
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_CMax.Location = New System.Drawing.Point(194, 251)
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_CMax.Name = "Def_CloseShutter_Automatically_On_Lost_Internet_Connection_CMax"
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_CMax.Size = New System.Drawing.Size(28, 20)
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_CMax.TabIndex = 77
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_CMax.Text = "1"
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_CMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Bad_Weather_CMax
        '
        Me.Def_CloseShutter_Automatically_Bad_Weather_CMax.Location = New System.Drawing.Point(194, 224)
        Me.Def_CloseShutter_Automatically_Bad_Weather_CMax.Name = "Def_CloseShutter_Automatically_Bad_Weather_CMax"
        Me.Def_CloseShutter_Automatically_Bad_Weather_CMax.Size = New System.Drawing.Size(28, 20)
        Me.Def_CloseShutter_Automatically_Bad_Weather_CMax.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Bad_Weather_CMax.Text = "1"
        Me.Def_CloseShutter_Automatically_Bad_Weather_CMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Card_PCLink_Sensor_CMax
        '
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_CMax.Location = New System.Drawing.Point(194, 186)
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_CMax.Name = "Def_CloseShutter_Automatically_Card_PCLink_Sensor_CMax"
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_CMax.Size = New System.Drawing.Size(28, 20)
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_CMax.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_CMax.Text = "1"
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_CMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Card_PCLink_Sensor_Period
        '
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Period.Location = New System.Drawing.Point(150, 186)
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Period.Name = "Def_CloseShutter_Automatically_Card_PCLink_Sensor_Period"
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Period.Size = New System.Drawing.Size(24, 20)
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Period.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Period.Text = "60"
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Period.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_CMax
        '
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_CMax.Location = New System.Drawing.Point(194, 160)
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_CMax.Name = "Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_CMax"
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_CMax.Size = New System.Drawing.Size(28, 20)
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_CMax.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_CMax.Text = "1"
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_CMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Period
        '
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Period.Location = New System.Drawing.Point(150, 160)
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Period.Name = "Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Period"
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Period.Size = New System.Drawing.Size(24, 20)
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Period.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Period.Text = "60"
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Period.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_CMax
        '
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_CMax.Location = New System.Drawing.Point(194, 134)
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_CMax.Name = "Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_CMax"
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_CMax.Size = New System.Drawing.Size(28, 20)
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_CMax.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_CMax.Text = "1"
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_CMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Period
        '
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Period.Location = New System.Drawing.Point(150, 134)
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Period.Name = "Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Period"
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Period.Size = New System.Drawing.Size(24, 20)
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Period.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Period.Text = "60"
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Period.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Card_NoPower_Sensor_CMax
        '
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_CMax.Location = New System.Drawing.Point(194, 108)
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_CMax.Name = "Def_CloseShutter_Automatically_Card_NoPower_Sensor_CMax"
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_CMax.Size = New System.Drawing.Size(28, 20)
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_CMax.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_CMax.Text = "1"
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_CMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Card_NoPower_Sensor_Period
        '
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Period.Location = New System.Drawing.Point(150, 108)
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Period.Name = "Def_CloseShutter_Automatically_Card_NoPower_Sensor_Period"
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Period.Size = New System.Drawing.Size(24, 20)
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Period.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Period.Text = "60"
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Period.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Card_FreeInput_Sensor_CMax
        '
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_CMax.Location = New System.Drawing.Point(194, 82)
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_CMax.Name = "Def_CloseShutter_Automatically_Card_FreeInput_Sensor_CMax"
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_CMax.Size = New System.Drawing.Size(28, 20)
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_CMax.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_CMax.Text = "1"
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_CMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Period
        '
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Period.Location = New System.Drawing.Point(150, 82)
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Period.Name = "Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Period"
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Period.Size = New System.Drawing.Size(24, 20)
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Period.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Period.Text = "60"
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Period.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Card_Rain_Sensor_CMax
        '
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_CMax.Location = New System.Drawing.Point(194, 56)
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_CMax.Name = "Def_CloseShutter_Automatically_Card_Rain_Sensor_CMax"
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_CMax.Size = New System.Drawing.Size(28, 20)
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_CMax.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_CMax.Text = "1"
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_CMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Card_Rain_Sensor_Period
        '
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Period.Location = New System.Drawing.Point(150, 56)
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Period.Name = "Def_CloseShutter_Automatically_Card_Rain_Sensor_Period"
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Period.Size = New System.Drawing.Size(24, 20)
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Period.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Period.Text = "60"
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Period.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Card_Cloud_Sensor_CMax
        '
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_CMax.Location = New System.Drawing.Point(194, 30)
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_CMax.Name = "Def_CloseShutter_Automatically_Card_Cloud_Sensor_CMax"
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_CMax.Size = New System.Drawing.Size(28, 20)
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_CMax.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_CMax.Text = "1"
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_CMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_CMax, "Max counter for sensor activate")
        '
        'Def_CloseShutter_Automatically_Card_Cloud_Sensor_Period
        '
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Period.Location = New System.Drawing.Point(150, 30)
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Period.Name = "Def_CloseShutter_Automatically_Card_Cloud_Sensor_Period"
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Period.Size = New System.Drawing.Size(24, 20)
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Period.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Period.Text = "60"
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Period.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Period, "Period in seconds")
        '
        'Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Period
        '
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Period.Location = New System.Drawing.Point(150, 278)
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Period.Name = "Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Period"
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Period.Size = New System.Drawing.Size(24, 20)
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Period.TabIndex = 77
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Period.Text = "60"
        Me.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Period.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_Bad_Weather_Period
        '
        Me.Def_CloseShutter_Automatically_Bad_Weather_Period.Location = New System.Drawing.Point(150, 224)
        Me.Def_CloseShutter_Automatically_Bad_Weather_Period.Name = "Def_CloseShutter_Automatically_Bad_Weather_Period"
        Me.Def_CloseShutter_Automatically_Bad_Weather_Period.Size = New System.Drawing.Size(24, 20)
        Me.Def_CloseShutter_Automatically_Bad_Weather_Period.TabIndex = 77
        Me.Def_CloseShutter_Automatically_Bad_Weather_Period.Text = "60"
        Me.Def_CloseShutter_Automatically_Bad_Weather_Period.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Period
        '
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Period.Location = New System.Drawing.Point(150, 250)
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Period.Name = "Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Period"
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Period.Size = New System.Drawing.Size(24, 20)
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Period.TabIndex = 77
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Period.Text = "60"
        Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Period.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Period, "Time period for checking internet connections lost")
        '
        'Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable
        '
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable.AutoSize = True
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable.Location = New System.Drawing.Point(6, 163)
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable.Name = "Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable"
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable.Size = New System.Drawing.Size(119, 17)
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable.TabIndex = 78
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable.Text = "Low Shutter Battery"
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable, "Select this option to close shutter on Low Shutter Battery Treshold")
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable.UseVisualStyleBackColor = True
        '
        'Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable
        '
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable.AutoSize = True
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable.Location = New System.Drawing.Point(6, 137)
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable.Name = "Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable"
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable.Size = New System.Drawing.Size(113, 17)
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable.TabIndex = 78
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable.Text = "Low Dome Battery"
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable, "Select this option to close shutter on Low Dome Battery Treshold")
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable.UseVisualStyleBackColor = True
        '
        'Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable
        '
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable.AutoSize = True
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable.Location = New System.Drawing.Point(6, 110)
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable.Name = "Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable"
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable.Size = New System.Drawing.Size(73, 17)
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable.TabIndex = 78
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable.Text = "No Power"
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable, "Select option to close shutter on No Power Input ")
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable.UseVisualStyleBackColor = True
        '
        'Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable
        '
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable.AutoSize = True
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable.Location = New System.Drawing.Point(6, 84)
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable.Name = "Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable"
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable.Size = New System.Drawing.Size(74, 17)
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable.TabIndex = 78
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable.Text = "Free Input"
        Me.ToolTip1.SetToolTip(Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable, "Select option to close shutter on Free Input ")
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable.UseVisualStyleBackColor = True
        '
        'ConfigTabs
        '
        Me.ConfigTabs.Controls.Add(Me.CardConfiguration)
        Me.ConfigTabs.Controls.Add(Me.Dome)
        Me.ConfigTabs.Controls.Add(Me.Shutter)
        Me.ConfigTabs.Controls.Add(Me.Telescope)
        Me.ConfigTabs.Controls.Add(Me.Program)
        Me.ConfigTabs.Controls.Add(Me.DomeHeat)
        Me.ConfigTabs.Controls.Add(Me.Weather)
        Me.ConfigTabs.Controls.Add(Me.Relays)
        Me.ConfigTabs.Controls.Add(Me.Sensors)
        Me.ConfigTabs.Controls.Add(Me.WWW)
        Me.ConfigTabs.Controls.Add(Me.Daily)
        Me.HelpProvider1.SetHelpKeyword(Me.ConfigTabs, "450")
        Me.HelpProvider1.SetHelpNavigator(Me.ConfigTabs, System.Windows.Forms.HelpNavigator.TopicId)
        Me.ConfigTabs.Location = New System.Drawing.Point(4, 1)
        Me.ConfigTabs.Name = "ConfigTabs"
        Me.ConfigTabs.SelectedIndex = 0
        Me.HelpProvider1.SetShowHelp(Me.ConfigTabs, True)
        Me.ConfigTabs.Size = New System.Drawing.Size(430, 487)
        Me.ConfigTabs.TabIndex = 68
        Me.ConfigTabs.TabStop = False
        '
        'CardConfiguration
        '
        Me.CardConfiguration.Controls.Add(Me.GroupBox5)
        Me.CardConfiguration.Controls.Add(Me.GroupBox15)
        Me.CardConfiguration.Controls.Add(Me.GroupBox3)
        Me.CardConfiguration.Controls.Add(Me.GroupBox_ProgramFlow)
        Me.CardConfiguration.Location = New System.Drawing.Point(4, 22)
        Me.CardConfiguration.Name = "CardConfiguration"
        Me.CardConfiguration.Size = New System.Drawing.Size(422, 461)
        Me.CardConfiguration.TabIndex = 6
        Me.CardConfiguration.Text = "Card"
        Me.CardConfiguration.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Def_Shutter_Open_Only_If_No_Bad_Weather)
        Me.GroupBox5.Controls.Add(Me.Def_Shutter_Open_Only_If_No_Cloud_Sensor)
        Me.GroupBox5.Controls.Add(Me.Def_Shutter_Open_Only_If_No_Rain_Sensor)
        Me.GroupBox5.Controls.Add(Me.Def_Shutter_Open_Only_If_Telescope_is_Parked)
        Me.GroupBox5.Location = New System.Drawing.Point(259, 227)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(156, 183)
        Me.GroupBox5.TabIndex = 82
    End Sub

End Class
