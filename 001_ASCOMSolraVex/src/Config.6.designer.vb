Partial Class Config
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        '
        'Def_Temp_Out_Active_If_Biger_Lower
        '
        Me.Def_Temp_Out_Active_If_Biger_Lower.Name = "Def_Temp_Out_Active_If_Biger_Lower"
        Me.Def_Temp_Out_Active_If_Biger_Lower.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_Out_Active_If_Biger_Lower.TabIndex = 10
        Me.Def_Temp_Out_Active_If_Biger_Lower.Text = "None"
        '
        'Def_Temp_In_Active_If_Biger_Lower
        '
        Me.Def_Temp_In_Active_If_Biger_Lower.FormattingEnabled = True
        Me.Def_Temp_In_Active_If_Biger_Lower.Items.AddRange(New Object() {"None", "Biger", "Lower"})
        Me.Def_Temp_In_Active_If_Biger_Lower.Location = New System.Drawing.Point(270, 61)
        Me.Def_Temp_In_Active_If_Biger_Lower.Name = "Def_Temp_In_Active_If_Biger_Lower"
        Me.Def_Temp_In_Active_If_Biger_Lower.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_In_Active_If_Biger_Lower.TabIndex = 10
        Me.Def_Temp_In_Active_If_Biger_Lower.Text = "None"
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.Location = New System.Drawing.Point(87, 31)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(54, 13)
        Me.Label176.TabIndex = 9
        Me.Label176.Text = "Treshhold"
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Location = New System.Drawing.Point(363, 31)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(35, 13)
        Me.Label162.TabIndex = 8
        Me.Label162.Text = "Offset"
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.Location = New System.Drawing.Point(326, 31)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(28, 13)
        Me.Label194.TabIndex = 8
        Me.Label194.Text = "Hist."
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.Location = New System.Drawing.Point(267, 31)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(34, 13)
        Me.Label193.TabIndex = 8
        Me.Label193.Text = "Mode"
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.Location = New System.Drawing.Point(207, 31)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(40, 13)
        Me.Label174.TabIndex = 8
        Me.Label174.Text = "Relay2"
        '
        'Label175
        '
        Me.Label175.AutoSize = True
        Me.Label175.Location = New System.Drawing.Point(148, 14)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(76, 13)
        Me.Label175.TabIndex = 8
        Me.Label175.Text = "Activate Relay"
        '
        'Label173
        '
        Me.Label173.AutoSize = True
        Me.Label173.Location = New System.Drawing.Point(147, 31)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(40, 13)
        Me.Label173.TabIndex = 8
        Me.Label173.Text = "Relay1"
        '
        'Def_Temp_CloudSensor_Treshold
        '
        Me.Def_Temp_CloudSensor_Treshold.Location = New System.Drawing.Point(113, 195)
        Me.Def_Temp_CloudSensor_Treshold.Mask = "###"
        Me.Def_Temp_CloudSensor_Treshold.Name = "Def_Temp_CloudSensor_Treshold"
        Me.Def_Temp_CloudSensor_Treshold.Size = New System.Drawing.Size(31, 20)
        Me.Def_Temp_CloudSensor_Treshold.TabIndex = 7
        Me.Def_Temp_CloudSensor_Treshold.Text = "3"
        '
        'Def_Temp_Weather_Out_Treshold
        '
        Me.Def_Temp_Weather_Out_Treshold.Location = New System.Drawing.Point(113, 168)
        Me.Def_Temp_Weather_Out_Treshold.Mask = "###"
        Me.Def_Temp_Weather_Out_Treshold.Name = "Def_Temp_Weather_Out_Treshold"
        Me.Def_Temp_Weather_Out_Treshold.Size = New System.Drawing.Size(31, 20)
        Me.Def_Temp_Weather_Out_Treshold.TabIndex = 7
        Me.Def_Temp_Weather_Out_Treshold.Text = "3"
        '
        'Def_Temp_Weather_In_Treshold
        '
        Me.Def_Temp_Weather_In_Treshold.Location = New System.Drawing.Point(113, 142)
        Me.Def_Temp_Weather_In_Treshold.Mask = "###"
        Me.Def_Temp_Weather_In_Treshold.Name = "Def_Temp_Weather_In_Treshold"
        Me.Def_Temp_Weather_In_Treshold.Size = New System.Drawing.Size(31, 20)
        Me.Def_Temp_Weather_In_Treshold.TabIndex = 7
        Me.Def_Temp_Weather_In_Treshold.Text = "3"
        '
        'Def_Temp_Hum_Treshold
        '
        Me.Def_Temp_Hum_Treshold.Location = New System.Drawing.Point(113, 114)
        Me.Def_Temp_Hum_Treshold.Mask = "###"
        Me.Def_Temp_Hum_Treshold.Name = "Def_Temp_Hum_Treshold"
        Me.Def_Temp_Hum_Treshold.Size = New System.Drawing.Size(31, 20)
        Me.Def_Temp_Hum_Treshold.TabIndex = 7
        Me.Def_Temp_Hum_Treshold.Text = "3"
        '
        'Label179
        '
        Me.Label179.AutoSize = True
        Me.Label179.Location = New System.Drawing.Point(6, 200)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(100, 13)
        Me.Label179.TabIndex = 5
        Me.Label179.Text = "Temp. CloudSensor"
        '
        'Label178
        '
        Me.Label178.AutoSize = True
        Me.Label178.Location = New System.Drawing.Point(6, 172)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(101, 13)
        Me.Label178.TabIndex = 5
        Me.Label178.Text = "Temp. Weather Out"
        '
        'Def_Temp_Out_Treshold
        '
        Me.Def_Temp_Out_Treshold.Location = New System.Drawing.Point(113, 88)
        Me.Def_Temp_Out_Treshold.Mask = "###"
        Me.Def_Temp_Out_Treshold.Name = "Def_Temp_Out_Treshold"
        Me.Def_Temp_Out_Treshold.Size = New System.Drawing.Size(31, 20)
        Me.Def_Temp_Out_Treshold.TabIndex = 7
        Me.Def_Temp_Out_Treshold.Text = "3"
        Me.ToolTip1.SetToolTip(Me.Def_Temp_Out_Treshold, "The minimal environmental temperature, by which selected relay turned on")
        '
        'Label177
        '
        Me.Label177.AutoSize = True
        Me.Label177.Location = New System.Drawing.Point(6, 146)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(96, 13)
        Me.Label177.TabIndex = 5
        Me.Label177.Text = "Temp. Weather In."
        '
        'Def_Temp_Hum_Hist
        '
        Me.Def_Temp_Hum_Hist.Location = New System.Drawing.Point(330, 113)
        Me.Def_Temp_Hum_Hist.Mask = "###"
        Me.Def_Temp_Hum_Hist.Name = "Def_Temp_Hum_Hist"
        Me.Def_Temp_Hum_Hist.Size = New System.Drawing.Size(31, 20)
        Me.Def_Temp_Hum_Hist.TabIndex = 6
        Me.Def_Temp_Hum_Hist.Text = "0"
        '
        'Def_Temp_Out_Hist
        '
        Me.Def_Temp_Out_Hist.Location = New System.Drawing.Point(329, 87)
        Me.Def_Temp_Out_Hist.Mask = "###"
        Me.Def_Temp_Out_Hist.Name = "Def_Temp_Out_Hist"
        Me.Def_Temp_Out_Hist.Size = New System.Drawing.Size(31, 20)
        Me.Def_Temp_Out_Hist.TabIndex = 6
        Me.Def_Temp_Out_Hist.Text = "0"
        '
        'Def_Temp_In_Hist
        '
        Me.Def_Temp_In_Hist.Location = New System.Drawing.Point(329, 61)
        Me.Def_Temp_In_Hist.Mask = "###"
        Me.Def_Temp_In_Hist.Name = "Def_Temp_In_Hist"
        Me.Def_Temp_In_Hist.Size = New System.Drawing.Size(31, 20)
        Me.Def_Temp_In_Hist.TabIndex = 6
        Me.Def_Temp_In_Hist.Text = "0"
        '
        'Def_Temp_In_Treshold
        '
        Me.Def_Temp_In_Treshold.Location = New System.Drawing.Point(113, 61)
        Me.Def_Temp_In_Treshold.Mask = "###"
        Me.Def_Temp_In_Treshold.Name = "Def_Temp_In_Treshold"
        Me.Def_Temp_In_Treshold.Size = New System.Drawing.Size(31, 20)
        Me.Def_Temp_In_Treshold.TabIndex = 6
        Me.Def_Temp_In_Treshold.Text = "3"
        Me.ToolTip1.SetToolTip(Me.Def_Temp_In_Treshold, "The minimal environmental temperature, by which selected relay turned on")
        '
        'Label172
        '
        Me.Label172.AutoSize = True
        Me.Label172.Location = New System.Drawing.Point(6, 122)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(90, 13)
        Me.Label172.TabIndex = 5
        Me.Label172.Text = "Temp. Card Hum."
        '
        'Def_Temp_CloudSensor_ActiveRelay2
        '
        Me.Def_Temp_CloudSensor_ActiveRelay2.FormattingEnabled = True
        Me.Def_Temp_CloudSensor_ActiveRelay2.Items.AddRange(New Object() {"none", "CCD", "Light", "Fan", "Rel1", "Rel2", "Rel3", "Rel4", "Rel_Shutter_1_Open", "Rel_Shutter_1_Close", "Rel_Shutter_2_Open", "Rel_Shutter_2_Close"})
        Me.Def_Temp_CloudSensor_ActiveRelay2.Location = New System.Drawing.Point(210, 194)
        Me.Def_Temp_CloudSensor_ActiveRelay2.Name = "Def_Temp_CloudSensor_ActiveRelay2"
        Me.Def_Temp_CloudSensor_ActiveRelay2.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_CloudSensor_ActiveRelay2.TabIndex = 3
        Me.Def_Temp_CloudSensor_ActiveRelay2.Text = "none"
        '
        'Def_Temp_Weather_Out_ActiveRelay2
        '
        Me.Def_Temp_Weather_Out_ActiveRelay2.FormattingEnabled = True
        Me.Def_Temp_Weather_Out_ActiveRelay2.Items.AddRange(New Object() {"none", "CCD", "Light", "Fan", "Rel1", "Rel2", "Rel3", "Rel4", "Rel_Shutter_1_Open", "Rel_Shutter_1_Close", "Rel_Shutter_2_Open", "Rel_Shutter_2_Close"})
        Me.Def_Temp_Weather_Out_ActiveRelay2.Location = New System.Drawing.Point(210, 167)
        Me.Def_Temp_Weather_Out_ActiveRelay2.Name = "Def_Temp_Weather_Out_ActiveRelay2"
        Me.Def_Temp_Weather_Out_ActiveRelay2.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_Weather_Out_ActiveRelay2.TabIndex = 3
        Me.Def_Temp_Weather_Out_ActiveRelay2.Text = "none"
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Location = New System.Drawing.Point(6, 92)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(82, 13)
        Me.Label161.TabIndex = 5
        Me.Label161.Text = "Temp. Card Out"
        '
        'Def_Temp_Weather_In_ActiveRelay2
        '
        Me.Def_Temp_Weather_In_ActiveRelay2.FormattingEnabled = True
        Me.Def_Temp_Weather_In_ActiveRelay2.Items.AddRange(New Object() {"none", "CCD", "Light", "Fan", "Rel1", "Rel2", "Rel3", "Rel4", "Rel_Shutter_1_Open", "Rel_Shutter_1_Close", "Rel_Shutter_2_Open", "Rel_Shutter_2_Close"})
        Me.Def_Temp_Weather_In_ActiveRelay2.Location = New System.Drawing.Point(210, 141)
        Me.Def_Temp_Weather_In_ActiveRelay2.Name = "Def_Temp_Weather_In_ActiveRelay2"
        Me.Def_Temp_Weather_In_ActiveRelay2.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_Weather_In_ActiveRelay2.TabIndex = 3
        Me.Def_Temp_Weather_In_ActiveRelay2.Text = "none"
        '
        'Def_Temp_CloudSensor_ActiveRelay1
        '
        Me.Def_Temp_CloudSensor_ActiveRelay1.FormattingEnabled = True
        Me.Def_Temp_CloudSensor_ActiveRelay1.Items.AddRange(New Object() {"none", "CCD", "Light", "Fan", "Rel1", "Rel2", "Rel3", "Rel4", "Rel_Shutter_1_Open", "Rel_Shutter_1_Close", "Rel_Shutter_2_Open", "Rel_Shutter_2_Close"})
        Me.Def_Temp_CloudSensor_ActiveRelay1.Location = New System.Drawing.Point(150, 194)
        Me.Def_Temp_CloudSensor_ActiveRelay1.Name = "Def_Temp_CloudSensor_ActiveRelay1"
        Me.Def_Temp_CloudSensor_ActiveRelay1.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_CloudSensor_ActiveRelay1.TabIndex = 3
        Me.Def_Temp_CloudSensor_ActiveRelay1.Text = "none"
        '
        'Def_Temp_Weather_Out_ActiveRelay1
        '
        Me.Def_Temp_Weather_Out_ActiveRelay1.FormattingEnabled = True
        Me.Def_Temp_Weather_Out_ActiveRelay1.Items.AddRange(New Object() {"none", "CCD", "Light", "Fan", "Rel1", "Rel2", "Rel3", "Rel4", "Rel_Shutter_1_Open", "Rel_Shutter_1_Close", "Rel_Shutter_2_Open", "Rel_Shutter_2_Close"})
        Me.Def_Temp_Weather_Out_ActiveRelay1.Location = New System.Drawing.Point(150, 167)
        Me.Def_Temp_Weather_Out_ActiveRelay1.Name = "Def_Temp_Weather_Out_ActiveRelay1"
        Me.Def_Temp_Weather_Out_ActiveRelay1.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_Weather_Out_ActiveRelay1.TabIndex = 3
        Me.Def_Temp_Weather_Out_ActiveRelay1.Text = "none"
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(6, 64)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(77, 13)
        Me.Label160.TabIndex = 4
        Me.Label160.Text = "Temp. Card In."
        '
        'Def_Temp_Weather_In_ActiveRelay1
        '
        Me.Def_Temp_Weather_In_ActiveRelay1.FormattingEnabled = True
        Me.Def_Temp_Weather_In_ActiveRelay1.Items.AddRange(New Object() {"none", "CCD", "Light", "Fan", "Rel1", "Rel2", "Rel3", "Rel4", "Rel_Shutter_1_Open", "Rel_Shutter_1_Close", "Rel_Shutter_2_Open", "Rel_Shutter_2_Close"})
        Me.Def_Temp_Weather_In_ActiveRelay1.Location = New System.Drawing.Point(150, 141)
        Me.Def_Temp_Weather_In_ActiveRelay1.Name = "Def_Temp_Weather_In_ActiveRelay1"
        Me.Def_Temp_Weather_In_ActiveRelay1.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_Weather_In_ActiveRelay1.TabIndex = 3
        Me.Def_Temp_Weather_In_ActiveRelay1.Text = "none"
        '
        'Def_Temp_Hum_ActiveRelay2
        '
        Me.Def_Temp_Hum_ActiveRelay2.FormattingEnabled = True
        Me.Def_Temp_Hum_ActiveRelay2.Items.AddRange(New Object() {"none", "CCD", "Light", "Fan", "Rel1", "Rel2", "Rel3", "Rel4", "Rel_Shutter_1_Open", "Rel_Shutter_1_Close", "Rel_Shutter_2_Open", "Rel_Shutter_2_Close"})
        Me.Def_Temp_Hum_ActiveRelay2.Location = New System.Drawing.Point(210, 113)
        Me.Def_Temp_Hum_ActiveRelay2.Name = "Def_Temp_Hum_ActiveRelay2"
        Me.Def_Temp_Hum_ActiveRelay2.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_Hum_ActiveRelay2.TabIndex = 3
        Me.Def_Temp_Hum_ActiveRelay2.Text = "none"
        '
        'Def_Temp_Hum_ActiveRelay1
        '
        Me.Def_Temp_Hum_ActiveRelay1.FormattingEnabled = True
        Me.Def_Temp_Hum_ActiveRelay1.Items.AddRange(New Object() {"none", "CCD", "Light", "Fan", "Rel1", "Rel2", "Rel3", "Rel4", "Rel_Shutter_1_Open", "Rel_Shutter_1_Close", "Rel_Shutter_2_Open", "Rel_Shutter_2_Close"})
        Me.Def_Temp_Hum_ActiveRelay1.Location = New System.Drawing.Point(150, 113)
        Me.Def_Temp_Hum_ActiveRelay1.Name = "Def_Temp_Hum_ActiveRelay1"
        Me.Def_Temp_Hum_ActiveRelay1.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_Hum_ActiveRelay1.TabIndex = 3
        Me.Def_Temp_Hum_ActiveRelay1.Text = "none"
        '
        'Def_Temp_Out_ActiveRelay2
        '
        Me.Def_Temp_Out_ActiveRelay2.FormattingEnabled = True
        Me.Def_Temp_Out_ActiveRelay2.Items.AddRange(New Object() {"none", "CCD", "Light", "Fan", "Rel1", "Rel2", "Rel3", "Rel4", "Rel_Shutter_1_Open", "Rel_Shutter_1_Close", "Rel_Shutter_2_Open", "Rel_Shutter_2_Close"})
        Me.Def_Temp_Out_ActiveRelay2.Location = New System.Drawing.Point(210, 87)
        Me.Def_Temp_Out_ActiveRelay2.Name = "Def_Temp_Out_ActiveRelay2"
        Me.Def_Temp_Out_ActiveRelay2.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_Out_ActiveRelay2.TabIndex = 3
        Me.Def_Temp_Out_ActiveRelay2.Text = "none"
        '
        'Def_Temp_Out_ActiveRelay1
        '
        Me.Def_Temp_Out_ActiveRelay1.FormattingEnabled = True
        Me.Def_Temp_Out_ActiveRelay1.Items.AddRange(New Object() {"none", "CCD", "Light", "Fan", "Rel1", "Rel2", "Rel3", "Rel4", "Rel_Shutter_1_Open", "Rel_Shutter_1_Close", "Rel_Shutter_2_Open", "Rel_Shutter_2_Close"})
        Me.Def_Temp_Out_ActiveRelay1.Location = New System.Drawing.Point(150, 87)
        Me.Def_Temp_Out_ActiveRelay1.Name = "Def_Temp_Out_ActiveRelay1"
        Me.Def_Temp_Out_ActiveRelay1.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_Out_ActiveRelay1.TabIndex = 3
        Me.Def_Temp_Out_ActiveRelay1.Text = "none"
        Me.ToolTip1.SetToolTip(Me.Def_Temp_Out_ActiveRelay1, "Select relay name, or set this  parameter to ""none"" for disable this function")
        '
        'Def_Temp_In_ActiveRelay2
        '
        Me.Def_Temp_In_ActiveRelay2.FormattingEnabled = True
        Me.Def_Temp_In_ActiveRelay2.Items.AddRange(New Object() {"none", "CCD", "Light", "Fan", "Rel1", "Rel2", "Rel3", "Rel4", "Rel_Shutter_1_Open", "Rel_Shutter_1_Close", "Rel_Shutter_2_Open", "Rel_Shutter_2_Close"})
        Me.Def_Temp_In_ActiveRelay2.Location = New System.Drawing.Point(210, 60)
        Me.Def_Temp_In_ActiveRelay2.Name = "Def_Temp_In_ActiveRelay2"
        Me.Def_Temp_In_ActiveRelay2.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_In_ActiveRelay2.TabIndex = 2
        Me.Def_Temp_In_ActiveRelay2.Text = "none"
        '
        'Def_Temp_In_ActiveRelay1
        '
        Me.Def_Temp_In_ActiveRelay1.FormattingEnabled = True
        Me.Def_Temp_In_ActiveRelay1.Items.AddRange(New Object() {"none", "CCD", "Light", "Fan", "Rel1", "Rel2", "Rel3", "Rel4", "Rel_Shutter_1_Open", "Rel_Shutter_1_Close", "Rel_Shutter_2_Open", "Rel_Shutter_2_Close"})
        Me.Def_Temp_In_ActiveRelay1.Location = New System.Drawing.Point(150, 60)
        Me.Def_Temp_In_ActiveRelay1.Name = "Def_Temp_In_ActiveRelay1"
        Me.Def_Temp_In_ActiveRelay1.Size = New System.Drawing.Size(54, 21)
        Me.Def_Temp_In_ActiveRelay1.TabIndex = 2
        Me.Def_Temp_In_ActiveRelay1.Text = "none"
        Me.ToolTip1.SetToolTip(Me.Def_Temp_In_ActiveRelay1, "Select relay name, or set this  parameter to ""none"" for disable this function")
        '
        'Weather
        '
        Me.Weather.Controls.Add(Me.GroupBox9)
        Me.Weather.Controls.Add(Me.GroupBox1)
        Me.Weather.Controls.Add(Me.GroupBox_WeatherStation)
        Me.Weather.Controls.Add(Me.GroupBox_CloudSensor)
        Me.HelpProvider1.SetHelpKeyword(Me.Weather, "790")
        Me.HelpProvider1.SetHelpNavigator(Me.Weather, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Weather.Location = New System.Drawing.Point(4, 22)
        Me.Weather.Name = "Weather"
        Me.HelpProvider1.SetShowHelp(Me.Weather, True)
        Me.Weather.Size = New System.Drawing.Size(422, 461)
        Me.Weather.TabIndex = 5
        Me.Weather.Text = "Weather"
        Me.Weather.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label100)
        Me.GroupBox9.Controls.Add(Me.Def_WeatherMidWindSpeed)
        Me.GroupBox9.Controls.Add(Me.Def_WeatherHiWindSpeed)
        Me.GroupBox9.Controls.Add(Me.Label98)
        Me.GroupBox9.Controls.Add(Me.Label97)
        Me.GroupBox9.Controls.Add(Me.Def_WeatherScanInterval)
        Me.GroupBox9.Controls.Add(Me.Label96)
        Me.GroupBox9.Location = New System.Drawing.Point(164, 14)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(234, 98)
        Me.GroupBox9.TabIndex = 87
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Bad Weather Sensor"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(201, 68)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(32, 13)
        Me.Label100.TabIndex = 83
        Me.Label100.Text = "km/h"
        '
        'Def_WeatherMidWindSpeed
        '
        Me.Def_WeatherMidWindSpeed.Location = New System.Drawing.Point(108, 65)
        Me.Def_WeatherMidWindSpeed.Mask = "###"
        Me.Def_WeatherMidWindSpeed.Name = "Def_WeatherMidWindSpeed"
        Me.Def_WeatherMidWindSpeed.Size = New System.Drawing.Size(37, 20)
        Me.Def_WeatherMidWindSpeed.TabIndex = 82
        Me.Def_WeatherMidWindSpeed.Text = "5"
        '
        'Def_WeatherHiWindSpeed
        '
        Me.Def_WeatherHiWindSpeed.Location = New System.Drawing.Point(149, 65)
        Me.Def_WeatherHiWindSpeed.Mask = "###"
        Me.Def_WeatherHiWindSpeed.Name = "Def_WeatherHiWindSpeed"
        Me.Def_WeatherHiWindSpeed.Size = New System.Drawing.Size(43, 20)
        Me.Def_WeatherHiWindSpeed.TabIndex = 81
        Me.Def_WeatherHiWindSpeed.Text = "40"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(6, 68)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(96, 13)
        Me.Label98.TabIndex = 79
        Me.Label98.Text = "Lo/Hi Wind Speed"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(201, 24)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(12, 13)
        Me.Label97.TabIndex = 78
        Me.Label97.Text = "s"
        '
        'Def_WeatherScanInterval
        '
        Me.Def_WeatherScanInterval.Location = New System.Drawing.Point(149, 21)
        Me.Def_WeatherScanInterval.Mask = "###"
        Me.Def_WeatherScanInterval.Name = "Def_WeatherScanInterval"
        Me.Def_WeatherScanInterval.Size = New System.Drawing.Size(43, 20)
        Me.Def_WeatherScanInterval.TabIndex = 77
        Me.Def_WeatherScanInterval.Text = "10"
        Me.ToolTip1.SetToolTip(Me.Def_WeatherScanInterval, "Frequency of check wether station")
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(6, 21)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(114, 13)
        Me.Label96.TabIndex = 76
        Me.Label96.Text = "Weather Scan Interval"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Def_Weather_SQM_Type)
        Me.GroupBox1.Controls.Add(Me.Label147)
        Me.GroupBox1.Controls.Add(Me.Def_Weather_SQM_Status_FileName)
        Me.GroupBox1.Controls.Add(Me.Button_Select_SQM_Status_FileName)
        Me.GroupBox1.Controls.Add(Me.Label152)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 339)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(389, 66)
        Me.GroupBox1.TabIndex = 86
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sky Quality Meter"
        '
        'Def_Weather_SQM_Type
        '
        Me.Def_Weather_SQM_Type.FormattingEnabled = True
        Me.Def_Weather_SQM_Type.Items.AddRange(New Object() {"none", "SQM", "SQM Reader 2", "EMA", "ASCOM Observing Condition Hub"})
        Me.Def_Weather_SQM_Type.Location = New System.Drawing.Point(140, 11)
        Me.Def_Weather_SQM_Type.Name = "Def_Weather_SQM_Type"
        Me.Def_Weather_SQM_Type.Size = New System.Drawing.Size(117, 21)
        Me.Def_Weather_SQM_Type.TabIndex = 75
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(9, 16)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(58, 13)
        Me.Label147.TabIndex = 74
        Me.Label147.Text = "SQM Type"
        '
        'Def_Weather_SQM_Status_FileName
        '
        Me.Def_Weather_SQM_Status_FileName.Location = New System.Drawing.Point(139, 39)
        Me.Def_Weather_SQM_Status_FileName.Name = "Def_Weather_SQM_Status_FileName"
        Me.Def_Weather_SQM_Status_FileName.Size = New System.Drawing.Size(225, 20)
        Me.Def_Weather_SQM_Status_FileName.TabIndex = 72
        Me.ToolTip1.SetToolTip(Me.Def_Weather_SQM_Status_FileName, "If empty then dont use SQM")
        '
        'Button_Select_SQM_Status_FileName
        '
        Me.Button_Select_SQM_Status_FileName.BackgroundImage = My.Resources.Resources.ArrowRight
        Me.Button_Select_SQM_Status_FileName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Select_SQM_Status_FileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Select_SQM_Status_FileName.Location = New System.Drawing.Point(366, 41)
        Me.Button_Select_SQM_Status_FileName.Margin = New System.Windows.Forms.Padding(5)
        Me.Button_Select_SQM_Status_FileName.Name = "Button_Select_SQM_Status_FileName"
        Me.Button_Select_SQM_Status_FileName.Size = New System.Drawing.Size(16, 16)
        Me.Button_Select_SQM_Status_FileName.TabIndex = 73
        Me.ToolTip1.SetToolTip(Me.Button_Select_SQM_Status_FileName, "Select Boltwood log directory name")
        Me.Button_Select_SQM_Status_FileName.UseVisualStyleBackColor = True
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Location = New System.Drawing.Point(7, 36)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(93, 26)
        Me.Label152.TabIndex = 71
        Me.Label152.Text = "Sky Quality Meter " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Status File Name"
        '
        'GroupBox_WeatherStation
        '
        Me.GroupBox_WeatherStation.Controls.Add(Me.Def_Weather_CurrentData_FileName)
        Me.GroupBox_WeatherStation.Controls.Add(Me.Label92)
        Me.GroupBox_WeatherStation.Controls.Add(Me.Button_Select_Current_Wether_FileName)
        Me.GroupBox_WeatherStation.Controls.Add(Me.Def_Weather_StationType)
        Me.GroupBox_WeatherStation.Controls.Add(Me.Label93)
        Me.GroupBox_WeatherStation.Location = New System.Drawing.Point(8, 118)
        Me.GroupBox_WeatherStation.Name = "GroupBox_WeatherStation"
        Me.GroupBox_WeatherStation.Size = New System.Drawing.Size(390, 77)
        Me.GroupBox_WeatherStation.TabIndex = 73
        Me.GroupBox_WeatherStation.TabStop = False
        Me.GroupBox_WeatherStation.Text = "Weather Station"
        '
        'Def_Weather_CurrentData_FileName
        '
        Me.Def_Weather_CurrentData_FileName.Location = New System.Drawing.Point(140, 46)
        Me.Def_Weather_CurrentData_FileName.Name = "Def_Weather_CurrentData_FileName"
        Me.Def_Weather_CurrentData_FileName.Size = New System.Drawing.Size(225, 20)
        Me.Def_Weather_CurrentData_FileName.TabIndex = 6
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(7, 43)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(85, 26)
        Me.Label92.TabIndex = 5
        Me.Label92.Text = "Current Weather" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Data File Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Button_Select_Current_Wether_FileName
        '
        Me.Button_Select_Current_Wether_FileName.BackgroundImage = My.Resources.Resources.ArrowRight
        Me.Button_Select_Current_Wether_FileName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Select_Current_Wether_FileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Select_Current_Wether_FileName.Location = New System.Drawing.Point(367, 48)
        Me.Button_Select_Current_Wether_FileName.Margin = New System.Windows.Forms.Padding(5)
        Me.Button_Select_Current_Wether_FileName.Name = "Button_Select_Current_Wether_FileName"
        Me.Button_Select_Current_Wether_FileName.Size = New System.Drawing.Size(16, 16)
        Me.Button_Select_Current_Wether_FileName.TabIndex = 66
        Me.ToolTip1.SetToolTip(Me.Button_Select_Current_Wether_FileName, "Select current weather station data fie name")
        Me.Button_Select_Current_Wether_FileName.UseVisualStyleBackColor = True
        '
        'Def_Weather_StationType
        '
        Me.Def_Weather_StationType.FormattingEnabled = True
        Me.Def_Weather_StationType.Items.AddRange(New Object() {"None", "Heavy Weather", "HeavyWeather PRO WS 2800", "Boltwood Cloud Sensor", "AAG CloudWatcher", "Davis Vantage Pro", "Sirene", "Virtual Weather Station", "Sentinel Weather Station", "Cumulus", "Weather Display", "EMA", "Davis Ventage Vue (WeatherLink)", "EasyWeather v6.2", "ASCOM Observing Condition Hub"})
        Me.Def_Weather_StationType.Location = New System.Drawing.Point(140, 19)
        Me.Def_Weather_StationType.Name = "Def_Weather_StationType"
        Me.Def_Weather_StationType.Size = New System.Drawing.Size(225, 21)
        Me.Def_Weather_StationType.TabIndex = 8
        Me.Def_Weather_StationType.Text = "None"
        Me.ToolTip1.SetToolTip(Me.Def_Weather_StationType, "Select weather station type")
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(10, 22)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(111, 13)
        Me.Label93.TabIndex = 7
        Me.Label93.Text = "Weather Station Type"
        '
        'GroupBox_CloudSensor
        '
        Me.GroupBox_CloudSensor.Controls.Add(Me.Def_Weather_Boltwood_CloudSensor_Log_Directory)
        Me.GroupBox_CloudSensor.Controls.Add(Me.Button_Select_Boltwood_Log_Directory)
        Me.GroupBox_CloudSensor.Controls.Add(Me.Def_Weather_Current_Sky_Condition_Log_Filename)
        Me.GroupBox_CloudSensor.Controls.Add(Me.Label94)
        Me.GroupBox_CloudSensor.Controls.Add(Me.Label90)
        Me.GroupBox_CloudSensor.Controls.Add(Me.Def_Weather_AllSky_Camera_Ip_Address)
        Me.GroupBox_CloudSensor.Controls.Add(Me.Button_Select_CloudSensor_Status_FileName)
        Me.GroupBox_CloudSensor.Controls.Add(Me.Label91)
        Me.GroupBox_CloudSensor.Controls.Add(Me.Def_Weather_CloudSensor_Type)
        Me.GroupBox_CloudSensor.Controls.Add(Me.Label95)
        Me.GroupBox_CloudSensor.Location = New System.Drawing.Point(9, 198)
        Me.GroupBox_CloudSensor.Name = "GroupBox_CloudSensor"
        Me.GroupBox_CloudSensor.Size = New System.Drawing.Size(389, 135)
        Me.GroupBox_CloudSensor.TabIndex = 72
        Me.GroupBox_CloudSensor.TabStop = False
        Me.GroupBox_CloudSensor.Text = "Cloud Sensor Config"
        '
        'Def_Weather_Boltwood_CloudSensor_Log_Directory
        '
        Me.Def_Weather_Boltwood_CloudSensor_Log_Directory.Location = New System.Drawing.Point(139, 104)
        Me.Def_Weather_Boltwood_CloudSensor_Log_Directory.Name = "Def_Weather_Boltwood_CloudSensor_Log_Directory"
        Me.Def_Weather_Boltwood_CloudSensor_Log_Directory.Size = New System.Drawing.Size(226, 20)
        Me.Def_Weather_Boltwood_CloudSensor_Log_Directory.TabIndex = 69
        '
        'Button_Select_Boltwood_Log_Directory
        '
        Me.Button_Select_Boltwood_Log_Directory.BackgroundImage = My.Resources.Resources.ArrowRight
        Me.Button_Select_Boltwood_Log_Directory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Select_Boltwood_Log_Directory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Select_Boltwood_Log_Directory.Location = New System.Drawing.Point(367, 108)
        Me.Button_Select_Boltwood_Log_Directory.Margin = New System.Windows.Forms.Padding(5)
        Me.Button_Select_Boltwood_Log_Directory.Name = "Button_Select_Boltwood_Log_Directory"
        Me.Button_Select_Boltwood_Log_Directory.Size = New System.Drawing.Size(16, 16)
        Me.Button_Select_Boltwood_Log_Directory.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.Button_Select_Boltwood_Log_Directory, "Select Boltwood log directory name")
        Me.Button_Select_Boltwood_Log_Directory.UseVisualStyleBackColor = True
        '
        'Def_Weather_Current_Sky_Condition_Log_Filename
        '
        Me.Def_Weather_Current_Sky_Condition_Log_Filename.Location = New System.Drawing.Point(139, 75)
        Me.Def_Weather_Current_Sky_Condition_Log_Filename.Name = "Def_Weather_Current_Sky_Condition_Log_Filename"
        Me.Def_Weather_Current_Sky_Condition_Log_Filename.Size = New System.Drawing.Size(226, 20)
        Me.Def_Weather_Current_Sky_Condition_Log_Filename.TabIndex = 4
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(8, 101)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(117, 26)
        Me.Label94.TabIndex = 68
        Me.Label94.Text = "Boltwood Cloud Sensor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Log Directory" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(6, 44)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(109, 26)
        Me.Label90.TabIndex = 0
        Me.Label90.Text = "Cloud Sensor Camera" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "IP Address"
        '
        'Def_Weather_AllSky_Camera_Ip_Address
        '
        Me.Def_Weather_AllSky_Camera_Ip_Address.Location = New System.Drawing.Point(139, 45)
        Me.Def_Weather_AllSky_Camera_Ip_Address.Name = "Def_Weather_AllSky_Camera_Ip_Address"
        Me.Def_Weather_AllSky_Camera_Ip_Address.Size = New System.Drawing.Size(226, 20)
        Me.Def_Weather_AllSky_Camera_Ip_Address.TabIndex = 1
        Me.Def_Weather_AllSky_Camera_Ip_Address.Text = "http://203.0.113.10/Jpeg/CamImg.jpg"
        '
        'Button_Select_CloudSensor_Status_FileName
        '
        Me.Button_Select_CloudSensor_Status_FileName.BackgroundImage = My.Resources.Resources.ArrowRight
        Me.Button_Select_CloudSensor_Status_FileName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Select_CloudSensor_Status_FileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Select_CloudSensor_Status_FileName.Location = New System.Drawing.Point(367, 75)
        Me.Button_Select_CloudSensor_Status_FileName.Margin = New System.Windows.Forms.Padding(5)
        Me.Button_Select_CloudSensor_Status_FileName.Name = "Button_Select_CloudSensor_Status_FileName"
        Me.Button_Select_CloudSensor_Status_FileName.Size = New System.Drawing.Size(16, 16)
        Me.Button_Select_CloudSensor_Status_FileName.TabIndex = 65
        Me.ToolTip1.SetToolTip(Me.Button_Select_CloudSensor_Status_FileName, "Select current MiveVia CloudSensor status file")
        Me.Button_Select_CloudSensor_Status_FileName.UseVisualStyleBackColor = True
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(6, 72)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(110, 26)
        Me.Label91.TabIndex = 3
        Me.Label91.Text = "Current Cloud Sensor " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Status File Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Def_Weather_CloudSensor_Type
        '
        Me.Def_Weather_CloudSensor_Type.FormattingEnabled = True
        Me.Def_Weather_CloudSensor_Type.Items.AddRange(New Object() {"None", "Boltwood Cloud Sensor", "AAG CloudWatcher", "EMA", "ASCOM Observing Condition Hub"})
        Me.Def_Weather_CloudSensor_Type.Location = New System.Drawing.Point(140, 15)
        Me.Def_Weather_CloudSensor_Type.Name = "Def_Weather_CloudSensor_Type"
        Me.Def_Weather_CloudSensor_Type.Size = New System.Drawing.Size(225, 21)
        Me.Def_Weather_CloudSensor_Type.TabIndex = 74
        Me.Def_Weather_CloudSensor_Type.Text = "None"
        Me.ToolTip1.SetToolTip(Me.Def_Weather_CloudSensor_Type, "Select weather station type")
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(6, 15)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(70, 26)
        Me.Label95.TabIndex = 75
        Me.Label95.Text = "Cloud Sensor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Station Type"
        '
        'Relays
        '
        Me.Relays.Controls.Add(Me.GroupBox_RelaysRole)
        Me.Relays.Controls.Add(Me.GroupBox_RelaysName)
        Me.HelpProvider1.SetHelpKeyword(Me.Relays, "460")
        Me.HelpProvider1.SetHelpNavigator(Me.Relays, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Relays.Location = New System.Drawing.Point(4, 22)
        Me.Relays.Name = "Relays"
        Me.Relays.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProvider1.SetShowHelp(Me.Relays, True)
        Me.Relays.Size = New System.Drawing.Size(422, 461)
        Me.Relays.TabIndex = 1
        Me.Relays.Text = "Relays"
        Me.Relays.UseVisualStyleBackColor = True
        '
        'Sensors
        '
        Me.Sensors.Controls.Add(Me.GroupBox_SensorRole)
        Me.Sensors.Controls.Add(Me.GroupBox_SensorsName)
        Me.HelpProvider1.SetHelpKeyword(Me.Sensors, "470")
        Me.HelpProvider1.SetHelpNavigator(Me.Sensors, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Sensors.Location = New System.Drawing.Point(4, 22)
        Me.Sensors.Name = "Sensors"
        Me.Sensors.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProvider1.SetShowHelp(Me.Sensors, True)
        Me.Sensors.Size = New System.Drawing.Size(422, 461)
        Me.Sensors.TabIndex = 2
        Me.Sensors.Text = "Sensors"
        Me.Sensors.UseVisualStyleBackColor = True
        '
        'GroupBox_SensorRole
        '
        Me.GroupBox_SensorRole.Controls.Add(Me.Def_Sensor_Role_Number_02_Rotate_CCW)
        Me.GroupBox_SensorRole.Controls.Add(Me.Def_Sensor_Role_Number_01_Az_Counter)
        Me.GroupBox_SensorRole.Controls.Add(Me.Label59)
        Me.GroupBox_SensorRole.Controls.Add(Me.Label60)
        Me.GroupBox_SensorRole.Controls.Add(Me.Def_Sensor_Role_Number_13_Free_Input)
        Me.GroupBox_SensorRole.Controls.Add(Me.Def_Sensor_Role_Number_12_Power_Failure)
        Me.GroupBox_SensorRole.Controls.Add(Me.Def_Sensor_Role_Number_11_Observatory_Safe)
        Me.GroupBox_SensorRole.Controls.Add(Me.Def_Sensor_Role_Number_10_Cloud_Sensor)
        Me.GroupBox_SensorRole.Controls.Add(Me.Def_Sensor_Role_Number_09_Rain_Sensor)
        Me.GroupBox_SensorRole.Controls.Add(Me.Def_Sensor_Role_Number_08_Scope_At_Home)
        Me.GroupBox_SensorRole.Controls.Add(Me.Def_Sensor_Role_Number_07_Shutter_2_Close)
        Me.GroupBox_SensorRole.Controls.Add(Me.Def_Sensor_Role_Number_06_Shutter_2_Open)
        Me.GroupBox_SensorRole.Controls.Add(Me.Def_Sensor_Role_Number_05_Shutter_1_Close)
        Me.GroupBox_SensorRole.Controls.Add(Me.Label137)
        Me.GroupBox_SensorRole.Controls.Add(Me.Label136)
        Me.GroupBox_SensorRole.Controls.Add(Me.Label135)
        Me.GroupBox_SensorRole.Controls.Add(Me.Label134)
        Me.GroupBox_SensorRole.Controls.Add(Me.Label133)
        Me.GroupBox_SensorRole.Controls.Add(Me.Label132)
        Me.GroupBox_SensorRole.Controls.Add(Me.Label129)
        Me.GroupBox_SensorRole.Controls.Add(Me.Label128)
        Me.GroupBox_SensorRole.Controls.Add(Me.Label61)
        Me.GroupBox_SensorRole.Controls.Add(Me.Def_Sensor_Role_Number_04_Shutter_1_Open)
        Me.GroupBox_SensorRole.Controls.Add(Me.Label62)
        Me.GroupBox_SensorRole.Controls.Add(Me.Def_Sensor_Role_Number_03_Home)
        Me.GroupBox_SensorRole.Controls.Add(Me.Label63)
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBox_SensorRole, "470")
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox_SensorRole, System.Windows.Forms.HelpNavigator.TopicId)
        Me.GroupBox_SensorRole.Location = New System.Drawing.Point(8, 9)
        Me.GroupBox_SensorRole.Name = "GroupBox_SensorRole"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox_SensorRole, True)
        Me.GroupBox_SensorRole.Size = New System.Drawing.Size(155, 354)
        Me.GroupBox_SensorRole.TabIndex = 64
        Me.GroupBox_SensorRole.TabStop = False
        Me.GroupBox_SensorRole.Text = "Role for Sensors Number"
        '
        'Def_Sensor_Role_Number_02_Rotate_CCW
        '
        Me.Def_Sensor_Role_Number_02_Rotate_CCW.Location = New System.Drawing.Point(113, 45)
        Me.Def_Sensor_Role_Number_02_Rotate_CCW.Name = "Def_Sensor_Role_Number_02_Rotate_CCW"
        Me.Def_Sensor_Role_Number_02_Rotate_CCW.Size = New System.Drawing.Size(28, 20)
        Me.Def_Sensor_Role_Number_02_Rotate_CCW.TabIndex = 1
        Me.Def_Sensor_Role_Number_02_Rotate_CCW.Text = "2"
        '
        'Def_Sensor_Role_Number_01_Az_Counter
        '
        Me.Def_Sensor_Role_Number_01_Az_Counter.Location = New System.Drawing.Point(113, 19)
        Me.Def_Sensor_Role_Number_01_Az_Counter.Name = "Def_Sensor_Role_Number_01_Az_Counter"
        Me.Def_Sensor_Role_Number_01_Az_Counter.Size = New System.Drawing.Size(28, 20)
        Me.Def_Sensor_Role_Number_01_Az_Counter.TabIndex = 0
        Me.Def_Sensor_Role_Number_01_Az_Counter.Text = "1"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(7, 22)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(59, 13)
        Me.Label59.TabIndex = 2
        Me.Label59.Text = "Az Counter"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(7, 48)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(67, 13)
        Me.Label60.TabIndex = 3
        Me.Label60.Text = "Rotate CCW"
        '
        'Def_Sensor_Role_Number_13_Free_Input
        '
        Me.Def_Sensor_Role_Number_13_Free_Input.Location = New System.Drawing.Point(113, 329)
        Me.Def_Sensor_Role_Number_13_Free_Input.Name = "Def_Sensor_Role_Number_13_Free_Input"
        Me.Def_Sensor_Role_Number_13_Free_Input.Size = New System.Drawing.Size(28, 20)
        Me.Def_Sensor_Role_Number_13_Free_Input.TabIndex = 4
        Me.Def_Sensor_Role_Number_13_Free_Input.Text = "13"
        '
        'Def_Sensor_Role_Number_12_Power_Failure
        '
        Me.Def_Sensor_Role_Number_12_Power_Failure.Location = New System.Drawing.Point(113, 303)
        Me.Def_Sensor_Role_Number_12_Power_Failure.Name = "Def_Sensor_Role_Number_12_Power_Failure"
        Me.Def_Sensor_Role_Number_12_Power_Failure.Size = New System.Drawing.Size(28, 20)
        Me.Def_Sensor_Role_Number_12_Power_Failure.TabIndex = 4
        Me.Def_Sensor_Role_Number_12_Power_Failure.Text = "12"
        '
        'Def_Sensor_Role_Number_11_Observatory_Safe
        '
        Me.Def_Sensor_Role_Number_11_Observatory_Safe.Location = New System.Drawing.Point(113, 277)
        Me.Def_Sensor_Role_Number_11_Observatory_Safe.Name = "Def_Sensor_Role_Number_11_Observatory_Safe"
        Me.Def_Sensor_Role_Number_11_Observatory_Safe.Size = New System.Drawing.Size(28, 20)
        Me.Def_Sensor_Role_Number_11_Observatory_Safe.TabIndex = 4
        Me.Def_Sensor_Role_Number_11_Observatory_Safe.Text = "11"
        '
        'Def_Sensor_Role_Number_10_Cloud_Sensor
        '
        Me.Def_Sensor_Role_Number_10_Cloud_Sensor.Location = New System.Drawing.Point(113, 251)
        Me.Def_Sensor_Role_Number_10_Cloud_Sensor.Name = "Def_Sensor_Role_Number_10_Cloud_Sensor"
        Me.Def_Sensor_Role_Number_10_Cloud_Sensor.Size = New System.Drawing.Size(28, 20)
        Me.Def_Sensor_Role_Number_10_Cloud_Sensor.TabIndex = 4
        Me.Def_Sensor_Role_Number_10_Cloud_Sensor.Text = "10"
        '
        'Def_Sensor_Role_Number_09_Rain_Sensor
        '
        Me.Def_Sensor_Role_Number_09_Rain_Sensor.Location = New System.Drawing.Point(113, 225)
        Me.Def_Sensor_Role_Number_09_Rain_Sensor.Name = "Def_Sensor_Role_Number_09_Rain_Sensor"
        Me.Def_Sensor_Role_Number_09_Rain_Sensor.Size = New System.Drawing.Size(28, 20)
        Me.Def_Sensor_Role_Number_09_Rain_Sensor.TabIndex = 4
        Me.Def_Sensor_Role_Number_09_Rain_Sensor.Text = "9"
        '
        'Def_Sensor_Role_Number_08_Scope_At_Home
        '
        Me.Def_Sensor_Role_Number_08_Scope_At_Home.Location = New System.Drawing.Point(113, 199)
        Me.Def_Sensor_Role_Number_08_Scope_At_Home.Name = "Def_Sensor_Role_Number_08_Scope_At_Home"
        Me.Def_Sensor_Role_Number_08_Scope_At_Home.Size = New System.Drawing.Size(28, 20)
        Me.Def_Sensor_Role_Number_08_Scope_At_Home.TabIndex = 4
        Me.Def_Sensor_Role_Number_08_Scope_At_Home.Text = "8"
        '
        'Def_Sensor_Role_Number_07_Shutter_2_Close
        '
        Me.Def_Sensor_Role_Number_07_Shutter_2_Close.Location = New System.Drawing.Point(113, 173)
        Me.Def_Sensor_Role_Number_07_Shutter_2_Close.Name = "Def_Sensor_Role_Number_07_Shutter_2_Close"
        Me.Def_Sensor_Role_Number_07_Shutter_2_Close.Size = New System.Drawing.Size(28, 20)
        Me.Def_Sensor_Role_Number_07_Shutter_2_Close.TabIndex = 4
        Me.Def_Sensor_Role_Number_07_Shutter_2_Close.Text = "7"
        '
        'Def_Sensor_Role_Number_06_Shutter_2_Open
        '
        Me.Def_Sensor_Role_Number_06_Shutter_2_Open.Location = New System.Drawing.Point(113, 148)
        Me.Def_Sensor_Role_Number_06_Shutter_2_Open.Name = "Def_Sensor_Role_Number_06_Shutter_2_Open"
        Me.Def_Sensor_Role_Number_06_Shutter_2_Open.Size = New System.Drawing.Size(28, 20)
        Me.Def_Sensor_Role_Number_06_Shutter_2_Open.TabIndex = 4
        Me.Def_Sensor_Role_Number_06_Shutter_2_Open.Text = "6"
        '
        'Def_Sensor_Role_Number_05_Shutter_1_Close
        '
        Me.Def_Sensor_Role_Number_05_Shutter_1_Close.Location = New System.Drawing.Point(113, 123)
        Me.Def_Sensor_Role_Number_05_Shutter_1_Close.Name = "Def_Sensor_Role_Number_05_Shutter_1_Close"
        Me.Def_Sensor_Role_Number_05_Shutter_1_Close.Size = New System.Drawing.Size(28, 20)
        Me.Def_Sensor_Role_Number_05_Shutter_1_Close.TabIndex = 4
        Me.Def_Sensor_Role_Number_05_Shutter_1_Close.Text = "5"
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(7, 332)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(55, 13)
        Me.Label137.TabIndex = 5
        Me.Label137.Text = "Free Input"
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(7, 306)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(71, 13)
        Me.Label136.TabIndex = 5
        Me.Label136.Text = "Power Failure"
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(7, 280)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(89, 13)
        Me.Label135.TabIndex = 5
        Me.Label135.Text = "Observatory Safe"
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(7, 254)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(70, 13)
        Me.Label134.TabIndex = 5
        Me.Label134.Text = "Cloud Sensor"
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(7, 228)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(65, 13)
        Me.Label133.TabIndex = 5
        Me.Label133.Text = "Rain Sensor"
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(7, 202)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(82, 13)
        Me.Label132.TabIndex = 5
        Me.Label132.Text = "Scope At Home"
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(7, 176)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(79, 13)
        Me.Label129.TabIndex = 5
        Me.Label129.Text = "Shutter 2 Close"
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(7, 151)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(79, 13)
        Me.Label128.TabIndex = 5
        Me.Label128.Text = "Shutter 2 Open"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(7, 126)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(79, 13)
        Me.Label61.TabIndex = 5
        Me.Label61.Text = "Shutter 1 Close"
        '
        'Def_Sensor_Role_Number_04_Shutter_1_Open
        '
        Me.Def_Sensor_Role_Number_04_Shutter_1_Open.Location = New System.Drawing.Point(113, 97)
        Me.Def_Sensor_Role_Number_04_Shutter_1_Open.Name = "Def_Sensor_Role_Number_04_Shutter_1_Open"
        Me.Def_Sensor_Role_Number_04_Shutter_1_Open.Size = New System.Drawing.Size(28, 20)
        Me.Def_Sensor_Role_Number_04_Shutter_1_Open.TabIndex = 4
        Me.Def_Sensor_Role_Number_04_Shutter_1_Open.Text = "4"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(7, 100)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(79, 13)
        Me.Label62.TabIndex = 5
        Me.Label62.Text = "Shutter 1 Open"
        '
        'Def_Sensor_Role_Number_03_Home
        '
        Me.Def_Sensor_Role_Number_03_Home.Location = New System.Drawing.Point(113, 71)
        Me.Def_Sensor_Role_Number_03_Home.Name = "Def_Sensor_Role_Number_03_Home"
        Me.Def_Sensor_Role_Number_03_Home.Size = New System.Drawing.Size(28, 20)
        Me.Def_Sensor_Role_Number_03_Home.TabIndex = 4
        Me.Def_Sensor_Role_Number_03_Home.Text = "3"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(7, 74)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(79, 13)
        Me.Label63.TabIndex = 5
        Me.Label63.Text = "Dome At Home"
        '
        'WWW
        '
        Me.WWW.Controls.Add(Me.GroupBox11)
        Me.WWW.Controls.Add(Me.GroupBox13)
        Me.WWW.Location = New System.Drawing.Point(4, 22)
        Me.WWW.Name = "WWW"
        Me.WWW.Padding = New System.Windows.Forms.Padding(3)
        Me.WWW.Size = New System.Drawing.Size(422, 461)
        Me.WWW.TabIndex = 8
        Me.WWW.Text = "WWW"
        Me.WWW.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Def_Ftp_Server_HTML_Export_MaximDL_Camera_State)
        Me.GroupBox11.Controls.Add(Me.Def_Ftp_Server_HTML_Export_Telescope_State)
        Me.GroupBox11.Controls.Add(Me.Def_Ftp_Server_HTML_Export_CloudSensorData)
        Me.GroupBox11.Controls.Add(Me.Def_Ftp_Server_HTML_Export_WeatherData)
        Me.GroupBox11.Controls.Add(Me.Def_Ftp_Server_HTML_Export_SkyCondition_JPG)
        Me.GroupBox11.Controls.Add(Me.Def_Ftp_Server_HTML_Export_DomeRadar_JPG)
        Me.GroupBox11.Controls.Add(Me.Def_Ftp_Server_HTML_Export_DomeState_JPG)
        Me.GroupBox11.Controls.Add(Me.Def_Ftp_Server_HTML_Export_InternalSensors)
        Me.GroupBox11.Controls.Add(Me.Def_Ftp_Server_HTML_Export_Dome_State)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 343)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(409, 112)
        Me.GroupBox11.TabIndex = 1
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "HTML Template Export"
        '
        'Def_Ftp_Server_HTML_Export_MaximDL_Camera_State
        '
        Me.Def_Ftp_Server_HTML_Export_MaximDL_Camera_State.AutoSize = True
        Me.Def_Ftp_Server_HTML_Export_MaximDL_Camera_State.Location = New System.Drawing.Point(129, 20)
        Me.Def_Ftp_Server_HTML_Export_MaximDL_Camera_State.Name = "Def_Ftp_Server_HTML_Export_MaximDL_Camera_State"
        Me.Def_Ftp_Server_HTML_Export_MaximDL_Camera_State.Size = New System.Drawing.Size(137, 17)
        Me.Def_Ftp_Server_HTML_Export_MaximDL_Camera_State.TabIndex = 0
        Me.Def_Ftp_Server_HTML_Export_MaximDL_Camera_State.Text = "MaximDL Camera State"
        Me.Def_Ftp_Server_HTML_Export_MaximDL_Camera_State.UseVisualStyleBackColor = True
        '
        'Def_Ftp_Server_HTML_Export_Telescope_State
        '
        Me.Def_Ftp_Server_HTML_Export_Telescope_State.AutoSize = True
        Me.Def_Ftp_Server_HTML_Export_Telescope_State.Location = New System.Drawing.Point(129, 43)
        Me.Def_Ftp_Server_HTML_Export_Telescope_State.Name = "Def_Ftp_Server_HTML_Export_Telescope_State"
        Me.Def_Ftp_Server_HTML_Export_Telescope_State.Size = New System.Drawing.Size(104, 17)
        Me.Def_Ftp_Server_HTML_Export_Telescope_State.TabIndex = 0
        Me.Def_Ftp_Server_HTML_Export_Telescope_State.Text = "Telescope State"
        Me.Def_Ftp_Server_HTML_Export_Telescope_State.UseVisualStyleBackColor = True
        '
        'Def_Ftp_Server_HTML_Export_CloudSensorData
        '
        Me.Def_Ftp_Server_HTML_Export_CloudSensorData.AutoSize = True
        Me.Def_Ftp_Server_HTML_Export_CloudSensorData.Location = New System.Drawing.Point(274, 43)
        Me.Def_Ftp_Server_HTML_Export_CloudSensorData.Name = "Def_Ftp_Server_HTML_Export_CloudSensorData"
        Me.Def_Ftp_Server_HTML_Export_CloudSensorData.Size = New System.Drawing.Size(122, 17)
        Me.Def_Ftp_Server_HTML_Export_CloudSensorData.TabIndex = 0
        Me.Def_Ftp_Server_HTML_Export_CloudSensorData.Text = "Cloud Sensor Status"
        Me.Def_Ftp_Server_HTML_Export_CloudSensorData.UseVisualStyleBackColor = True
        '
        'Def_Ftp_Server_HTML_Export_WeatherData
        '
        Me.Def_Ftp_Server_HTML_Export_WeatherData.AutoSize = True
        Me.Def_Ftp_Server_HTML_Export_WeatherData.Location = New System.Drawing.Point(274, 20)
        Me.Def_Ftp_Server_HTML_Export_WeatherData.Name = "Def_Ftp_Server_HTML_Export_WeatherData"
        Me.Def_Ftp_Server_HTML_Export_WeatherData.Size = New System.Drawing.Size(136, 17)
        Me.Def_Ftp_Server_HTML_Export_WeatherData.TabIndex = 0
        Me.Def_Ftp_Server_HTML_Export_WeatherData.Text = "Weather Station Status"
        Me.Def_Ftp_Server_HTML_Export_WeatherData.UseVisualStyleBackColor = True
        '
        'Def_Ftp_Server_HTML_Export_SkyCondition_JPG
        '
        Me.Def_Ftp_Server_HTML_Export_SkyCondition_JPG.AutoSize = True
        Me.Def_Ftp_Server_HTML_Export_SkyCondition_JPG.Location = New System.Drawing.Point(274, 66)
        Me.Def_Ftp_Server_HTML_Export_SkyCondition_JPG.Name = "Def_Ftp_Server_HTML_Export_SkyCondition_JPG"
        Me.Def_Ftp_Server_HTML_Export_SkyCondition_JPG.Size = New System.Drawing.Size(105, 17)
        Me.Def_Ftp_Server_HTML_Export_SkyCondition_JPG.TabIndex = 0
        Me.Def_Ftp_Server_HTML_Export_SkyCondition_JPG.Text = "SkyCondition.jpg"
        Me.Def_Ftp_Server_HTML_Export_SkyCondition_JPG.UseVisualStyleBackColor = True
        '
        'Def_Ftp_Server_HTML_Export_DomeRadar_JPG
        '
        Me.Def_Ftp_Server_HTML_Export_DomeRadar_JPG.AutoSize = True
        Me.Def_Ftp_Server_HTML_Export_DomeRadar_JPG.Location = New System.Drawing.Point(129, 66)
        Me.Def_Ftp_Server_HTML_Export_DomeRadar_JPG.Name = "Def_Ftp_Server_HTML_Export_DomeRadar_JPG"
        Me.Def_Ftp_Server_HTML_Export_DomeRadar_JPG.Size = New System.Drawing.Size(100, 17)
        Me.Def_Ftp_Server_HTML_Export_DomeRadar_JPG.TabIndex = 0
        Me.Def_Ftp_Server_HTML_Export_DomeRadar_JPG.Text = "DomeRadar.jpg"
        Me.Def_Ftp_Server_HTML_Export_DomeRadar_JPG.UseVisualStyleBackColor = True
        '
        'Def_Ftp_Server_HTML_Export_DomeState_JPG
        '
        Me.Def_Ftp_Server_HTML_Export_DomeState_JPG.AutoSize = True
        Me.Def_Ftp_Server_HTML_Export_DomeState_JPG.Location = New System.Drawing.Point(6, 66)
        Me.Def_Ftp_Server_HTML_Export_DomeState_JPG.Name = "Def_Ftp_Server_HTML_Export_DomeState_JPG"
        Me.Def_Ftp_Server_HTML_Export_DomeState_JPG.Size = New System.Drawing.Size(96, 17)
        Me.Def_Ftp_Server_HTML_Export_DomeState_JPG.TabIndex = 0
        Me.Def_Ftp_Server_HTML_Export_DomeState_JPG.Text = "DomeState.jpg"
        Me.Def_Ftp_Server_HTML_Export_DomeState_JPG.UseVisualStyleBackColor = True
        '
        'Def_Ftp_Server_HTML_Export_InternalSensors
        '
        Me.Def_Ftp_Server_HTML_Export_InternalSensors.AutoSize = True
        Me.Def_Ftp_Server_HTML_Export_InternalSensors.Location = New System.Drawing.Point(6, 43)
        Me.Def_Ftp_Server_HTML_Export_InternalSensors.Name = "Def_Ftp_Server_HTML_Export_InternalSensors"
        Me.Def_Ftp_Server_HTML_Export_InternalSensors.Size = New System.Drawing.Size(127, 17)
        Me.Def_Ftp_Server_HTML_Export_InternalSensors.TabIndex = 0
        Me.Def_Ftp_Server_HTML_Export_InternalSensors.Text = "Card Internal Sensors"
        Me.Def_Ftp_Server_HTML_Export_InternalSensors.UseVisualStyleBackColor = True
        '
        'Def_Ftp_Server_HTML_Export_Dome_State
        '
        Me.Def_Ftp_Server_HTML_Export_Dome_State.AutoSize = True
        Me.Def_Ftp_Server_HTML_Export_Dome_State.Location = New System.Drawing.Point(7, 20)
        Me.Def_Ftp_Server_HTML_Export_Dome_State.Name = "Def_Ftp_Server_HTML_Export_Dome_State"
        Me.Def_Ftp_Server_HTML_Export_Dome_State.Size = New System.Drawing.Size(80, 17)
        Me.Def_Ftp_Server_HTML_Export_Dome_State.TabIndex = 0
        Me.Def_Ftp_Server_HTML_Export_Dome_State.Text = "Dome state"
        Me.Def_Ftp_Server_HTML_Export_Dome_State.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_Enable_MaximDL_Photo_Export)
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_Enable_Html_Export)
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_Enable_Command_Proccesor)
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_Enable_Current_Dome_Status)
        Me.GroupBox13.Controls.Add(Me.Label201)
        Me.GroupBox13.Controls.Add(Me.Label159)
        Me.GroupBox13.Controls.Add(Me.Label204)
        Me.GroupBox13.Controls.Add(Me.Label203)
        Me.GroupBox13.Controls.Add(Me.Label202)
        Me.GroupBox13.Controls.Add(Me.Label192)
        Me.GroupBox13.Controls.Add(Me.Label190)
        Me.GroupBox13.Controls.Add(Me.Label191)
        Me.GroupBox13.Controls.Add(Me.Label148)
        Me.GroupBox13.Controls.Add(Me.Label158)
        Me.GroupBox13.Controls.Add(Me.Label111)
        Me.GroupBox13.Controls.Add(Me.Label189)
        Me.GroupBox13.Controls.Add(Me.Label_Def_Ftp_Server_Address)
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_Loop_MaximDL_Photo_Export)
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_Loop_Html_Export)
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_Loop_Command_Proccesor)
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_Loop_Current_Dome_Status)
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_Password)
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_MaximDL_Photo_FileName)
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_HTML_Template_FileName)
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_Current_Dome_Status_FileName)
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_Command_FileName)
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_UserName)
        Me.GroupBox13.Controls.Add(Me.Def_Ftp_Server_Address)
        Me.GroupBox13.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(408, 331)
        Me.GroupBox13.TabIndex = 0
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "FTP / HTTP Server Parameters"
        '
        'Def_Ftp_Server_Enable_MaximDL_Photo_Export
        '
        Me.Def_Ftp_Server_Enable_MaximDL_Photo_Export.AutoSize = True
        Me.Def_Ftp_Server_Enable_MaximDL_Photo_Export.Location = New System.Drawing.Point(333, 247)
        Me.Def_Ftp_Server_Enable_MaximDL_Photo_Export.Name = "Def_Ftp_Server_Enable_MaximDL_Photo_Export"
        Me.Def_Ftp_Server_Enable_MaximDL_Photo_Export.Size = New System.Drawing.Size(15, 14)
        Me.Def_Ftp_Server_Enable_MaximDL_Photo_Export.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_Enable_MaximDL_Photo_Export, "Enable upload active MaximDL doc to your WWW server." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Def_Ftp_Server_Enable_MaximDL_Photo_Export.UseVisualStyleBackColor = True
        '
        'Def_Ftp_Server_Enable_Html_Export
        '
        Me.Def_Ftp_Server_Enable_Html_Export.AutoSize = True
        Me.Def_Ftp_Server_Enable_Html_Export.Location = New System.Drawing.Point(333, 212)
        Me.Def_Ftp_Server_Enable_Html_Export.Name = "Def_Ftp_Server_Enable_Html_Export"
        Me.Def_Ftp_Server_Enable_Html_Export.Size = New System.Drawing.Size(15, 14)
        Me.Def_Ftp_Server_Enable_Html_Export.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_Enable_Html_Export, "Enable upload HTML page with observatory status")
        Me.Def_Ftp_Server_Enable_Html_Export.UseVisualStyleBackColor = True
        '
        'Def_Ftp_Server_Enable_Command_Proccesor
        '
        Me.Def_Ftp_Server_Enable_Command_Proccesor.AutoSize = True
        Me.Def_Ftp_Server_Enable_Command_Proccesor.Location = New System.Drawing.Point(333, 176)
        Me.Def_Ftp_Server_Enable_Command_Proccesor.Name = "Def_Ftp_Server_Enable_Command_Proccesor"
        Me.Def_Ftp_Server_Enable_Command_Proccesor.Size = New System.Drawing.Size(15, 14)
        Me.Def_Ftp_Server_Enable_Command_Proccesor.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_Enable_Command_Proccesor, "Enable procces Command from WWW page")
        Me.Def_Ftp_Server_Enable_Command_Proccesor.UseVisualStyleBackColor = True
        '
        'Def_Ftp_Server_Enable_Current_Dome_Status
        '
        Me.Def_Ftp_Server_Enable_Current_Dome_Status.AutoSize = True
    End Sub
End Class
