Partial Class Config
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Config))
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Open shutter when:"
        Me.Def_Shutter_Open_Only_If_No_Bad_Weather.AutoSize = True
        Me.Def_Shutter_Open_Only_If_No_Bad_Weather.Location = New System.Drawing.Point(4, 101)
        Me.Def_Shutter_Open_Only_If_No_Bad_Weather.Name = "Def_Shutter_Open_Only_If_No_Bad_Weather"
        Me.Def_Shutter_Open_Only_If_No_Bad_Weather.Size = New System.Drawing.Size(128, 17)
        Me.Def_Shutter_Open_Only_If_No_Bad_Weather.TabIndex = 95
        Me.Def_Shutter_Open_Only_If_No_Bad_Weather.Text = "only if Wather is good"
        Me.Def_Shutter_Open_Only_If_No_Bad_Weather.UseVisualStyleBackColor = True
        Me.Def_Shutter_Open_Only_If_No_Cloud_Sensor.AutoSize = True
        Me.Def_Shutter_Open_Only_If_No_Cloud_Sensor.Location = New System.Drawing.Point(4, 78)
        Me.Def_Shutter_Open_Only_If_No_Cloud_Sensor.Name = "Def_Shutter_Open_Only_If_No_Cloud_Sensor"
        Me.Def_Shutter_Open_Only_If_No_Cloud_Sensor.Size = New System.Drawing.Size(144, 17)
        Me.Def_Shutter_Open_Only_If_No_Cloud_Sensor.TabIndex = 95
        Me.Def_Shutter_Open_Only_If_No_Cloud_Sensor.Text = "only if Cloud sensor is Off"
        Me.Def_Shutter_Open_Only_If_No_Cloud_Sensor.UseVisualStyleBackColor = True
        Me.Def_Shutter_Open_Only_If_No_Rain_Sensor.AutoSize = True
        Me.Def_Shutter_Open_Only_If_No_Rain_Sensor.Location = New System.Drawing.Point(4, 55)
        Me.Def_Shutter_Open_Only_If_No_Rain_Sensor.Name = "Def_Shutter_Open_Only_If_No_Rain_Sensor"
        Me.Def_Shutter_Open_Only_If_No_Rain_Sensor.Size = New System.Drawing.Size(139, 17)
        Me.Def_Shutter_Open_Only_If_No_Rain_Sensor.TabIndex = 95
        Me.Def_Shutter_Open_Only_If_No_Rain_Sensor.Text = "only if Rain sensor is Off"
        Me.Def_Shutter_Open_Only_If_No_Rain_Sensor.UseVisualStyleBackColor = True
        Me.Def_Shutter_Open_Only_If_Telescope_is_Parked.AutoSize = True
        Me.Def_Shutter_Open_Only_If_Telescope_is_Parked.Location = New System.Drawing.Point(4, 19)
        Me.Def_Shutter_Open_Only_If_Telescope_is_Parked.Name = "Def_Shutter_Open_Only_If_Telescope_is_Parked"
        Me.Def_Shutter_Open_Only_If_Telescope_is_Parked.Size = New System.Drawing.Size(149, 30)
        Me.Def_Shutter_Open_Only_If_Telescope_is_Parked.TabIndex = 94
        Me.Def_Shutter_Open_Only_If_Telescope_is_Parked.Text = "Open/Close Shutters " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "only if telescope is Parked"
        Me.ToolTip1.SetToolTip(Me.Def_Shutter_Open_Only_If_Telescope_is_Parked, "Open or Close shutters only if telescope is in AtPark position")
        Me.Def_Shutter_Open_Only_If_Telescope_is_Parked.UseVisualStyleBackColor = True
        Me.GroupBox15.Controls.Add(Me.Def_Shutter_Sequence_Close_2)
        Me.GroupBox15.Controls.Add(Me.Def_Shutter_Sequence_Close_1)
        Me.GroupBox15.Controls.Add(Me.Def_Shutter_Sequence_Open_2)
        Me.GroupBox15.Controls.Add(Me.Def_Shutter_Sequence_Open_1)
        Me.GroupBox15.Controls.Add(Me.Label200)
        Me.GroupBox15.Controls.Add(Me.Label199)
        Me.GroupBox15.Location = New System.Drawing.Point(9, 335)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(244, 75)
        Me.GroupBox15.TabIndex = 81
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Two Shutters Dome Open/Close Sequence"
        Me.ToolTip1.SetToolTip(Me.GroupBox15, "Shutters Open/Close Sequence " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for ASCOM Standard compatibility")
        Me.Def_Shutter_Sequence_Close_2.FormattingEnabled = True
        Me.Def_Shutter_Sequence_Close_2.Items.AddRange(New Object() {"none", "1", "2"})
        Me.Def_Shutter_Sequence_Close_2.Location = New System.Drawing.Point(74, 47)
        Me.Def_Shutter_Sequence_Close_2.Name = "Def_Shutter_Sequence_Close_2"
        Me.Def_Shutter_Sequence_Close_2.Size = New System.Drawing.Size(57, 21)
        Me.Def_Shutter_Sequence_Close_2.TabIndex = 9
        Me.Def_Shutter_Sequence_Close_2.Text = "none"
        Me.Def_Shutter_Sequence_Close_1.FormattingEnabled = True
        Me.Def_Shutter_Sequence_Close_1.Items.AddRange(New Object() {"none", "1", "2"})
        Me.Def_Shutter_Sequence_Close_1.Location = New System.Drawing.Point(11, 47)
        Me.Def_Shutter_Sequence_Close_1.Name = "Def_Shutter_Sequence_Close_1"
        Me.Def_Shutter_Sequence_Close_1.Size = New System.Drawing.Size(57, 21)
        Me.Def_Shutter_Sequence_Close_1.TabIndex = 9
        Me.Def_Shutter_Sequence_Close_1.Text = "none"
        Me.Def_Shutter_Sequence_Open_2.FormattingEnabled = True
        Me.Def_Shutter_Sequence_Open_2.Items.AddRange(New Object() {"none", "1", "2"})
        Me.Def_Shutter_Sequence_Open_2.Location = New System.Drawing.Point(74, 20)
        Me.Def_Shutter_Sequence_Open_2.Name = "Def_Shutter_Sequence_Open_2"
        Me.Def_Shutter_Sequence_Open_2.Size = New System.Drawing.Size(57, 21)
        Me.Def_Shutter_Sequence_Open_2.TabIndex = 9
        Me.Def_Shutter_Sequence_Open_2.Text = "none"
        Me.Def_Shutter_Sequence_Open_1.FormattingEnabled = True
        Me.Def_Shutter_Sequence_Open_1.Items.AddRange(New Object() {"none", "1", "2"})
        Me.Def_Shutter_Sequence_Open_1.Location = New System.Drawing.Point(11, 20)
        Me.Def_Shutter_Sequence_Open_1.Name = "Def_Shutter_Sequence_Open_1"
        Me.Def_Shutter_Sequence_Open_1.Size = New System.Drawing.Size(57, 21)
        Me.Def_Shutter_Sequence_Open_1.TabIndex = 9
        Me.Def_Shutter_Sequence_Open_1.Text = "none"
        Me.Label200.AutoSize = True
        Me.Label200.Location = New System.Drawing.Point(137, 50)
        Me.Label200.Name = "Label200"
        Me.Label200.Size = New System.Drawing.Size(33, 13)
        Me.Label200.TabIndex = 8
        Me.Label200.Text = "Close"
        Me.Label199.AutoSize = True
        Me.Label199.Location = New System.Drawing.Point(137, 23)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(33, 13)
        Me.Label199.TabIndex = 8
        Me.Label199.Text = "Open"
        Me.GroupBox3.Controls.Add(Me.Label224)
        Me.GroupBox3.Controls.Add(Me.Label225)
        Me.GroupBox3.Controls.Add(Me.Def_Shutter_Link_Minimal_Value_Card_Restart_In_Seconds)
        Me.GroupBox3.Controls.Add(Me.Label223)
        Me.GroupBox3.Controls.Add(Me.Def_Shutter_Link_Minimal_Value)
        Me.GroupBox3.Controls.Add(Me.Label157)
        Me.GroupBox3.Controls.Add(Me.Label169)
        Me.GroupBox3.Controls.Add(Me.Def_Shutter_2_Counter_MaxValue)
        Me.GroupBox3.Controls.Add(Me.Label168)
        Me.GroupBox3.Controls.Add(Me.Def_Shutter_1_Counter_MaxValue)
        Me.GroupBox3.Controls.Add(Me.Def_Shutter_2_Have_Encoder)
        Me.GroupBox3.Controls.Add(Me.Def_Shutter_1_Have_Encoder)
        Me.GroupBox3.Controls.Add(Me.Def_Shutter_Powered_By_Cable)
        Me.GroupBox3.Controls.Add(Me.Def_Use_Two_Shutters)
        Me.GroupBox3.Location = New System.Drawing.Point(259, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(154, 218)
        Me.GroupBox3.TabIndex = 80
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Shutters Config"
        Me.Label224.AutoSize = True
        Me.Label224.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label224.Location = New System.Drawing.Point(36, 188)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(13, 13)
        Me.Label224.TabIndex = 29
        Me.Label224.Text = "s"
        Me.Label225.AutoSize = True
        Me.Label225.Location = New System.Drawing.Point(53, 184)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(90, 26)
        Me.Label225.TabIndex = 28
        Me.Label225.Text = "Low Shutter Link " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Card restart time"
        Me.Def_Shutter_Link_Minimal_Value_Card_Restart_In_Seconds.Location = New System.Drawing.Point(6, 184)
        Me.Def_Shutter_Link_Minimal_Value_Card_Restart_In_Seconds.Name = "Def_Shutter_Link_Minimal_Value_Card_Restart_In_Seconds"
        Me.HelpProvider1.SetShowHelp(Me.Def_Shutter_Link_Minimal_Value_Card_Restart_In_Seconds, False)
        Me.Def_Shutter_Link_Minimal_Value_Card_Restart_In_Seconds.Size = New System.Drawing.Size(25, 20)
        Me.Def_Shutter_Link_Minimal_Value_Card_Restart_In_Seconds.TabIndex = 27
        Me.Def_Shutter_Link_Minimal_Value_Card_Restart_In_Seconds.Text = "300"
        Me.ToolTip1.SetToolTip(Me.Def_Shutter_Link_Minimal_Value_Card_Restart_In_Seconds, "Set this value to 0 for disable this function")
        Me.Label223.AutoSize = True
        Me.Label223.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label223.Location = New System.Drawing.Point(33, 163)
        Me.Label223.Name = "Label223"
        Me.Label223.Size = New System.Drawing.Size(16, 13)
        Me.Label223.TabIndex = 26
        Me.Label223.Text = "%"
        Me.Def_Shutter_Link_Minimal_Value.Location = New System.Drawing.Point(6, 158)
        Me.Def_Shutter_Link_Minimal_Value.Name = "Def_Shutter_Link_Minimal_Value"
        Me.Def_Shutter_Link_Minimal_Value.Size = New System.Drawing.Size(25, 20)
        Me.Def_Shutter_Link_Minimal_Value.TabIndex = 7
        Me.Def_Shutter_Link_Minimal_Value.Text = "1"
        Me.Label157.AutoSize = True
        Me.Label157.Location = New System.Drawing.Point(50, 156)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(100, 26)
        Me.Label157.TabIndex = 6
        Me.Label157.Text = "Shutter Link " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Strenght Min. Value"
        Me.Label169.AutoSize = True
        Me.Label169.Location = New System.Drawing.Point(50, 127)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(93, 26)
        Me.Label169.TabIndex = 6
        Me.Label169.Text = "Shutter 2 Counter " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Max Value"
        Me.Def_Shutter_2_Counter_MaxValue.Location = New System.Drawing.Point(5, 130)
        Me.Def_Shutter_2_Counter_MaxValue.Name = "Def_Shutter_2_Counter_MaxValue"
        Me.Def_Shutter_2_Counter_MaxValue.Size = New System.Drawing.Size(38, 20)
        Me.Def_Shutter_2_Counter_MaxValue.TabIndex = 5
        Me.Def_Shutter_2_Counter_MaxValue.Text = "1"
        Me.Label168.AutoSize = True
        Me.Label168.Location = New System.Drawing.Point(50, 98)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(93, 26)
        Me.Label168.TabIndex = 6
        Me.Label168.Text = "Shutter 1 Counter " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Max Value"
        Me.Def_Shutter_1_Counter_MaxValue.Location = New System.Drawing.Point(5, 101)
        Me.Def_Shutter_1_Counter_MaxValue.Name = "Def_Shutter_1_Counter_MaxValue"
        Me.Def_Shutter_1_Counter_MaxValue.Size = New System.Drawing.Size(38, 20)
        Me.Def_Shutter_1_Counter_MaxValue.TabIndex = 5
        Me.Def_Shutter_1_Counter_MaxValue.Text = "1"
        Me.Def_Shutter_2_Have_Encoder.AutoSize = True
        Me.Def_Shutter_2_Have_Encoder.Location = New System.Drawing.Point(5, 80)
        Me.Def_Shutter_2_Have_Encoder.Name = "Def_Shutter_2_Have_Encoder"
        Me.Def_Shutter_2_Have_Encoder.Size = New System.Drawing.Size(138, 17)
        Me.Def_Shutter_2_Have_Encoder.TabIndex = 4
        Me.Def_Shutter_2_Have_Encoder.Text = "Shutter 2 have encoder"
        Me.Def_Shutter_2_Have_Encoder.UseVisualStyleBackColor = True
        Me.Def_Shutter_1_Have_Encoder.AutoSize = True
        Me.Def_Shutter_1_Have_Encoder.Location = New System.Drawing.Point(5, 61)
        Me.Def_Shutter_1_Have_Encoder.Name = "Def_Shutter_1_Have_Encoder"
        Me.Def_Shutter_1_Have_Encoder.Size = New System.Drawing.Size(138, 17)
        Me.Def_Shutter_1_Have_Encoder.TabIndex = 3
        Me.Def_Shutter_1_Have_Encoder.Text = "Shutter 1 have encoder"
        Me.Def_Shutter_1_Have_Encoder.UseVisualStyleBackColor = True
        Me.Def_Shutter_Powered_By_Cable.AutoSize = True
        Me.Def_Shutter_Powered_By_Cable.Location = New System.Drawing.Point(5, 13)
        Me.Def_Shutter_Powered_By_Cable.Name = "Def_Shutter_Powered_By_Cable"
        Me.Def_Shutter_Powered_By_Cable.Size = New System.Drawing.Size(148, 30)
        Me.Def_Shutter_Powered_By_Cable.TabIndex = 2
        Me.Def_Shutter_Powered_By_Cable.Text = "Shutter powered " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "by cable, UPS or SlipRing"
        Me.ToolTip1.SetToolTip(Me.Def_Shutter_Powered_By_Cable, "Select this option if your shutter motor is powered and control by cable." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It means that the dome can open or close shutter at all positions.")
        Me.Def_Shutter_Powered_By_Cable.UseVisualStyleBackColor = True
        Me.Def_Use_Two_Shutters.AutoSize = True
        Me.Def_Use_Two_Shutters.Location = New System.Drawing.Point(5, 43)
        Me.Def_Use_Two_Shutters.Name = "Def_Use_Two_Shutters"
        Me.Def_Use_Two_Shutters.Size = New System.Drawing.Size(111, 17)
        Me.Def_Use_Two_Shutters.TabIndex = 0
        Me.Def_Use_Two_Shutters.Text = "Use Two Shutters"
        Me.ToolTip1.SetToolTip(Me.Def_Use_Two_Shutters, "Set this option if you use two shutters dome")
        Me.Def_Use_Two_Shutters.UseVisualStyleBackColor = True
        Me.Dome.BackColor = System.Drawing.Color.Transparent
        Me.Dome.Controls.Add(Me.GroupBox14)
        Me.Dome.Controls.Add(Me.GroupBox4)
        Me.Dome.Controls.Add(Me.GroupBox_DomeRotate)
        Me.Dome.Controls.Add(Me.GroupBox_MovmentDelays)
        Me.Dome.Controls.Add(Me.GroupBox_DomeGeometry)
        Me.Dome.Controls.Add(Me.GroupBox_DomeMechanics)
        Me.Dome.Controls.Add(Me.GroupBox_SensorsPosition)
        Me.HelpProvider1.SetHelpKeyword(Me.Dome, "450")
        Me.HelpProvider1.SetHelpNavigator(Me.Dome, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Dome.Location = New System.Drawing.Point(4, 22)
        Me.Dome.Name = "Dome"
        Me.Dome.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProvider1.SetShowHelp(Me.Dome, True)
        Me.Dome.Size = New System.Drawing.Size(422, 461)
        Me.Dome.TabIndex = 0
        Me.Dome.Text = "Dome"
        Me.Dome.UseVisualStyleBackColor = True
        Me.GroupBox14.Controls.Add(Me.Def_Shutter_1_SensorDelay)
        Me.GroupBox14.Controls.Add(Me.Def_Shutter_1_MaxOpeningTime)
        Me.GroupBox14.Controls.Add(Me.Label79)
        Me.GroupBox14.Controls.Add(Me.Label57)
        Me.GroupBox14.Controls.Add(Me.Label80)
        Me.GroupBox14.Controls.Add(Me.Label81)
        Me.GroupBox14.Location = New System.Drawing.Point(253, 6)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(156, 71)
        Me.GroupBox14.TabIndex = 74
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Shutter 1 Movment Limits"
        Me.HelpProvider1.SetHelpKeyword(Me.Def_Shutter_1_SensorDelay, "530")
        Me.HelpProvider1.SetHelpNavigator(Me.Def_Shutter_1_SensorDelay, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Def_Shutter_1_SensorDelay.Location = New System.Drawing.Point(94, 19)
        Me.Def_Shutter_1_SensorDelay.Name = "Def_Shutter_1_SensorDelay"
        Me.HelpProvider1.SetShowHelp(Me.Def_Shutter_1_SensorDelay, True)
        Me.Def_Shutter_1_SensorDelay.Size = New System.Drawing.Size(38, 20)
        Me.Def_Shutter_1_SensorDelay.TabIndex = 17
        Me.Def_Shutter_1_SensorDelay.Text = "3000"
        Me.ToolTip1.SetToolTip(Me.Def_Shutter_1_SensorDelay, "Max time for start the movment of shutter 1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Set value to 0 (zero) for disable this function")
        Me.HelpProvider1.SetHelpKeyword(Me.Def_Shutter_1_MaxOpeningTime, "530")
        Me.HelpProvider1.SetHelpNavigator(Me.Def_Shutter_1_MaxOpeningTime, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Def_Shutter_1_MaxOpeningTime.Location = New System.Drawing.Point(94, 43)
        Me.Def_Shutter_1_MaxOpeningTime.Name = "Def_Shutter_1_MaxOpeningTime"
        Me.HelpProvider1.SetShowHelp(Me.Def_Shutter_1_MaxOpeningTime, True)
        Me.Def_Shutter_1_MaxOpeningTime.Size = New System.Drawing.Size(38, 20)
        Me.Def_Shutter_1_MaxOpeningTime.TabIndex = 20
        Me.Def_Shutter_1_MaxOpeningTime.Text = "50"
        Me.ToolTip1.SetToolTip(Me.Def_Shutter_1_MaxOpeningTime, "Shutter 1 opening or closing max time" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Set value to 0 (zero) for disable this function")
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label79.Location = New System.Drawing.Point(133, 22)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(22, 13)
        Me.Label79.TabIndex = 19
        Me.Label79.Text = "ms"
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(10, 16)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(58, 17)
        Me.Label57.TabIndex = 18
        Me.Label57.Text = "Start delay"
        Me.Label57.UseCompatibleTextRendering = True
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(10, 39)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(78, 30)
        Me.Label80.TabIndex = 21
        Me.Label80.Text = "Max opening " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "time" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label80.UseCompatibleTextRendering = True
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label81.Location = New System.Drawing.Point(133, 46)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(13, 13)
        Me.Label81.TabIndex = 22
        Me.Label81.Text = "s"
        Me.GroupBox4.Controls.Add(Me.Button_Def_Rotate_Range_To)
        Me.GroupBox4.Controls.Add(Me.Label107)
        Me.GroupBox4.Controls.Add(Me.Label105)
        Me.GroupBox4.Controls.Add(Me.Def_Rotate_Range_To)
        Me.GroupBox4.Controls.Add(Me.Def_Max_Derotate_Angle)
        Me.GroupBox4.Controls.Add(Me.Label109)
        Me.GroupBox4.Controls.Add(Me.Label106)
        Me.GroupBox4.Controls.Add(Me.Def_Rotate_Range_From)
        Me.GroupBox4.Controls.Add(Me.Button_Def_Rotate_Range_From)
        Me.GroupBox4.Controls.Add(Me.Label103)
        Me.GroupBox4.Controls.Add(Me.Label104)
        Me.GroupBox4.Location = New System.Drawing.Point(253, 361)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(157, 94)
        Me.GroupBox4.TabIndex = 73
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Rotate Limits"
        Me.ToolTip1.SetToolTip(Me.GroupBox4, resources.GetString("GroupBox4.ToolTip"))
        Me.Button_Def_Rotate_Range_To.BackgroundImage = My.Resources.Resources.ArrowRight
        Me.Button_Def_Rotate_Range_To.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Def_Rotate_Range_To.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Def_Rotate_Range_To.Location = New System.Drawing.Point(62, 39)
        Me.Button_Def_Rotate_Range_To.Margin = New System.Windows.Forms.Padding(5)
        Me.Button_Def_Rotate_Range_To.Name = "Button_Def_Rotate_Range_To"
        Me.Button_Def_Rotate_Range_To.Size = New System.Drawing.Size(16, 16)
        Me.Button_Def_Rotate_Range_To.TabIndex = 86
        Me.Button_Def_Rotate_Range_To.UseVisualStyleBackColor = True
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(7, 41)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(20, 13)
        Me.Label105.TabIndex = 37
        Me.Label105.Text = "To"
        Me.HelpProvider1.SetHelpKeyword(Me.Def_Rotate_Range_To, "530")
        Me.HelpProvider1.SetHelpNavigator(Me.Def_Rotate_Range_To, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Def_Rotate_Range_To.Location = New System.Drawing.Point(103, 38)
        Me.Def_Rotate_Range_To.Name = "Def_Rotate_Range_To"
        Me.HelpProvider1.SetShowHelp(Me.Def_Rotate_Range_To, True)
        Me.Def_Rotate_Range_To.Size = New System.Drawing.Size(34, 20)
        Me.Def_Rotate_Range_To.TabIndex = 35
        Me.Def_Rotate_Range_To.Text = "0"
        Me.ToolTip1.SetToolTip(Me.Def_Rotate_Range_To, "Max dome rotation azimuth value")
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label106.Location = New System.Drawing.Point(140, 41)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(12, 13)
        Me.Label106.TabIndex = 36
        Me.Label106.Text = "°"
        Me.HelpProvider1.SetHelpKeyword(Me.Def_Rotate_Range_From, "530")
        Me.HelpProvider1.SetHelpNavigator(Me.Def_Rotate_Range_From, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Def_Rotate_Range_From.Location = New System.Drawing.Point(103, 16)
        Me.Def_Rotate_Range_From.Name = "Def_Rotate_Range_From"
        Me.HelpProvider1.SetShowHelp(Me.Def_Rotate_Range_From, True)
        Me.Def_Rotate_Range_From.Size = New System.Drawing.Size(34, 20)
        Me.Def_Rotate_Range_From.TabIndex = 32
        Me.Def_Rotate_Range_From.Text = "0"
        Me.ToolTip1.SetToolTip(Me.Def_Rotate_Range_From, "Min dome rotation azimuth value")
        Me.Button_Def_Rotate_Range_From.BackgroundImage = My.Resources.Resources.ArrowRight
        Me.Button_Def_Rotate_Range_From.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Def_Rotate_Range_From.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Def_Rotate_Range_From.Location = New System.Drawing.Point(62, 17)
        Me.Button_Def_Rotate_Range_From.Margin = New System.Windows.Forms.Padding(5)
        Me.Button_Def_Rotate_Range_From.Name = "Button_Def_Rotate_Range_From"
        Me.Button_Def_Rotate_Range_From.Size = New System.Drawing.Size(16, 16)
        Me.Button_Def_Rotate_Range_From.TabIndex = 87
        Me.Button_Def_Rotate_Range_From.UseVisualStyleBackColor = True
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(7, 19)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(30, 13)
        Me.Label103.TabIndex = 34
        Me.Label103.Text = "From"
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label104.Location = New System.Drawing.Point(140, 19)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(12, 13)
        Me.Label104.TabIndex = 33
        Me.Label104.Text = "°"
        Me.GroupBox_DomeRotate.Controls.Add(Me.Label108)
        Me.GroupBox_DomeRotate.Controls.Add(Me.DomeWay_Counter)
        Me.GroupBox_DomeRotate.Controls.Add(Me.Def_DomeStopPause)
        Me.GroupBox_DomeRotate.Controls.Add(Me.Label87)
        Me.GroupBox_DomeRotate.Controls.Add(Me.Def_DomeInertia)
        Me.GroupBox_DomeRotate.Controls.Add(Me.Label88)
        Me.GroupBox_DomeRotate.Controls.Add(Me.Label86)
        Me.GroupBox_DomeRotate.Controls.Add(Me.Label82)
        Me.GroupBox_DomeRotate.Controls.Add(Me.Label41)
        Me.GroupBox_DomeRotate.Controls.Add(Me.Label40)
        Me.GroupBox_DomeRotate.Controls.Add(Me.Def_Rotate_TimeCheck)
        Me.GroupBox_DomeRotate.Controls.Add(Me.Label83)
        Me.GroupBox_DomeRotate.Controls.Add(Me.Label89)
        Me.GroupBox_DomeRotate.Controls.Add(Me.Def_RotateMinDelta)
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBox_DomeRotate, "780")
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox_DomeRotate, System.Windows.Forms.HelpNavigator.TopicId)
        Me.GroupBox_DomeRotate.Location = New System.Drawing.Point(253, 157)
        Me.GroupBox_DomeRotate.Name = "GroupBox_DomeRotate"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox_DomeRotate, True)
        Me.GroupBox_DomeRotate.Size = New System.Drawing.Size(157, 152)
        Me.GroupBox_DomeRotate.TabIndex = 69
        Me.GroupBox_DomeRotate.TabStop = False
        Me.GroupBox_DomeRotate.Text = "Dome Rotate"
        Me.GroupBox_DomeRotate.UseCompatibleTextRendering = True
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(7, 95)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(67, 13)
        Me.Label87.TabIndex = 28
        Me.Label87.Text = "Dome Inertia"
        Me.HelpProvider1.SetHelpKeyword(Me.Def_DomeInertia, "530")
        Me.HelpProvider1.SetHelpNavigator(Me.Def_DomeInertia, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Def_DomeInertia.Location = New System.Drawing.Point(102, 89)
        Me.Def_DomeInertia.Name = "Def_DomeInertia"
        Me.HelpProvider1.SetShowHelp(Me.Def_DomeInertia, True)
        Me.Def_DomeInertia.Size = New System.Drawing.Size(27, 20)
        Me.Def_DomeInertia.TabIndex = 26
        Me.Def_DomeInertia.Text = "3"
        Me.ToolTip1.SetToolTip(Me.Def_DomeInertia, "Dome inertia counter error")
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(7, 73)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(75, 13)
        Me.Label88.TabIndex = 30
        Me.Label88.Text = "Time to check"
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label86.Location = New System.Drawing.Point(128, 92)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(24, 13)
        Me.Label86.TabIndex = 27
        Me.Label86.Text = "clk"
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(7, 45)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(66, 26)
        Me.Label82.TabIndex = 24
        Me.Label82.Text = "Min counter " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "delta" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.HelpProvider1.SetHelpKeyword(Me.Def_Rotate_TimeCheck, "530")
        Me.HelpProvider1.SetHelpNavigator(Me.Def_Rotate_TimeCheck, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Def_Rotate_TimeCheck.Location = New System.Drawing.Point(102, 66)
        Me.Def_Rotate_TimeCheck.Name = "Def_Rotate_TimeCheck"
        Me.HelpProvider1.SetShowHelp(Me.Def_Rotate_TimeCheck, True)
        Me.Def_Rotate_TimeCheck.Size = New System.Drawing.Size(27, 20)
        Me.Def_Rotate_TimeCheck.TabIndex = 29
        Me.Def_Rotate_TimeCheck.Text = "5"
        Me.ToolTip1.SetToolTip(Me.Def_Rotate_TimeCheck, "Time of measure dome rotating speed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Set value to 0 (zero) for disable this function")
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label83.Location = New System.Drawing.Point(130, 46)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(24, 13)
        Me.Label83.TabIndex = 25
        Me.Label83.Text = "clk"
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label89.Location = New System.Drawing.Point(130, 69)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(13, 13)
        Me.Label89.TabIndex = 31
        Me.Label89.Text = "s"
        Me.HelpProvider1.SetHelpKeyword(Me.Def_RotateMinDelta, "530")
        Me.HelpProvider1.SetHelpNavigator(Me.Def_RotateMinDelta, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Def_RotateMinDelta.Location = New System.Drawing.Point(102, 43)
        Me.Def_RotateMinDelta.Name = "Def_RotateMinDelta"
        Me.HelpProvider1.SetShowHelp(Me.Def_RotateMinDelta, True)
        Me.Def_RotateMinDelta.Size = New System.Drawing.Size(27, 20)
        Me.Def_RotateMinDelta.TabIndex = 23
        Me.Def_RotateMinDelta.Text = "1"
        Me.ToolTip1.SetToolTip(Me.Def_RotateMinDelta, "Minimum change of dome counter value in Time To Check interval")
        Me.GroupBox_MovmentDelays.Controls.Add(Me.Def_Shutter_2_MaxOpeningTime)
        Me.GroupBox_MovmentDelays.Controls.Add(Me.Def_Shutter_2_SensorDelay)
        Me.GroupBox_MovmentDelays.Controls.Add(Me.Label198)
        Me.GroupBox_MovmentDelays.Controls.Add(Me.Label197)
        Me.GroupBox_MovmentDelays.Controls.Add(Me.Label196)
        Me.GroupBox_MovmentDelays.Controls.Add(Me.Label195)
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBox_MovmentDelays, "770")
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox_MovmentDelays, System.Windows.Forms.HelpNavigator.TopicId)
        Me.GroupBox_MovmentDelays.Location = New System.Drawing.Point(253, 80)
        Me.GroupBox_MovmentDelays.Name = "GroupBox_MovmentDelays"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox_MovmentDelays, True)
        Me.GroupBox_MovmentDelays.Size = New System.Drawing.Size(157, 71)
        Me.GroupBox_MovmentDelays.TabIndex = 72
        Me.GroupBox_MovmentDelays.TabStop = False
        Me.GroupBox_MovmentDelays.Text = "Shutter 2 Movment Limits"
        Me.GroupBox_MovmentDelays.UseCompatibleTextRendering = True
        Me.Def_Shutter_2_MaxOpeningTime.Location = New System.Drawing.Point(98, 42)
        Me.Def_Shutter_2_MaxOpeningTime.Name = "Def_Shutter_2_MaxOpeningTime"
        Me.Def_Shutter_2_MaxOpeningTime.Size = New System.Drawing.Size(34, 20)
        Me.Def_Shutter_2_MaxOpeningTime.TabIndex = 20
        Me.Def_Shutter_2_MaxOpeningTime.Text = "50"
        Me.ToolTip1.SetToolTip(Me.Def_Shutter_2_MaxOpeningTime, "Shutter 2 opening or closing max time" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Set value to 0 (zero) for disable this function" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Def_Shutter_2_SensorDelay.Location = New System.Drawing.Point(98, 19)
        Me.Def_Shutter_2_SensorDelay.Name = "Def_Shutter_2_SensorDelay"
        Me.Def_Shutter_2_SensorDelay.Size = New System.Drawing.Size(34, 20)
        Me.Def_Shutter_2_SensorDelay.TabIndex = 17
        Me.Def_Shutter_2_SensorDelay.Text = "3000"
        Me.ToolTip1.SetToolTip(Me.Def_Shutter_2_SensorDelay, "Max time for start the movment of shutter 2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Set value to 0 (zero) for disable this function" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Label198.AutoSize = True
        Me.Label198.Location = New System.Drawing.Point(8, 39)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(78, 30)
        Me.Label198.TabIndex = 21
        Me.Label198.Text = "Max opening " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "time" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label198.UseCompatibleTextRendering = True
        Me.Label197.AutoSize = True
        Me.Label197.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label197.Location = New System.Drawing.Point(140, 45)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(13, 13)
        Me.Label197.TabIndex = 22
        Me.Label197.Text = "s"
        Me.Label196.AutoSize = True
        Me.Label196.Location = New System.Drawing.Point(8, 18)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(58, 17)
        Me.Label196.TabIndex = 18
        Me.Label196.Text = "Start delay"
        Me.Label196.UseCompatibleTextRendering = True
        Me.Label195.AutoSize = True
        Me.Label195.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label195.Location = New System.Drawing.Point(133, 22)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(22, 13)
        Me.Label195.TabIndex = 19
        Me.Label195.Text = "ms"
        Me.Shutter.Controls.Add(Me.GroupBox_Shutter_Auto_Close)
        Me.Shutter.Location = New System.Drawing.Point(4, 22)
        Me.Shutter.Name = "Shutter"
        Me.Shutter.Padding = New System.Windows.Forms.Padding(3)
        Me.Shutter.Size = New System.Drawing.Size(422, 461)
        Me.Shutter.TabIndex = 10
        Me.Shutter.Text = "Shutter"
        Me.Shutter.UseVisualStyleBackColor = True
        Me.Telescope.Controls.Add(Me.GroupBox_Side_Of_Pier_Diagram)
        Me.Telescope.Controls.Add(Me.GroupBox_SiteInfo)
        Me.Telescope.Controls.Add(Me.GroupBox_ParkSensor)
        Me.Telescope.Controls.Add(Me.GroupBox_TelescopeSetup)
        Me.Telescope.Controls.Add(Me.GroupBox_Side_Of_Pier)
        Me.HelpProvider1.SetHelpKeyword(Me.Telescope, "610")
        Me.HelpProvider1.SetHelpNavigator(Me.Telescope, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Telescope.Location = New System.Drawing.Point(4, 22)
        Me.Telescope.Name = "Telescope"
        Me.Telescope.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProvider1.SetShowHelp(Me.Telescope, True)
        Me.Telescope.Size = New System.Drawing.Size(422, 461)
        Me.Telescope.TabIndex = 4
        Me.Telescope.Text = "Telescope"
        Me.Telescope.UseVisualStyleBackColor = True
        Me.GroupBox_Side_Of_Pier_Diagram.Controls.Add(Me.Def_SideOfPier_Diagram_Part_D)
        Me.GroupBox_Side_Of_Pier_Diagram.Controls.Add(Me.Label188)
        Me.GroupBox_Side_Of_Pier_Diagram.Controls.Add(Me.Label183)
        Me.GroupBox_Side_Of_Pier_Diagram.Controls.Add(Me.Label184)
        Me.GroupBox_Side_Of_Pier_Diagram.Controls.Add(Me.Label187)
        Me.GroupBox_Side_Of_Pier_Diagram.Controls.Add(Me.Label182)
        Me.GroupBox_Side_Of_Pier_Diagram.Controls.Add(Me.Def_SideOfPier_Diagram_Part_C)
        Me.GroupBox_Side_Of_Pier_Diagram.Controls.Add(Me.Label186)
        Me.GroupBox_Side_Of_Pier_Diagram.Controls.Add(Me.Label181)
        Me.GroupBox_Side_Of_Pier_Diagram.Controls.Add(Me.Def_SideOfPier_Diagram_Part_A)
        Me.GroupBox_Side_Of_Pier_Diagram.Controls.Add(Me.Label185)
        Me.GroupBox_Side_Of_Pier_Diagram.Controls.Add(Me.Def_SideOfPier_Diagram_Part_B)
        Me.GroupBox_Side_Of_Pier_Diagram.Location = New System.Drawing.Point(227, 312)
        Me.GroupBox_Side_Of_Pier_Diagram.Name = "GroupBox_Side_Of_Pier_Diagram"
        Me.GroupBox_Side_Of_Pier_Diagram.Size = New System.Drawing.Size(189, 143)
        Me.GroupBox_Side_Of_Pier_Diagram.TabIndex = 96
        Me.GroupBox_Side_Of_Pier_Diagram.TabStop = False
        Me.GroupBox_Side_Of_Pier_Diagram.Text = "SideOfPier Diagram"
        Me.Def_SideOfPier_Diagram_Part_D.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Def_SideOfPier_Diagram_Part_D.FormattingEnabled = True
        Me.Def_SideOfPier_Diagram_Part_D.Items.AddRange(New Object() {"E", "W"})
        Me.Def_SideOfPier_Diagram_Part_D.Location = New System.Drawing.Point(55, 80)
        Me.Def_SideOfPier_Diagram_Part_D.Name = "Def_SideOfPier_Diagram_Part_D"
        Me.Def_SideOfPier_Diagram_Part_D.Size = New System.Drawing.Size(37, 21)
        Me.Def_SideOfPier_Diagram_Part_D.TabIndex = 98
        Me.Def_SideOfPier_Diagram_Part_D.Text = "W"
        Me.ToolTip1.SetToolTip(Me.Def_SideOfPier_Diagram_Part_D, "Select SideOfPier for part of the sky")
        Me.Label188.AutoSize = True
        Me.Label188.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label188.Location = New System.Drawing.Point(74, 108)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(15, 13)
        Me.Label188.TabIndex = 97
        Me.Label188.Text = "D"
        Me.ToolTip1.SetToolTip(Me.Label188, "Part of the Sky = D")
        Me.Label183.AutoSize = True
        Me.Label183.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label183.ForeColor = System.Drawing.Color.Black
        Me.Label183.Location = New System.Drawing.Point(150, 71)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(15, 13)
        Me.Label183.TabIndex = 97
        Me.Label183.Text = "E"
        Me.ToolTip1.SetToolTip(Me.Label183, "East = 90°")
        Me.Label184.AutoSize = True
        Me.Label184.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label184.ForeColor = System.Drawing.Color.Black
        Me.Label184.Location = New System.Drawing.Point(27, 69)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(19, 13)
        Me.Label184.TabIndex = 97
        Me.Label184.Text = "W"
        Me.ToolTip1.SetToolTip(Me.Label184, "West=270°")
        Me.Label187.AutoSize = True
        Me.Label187.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label187.Location = New System.Drawing.Point(74, 35)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(14, 13)
        Me.Label187.TabIndex = 97
        Me.Label187.Text = "B"
        Me.ToolTip1.SetToolTip(Me.Label187, "Part of the Sky = B")
        Me.Label182.AutoSize = True
        Me.Label182.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label182.ForeColor = System.Drawing.Color.Black
        Me.Label182.Location = New System.Drawing.Point(90, 121)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(15, 13)
        Me.Label182.TabIndex = 97
        Me.Label182.Text = "S"
        Me.ToolTip1.SetToolTip(Me.Label182, "South =180°")
        Me.Def_SideOfPier_Diagram_Part_C.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Def_SideOfPier_Diagram_Part_C.FormattingEnabled = True
        Me.Def_SideOfPier_Diagram_Part_C.Items.AddRange(New Object() {"E", "W"})
        Me.Def_SideOfPier_Diagram_Part_C.Location = New System.Drawing.Point(102, 54)
        Me.Def_SideOfPier_Diagram_Part_C.Name = "Def_SideOfPier_Diagram_Part_C"
        Me.Def_SideOfPier_Diagram_Part_C.Size = New System.Drawing.Size(37, 21)
        Me.Def_SideOfPier_Diagram_Part_C.TabIndex = 98
        Me.Def_SideOfPier_Diagram_Part_C.Text = "E"
        Me.ToolTip1.SetToolTip(Me.Def_SideOfPier_Diagram_Part_C, "Select SideOfPier for part of the sky")
        Me.Label186.AutoSize = True
        Me.Label186.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label186.Location = New System.Drawing.Point(109, 108)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(14, 13)
        Me.Label186.TabIndex = 97
        Me.Label186.Text = "A"
        Me.ToolTip1.SetToolTip(Me.Label186, "Part of the Sky = A")
        Me.Label181.AutoSize = True
        Me.Label181.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label181.ForeColor = System.Drawing.Color.Black
        Me.Label181.Location = New System.Drawing.Point(89, 20)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(16, 13)
        Me.Label181.TabIndex = 97
        Me.Label181.Text = "N"
        Me.ToolTip1.SetToolTip(Me.Label181, "North = 0°")
        Me.Def_SideOfPier_Diagram_Part_A.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Def_SideOfPier_Diagram_Part_A.FormattingEnabled = True
        Me.Def_SideOfPier_Diagram_Part_A.Items.AddRange(New Object() {"E", "W"})
        Me.Def_SideOfPier_Diagram_Part_A.Location = New System.Drawing.Point(103, 80)
        Me.Def_SideOfPier_Diagram_Part_A.Name = "Def_SideOfPier_Diagram_Part_A"
        Me.Def_SideOfPier_Diagram_Part_A.Size = New System.Drawing.Size(36, 21)
        Me.Def_SideOfPier_Diagram_Part_A.TabIndex = 98
        Me.Def_SideOfPier_Diagram_Part_A.Text = "E"
        Me.ToolTip1.SetToolTip(Me.Def_SideOfPier_Diagram_Part_A, "Select SideOfPier for part of the sky")
        Me.Label185.AutoSize = True
        Me.Label185.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label185.Location = New System.Drawing.Point(106, 35)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(14, 13)
        Me.Label185.TabIndex = 97
        Me.Label185.Text = "C"
        Me.ToolTip1.SetToolTip(Me.Label185, "Part of the Sky = C")
        Me.Def_SideOfPier_Diagram_Part_B.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Def_SideOfPier_Diagram_Part_B.FormattingEnabled = True
        Me.Def_SideOfPier_Diagram_Part_B.Items.AddRange(New Object() {"E", "W"})
        Me.Def_SideOfPier_Diagram_Part_B.Location = New System.Drawing.Point(54, 53)
        Me.Def_SideOfPier_Diagram_Part_B.Name = "Def_SideOfPier_Diagram_Part_B"
        Me.Def_SideOfPier_Diagram_Part_B.Size = New System.Drawing.Size(38, 21)
        Me.Def_SideOfPier_Diagram_Part_B.TabIndex = 98
        Me.Def_SideOfPier_Diagram_Part_B.Text = "W"
        Me.ToolTip1.SetToolTip(Me.Def_SideOfPier_Diagram_Part_B, "Select SideOfPier for part of the sky")
        Me.GroupBox_SiteInfo.Controls.Add(Me.Label78)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Button_Set_Site_Info_Into_Scope)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Button_Get_Site_Info_From_Scope)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Label43)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Label39)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Def_Site_Elevation)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Def_Site_Longitude_Direction)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Def_Site_Longitude_Degrees)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Def_Site_Longitude_Minutes)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Label67)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Def_Site_Longitude_Seconds)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Label68)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Label69)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Def_Site_Latitude_Direction)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Def_Site_Latitude_Degrees)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Def_Site_Latitude_Minutes)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Label66)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Def_Site_Latitude_Seconds)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Label65)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Label64)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Label71)
        Me.GroupBox_SiteInfo.Controls.Add(Me.Label70)
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBox_SiteInfo, "550")
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox_SiteInfo, System.Windows.Forms.HelpNavigator.TopicId)
        Me.GroupBox_SiteInfo.Location = New System.Drawing.Point(227, 11)
        Me.GroupBox_SiteInfo.Name = "GroupBox_SiteInfo"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox_SiteInfo, True)
        Me.GroupBox_SiteInfo.Size = New System.Drawing.Size(189, 164)
        Me.GroupBox_SiteInfo.TabIndex = 92
        Me.GroupBox_SiteInfo.TabStop = False
        Me.GroupBox_SiteInfo.Text = "Site Info"
        Me.ToolTip1.SetToolTip(Me.GroupBox_SiteInfo, "Site latitude and longitude")
        Me.GroupBox_SiteInfo.UseCompatibleTextRendering = True
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(98, 134)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(89, 13)
        Me.Label78.TabIndex = 91
        Me.Label78.Text = "from/in telescope"
        Me.Button_Set_Site_Info_Into_Scope.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Set_Site_Info_Into_Scope.Location = New System.Drawing.Point(54, 128)
        Me.Button_Set_Site_Info_Into_Scope.Name = "Button_Set_Site_Info_Into_Scope"
        Me.Button_Set_Site_Info_Into_Scope.Size = New System.Drawing.Size(43, 26)
        Me.Button_Set_Site_Info_Into_Scope.TabIndex = 90
        Me.Button_Set_Site_Info_Into_Scope.Text = "Set"
        Me.Button_Set_Site_Info_Into_Scope.UseVisualStyleBackColor = True
        Me.Button_Get_Site_Info_From_Scope.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Get_Site_Info_From_Scope.Location = New System.Drawing.Point(7, 128)
        Me.Button_Get_Site_Info_From_Scope.Name = "Button_Get_Site_Info_From_Scope"
        Me.Button_Get_Site_Info_From_Scope.Size = New System.Drawing.Size(43, 26)
        Me.Button_Get_Site_Info_From_Scope.TabIndex = 90
        Me.Button_Get_Site_Info_From_Scope.Text = "Get"
        Me.ToolTip1.SetToolTip(Me.Button_Get_Site_Info_From_Scope, "Get Site Info from Telescope")
        Me.Button_Get_Site_Info_From_Scope.UseVisualStyleBackColor = True
        Me.Label43.AutoSize = True
        Me.Label43.ForeColor = System.Drawing.Color.Maroon
        Me.Label43.Location = New System.Drawing.Point(74, 94)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(54, 13)
        Me.Label43.TabIndex = 89
        Me.Label43.Text = "Elevation:"
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(171, 93)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(15, 13)
        Me.Label39.TabIndex = 89
        Me.Label39.Text = "m"
        Me.Def_Site_Elevation.Location = New System.Drawing.Point(137, 91)
        Me.Def_Site_Elevation.Name = "Def_Site_Elevation"
        Me.Def_Site_Elevation.Size = New System.Drawing.Size(33, 20)
        Me.Def_Site_Elevation.TabIndex = 88
        Me.Def_Site_Elevation.Text = "0"
        Me.Def_Site_Elevation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Def_Site_Elevation, "Elevation")
        Me.Def_Site_Longitude_Direction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Def_Site_Longitude_Direction.FormattingEnabled = True
        Me.Def_Site_Longitude_Direction.Items.AddRange(New Object() {"E", "W"})
        Me.Def_Site_Longitude_Direction.Location = New System.Drawing.Point(7, 67)
        Me.Def_Site_Longitude_Direction.Name = "Def_Site_Longitude_Direction"
        Me.Def_Site_Longitude_Direction.Size = New System.Drawing.Size(41, 21)
        Me.Def_Site_Longitude_Direction.TabIndex = 85
        Me.Def_Site_Longitude_Direction.Text = "E"
        Me.Def_Site_Longitude_Degrees.Location = New System.Drawing.Point(54, 67)
        Me.Def_Site_Longitude_Degrees.Name = "Def_Site_Longitude_Degrees"
        Me.Def_Site_Longitude_Degrees.Size = New System.Drawing.Size(33, 20)
        Me.Def_Site_Longitude_Degrees.TabIndex = 79
        Me.Def_Site_Longitude_Degrees.Text = "0"
        Me.Def_Site_Longitude_Degrees.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Def_Site_Longitude_Minutes.Location = New System.Drawing.Point(96, 67)
        Me.Def_Site_Longitude_Minutes.Name = "Def_Site_Longitude_Minutes"
        Me.Def_Site_Longitude_Minutes.Size = New System.Drawing.Size(33, 20)
        Me.Def_Site_Longitude_Minutes.TabIndex = 80
        Me.Def_Site_Longitude_Minutes.Text = "0"
        Me.Def_Site_Longitude_Minutes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(87, 68)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(11, 13)
        Me.Label67.TabIndex = 82
        Me.Label67.Text = "°"
        Me.Def_Site_Longitude_Seconds.Location = New System.Drawing.Point(137, 67)
        Me.Def_Site_Longitude_Seconds.Name = "Def_Site_Longitude_Seconds"
        Me.Def_Site_Longitude_Seconds.Size = New System.Drawing.Size(33, 20)
        Me.Def_Site_Longitude_Seconds.TabIndex = 81
        Me.Def_Site_Longitude_Seconds.Text = "0"
        Me.Def_Site_Longitude_Seconds.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(130, 68)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(9, 13)
        Me.Label68.TabIndex = 83
        Me.Label68.Text = "'"
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(172, 67)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(11, 13)
        Me.Label69.TabIndex = 84
        Me.Label69.Text = "''"
        Me.Def_Site_Latitude_Direction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Def_Site_Latitude_Direction.FormattingEnabled = True
        Me.Def_Site_Latitude_Direction.Items.AddRange(New Object() {"N", "S"})
        Me.Def_Site_Latitude_Direction.Location = New System.Drawing.Point(8, 28)
        Me.Def_Site_Latitude_Direction.Name = "Def_Site_Latitude_Direction"
        Me.Def_Site_Latitude_Direction.Size = New System.Drawing.Size(41, 21)
        Me.Def_Site_Latitude_Direction.TabIndex = 78
        Me.Def_Site_Latitude_Direction.Text = "N"
        Me.Def_Site_Latitude_Degrees.Location = New System.Drawing.Point(55, 28)
        Me.Def_Site_Latitude_Degrees.Name = "Def_Site_Latitude_Degrees"
        Me.Def_Site_Latitude_Degrees.Size = New System.Drawing.Size(33, 20)
        Me.Def_Site_Latitude_Degrees.TabIndex = 72
        Me.Def_Site_Latitude_Degrees.Text = "0"
        Me.Def_Site_Latitude_Degrees.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Def_Site_Latitude_Minutes.Location = New System.Drawing.Point(97, 28)
        Me.Def_Site_Latitude_Minutes.Name = "Def_Site_Latitude_Minutes"
        Me.Def_Site_Latitude_Minutes.Size = New System.Drawing.Size(33, 20)
        Me.Def_Site_Latitude_Minutes.TabIndex = 73
        Me.Def_Site_Latitude_Minutes.Text = "0"
        Me.Def_Site_Latitude_Minutes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(88, 29)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(11, 13)
        Me.Label66.TabIndex = 75
        Me.Label66.Text = "°"
        Me.Def_Site_Latitude_Seconds.Location = New System.Drawing.Point(138, 28)
        Me.Def_Site_Latitude_Seconds.Name = "Def_Site_Latitude_Seconds"
        Me.Def_Site_Latitude_Seconds.Size = New System.Drawing.Size(33, 20)
        Me.Def_Site_Latitude_Seconds.TabIndex = 74
        Me.Def_Site_Latitude_Seconds.Text = "0"
        Me.Def_Site_Latitude_Seconds.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(131, 29)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(9, 13)
        Me.Label65.TabIndex = 76
        Me.Label65.Text = "'"
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(173, 28)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(11, 13)
        Me.Label64.TabIndex = 77
        Me.Label64.Text = "''"
        Me.Label71.AutoSize = True
        Me.Label71.ForeColor = System.Drawing.Color.Maroon
        Me.Label71.Location = New System.Drawing.Point(6, 51)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(54, 13)
        Me.Label71.TabIndex = 87
        Me.Label71.Text = "Longitude"
        Me.Label70.AutoSize = True
        Me.Label70.ForeColor = System.Drawing.Color.Maroon
        Me.Label70.Location = New System.Drawing.Point(5, 14)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(45, 13)
        Me.Label70.TabIndex = 86
        Me.Label70.Text = "Latitude"
        Me.GroupBox_ParkSensor.Controls.Add(Me.Def_TelescopeParkMethod)
        Me.GroupBox_ParkSensor.Controls.Add(Me.Def_TelescopeParkSensorType)
        Me.GroupBox_ParkSensor.Controls.Add(Me.Def_TelescopeAtPark_Az)
        Me.GroupBox_ParkSensor.Controls.Add(Me.Label58)
        Me.GroupBox_ParkSensor.Controls.Add(Me.Label72)
        Me.GroupBox_ParkSensor.Controls.Add(Me.Label73)
        Me.GroupBox_ParkSensor.Controls.Add(Me.Def_TelescopeAtPark_Alt)
        Me.GroupBox_ParkSensor.Controls.Add(Me.ButtonGetCurrentPosition)
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox_ParkSensor, System.Windows.Forms.HelpNavigator.TopicId)
        Me.HelpProvider1.SetHelpString(Me.GroupBox_ParkSensor, "")
        Me.GroupBox_ParkSensor.Location = New System.Drawing.Point(8, 312)
        Me.GroupBox_ParkSensor.Name = "GroupBox_ParkSensor"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox_ParkSensor, True)
        Me.GroupBox_ParkSensor.Size = New System.Drawing.Size(213, 143)
        Me.GroupBox_ParkSensor.TabIndex = 91
        Me.GroupBox_ParkSensor.TabStop = False
        Me.GroupBox_ParkSensor.Text = "Park Sensor"
        Me.Def_TelescopeParkMethod.FormattingEnabled = True
        Me.Def_TelescopeParkMethod.Items.AddRange(New Object() {"Telescope Driver AtPark Solution", "Telescop Alt/Az Position", "Manual Control"})
        Me.Def_TelescopeParkMethod.Location = New System.Drawing.Point(9, 45)
        Me.Def_TelescopeParkMethod.Name = "Def_TelescopeParkMethod"
        Me.Def_TelescopeParkMethod.Size = New System.Drawing.Size(191, 21)
        Me.Def_TelescopeParkMethod.TabIndex = 97
    End Sub

#End Region

End Class
