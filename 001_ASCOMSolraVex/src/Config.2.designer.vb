Partial Class Config
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'Def_Scope_X0
        '
        Me.HelpProvider1.SetHelpNavigator(Me.Def_Scope_X0, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Def_Scope_X0.Location = New System.Drawing.Point(142, 19)
        Me.Def_Scope_X0.Name = "Def_Scope_X0"
        Me.HelpProvider1.SetShowHelp(Me.Def_Scope_X0, True)
        Me.Def_Scope_X0.Size = New System.Drawing.Size(50, 20)
        Me.Def_Scope_X0.TabIndex = 6
        Me.Def_Scope_X0.Text = "0"
        Me.ToolTip1.SetToolTip(Me.Def_Scope_X0, "For help see Dome Geometry chapter in Help Menu or Press F1")
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label15.Location = New System.Drawing.Point(153, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(12, 13)
        Me.Label15.TabIndex = 16
        Me.Label15.Text = "°"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label14.Location = New System.Drawing.Point(153, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(12, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "°"
        '
        'GroupBox_SensorsPosition
        '
        Me.GroupBox_SensorsPosition.Controls.Add(Me.ButtonSetParkPosition)
        Me.GroupBox_SensorsPosition.Controls.Add(Me.Label15)
        Me.GroupBox_SensorsPosition.Controls.Add(Me.Label14)
        Me.GroupBox_SensorsPosition.Controls.Add(Me.Def_DomeParkPosition)
        Me.GroupBox_SensorsPosition.Controls.Add(Me.Def_DomeHomePosition)
        Me.GroupBox_SensorsPosition.Controls.Add(Me.Label1)
        Me.GroupBox_SensorsPosition.Controls.Add(Me.Label2)
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBox_SensorsPosition, "540")
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox_SensorsPosition, System.Windows.Forms.HelpNavigator.TopicId)
        Me.GroupBox_SensorsPosition.Location = New System.Drawing.Point(6, 393)
        Me.GroupBox_SensorsPosition.Name = "GroupBox_SensorsPosition"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox_SensorsPosition, True)
        Me.GroupBox_SensorsPosition.Size = New System.Drawing.Size(241, 63)
        Me.GroupBox_SensorsPosition.TabIndex = 60
        Me.GroupBox_SensorsPosition.TabStop = False
        Me.GroupBox_SensorsPosition.Text = "Sensors Position"
        Me.GroupBox_SensorsPosition.UseCompatibleTextRendering = True
        '
        'ButtonSetParkPosition
        '
        Me.ButtonSetParkPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ButtonSetParkPosition.ForeColor = System.Drawing.Color.Maroon
        Me.ButtonSetParkPosition.Location = New System.Drawing.Point(178, 36)
        Me.ButtonSetParkPosition.Name = "ButtonSetParkPosition"
        Me.ButtonSetParkPosition.Size = New System.Drawing.Size(51, 20)
        Me.ButtonSetParkPosition.TabIndex = 18
        Me.ButtonSetParkPosition.Text = "Set"
        Me.ToolTip1.SetToolTip(Me.ButtonSetParkPosition, "Set current dome azimuth as Park Position")
        Me.ButtonSetParkPosition.UseVisualStyleBackColor = True
        '
        'GroupBox_SensorsName
        '
        Me.GroupBox_SensorsName.Controls.Add(Me.Def_Sensor_Name_02)
        Me.GroupBox_SensorsName.Controls.Add(Me.Def_Sensor_Name_01)
        Me.GroupBox_SensorsName.Controls.Add(Me.Label20)
        Me.GroupBox_SensorsName.Controls.Add(Me.Label21)
        Me.GroupBox_SensorsName.Controls.Add(Me.Def_Sensor_Name_13)
        Me.GroupBox_SensorsName.Controls.Add(Me.Label143)
        Me.GroupBox_SensorsName.Controls.Add(Me.Def_Sensor_Name_12)
        Me.GroupBox_SensorsName.Controls.Add(Me.Label142)
        Me.GroupBox_SensorsName.Controls.Add(Me.Def_Sensor_Name_11)
        Me.GroupBox_SensorsName.Controls.Add(Me.Label141)
        Me.GroupBox_SensorsName.Controls.Add(Me.Def_Sensor_Name_10)
        Me.GroupBox_SensorsName.Controls.Add(Me.Label140)
        Me.GroupBox_SensorsName.Controls.Add(Me.Def_Sensor_Name_09)
        Me.GroupBox_SensorsName.Controls.Add(Me.Label139)
        Me.GroupBox_SensorsName.Controls.Add(Me.Def_Sensor_Name_08)
        Me.GroupBox_SensorsName.Controls.Add(Me.Label138)
        Me.GroupBox_SensorsName.Controls.Add(Me.Def_Sensor_Name_07)
        Me.GroupBox_SensorsName.Controls.Add(Me.Label131)
        Me.GroupBox_SensorsName.Controls.Add(Me.Def_Sensor_Name_06)
        Me.GroupBox_SensorsName.Controls.Add(Me.Label130)
        Me.GroupBox_SensorsName.Controls.Add(Me.Def_Sensor_Name_05)
        Me.GroupBox_SensorsName.Controls.Add(Me.Label18)
        Me.GroupBox_SensorsName.Controls.Add(Me.Def_Sensor_Name_04)
        Me.GroupBox_SensorsName.Controls.Add(Me.Label17)
        Me.GroupBox_SensorsName.Controls.Add(Me.Def_Sensor_Name_03)
        Me.GroupBox_SensorsName.Controls.Add(Me.Label22)
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBox_SensorsName, "470")
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox_SensorsName, System.Windows.Forms.HelpNavigator.TopicId)
        Me.GroupBox_SensorsName.Location = New System.Drawing.Point(169, 9)
        Me.GroupBox_SensorsName.Name = "GroupBox_SensorsName"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox_SensorsName, True)
        Me.GroupBox_SensorsName.Size = New System.Drawing.Size(146, 354)
        Me.GroupBox_SensorsName.TabIndex = 61
        Me.GroupBox_SensorsName.TabStop = False
        Me.GroupBox_SensorsName.Text = "Sensors Name"
        '
        'Def_Sensor_Name_02
        '
        Me.Def_Sensor_Name_02.Location = New System.Drawing.Point(26, 45)
        Me.Def_Sensor_Name_02.Name = "Def_Sensor_Name_02"
        Me.Def_Sensor_Name_02.Size = New System.Drawing.Size(114, 20)
        Me.Def_Sensor_Name_02.TabIndex = 1
        Me.Def_Sensor_Name_02.Text = "Rotate CCW"
        '
        'Def_Sensor_Name_01
        '
        Me.Def_Sensor_Name_01.Location = New System.Drawing.Point(26, 19)
        Me.Def_Sensor_Name_01.Name = "Def_Sensor_Name_01"
        Me.Def_Sensor_Name_01.Size = New System.Drawing.Size(114, 20)
        Me.Def_Sensor_Name_01.TabIndex = 0
        Me.Def_Sensor_Name_01.Text = "Az Counter"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 22)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(13, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "1"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(7, 48)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(13, 13)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "2"
        '
        'Def_Sensor_Name_13
        '
        Me.Def_Sensor_Name_13.Location = New System.Drawing.Point(26, 329)
        Me.Def_Sensor_Name_13.Name = "Def_Sensor_Name_13"
        Me.Def_Sensor_Name_13.Size = New System.Drawing.Size(114, 20)
        Me.Def_Sensor_Name_13.TabIndex = 4
        Me.Def_Sensor_Name_13.Text = "Free Input"
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(7, 332)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(19, 13)
        Me.Label143.TabIndex = 5
        Me.Label143.Text = "13"
        '
        'Def_Sensor_Name_12
        '
        Me.Def_Sensor_Name_12.Location = New System.Drawing.Point(26, 303)
        Me.Def_Sensor_Name_12.Name = "Def_Sensor_Name_12"
        Me.Def_Sensor_Name_12.Size = New System.Drawing.Size(114, 20)
        Me.Def_Sensor_Name_12.TabIndex = 4
        Me.Def_Sensor_Name_12.Text = "Power Failure"
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(7, 306)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(19, 13)
        Me.Label142.TabIndex = 5
        Me.Label142.Text = "12"
        '
        'Def_Sensor_Name_11
        '
        Me.Def_Sensor_Name_11.Location = New System.Drawing.Point(26, 277)
        Me.Def_Sensor_Name_11.Name = "Def_Sensor_Name_11"
        Me.Def_Sensor_Name_11.Size = New System.Drawing.Size(114, 20)
        Me.Def_Sensor_Name_11.TabIndex = 4
        Me.Def_Sensor_Name_11.Text = "Observatory Safe"
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(7, 280)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(19, 13)
        Me.Label141.TabIndex = 5
        Me.Label141.Text = "11"
        '
        'Def_Sensor_Name_10
        '
        Me.Def_Sensor_Name_10.Location = New System.Drawing.Point(26, 251)
        Me.Def_Sensor_Name_10.Name = "Def_Sensor_Name_10"
        Me.Def_Sensor_Name_10.Size = New System.Drawing.Size(114, 20)
        Me.Def_Sensor_Name_10.TabIndex = 4
        Me.Def_Sensor_Name_10.Text = "Cloud Sensor"
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(7, 254)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(19, 13)
        Me.Label140.TabIndex = 5
        Me.Label140.Text = "10"
        '
        'Def_Sensor_Name_09
        '
        Me.Def_Sensor_Name_09.Location = New System.Drawing.Point(26, 225)
        Me.Def_Sensor_Name_09.Name = "Def_Sensor_Name_09"
        Me.Def_Sensor_Name_09.Size = New System.Drawing.Size(114, 20)
        Me.Def_Sensor_Name_09.TabIndex = 4
        Me.Def_Sensor_Name_09.Text = "Rain Sensor"
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(7, 228)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(13, 13)
        Me.Label139.TabIndex = 5
        Me.Label139.Text = "9"
        '
        'Def_Sensor_Name_08
        '
        Me.Def_Sensor_Name_08.Location = New System.Drawing.Point(26, 199)
        Me.Def_Sensor_Name_08.Name = "Def_Sensor_Name_08"
        Me.Def_Sensor_Name_08.Size = New System.Drawing.Size(114, 20)
        Me.Def_Sensor_Name_08.TabIndex = 4
        Me.Def_Sensor_Name_08.Text = "Scope At Home"
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Location = New System.Drawing.Point(7, 202)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(13, 13)
        Me.Label138.TabIndex = 5
        Me.Label138.Text = "8"
        '
        'Def_Sensor_Name_07
        '
        Me.Def_Sensor_Name_07.Location = New System.Drawing.Point(26, 173)
        Me.Def_Sensor_Name_07.Name = "Def_Sensor_Name_07"
        Me.Def_Sensor_Name_07.Size = New System.Drawing.Size(114, 20)
        Me.Def_Sensor_Name_07.TabIndex = 4
        Me.Def_Sensor_Name_07.Text = "Shutter 2 Close"
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(7, 176)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(13, 13)
        Me.Label131.TabIndex = 5
        Me.Label131.Text = "7"
        '
        'Def_Sensor_Name_06
        '
        Me.Def_Sensor_Name_06.Location = New System.Drawing.Point(26, 148)
        Me.Def_Sensor_Name_06.Name = "Def_Sensor_Name_06"
        Me.Def_Sensor_Name_06.Size = New System.Drawing.Size(114, 20)
        Me.Def_Sensor_Name_06.TabIndex = 4
        Me.Def_Sensor_Name_06.Text = "Shutter 2 Open"
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(7, 151)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(13, 13)
        Me.Label130.TabIndex = 5
        Me.Label130.Text = "6"
        '
        'Def_Sensor_Name_05
        '
        Me.Def_Sensor_Name_05.Location = New System.Drawing.Point(26, 123)
        Me.Def_Sensor_Name_05.Name = "Def_Sensor_Name_05"
        Me.Def_Sensor_Name_05.Size = New System.Drawing.Size(114, 20)
        Me.Def_Sensor_Name_05.TabIndex = 4
        Me.Def_Sensor_Name_05.Text = "Shutter 1 Close"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 126)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 13)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "5"
        '
        'Def_Sensor_Name_04
        '
        Me.Def_Sensor_Name_04.Location = New System.Drawing.Point(26, 97)
        Me.Def_Sensor_Name_04.Name = "Def_Sensor_Name_04"
        Me.Def_Sensor_Name_04.Size = New System.Drawing.Size(114, 20)
        Me.Def_Sensor_Name_04.TabIndex = 4
        Me.Def_Sensor_Name_04.Text = "Shutter 1 Open"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 100)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(13, 13)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "4"
        '
        'Def_Sensor_Name_03
        '
        Me.Def_Sensor_Name_03.Location = New System.Drawing.Point(26, 71)
        Me.Def_Sensor_Name_03.Name = "Def_Sensor_Name_03"
        Me.Def_Sensor_Name_03.Size = New System.Drawing.Size(114, 20)
        Me.Def_Sensor_Name_03.TabIndex = 4
        Me.Def_Sensor_Name_03.Text = "Dome Home"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(7, 74)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(13, 13)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "3"
        '
        'GroupBox_RelaysName
        '
        Me.GroupBox_RelaysName.Controls.Add(Me.Def_Relays_Name_14)
        Me.GroupBox_RelaysName.Controls.Add(Me.Label123)
        Me.GroupBox_RelaysName.Controls.Add(Me.Def_Relays_Name_13)
        Me.GroupBox_RelaysName.Controls.Add(Me.Label121)
        Me.GroupBox_RelaysName.Controls.Add(Me.Def_Relays_Name_12)
        Me.GroupBox_RelaysName.Controls.Add(Me.Label120)
        Me.GroupBox_RelaysName.Controls.Add(Me.Def_Relays_Name_11)
        Me.GroupBox_RelaysName.Controls.Add(Me.Label119)
        Me.GroupBox_RelaysName.Controls.Add(Me.Def_Relays_Name_10)
        Me.GroupBox_RelaysName.Controls.Add(Me.Label118)
        Me.GroupBox_RelaysName.Controls.Add(Me.Def_Relays_Name_09)
        Me.GroupBox_RelaysName.Controls.Add(Me.Label117)
        Me.GroupBox_RelaysName.Controls.Add(Me.Def_Relays_Name_08)
        Me.GroupBox_RelaysName.Controls.Add(Me.Label29)
        Me.GroupBox_RelaysName.Controls.Add(Me.Def_Relays_Name_07)
        Me.GroupBox_RelaysName.Controls.Add(Me.Label28)
        Me.GroupBox_RelaysName.Controls.Add(Me.Def_Relays_Name_06)
        Me.GroupBox_RelaysName.Controls.Add(Me.Label27)
        Me.GroupBox_RelaysName.Controls.Add(Me.Def_Relays_Name_02)
        Me.GroupBox_RelaysName.Controls.Add(Me.Def_Relays_Name_01)
        Me.GroupBox_RelaysName.Controls.Add(Me.Label19)
        Me.GroupBox_RelaysName.Controls.Add(Me.Label23)
        Me.GroupBox_RelaysName.Controls.Add(Me.Def_Relays_Name_05)
        Me.GroupBox_RelaysName.Controls.Add(Me.Label24)
        Me.GroupBox_RelaysName.Controls.Add(Me.Def_Relays_Name_04)
        Me.GroupBox_RelaysName.Controls.Add(Me.Label25)
        Me.GroupBox_RelaysName.Controls.Add(Me.Def_Relays_Name_03)
        Me.GroupBox_RelaysName.Controls.Add(Me.Label26)
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBox_RelaysName, "460")
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox_RelaysName, System.Windows.Forms.HelpNavigator.TopicId)
        Me.GroupBox_RelaysName.Location = New System.Drawing.Point(167, 6)
        Me.GroupBox_RelaysName.Name = "GroupBox_RelaysName"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox_RelaysName, True)
        Me.GroupBox_RelaysName.Size = New System.Drawing.Size(189, 363)
        Me.GroupBox_RelaysName.TabIndex = 62
        Me.GroupBox_RelaysName.TabStop = False
        Me.GroupBox_RelaysName.Text = "Relays Name"
        '
        'Def_Relays_Name_14
        '
        Me.Def_Relays_Name_14.Location = New System.Drawing.Point(26, 337)
        Me.Def_Relays_Name_14.Name = "Def_Relays_Name_14"
        Me.Def_Relays_Name_14.Size = New System.Drawing.Size(146, 20)
        Me.Def_Relays_Name_14.TabIndex = 6
        Me.Def_Relays_Name_14.Text = "Shutter 2 Close"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(1, 340)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(19, 13)
        Me.Label123.TabIndex = 7
        Me.Label123.Text = "14"
        '
        'Def_Relays_Name_13
        '
        Me.Def_Relays_Name_13.Location = New System.Drawing.Point(26, 314)
        Me.Def_Relays_Name_13.Name = "Def_Relays_Name_13"
        Me.Def_Relays_Name_13.Size = New System.Drawing.Size(146, 20)
        Me.Def_Relays_Name_13.TabIndex = 6
        Me.Def_Relays_Name_13.Text = "Shutter 2 Open"
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(1, 317)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(19, 13)
        Me.Label121.TabIndex = 7
        Me.Label121.Text = "13"
        '
        'Def_Relays_Name_12
        '
        Me.Def_Relays_Name_12.Location = New System.Drawing.Point(26, 285)
        Me.Def_Relays_Name_12.Name = "Def_Relays_Name_12"
        Me.Def_Relays_Name_12.Size = New System.Drawing.Size(146, 20)
        Me.Def_Relays_Name_12.TabIndex = 6
        Me.Def_Relays_Name_12.Text = "Rel4"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(1, 288)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(19, 13)
        Me.Label120.TabIndex = 7
        Me.Label120.Text = "12"
        '
        'Def_Relays_Name_11
        '
        Me.Def_Relays_Name_11.Location = New System.Drawing.Point(26, 263)
        Me.Def_Relays_Name_11.Name = "Def_Relays_Name_11"
        Me.Def_Relays_Name_11.Size = New System.Drawing.Size(146, 20)
        Me.Def_Relays_Name_11.TabIndex = 6
        Me.Def_Relays_Name_11.Text = "Rel3"
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(1, 266)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(19, 13)
        Me.Label119.TabIndex = 7
        Me.Label119.Text = "11"
        '
        'Def_Relays_Name_10
        '
        Me.Def_Relays_Name_10.Location = New System.Drawing.Point(26, 241)
        Me.Def_Relays_Name_10.Name = "Def_Relays_Name_10"
        Me.Def_Relays_Name_10.Size = New System.Drawing.Size(146, 20)
        Me.Def_Relays_Name_10.TabIndex = 6
        Me.Def_Relays_Name_10.Text = "Rel2"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(1, 244)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(19, 13)
        Me.Label118.TabIndex = 7
        Me.Label118.Text = "10"
        '
        'Def_Relays_Name_09
        '
        Me.Def_Relays_Name_09.Location = New System.Drawing.Point(26, 218)
        Me.Def_Relays_Name_09.Name = "Def_Relays_Name_09"
        Me.Def_Relays_Name_09.Size = New System.Drawing.Size(146, 20)
        Me.Def_Relays_Name_09.TabIndex = 6
        Me.Def_Relays_Name_09.Text = "Rel1"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(7, 221)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(13, 13)
        Me.Label117.TabIndex = 7
        Me.Label117.Text = "9"
        '
        'Def_Relays_Name_08
        '
        Me.Def_Relays_Name_08.Location = New System.Drawing.Point(26, 183)
        Me.Def_Relays_Name_08.Name = "Def_Relays_Name_08"
        Me.Def_Relays_Name_08.Size = New System.Drawing.Size(146, 20)
        Me.Def_Relays_Name_08.TabIndex = 6
        Me.Def_Relays_Name_08.Text = "Fun"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(7, 186)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(13, 13)
        Me.Label29.TabIndex = 7
        Me.Label29.Text = "8"
        '
        'Def_Relays_Name_07
        '
        Me.Def_Relays_Name_07.Location = New System.Drawing.Point(26, 160)
        Me.Def_Relays_Name_07.Name = "Def_Relays_Name_07"
        Me.Def_Relays_Name_07.Size = New System.Drawing.Size(146, 20)
        Me.Def_Relays_Name_07.TabIndex = 6
        Me.Def_Relays_Name_07.Text = "Light"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(7, 163)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(13, 13)
        Me.Label28.TabIndex = 7
        Me.Label28.Text = "7"
        '
        'Def_Relays_Name_06
        '
        Me.Def_Relays_Name_06.Location = New System.Drawing.Point(26, 138)
        Me.Def_Relays_Name_06.Name = "Def_Relays_Name_06"
        Me.Def_Relays_Name_06.Size = New System.Drawing.Size(146, 20)
        Me.Def_Relays_Name_06.TabIndex = 6
        Me.Def_Relays_Name_06.Text = "Camera On/Off"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(7, 141)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(13, 13)
        Me.Label27.TabIndex = 7
        Me.Label27.Text = "6"
        '
        'Def_Relays_Name_02
        '
        Me.Def_Relays_Name_02.Location = New System.Drawing.Point(26, 38)
        Me.Def_Relays_Name_02.Name = "Def_Relays_Name_02"
        Me.Def_Relays_Name_02.Size = New System.Drawing.Size(146, 20)
        Me.Def_Relays_Name_02.TabIndex = 1
        Me.Def_Relays_Name_02.Text = "Rotation CCW"
        '
        'Def_Relays_Name_01
        '
        Me.Def_Relays_Name_01.Location = New System.Drawing.Point(26, 15)
        Me.Def_Relays_Name_01.Name = "Def_Relays_Name_01"
        Me.Def_Relays_Name_01.Size = New System.Drawing.Size(146, 20)
        Me.Def_Relays_Name_01.TabIndex = 0
        Me.Def_Relays_Name_01.Text = "Rotation CW"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 18)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(13, 13)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "1"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(7, 41)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(13, 13)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "2"
        '
        'Def_Relays_Name_05
        '
        Me.Def_Relays_Name_05.Location = New System.Drawing.Point(26, 116)
        Me.Def_Relays_Name_05.Name = "Def_Relays_Name_05"
        Me.Def_Relays_Name_05.Size = New System.Drawing.Size(146, 20)
        Me.Def_Relays_Name_05.TabIndex = 4
        Me.Def_Relays_Name_05.Text = "Telescop On/Off"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(7, 119)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(13, 13)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "5"
        '
        'Def_Relays_Name_04
        '
        Me.Def_Relays_Name_04.Location = New System.Drawing.Point(26, 89)
        Me.Def_Relays_Name_04.Name = "Def_Relays_Name_04"
        Me.Def_Relays_Name_04.Size = New System.Drawing.Size(146, 20)
        Me.Def_Relays_Name_04.TabIndex = 4
        Me.Def_Relays_Name_04.Text = "Shutter Close"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(7, 92)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(13, 13)
        Me.Label25.TabIndex = 5
        Me.Label25.Text = "4"
        '
        'Def_Relays_Name_03
        '
        Me.Def_Relays_Name_03.Location = New System.Drawing.Point(26, 64)
        Me.Def_Relays_Name_03.Name = "Def_Relays_Name_03"
        Me.Def_Relays_Name_03.Size = New System.Drawing.Size(146, 20)
        Me.Def_Relays_Name_03.TabIndex = 4
        Me.Def_Relays_Name_03.Text = "Shutter Open"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(7, 67)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(13, 13)
        Me.Label26.TabIndex = 5
        Me.Label26.Text = "3"
        '
        'GroupBox_RelaysRole
        '
        Me.GroupBox_RelaysRole.Controls.Add(Me.Def_Relays_Role_Number_14_Shutter2_Close)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Def_Relays_Role_Number_13_Shutter2_Open)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Def_Relays_Role_Number_12_REL4)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Def_Relays_Role_Number_11_REL3)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Def_Relays_Role_Number_10_REL2)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Label116)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Def_Relays_Role_Number_09_REL1)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Label115)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Def_Relays_Role_Number_08_Fan_On_Off)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Label122)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Label114)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Label113)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Label112)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Label30)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Def_Relays_Role_Number_07_Light_On_Off)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Label31)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Def_Relays_Role_Number_06_CCD_On_Off)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Label32)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Def_Relays_Role_Number_02_Rotation_CW)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Def_Relays_Role_Number_01_Rotation_CCW)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Label33)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Label34)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Def_Relays_Role_Number_05_Scope_On_Off)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Label35)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Def_Relays_Role_Number_04_Shutter_1_Close)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Label36)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Def_Relays_Role_Number_03_Shutter_1_Open)
        Me.GroupBox_RelaysRole.Controls.Add(Me.Label37)
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBox_RelaysRole, "460")
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox_RelaysRole, System.Windows.Forms.HelpNavigator.TopicId)
        Me.GroupBox_RelaysRole.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox_RelaysRole.Name = "GroupBox_RelaysRole"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox_RelaysRole, True)
        Me.GroupBox_RelaysRole.Size = New System.Drawing.Size(155, 363)
        Me.GroupBox_RelaysRole.TabIndex = 63
        Me.GroupBox_RelaysRole.TabStop = False
        Me.GroupBox_RelaysRole.Text = "Role for Relays Number"
        '
        'Def_Relays_Role_Number_14_Shutter2_Close
        '
        Me.Def_Relays_Role_Number_14_Shutter2_Close.Location = New System.Drawing.Point(113, 337)
        Me.Def_Relays_Role_Number_14_Shutter2_Close.Name = "Def_Relays_Role_Number_14_Shutter2_Close"
        Me.Def_Relays_Role_Number_14_Shutter2_Close.Size = New System.Drawing.Size(28, 20)
        Me.Def_Relays_Role_Number_14_Shutter2_Close.TabIndex = 6
        Me.Def_Relays_Role_Number_14_Shutter2_Close.Text = "14"
        '
        'Def_Relays_Role_Number_13_Shutter2_Open
        '
        Me.Def_Relays_Role_Number_13_Shutter2_Open.Location = New System.Drawing.Point(113, 314)
        Me.Def_Relays_Role_Number_13_Shutter2_Open.Name = "Def_Relays_Role_Number_13_Shutter2_Open"
        Me.Def_Relays_Role_Number_13_Shutter2_Open.Size = New System.Drawing.Size(28, 20)
        Me.Def_Relays_Role_Number_13_Shutter2_Open.TabIndex = 6
        Me.Def_Relays_Role_Number_13_Shutter2_Open.Text = "13"
        '
        'Def_Relays_Role_Number_12_REL4
        '
        Me.Def_Relays_Role_Number_12_REL4.Location = New System.Drawing.Point(113, 285)
        Me.Def_Relays_Role_Number_12_REL4.Name = "Def_Relays_Role_Number_12_REL4"
        Me.Def_Relays_Role_Number_12_REL4.Size = New System.Drawing.Size(28, 20)
        Me.Def_Relays_Role_Number_12_REL4.TabIndex = 6
        Me.Def_Relays_Role_Number_12_REL4.Text = "12"
        '
        'Def_Relays_Role_Number_11_REL3
        '
        Me.Def_Relays_Role_Number_11_REL3.Location = New System.Drawing.Point(113, 263)
        Me.Def_Relays_Role_Number_11_REL3.Name = "Def_Relays_Role_Number_11_REL3"
        Me.Def_Relays_Role_Number_11_REL3.Size = New System.Drawing.Size(28, 20)
        Me.Def_Relays_Role_Number_11_REL3.TabIndex = 6
        Me.Def_Relays_Role_Number_11_REL3.Text = "11"
        '
        'Def_Relays_Role_Number_10_REL2
        '
        Me.Def_Relays_Role_Number_10_REL2.Location = New System.Drawing.Point(113, 241)
        Me.Def_Relays_Role_Number_10_REL2.Name = "Def_Relays_Role_Number_10_REL2"
        Me.Def_Relays_Role_Number_10_REL2.Size = New System.Drawing.Size(28, 20)
        Me.Def_Relays_Role_Number_10_REL2.TabIndex = 6
        Me.Def_Relays_Role_Number_10_REL2.Text = "10"
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(7, 340)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(85, 13)
        Me.Label116.TabIndex = 7
        Me.Label116.Text = "Shutter 2 - Close"
        '
        'Def_Relays_Role_Number_09_REL1
        '
        Me.Def_Relays_Role_Number_09_REL1.Location = New System.Drawing.Point(113, 218)
        Me.Def_Relays_Role_Number_09_REL1.Name = "Def_Relays_Role_Number_09_REL1"
        Me.Def_Relays_Role_Number_09_REL1.Size = New System.Drawing.Size(28, 20)
        Me.Def_Relays_Role_Number_09_REL1.TabIndex = 6
        Me.Def_Relays_Role_Number_09_REL1.Text = "9"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(7, 317)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(85, 13)
        Me.Label115.TabIndex = 7
        Me.Label115.Text = "Shutter 2 - Open"
        '
        'Def_Relays_Role_Number_08_Fan_On_Off
        '
        Me.Def_Relays_Role_Number_08_Fan_On_Off.Location = New System.Drawing.Point(113, 183)
        Me.Def_Relays_Role_Number_08_Fan_On_Off.Name = "Def_Relays_Role_Number_08_Fan_On_Off"
        Me.Def_Relays_Role_Number_08_Fan_On_Off.Size = New System.Drawing.Size(28, 20)
        Me.Def_Relays_Role_Number_08_Fan_On_Off.TabIndex = 6
        Me.Def_Relays_Role_Number_08_Fan_On_Off.Text = "5"
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(7, 288)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(32, 13)
        Me.Label122.TabIndex = 7
        Me.Label122.Text = "Rel 4"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(7, 266)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(32, 13)
        Me.Label114.TabIndex = 7
        Me.Label114.Text = "Rel 3"
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(7, 244)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(32, 13)
        Me.Label113.TabIndex = 7
        Me.Label113.Text = "Rel 2"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(7, 221)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(32, 13)
        Me.Label112.TabIndex = 7
        Me.Label112.Text = "Rel 1"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(7, 186)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(25, 13)
        Me.Label30.TabIndex = 7
        Me.Label30.Text = "Fun"
        '
        'Def_Relays_Role_Number_07_Light_On_Off
        '
        Me.Def_Relays_Role_Number_07_Light_On_Off.Location = New System.Drawing.Point(113, 160)
        Me.Def_Relays_Role_Number_07_Light_On_Off.Name = "Def_Relays_Role_Number_07_Light_On_Off"
        Me.Def_Relays_Role_Number_07_Light_On_Off.Size = New System.Drawing.Size(28, 20)
        Me.Def_Relays_Role_Number_07_Light_On_Off.TabIndex = 6
        Me.Def_Relays_Role_Number_07_Light_On_Off.Text = "6"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(7, 163)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(66, 13)
        Me.Label31.TabIndex = 7
        Me.Label31.Text = "Light On/Off"
        '
        'Def_Relays_Role_Number_06_CCD_On_Off
        '
        Me.Def_Relays_Role_Number_06_CCD_On_Off.Location = New System.Drawing.Point(113, 138)
        Me.Def_Relays_Role_Number_06_CCD_On_Off.Name = "Def_Relays_Role_Number_06_CCD_On_Off"
        Me.Def_Relays_Role_Number_06_CCD_On_Off.Size = New System.Drawing.Size(28, 20)
        Me.Def_Relays_Role_Number_06_CCD_On_Off.TabIndex = 6
        Me.Def_Relays_Role_Number_06_CCD_On_Off.Text = "7"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(7, 141)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(65, 13)
        Me.Label32.TabIndex = 7
        Me.Label32.Text = "CCD On/Off"
        '
        'Def_Relays_Role_Number_02_Rotation_CW
        '
        Me.Def_Relays_Role_Number_02_Rotation_CW.Location = New System.Drawing.Point(113, 42)
        Me.Def_Relays_Role_Number_02_Rotation_CW.Name = "Def_Relays_Role_Number_02_Rotation_CW"
        Me.Def_Relays_Role_Number_02_Rotation_CW.Size = New System.Drawing.Size(28, 20)
        Me.Def_Relays_Role_Number_02_Rotation_CW.TabIndex = 1
        Me.Def_Relays_Role_Number_02_Rotation_CW.Text = "2"
        '
        'Def_Relays_Role_Number_01_Rotation_CCW
        '
        Me.Def_Relays_Role_Number_01_Rotation_CCW.Location = New System.Drawing.Point(113, 19)
        Me.Def_Relays_Role_Number_01_Rotation_CCW.Name = "Def_Relays_Role_Number_01_Rotation_CCW"
        Me.Def_Relays_Role_Number_01_Rotation_CCW.Size = New System.Drawing.Size(28, 20)
        Me.Def_Relays_Role_Number_01_Rotation_CCW.TabIndex = 0
        Me.Def_Relays_Role_Number_01_Rotation_CCW.Text = "1"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(7, 22)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(68, 13)
        Me.Label33.TabIndex = 2
        Me.Label33.Text = "Rotation CW"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(7, 45)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(75, 13)
        Me.Label34.TabIndex = 3
        Me.Label34.Text = "Rotation CCW"
        '
        'Def_Relays_Role_Number_05_Scope_On_Off
        '
        Me.Def_Relays_Role_Number_05_Scope_On_Off.Location = New System.Drawing.Point(113, 116)
        Me.Def_Relays_Role_Number_05_Scope_On_Off.Name = "Def_Relays_Role_Number_05_Scope_On_Off"
        Me.Def_Relays_Role_Number_05_Scope_On_Off.Size = New System.Drawing.Size(28, 20)
        Me.Def_Relays_Role_Number_05_Scope_On_Off.TabIndex = 4
        Me.Def_Relays_Role_Number_05_Scope_On_Off.Text = "8"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(7, 119)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(87, 13)
        Me.Label35.TabIndex = 5
        Me.Label35.Text = "Teleskop On/Off"
        '
        'Def_Relays_Role_Number_04_Shutter_1_Close
        '
        Me.Def_Relays_Role_Number_04_Shutter_1_Close.Location = New System.Drawing.Point(113, 89)
        Me.Def_Relays_Role_Number_04_Shutter_1_Close.Name = "Def_Relays_Role_Number_04_Shutter_1_Close"
        Me.Def_Relays_Role_Number_04_Shutter_1_Close.Size = New System.Drawing.Size(28, 20)
        Me.Def_Relays_Role_Number_04_Shutter_1_Close.TabIndex = 4
        Me.Def_Relays_Role_Number_04_Shutter_1_Close.Text = "4"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(7, 92)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(85, 13)
        Me.Label36.TabIndex = 5
        Me.Label36.Text = "Shutter 1 - Close"
        '
        'Def_Relays_Role_Number_03_Shutter_1_Open
        '
        Me.Def_Relays_Role_Number_03_Shutter_1_Open.Location = New System.Drawing.Point(113, 66)
        Me.Def_Relays_Role_Number_03_Shutter_1_Open.Name = "Def_Relays_Role_Number_03_Shutter_1_Open"
        Me.Def_Relays_Role_Number_03_Shutter_1_Open.Size = New System.Drawing.Size(28, 20)
        Me.Def_Relays_Role_Number_03_Shutter_1_Open.TabIndex = 4
        Me.Def_Relays_Role_Number_03_Shutter_1_Open.Text = "3"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(7, 69)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(85, 13)
        Me.Label37.TabIndex = 5
        Me.Label37.Text = "Shutter 1 - Open"
        '
        'ButtonSaveSettings
        '
        Me.ButtonSaveSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ButtonSaveSettings.ForeColor = System.Drawing.Color.Maroon
        Me.ButtonSaveSettings.Location = New System.Drawing.Point(318, 493)
        Me.ButtonSaveSettings.Name = "ButtonSaveSettings"
        Me.ButtonSaveSettings.Size = New System.Drawing.Size(66, 42)
        Me.ButtonSaveSettings.TabIndex = 64
        Me.ButtonSaveSettings.Text = "Save" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Settings"
        Me.ToolTip1.SetToolTip(Me.ButtonSaveSettings, "Save current settings")
        Me.ButtonSaveSettings.UseVisualStyleBackColor = True
        '
        'Button_RestoreDefault
        '
        Me.Button_RestoreDefault.Location = New System.Drawing.Point(256, 493)
        Me.Button_RestoreDefault.Name = "Button_RestoreDefault"
        Me.Button_RestoreDefault.Size = New System.Drawing.Size(56, 42)
        Me.Button_RestoreDefault.TabIndex = 65
        Me.Button_RestoreDefault.Text = "Restore" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Default"
        Me.ToolTip1.SetToolTip(Me.Button_RestoreDefault, "Restore Default settings")
        Me.Button_RestoreDefault.UseVisualStyleBackColor = True
        '
        'Button_Exit
        '
        Me.Button_Exit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Exit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Exit.ForeColor = System.Drawing.Color.Maroon
        Me.Button_Exit.Location = New System.Drawing.Point(389, 493)
        Me.Button_Exit.Name = "Button_Exit"
        Me.Button_Exit.Size = New System.Drawing.Size(44, 42)
        Me.Button_Exit.TabIndex = 66
        Me.Button_Exit.Text = "Exit"
        Me.ToolTip1.SetToolTip(Me.Button_Exit, "Close config window")
        Me.Button_Exit.UseVisualStyleBackColor = True
        '
        'GroupBox_DomeMechanics
        '
        Me.GroupBox_DomeMechanics.Controls.Add(Me.Def_Dome_Inertia_Disable_Derotate)
        Me.GroupBox_DomeMechanics.Controls.Add(Me.Def_Dome_Inertia_Calibration_Steps)
        Me.GroupBox_DomeMechanics.Controls.Add(Me.Button_Calibrate_Engine)
        Me.GroupBox_DomeMechanics.Controls.Add(Me.Button_Reset_Dome_Counter)
        Me.GroupBox_DomeMechanics.Controls.Add(Me.Label219)
        Me.GroupBox_DomeMechanics.Controls.Add(Me.Label38)
        Me.GroupBox_DomeMechanics.Controls.Add(Me.ButtonCalibrate)
        Me.GroupBox_DomeMechanics.Controls.Add(Me.Button_ResetDerotateCounter)
        Me.GroupBox_DomeMechanics.Controls.Add(Me.Def_DomeAzCounterFor360)
        Me.GroupBox_DomeMechanics.Controls.Add(Me.Label42)
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBox_DomeMechanics, "530")
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox_DomeMechanics, System.Windows.Forms.HelpNavigator.TopicId)
        Me.GroupBox_DomeMechanics.Location = New System.Drawing.Point(6, 205)
        Me.GroupBox_DomeMechanics.Name = "GroupBox_DomeMechanics"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox_DomeMechanics, True)
        Me.GroupBox_DomeMechanics.Size = New System.Drawing.Size(241, 182)
        Me.GroupBox_DomeMechanics.TabIndex = 61
        Me.GroupBox_DomeMechanics.TabStop = False
        Me.GroupBox_DomeMechanics.Text = "Dome Counters"
        Me.GroupBox_DomeMechanics.UseCompatibleTextRendering = True
        '
        'Def_Dome_Inertia_Disable_Derotate
        '
        Me.Def_Dome_Inertia_Disable_Derotate.AutoSize = True
        Me.Def_Dome_Inertia_Disable_Derotate.Checked = True
        Me.Def_Dome_Inertia_Disable_Derotate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Def_Dome_Inertia_Disable_Derotate.Location = New System.Drawing.Point(10, 35)
        Me.Def_Dome_Inertia_Disable_Derotate.Name = "Def_Dome_Inertia_Disable_Derotate"
        Me.Def_Dome_Inertia_Disable_Derotate.Size = New System.Drawing.Size(122, 30)
        Me.Def_Dome_Inertia_Disable_Derotate.TabIndex = 88
        Me.Def_Dome_Inertia_Disable_Derotate.Text = "Disable Derotate " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "on Inertia Calibration"
        Me.ToolTip1.SetToolTip(Me.Def_Dome_Inertia_Disable_Derotate, "Please deselect this option " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for wires conntroled dome s" & _
                "hutter")
        Me.Def_Dome_Inertia_Disable_Derotate.UseVisualStyleBackColor = True
        '
        'Def_Dome_Inertia_Calibration_Steps
        '
        Me.Def_Dome_Inertia_Calibration_Steps.Location = New System.Drawing.Point(142, 43)
        Me.Def_Dome_Inertia_Calibration_Steps.Mask = "000"
        Me.Def_Dome_Inertia_Calibration_Steps.Name = "Def_Dome_Inertia_Calibration_Steps"
        Me.Def_Dome_Inertia_Calibration_Steps.Size = New System.Drawing.Size(50, 20)
        Me.Def_Dome_Inertia_Calibration_Steps.TabIndex = 75
        Me.Def_Dome_Inertia_Calibration_Steps.Text = "120"
        Me.ToolTip1.SetToolTip(Me.Def_Dome_Inertia_Calibration_Steps, "Dome inertia calibration steps number")
        '
        'Button_Calibrate_Engine
        '
        Me.Button_Calibrate_Engine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Calibrate_Engine.ForeColor = System.Drawing.Color.Maroon
        Me.Button_Calibrate_Engine.Location = New System.Drawing.Point(97, 99)
        Me.Button_Calibrate_Engine.Name = "Button_Calibrate_Engine"
        Me.Button_Calibrate_Engine.Size = New System.Drawing.Size(113, 39)
        Me.Button_Calibrate_Engine.TabIndex = 90
        Me.Button_Calibrate_Engine.Text = "Calibrate Dome " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Motor Inertia"
        Me.ToolTip1.SetToolTip(Me.Button_Calibrate_Engine, "Calibrate dome rotate motor inertia")
        Me.Button_Calibrate_Engine.UseVisualStyleBackColor = True
        '
        'Button_Reset_Dome_Counter
        '
        Me.Button_Reset_Dome_Counter.Location = New System.Drawing.Point(9, 138)
        Me.Button_Reset_Dome_Counter.Name = "Button_Reset_Dome_Counter"
        Me.Button_Reset_Dome_Counter.Size = New System.Drawing.Size(86, 34)
        Me.Button_Reset_Dome_Counter.TabIndex = 81
        Me.Button_Reset_Dome_Counter.Text = "Set Encoder" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dome Az = 0"
        Me.Button_Reset_Dome_Counter.UseVisualStyleBackColor = True
        '
        'Label219
        '
        Me.Label219.AutoSize = True
        Me.Label219.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label219.Location = New System.Drawing.Point(196, 46)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(37, 13)
        Me.Label219.TabIndex = 16
        Me.Label219.Text = "steps"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label38.Location = New System.Drawing.Point(196, 17)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(24, 13)
        Me.Label38.TabIndex = 16
        Me.Label38.Text = "clk"
        '
        'ButtonCalibrate
        '
        Me.ButtonCalibrate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ButtonCalibrate.ForeColor = System.Drawing.Color.Maroon
        Me.ButtonCalibrate.Location = New System.Drawing.Point(97, 138)
        Me.ButtonCalibrate.Name = "ButtonCalibrate"
        Me.ButtonCalibrate.Size = New System.Drawing.Size(113, 34)
        Me.ButtonCalibrate.TabIndex = 63
        Me.ButtonCalibrate.Text = "Calibrate Dome" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Encoder"
        Me.ToolTip1.SetToolTip(Me.ButtonCalibrate, "Calibrate Dome Encoder" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "count dome encoder clicks for" & _
                " full (360 degree) rotate")
        Me.ButtonCalibrate.UseVisualStyleBackColor = True
        '
        'Button_ResetDerotateCounter
        '
        Me.Button_ResetDerotateCounter.Location = New System.Drawing.Point(9, 98)
        Me.Button_ResetDerotateCounter.Name = "Button_ResetDerotateCounter"
        Me.Button_ResetDerotateCounter.Size = New System.Drawing.Size(86, 39)
        Me.Button_ResetDerotateCounter.TabIndex = 71
        Me.Button_ResetDerotateCounter.Text = "Set Encoder" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Rotate = 0"
        Me.ToolTip1.SetToolTip(Me.Button_ResetDerotateCounter, "Reset derotate counter")
        Me.Button_ResetDerotateCounter.UseVisualStyleBackColor = True
        '
        'Def_DomeAzCounterFor360
        '
        Me.HelpProvider1.SetHelpKeyword(Me.Def_DomeAzCounterFor360, "530")
        Me.HelpProvider1.SetHelpNavigator(Me.Def_DomeAzCounterFor360, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Def_DomeAzCounterFor360.Location = New System.Drawing.Point(141, 14)
        Me.Def_DomeAzCounterFor360.Name = "Def_DomeAzCounterFor360"
        Me.HelpProvider1.SetShowHelp(Me.Def_DomeAzCounterFor360, True)
        Me.Def_DomeAzCounterFor360.Size = New System.Drawing.Size(50, 20)
        Me.Def_DomeAzCounterFor360.TabIndex = 1
        Me.Def_DomeAzCounterFor360.Text = "360"
        Me.ToolTip1.SetToolTip(Me.Def_DomeAzCounterFor360, "Encoder value when dome rotate at 360 degrees")
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(7, 17)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(99, 13)
        Me.Label42.TabIndex = 3
        Me.Label42.Text = "Az Counter for 360°"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(7, 115)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(92, 26)
        Me.Label108.TabIndex = 80
        Me.Label108.Text = "Total Dome's" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Revolutions num.:"
        '
        'DomeWay_Counter
        '
        Me.DomeWay_Counter.AutoSize = True
        Me.DomeWay_Counter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.DomeWay_Counter.ForeColor = System.Drawing.Color.Black
        Me.DomeWay_Counter.Location = New System.Drawing.Point(100, 128)
        Me.DomeWay_Counter.Name = "DomeWay_Counter"
        Me.DomeWay_Counter.Size = New System.Drawing.Size(25, 13)
        Me.DomeWay_Counter.TabIndex = 79
        Me.DomeWay_Counter.Text = "000"
        Me.ToolTip1.SetToolTip(Me.DomeWay_Counter, "Total dome way couter")
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label109.Location = New System.Drawing.Point(139, 61)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(12, 13)
        Me.Label109.TabIndex = 81
        Me.Label109.Text = "°"
        '
        'Def_Max_Derotate_Angle
        '
        Me.Def_Max_Derotate_Angle.Location = New System.Drawing.Point(103, 61)
        Me.Def_Max_Derotate_Angle.Name = "Def_Max_Derotate_Angle"
        Me.Def_Max_Derotate_Angle.Size = New System.Drawing.Size(34, 20)
        Me.Def_Max_Derotate_Angle.TabIndex = 73
        Me.Def_Max_Derotate_Angle.Text = "720"
        Me.ToolTip1.SetToolTip(Me.Def_Max_Derotate_Angle, "Enter value to prevent  shutter cable wrap")
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(7, 61)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(65, 26)
        Me.Label107.TabIndex = 72
        Me.Label107.Text = "Max Rotate:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Angle)"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label40.Location = New System.Drawing.Point(133, 20)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(22, 13)
        Me.Label40.TabIndex = 16
        Me.Label40.Text = "ms"
        '
        'Def_DomeStopPause
        '
        Me.HelpProvider1.SetHelpKeyword(Me.Def_DomeStopPause, "530")
        Me.HelpProvider1.SetHelpNavigator(Me.Def_DomeStopPause, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Def_DomeStopPause.Location = New System.Drawing.Point(100, 17)
        Me.Def_DomeStopPause.Name = "Def_DomeStopPause"
        Me.HelpProvider1.SetShowHelp(Me.Def_DomeStopPause, True)
        Me.Def_DomeStopPause.Size = New System.Drawing.Size(34, 20)
        Me.Def_DomeStopPause.TabIndex = 0
        Me.Def_DomeStopPause.Text = "2000"
        Me.ToolTip1.SetToolTip(Me.Def_DomeStopPause, "Dome Pause after stop command")
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(6, 21)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(96, 17)
        Me.Label41.TabIndex = 2
        Me.Label41.Text = "Dome Stop Pause"
        Me.Label41.UseCompatibleTextRendering = True
        '
        'GroupBox_ProgramFlow
        '
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Def_Card_Disable_Calibration_Request)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Def_Precision)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Label47)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Def_Card_Restart_After_USB_Connection_Lost)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Label84)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Label126)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Def_Card_NegHomeSensor)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Label110)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Def_DomeAzCounter_Min)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Def_DomeAzCounter_Max)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Label127)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Label16)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Def_Card_Name)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Label56)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Def_Card_Read_Loop_Time_in_Miliseconds)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Label46)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Label125)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Label222)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Label44)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Def_DebounceTime_Sensors)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Label124)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Def_DebounceTime_Counter)
        Me.GroupBox_ProgramFlow.Controls.Add(Me.Label45)
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBox_ProgramFlow, "480")
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox_ProgramFlow, System.Windows.Forms.HelpNavigator.TopicId)
        Me.GroupBox_ProgramFlow.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox_ProgramFlow.Name = "GroupBox_ProgramFlow"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox_ProgramFlow, True)
        Me.GroupBox_ProgramFlow.Size = New System.Drawing.Size(245, 326)
        Me.GroupBox_ProgramFlow.TabIndex = 61
        Me.GroupBox_ProgramFlow.TabStop = False
        Me.GroupBox_ProgramFlow.Text = "Card Configuration"
        '
        'Def_Card_Disable_Calibration_Request
        '
        Me.Def_Card_Disable_Calibration_Request.AutoSize = True
        Me.Def_Card_Disable_Calibration_Request.Location = New System.Drawing.Point(145, 205)
        Me.Def_Card_Disable_Calibration_Request.Name = "Def_Card_Disable_Calibration_Request"
        Me.Def_Card_Disable_Calibration_Request.Size = New System.Drawing.Size(90, 30)
        Me.Def_Card_Disable_Calibration_Request.TabIndex = 88
        Me.Def_Card_Disable_Calibration_Request.Text = "Disable Calib." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Request"
        Me.ToolTip1.SetToolTip(Me.Def_Card_Disable_Calibration_Request, "Set this option for RollOffRoof observatory")
        Me.Def_Card_Disable_Calibration_Request.UseVisualStyleBackColor = True
        '
        'Def_Precision
        '
        Me.Def_Precision.FormattingEnabled = True
        Me.Def_Precision.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "15", "20", "25", "30", "40", "50", "60", "70", "80", "90", "100", "150", "200"})
        Me.Def_Precision.Location = New System.Drawing.Point(159, 265)
        Me.Def_Precision.Name = "Def_Precision"
        Me.Def_Precision.Size = New System.Drawing.Size(50, 21)
        Me.Def_Precision.TabIndex = 87
        Me.Def_Precision.Text = "1"
        Me.ToolTip1.SetToolTip(Me.Def_Precision, "Chose telescop and dome position compare precision" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in encoder ticks")
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(6, 265)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(88, 26)
        Me.Label47.TabIndex = 86
        Me.Label47.Text = "Position compare" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "precision"
        '
        'Def_Card_Restart_After_USB_Connection_Lost
        '
        Me.Def_Card_Restart_After_USB_Connection_Lost.AutoSize = True
        Me.Def_Card_Restart_After_USB_Connection_Lost.Location = New System.Drawing.Point(8, 235)
        Me.Def_Card_Restart_After_USB_Connection_Lost.Name = "Def_Card_Restart_After_USB_Connection_Lost"
        Me.Def_Card_Restart_After_USB_Connection_Lost.Size = New System.Drawing.Size(128, 30)
        Me.Def_Card_Restart_After_USB_Connection_Lost.TabIndex = 85
        Me.Def_Card_Restart_After_USB_Connection_Lost.Text = "Card Reset After " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "USB Connection Lost"
        Me.ToolTip1.SetToolTip(Me.Def_Card_Restart_After_USB_Connection_Lost, "Card can do yourself cold restart after detect " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that there is no USB connect" & _
                "ion to PC computer." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For proper work you must have main power connected " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "via Rel1 relay (Re" & _
                "set).")
        Me.Def_Card_Restart_After_USB_Connection_Lost.UseVisualStyleBackColor = True
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label84.Location = New System.Drawing.Point(215, 268)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(24, 13)
        Me.Label84.TabIndex = 84
        Me.Label84.Text = "clk"
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label126.Location = New System.Drawing.Point(215, 138)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(24, 13)
        Me.Label126.TabIndex = 31
        Me.Label126.Text = "clk"
        '
        'Def_Card_NegHomeSensor
        '
        Me.Def_Card_NegHomeSensor.AutoSize = True
        Me.Def_Card_NegHomeSensor.Checked = True
        Me.Def_Card_NegHomeSensor.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HelpProvider1.SetHelpString(Me.Def_Card_NegHomeSensor, "Please select proper Home Sensor type")
        Me.Def_Card_NegHomeSensor.Location = New System.Drawing.Point(8, 212)
        Me.Def_Card_NegHomeSensor.Name = "Def_Card_NegHomeSensor"
        Me.HelpProvider1.SetShowHelp(Me.Def_Card_NegHomeSensor, True)
        Me.Def_Card_NegHomeSensor.Size = New System.Drawing.Size(133, 17)
        Me.Def_Card_NegHomeSensor.TabIndex = 77
        Me.Def_Card_NegHomeSensor.Text = "Negative HomeSensor"
        Me.Def_Card_NegHomeSensor.UseVisualStyleBackColor = True
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label110.Location = New System.Drawing.Point(215, 116)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(24, 13)
        Me.Label110.TabIndex = 31
        Me.Label110.Text = "clk"
        '
        'Def_DomeAzCounter_Min
        '
        Me.Def_DomeAzCounter_Min.Location = New System.Drawing.Point(159, 135)
        Me.Def_DomeAzCounter_Min.Name = "Def_DomeAzCounter_Min"
        Me.Def_DomeAzCounter_Min.Size = New System.Drawing.Size(50, 20)
        Me.Def_DomeAzCounter_Min.TabIndex = 27
        Me.Def_DomeAzCounter_Min.Text = "-16000"
        Me.Def_DomeAzCounter_Min.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Def_DomeAzCounter_Min, "Min value of MiveVia USB Card Az counter" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "use -9000 for 1.0,  1.1 and 1.2" & _
                " card" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "use -16000 for 2.0 card" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Set this value to 0 to disable this " & _
                "function for 2.0 card only" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Def_DomeAzCounter_Max
        '
        Me.Def_DomeAzCounter_Max.Location = New System.Drawing.Point(159, 113)
        Me.Def_DomeAzCounter_Max.Name = "Def_DomeAzCounter_Max"
        Me.Def_DomeAzCounter_Max.Size = New System.Drawing.Size(50, 20)
        Me.Def_DomeAzCounter_Max.TabIndex = 27
        Me.Def_DomeAzCounter_Max.Text = "16000"
        Me.Def_DomeAzCounter_Max.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    End Sub

End Class
