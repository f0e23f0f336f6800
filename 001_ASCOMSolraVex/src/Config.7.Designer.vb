Partial Class Config
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Config))
        '
        'Def_Ftp_Server_Enable_Current_Dome_Status
        '
        Me.Def_Ftp_Server_Enable_Current_Dome_Status.Location = New System.Drawing.Point(333, 141)
        Me.Def_Ftp_Server_Enable_Current_Dome_Status.Name = "Def_Ftp_Server_Enable_Current_Dome_Status"
        Me.Def_Ftp_Server_Enable_Current_Dome_Status.Size = New System.Drawing.Size(15, 14)
        Me.Def_Ftp_Server_Enable_Current_Dome_Status.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_Enable_Current_Dome_Status, "Enable Current Observatory Status upload to WWW server")
        Me.Def_Ftp_Server_Enable_Current_Dome_Status.UseVisualStyleBackColor = True
        '
        'Label201
        '
        Me.Label201.AutoSize = True
        Me.Label201.Location = New System.Drawing.Point(359, 120)
        Me.Label201.Name = "Label201"
        Me.Label201.Size = New System.Drawing.Size(31, 13)
        Me.Label201.TabIndex = 5
        Me.Label201.Text = "Loop"
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(318, 120)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(40, 13)
        Me.Label159.TabIndex = 5
        Me.Label159.Text = "Enable"
        '
        'Label204
        '
        Me.Label204.AutoSize = True
        Me.Label204.Location = New System.Drawing.Point(391, 248)
        Me.Label204.Name = "Label204"
        Me.Label204.Size = New System.Drawing.Size(12, 13)
        Me.Label204.TabIndex = 4
        Me.Label204.Text = "s"
        '
        'Label203
        '
        Me.Label203.AutoSize = True
        Me.Label203.Location = New System.Drawing.Point(391, 213)
        Me.Label203.Name = "Label203"
        Me.Label203.Size = New System.Drawing.Size(12, 13)
        Me.Label203.TabIndex = 4
        Me.Label203.Text = "s"
        '
        'Label202
        '
        Me.Label202.AutoSize = True
        Me.Label202.Location = New System.Drawing.Point(391, 180)
        Me.Label202.Name = "Label202"
        Me.Label202.Size = New System.Drawing.Size(12, 13)
        Me.Label202.TabIndex = 4
        Me.Label202.Text = "s"
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Location = New System.Drawing.Point(391, 142)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(12, 13)
        Me.Label192.TabIndex = 4
        Me.Label192.Text = "s"
        '
        'Label190
        '
        Me.Label190.AutoSize = True
        Me.Label190.Location = New System.Drawing.Point(10, 79)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(53, 13)
        Me.Label190.TabIndex = 4
        Me.Label190.Text = "Password"
        '
        'Label191
        '
        Me.Label191.AutoSize = True
        Me.Label191.Location = New System.Drawing.Point(9, 247)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(82, 26)
        Me.Label191.TabIndex = 3
        Me.Label191.Text = "MaximDL Photo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "File Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(9, 212)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(87, 26)
        Me.Label148.TabIndex = 3
        Me.Label148.Text = "HTML Template " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "File Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(9, 141)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(77, 26)
        Me.Label158.TabIndex = 3
        Me.Label158.Text = "Current Status " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "File Name"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(10, 176)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(57, 26)
        Me.Label111.TabIndex = 3
        Me.Label111.Text = "Command " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "File Name"
        '
        'Label189
        '
        Me.Label189.AutoSize = True
        Me.Label189.Location = New System.Drawing.Point(10, 51)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(60, 13)
        Me.Label189.TabIndex = 3
        Me.Label189.Text = "User Name"
        '
        'Label_Def_Ftp_Server_Address
        '
        Me.Label_Def_Ftp_Server_Address.AutoSize = True
        Me.Label_Def_Ftp_Server_Address.Location = New System.Drawing.Point(10, 22)
        Me.Label_Def_Ftp_Server_Address.Name = "Label_Def_Ftp_Server_Address"
        Me.Label_Def_Ftp_Server_Address.Size = New System.Drawing.Size(73, 26)
        Me.Label_Def_Ftp_Server_Address.TabIndex = 2
        Me.Label_Def_Ftp_Server_Address.Text = "Ftp Server " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Address (URI)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Def_Ftp_Server_Loop_MaximDL_Photo_Export
        '
        Me.Def_Ftp_Server_Loop_MaximDL_Photo_Export.Location = New System.Drawing.Point(362, 244)
        Me.Def_Ftp_Server_Loop_MaximDL_Photo_Export.Name = "Def_Ftp_Server_Loop_MaximDL_Photo_Export"
        Me.Def_Ftp_Server_Loop_MaximDL_Photo_Export.Size = New System.Drawing.Size(23, 20)
        Me.Def_Ftp_Server_Loop_MaximDL_Photo_Export.TabIndex = 1
        Me.Def_Ftp_Server_Loop_MaximDL_Photo_Export.Text = "60"
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_Loop_MaximDL_Photo_Export, "The time interval between successive uploads.")
        '
        'Def_Ftp_Server_Loop_Html_Export
        '
        Me.Def_Ftp_Server_Loop_Html_Export.Location = New System.Drawing.Point(362, 209)
        Me.Def_Ftp_Server_Loop_Html_Export.Name = "Def_Ftp_Server_Loop_Html_Export"
        Me.Def_Ftp_Server_Loop_Html_Export.Size = New System.Drawing.Size(23, 20)
        Me.Def_Ftp_Server_Loop_Html_Export.TabIndex = 1
        Me.Def_Ftp_Server_Loop_Html_Export.Text = "60"
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_Loop_Html_Export, "The time interval between successive " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "updates the HTML status file " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "on WWW server")
        '
        'Def_Ftp_Server_Loop_Command_Proccesor
        '
        Me.Def_Ftp_Server_Loop_Command_Proccesor.Location = New System.Drawing.Point(362, 176)
        Me.Def_Ftp_Server_Loop_Command_Proccesor.Name = "Def_Ftp_Server_Loop_Command_Proccesor"
        Me.Def_Ftp_Server_Loop_Command_Proccesor.Size = New System.Drawing.Size(23, 20)
        Me.Def_Ftp_Server_Loop_Command_Proccesor.TabIndex = 1
        Me.Def_Ftp_Server_Loop_Command_Proccesor.Text = "60"
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_Loop_Command_Proccesor, "The time interval between successive " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "reading and proccesing  commands " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from WWW serwer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Def_Ftp_Server_Loop_Current_Dome_Status
        '
        Me.Def_Ftp_Server_Loop_Current_Dome_Status.Location = New System.Drawing.Point(362, 138)
        Me.Def_Ftp_Server_Loop_Current_Dome_Status.Name = "Def_Ftp_Server_Loop_Current_Dome_Status"
        Me.Def_Ftp_Server_Loop_Current_Dome_Status.Size = New System.Drawing.Size(23, 20)
        Me.Def_Ftp_Server_Loop_Current_Dome_Status.TabIndex = 1
        Me.Def_Ftp_Server_Loop_Current_Dome_Status.Text = "60"
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_Loop_Current_Dome_Status, "The time interval between successive " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "updates the status file on the WWW server")
        '
        'Def_Ftp_Server_Password
        '
        Me.Def_Ftp_Server_Password.Location = New System.Drawing.Point(103, 76)
        Me.Def_Ftp_Server_Password.Name = "Def_Ftp_Server_Password"
        Me.Def_Ftp_Server_Password.Size = New System.Drawing.Size(299, 20)
        Me.Def_Ftp_Server_Password.TabIndex = 1
        Me.Def_Ftp_Server_Password.Text = "YourPassword"
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_Password, "Your password")
        Me.Def_Ftp_Server_Password.UseSystemPasswordChar = True
        '
        'Def_Ftp_Server_MaximDL_Photo_FileName
        '
        Me.Def_Ftp_Server_MaximDL_Photo_FileName.Location = New System.Drawing.Point(103, 244)
        Me.Def_Ftp_Server_MaximDL_Photo_FileName.Name = "Def_Ftp_Server_MaximDL_Photo_FileName"
        Me.Def_Ftp_Server_MaximDL_Photo_FileName.Size = New System.Drawing.Size(221, 20)
        Me.Def_Ftp_Server_MaximDL_Photo_FileName.TabIndex = 1
        Me.Def_Ftp_Server_MaximDL_Photo_FileName.Text = "MaximDL_Last_Photo.jpg"
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_MaximDL_Photo_FileName, "File with the active document opened into MaximDL." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This file will be uploaded to your WWW server into jpg file format.")
        '
        'Def_Ftp_Server_HTML_Template_FileName
        '
        Me.Def_Ftp_Server_HTML_Template_FileName.Location = New System.Drawing.Point(103, 209)
        Me.Def_Ftp_Server_HTML_Template_FileName.Name = "Def_Ftp_Server_HTML_Template_FileName"
        Me.Def_Ftp_Server_HTML_Template_FileName.Size = New System.Drawing.Size(221, 20)
        Me.Def_Ftp_Server_HTML_Template_FileName.TabIndex = 1
        Me.Def_Ftp_Server_HTML_Template_FileName.Text = "Temlate_Observatory_Page.html"
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_HTML_Template_FileName, resources.GetString("Def_Ftp_Server_HTML_Template_FileName.ToolTip"))
        '
        'Def_Ftp_Server_Current_Dome_Status_FileName
        '
        Me.Def_Ftp_Server_Current_Dome_Status_FileName.Location = New System.Drawing.Point(103, 138)
        Me.Def_Ftp_Server_Current_Dome_Status_FileName.Name = "Def_Ftp_Server_Current_Dome_Status_FileName"
        Me.Def_Ftp_Server_Current_Dome_Status_FileName.Size = New System.Drawing.Size(221, 20)
        Me.Def_Ftp_Server_Current_Dome_Status_FileName.TabIndex = 1
        Me.Def_Ftp_Server_Current_Dome_Status_FileName.Text = "CurrentDomeStatus.txt"
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_Current_Dome_Status_FileName, "File with the current status data of the observatory." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This file wil be uploaded to your WWW server." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Def_Ftp_Server_Command_FileName
        '
        Me.Def_Ftp_Server_Command_FileName.Location = New System.Drawing.Point(103, 173)
        Me.Def_Ftp_Server_Command_FileName.Name = "Def_Ftp_Server_Command_FileName"
        Me.Def_Ftp_Server_Command_FileName.Size = New System.Drawing.Size(221, 20)
        Me.Def_Ftp_Server_Command_FileName.TabIndex = 1
        Me.Def_Ftp_Server_Command_FileName.Text = "WWW_Command_Log.txt"
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_Command_FileName, "File with dome commands " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "generated by WWW server." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This file will be downloaded " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from your WWW se" &
                "rver and proccesed by driver.")
        '
        'Def_Ftp_Server_UserName
        '
        Me.Def_Ftp_Server_UserName.Location = New System.Drawing.Point(103, 48)
        Me.Def_Ftp_Server_UserName.Name = "Def_Ftp_Server_UserName"
        Me.Def_Ftp_Server_UserName.Size = New System.Drawing.Size(299, 20)
        Me.Def_Ftp_Server_UserName.TabIndex = 1
        Me.Def_Ftp_Server_UserName.Text = "YourUserName"
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_UserName, "Your user name")
        '
        'Def_Ftp_Server_Address
        '
        Me.Def_Ftp_Server_Address.Location = New System.Drawing.Point(103, 19)
        Me.Def_Ftp_Server_Address.Name = "Def_Ftp_Server_Address"
        Me.Def_Ftp_Server_Address.Size = New System.Drawing.Size(299, 20)
        Me.Def_Ftp_Server_Address.TabIndex = 1
        Me.Def_Ftp_Server_Address.Text = "ftp://ftp.YourServerName.com/Directory/"
        Me.ToolTip1.SetToolTip(Me.Def_Ftp_Server_Address, "for eq: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ftp://ftp.FtpServerAddress.com/Directory/" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "c:\MiveVia\DomeStatus_Out\" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "\\Dome\MiveVia\DomeStarus_Ou" &
                "t\")
        '
        'Daily
        '
        Me.Daily.Controls.Add(Me.GroupBox17)
        Me.Daily.Controls.Add(Me.GroupBox21)
        Me.Daily.Controls.Add(Me.GroupBox16)
        Me.Daily.Controls.Add(Me.GroupBox_Daily_Finish)
        Me.Daily.Controls.Add(Me.Label215)
        Me.Daily.Controls.Add(Me.Label212)
        Me.Daily.Controls.Add(Me.GroupBox_Daily_Start)
        Me.Daily.Location = New System.Drawing.Point(4, 22)
        Me.Daily.Name = "Daily"
        Me.Daily.Padding = New System.Windows.Forms.Padding(3)
        Me.Daily.Size = New System.Drawing.Size(422, 461)
        Me.Daily.TabIndex = 9
        Me.Daily.Text = "Daily Operations"
        Me.Daily.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Def_Daily_Activate_Daily_Scripts)
        Me.GroupBox17.Location = New System.Drawing.Point(7, 6)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(409, 48)
        Me.GroupBox17.TabIndex = 7
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Daily Scripts"
        Me.ToolTip1.SetToolTip(Me.GroupBox17, resources.GetString("GroupBox17.ToolTip"))
        '
        'Def_Daily_Activate_Daily_Scripts
        '
        Me.Def_Daily_Activate_Daily_Scripts.AutoSize = True
        Me.Def_Daily_Activate_Daily_Scripts.Location = New System.Drawing.Point(6, 19)
        Me.Def_Daily_Activate_Daily_Scripts.Name = "Def_Daily_Activate_Daily_Scripts"
        Me.Def_Daily_Activate_Daily_Scripts.Size = New System.Drawing.Size(120, 17)
        Me.Def_Daily_Activate_Daily_Scripts.TabIndex = 6
        Me.Def_Daily_Activate_Daily_Scripts.Text = "Enable Daily Scripts"
        Me.ToolTip1.SetToolTip(Me.Def_Daily_Activate_Daily_Scripts, "Enable or disable daily scripts exeqution")
        Me.Def_Daily_Activate_Daily_Scripts.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.Planet_AZ_Label)
        Me.GroupBox21.Controls.Add(Me.Planet_DEC_Label)
        Me.GroupBox21.Controls.Add(Me.Planet_Set_Label)
        Me.GroupBox21.Controls.Add(Me.Planet_ALT_Label)
        Me.GroupBox21.Controls.Add(Me.Planet_RA_Label)
        Me.GroupBox21.Controls.Add(Me.Planet_Rise_Label)
        Me.GroupBox21.Controls.Add(Me.Label218)
        Me.GroupBox21.Controls.Add(Me.Label217)
        Me.GroupBox21.Controls.Add(Me.Label216)
        Me.GroupBox21.Controls.Add(Me.Label208)
        Me.GroupBox21.Controls.Add(Me.Label207)
        Me.GroupBox21.Controls.Add(Me.Label206)
        Me.GroupBox21.Controls.Add(Me.Def_Daily_Telescope_Slew_To_Object)
        Me.GroupBox21.Controls.Add(Me.Label209)
        Me.GroupBox21.Controls.Add(Me.Def_Daily_Object_Selector)
        Me.GroupBox21.Location = New System.Drawing.Point(202, 185)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(214, 188)
        Me.GroupBox21.TabIndex = 4
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Object"
        Me.ToolTip1.SetToolTip(Me.GroupBox21, "Calculate Sun or Moon " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "rise/set time and position.")
        '
        'Planet_AZ_Label
        '
        Me.Planet_AZ_Label.AutoSize = True
        Me.Planet_AZ_Label.Location = New System.Drawing.Point(147, 163)
        Me.Planet_AZ_Label.Name = "Planet_AZ_Label"
        Me.Planet_AZ_Label.Size = New System.Drawing.Size(49, 13)
        Me.Planet_AZ_Label.TabIndex = 7
        Me.Planet_AZ_Label.Text = "00:00:00"
        '
        'Planet_DEC_Label
        '
        Me.Planet_DEC_Label.AutoSize = True
        Me.Planet_DEC_Label.Location = New System.Drawing.Point(147, 133)
        Me.Planet_DEC_Label.Name = "Planet_DEC_Label"
        Me.Planet_DEC_Label.Size = New System.Drawing.Size(49, 13)
        Me.Planet_DEC_Label.TabIndex = 7
        Me.Planet_DEC_Label.Text = "00:00:00"
        '
        'Planet_Set_Label
        '
        Me.Planet_Set_Label.AutoSize = True
        Me.Planet_Set_Label.Location = New System.Drawing.Point(147, 58)
        Me.Planet_Set_Label.Name = "Planet_Set_Label"
        Me.Planet_Set_Label.Size = New System.Drawing.Size(34, 13)
        Me.Planet_Set_Label.TabIndex = 7
        Me.Planet_Set_Label.Text = "00:00"
        '
        'Planet_ALT_Label
        '
        Me.Planet_ALT_Label.AutoSize = True
        Me.Planet_ALT_Label.Location = New System.Drawing.Point(57, 163)
        Me.Planet_ALT_Label.Name = "Planet_ALT_Label"
        Me.Planet_ALT_Label.Size = New System.Drawing.Size(49, 13)
        Me.Planet_ALT_Label.TabIndex = 7
        Me.Planet_ALT_Label.Text = "00:00:00"
        '
        'Planet_RA_Label
        '
        Me.Planet_RA_Label.AutoSize = True
        Me.Planet_RA_Label.Location = New System.Drawing.Point(57, 133)
        Me.Planet_RA_Label.Name = "Planet_RA_Label"
        Me.Planet_RA_Label.Size = New System.Drawing.Size(49, 13)
        Me.Planet_RA_Label.TabIndex = 7
        Me.Planet_RA_Label.Text = "00:00:00"
        '
        'Planet_Rise_Label
        '
        Me.Planet_Rise_Label.AutoSize = True
        Me.Planet_Rise_Label.Location = New System.Drawing.Point(57, 58)
        Me.Planet_Rise_Label.Name = "Planet_Rise_Label"
        Me.Planet_Rise_Label.Size = New System.Drawing.Size(34, 13)
        Me.Planet_Rise_Label.TabIndex = 7
        Me.Planet_Rise_Label.Text = "00:00"
        '
        'Label218
        '
        Me.Label218.AutoSize = True
        Me.Label218.Location = New System.Drawing.Point(57, 151)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(27, 13)
        Me.Label218.TabIndex = 7
        Me.Label218.Text = "ALT"
        '
        'Label217
        '
        Me.Label217.AutoSize = True
        Me.Label217.Location = New System.Drawing.Point(147, 150)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(21, 13)
        Me.Label217.TabIndex = 7
        Me.Label217.Text = "AZ"
        '
        'Label216
        '
        Me.Label216.AutoSize = True
        Me.Label216.Location = New System.Drawing.Point(57, 121)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(22, 13)
        Me.Label216.TabIndex = 7
        Me.Label216.Text = "RA"
        '
        'Label208
        '
        Me.Label208.AutoSize = True
        Me.Label208.Location = New System.Drawing.Point(147, 120)
        Me.Label208.Name = "Label208"
        Me.Label208.Size = New System.Drawing.Size(29, 13)
        Me.Label208.TabIndex = 7
        Me.Label208.Text = "DEC"
        '
        'Label207
        '
        Me.Label207.AutoSize = True
        Me.Label207.Location = New System.Drawing.Point(57, 45)
        Me.Label207.Name = "Label207"
        Me.Label207.Size = New System.Drawing.Size(34, 13)
        Me.Label207.TabIndex = 7
        Me.Label207.Text = "Raise"
        '
        'Label206
        '
        Me.Label206.AutoSize = True
        Me.Label206.Location = New System.Drawing.Point(147, 45)
        Me.Label206.Name = "Label206"
        Me.Label206.Size = New System.Drawing.Size(23, 13)
        Me.Label206.TabIndex = 7
        Me.Label206.Text = "Set"
        '
        'Def_Daily_Telescope_Slew_To_Object
        '
        Me.Def_Daily_Telescope_Slew_To_Object.AutoSize = True
        Me.Def_Daily_Telescope_Slew_To_Object.Location = New System.Drawing.Point(8, 87)
        Me.Def_Daily_Telescope_Slew_To_Object.Name = "Def_Daily_Telescope_Slew_To_Object"
        Me.Def_Daily_Telescope_Slew_To_Object.Size = New System.Drawing.Size(149, 30)
        Me.Def_Daily_Telescope_Slew_To_Object.TabIndex = 6
        Me.Def_Daily_Telescope_Slew_To_Object.Text = "Slew Telescope to object " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "when script start"
        Me.ToolTip1.SetToolTip(Me.Def_Daily_Telescope_Slew_To_Object, "Enable slew telescope to the Sun or Moon position")
        Me.Def_Daily_Telescope_Slew_To_Object.UseVisualStyleBackColor = True
        '
        'Label209
        '
        Me.Label209.AutoSize = True
        Me.Label209.Location = New System.Drawing.Point(3, 22)
        Me.Label209.Name = "Label209"
        Me.Label209.Size = New System.Drawing.Size(37, 13)
        Me.Label209.TabIndex = 0
        Me.Label209.Text = "Select"
        '
        'Def_Daily_Object_Selector
        '
        Me.Def_Daily_Object_Selector.FormattingEnabled = True
        Me.Def_Daily_Object_Selector.Items.AddRange(New Object() {"Sun", "Moon"})
        Me.Def_Daily_Object_Selector.Location = New System.Drawing.Point(60, 19)
        Me.Def_Daily_Object_Selector.Name = "Def_Daily_Object_Selector"
        Me.Def_Daily_Object_Selector.Size = New System.Drawing.Size(131, 21)
        Me.Def_Daily_Object_Selector.TabIndex = 2
        Me.Def_Daily_Object_Selector.Text = "Sun"
        Me.ToolTip1.SetToolTip(Me.Def_Daily_Object_Selector, "Select object (Sun or Moon) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for calculate exequte time " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Daily_Start and Daily_Finish scripts")
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Def_Daily_Day_Sunday)
        Me.GroupBox16.Controls.Add(Me.Def_Daily_Day_Saturday)
        Me.GroupBox16.Controls.Add(Me.Def_Daily_Day_Friday)
        Me.GroupBox16.Controls.Add(Me.Def_Daily_Day_Thursday)
        Me.GroupBox16.Controls.Add(Me.Def_Daily_Day_Wednesday)
        Me.GroupBox16.Controls.Add(Me.Def_Daily_Day_Tuesday)
        Me.GroupBox16.Controls.Add(Me.Def_Daily_Day_Monday)
        Me.GroupBox16.Location = New System.Drawing.Point(6, 185)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(190, 188)
        Me.GroupBox16.TabIndex = 5
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Period"
        Me.ToolTip1.SetToolTip(Me.GroupBox16, "Run scripts only on selected week days")
        '
        'Def_Daily_Day_Sunday
        '
        Me.Def_Daily_Day_Sunday.AutoSize = True
        Me.Def_Daily_Day_Sunday.Location = New System.Drawing.Point(6, 156)
        Me.Def_Daily_Day_Sunday.Name = "Def_Daily_Day_Sunday"
        Me.Def_Daily_Day_Sunday.Size = New System.Drawing.Size(62, 17)
        Me.Def_Daily_Day_Sunday.TabIndex = 6
        Me.Def_Daily_Day_Sunday.Text = "Sunday"
        Me.Def_Daily_Day_Sunday.UseVisualStyleBackColor = True
        '
        'Def_Daily_Day_Saturday
        '
        Me.Def_Daily_Day_Saturday.AutoSize = True
        Me.Def_Daily_Day_Saturday.Location = New System.Drawing.Point(6, 133)
        Me.Def_Daily_Day_Saturday.Name = "Def_Daily_Day_Saturday"
        Me.Def_Daily_Day_Saturday.Size = New System.Drawing.Size(68, 17)
        Me.Def_Daily_Day_Saturday.TabIndex = 6
        Me.Def_Daily_Day_Saturday.Text = "Saturday"
        Me.Def_Daily_Day_Saturday.UseVisualStyleBackColor = True
        '
        'Def_Daily_Day_Friday
        '
        Me.Def_Daily_Day_Friday.AutoSize = True
        Me.Def_Daily_Day_Friday.Location = New System.Drawing.Point(6, 110)
        Me.Def_Daily_Day_Friday.Name = "Def_Daily_Day_Friday"
        Me.Def_Daily_Day_Friday.Size = New System.Drawing.Size(54, 17)
        Me.Def_Daily_Day_Friday.TabIndex = 6
        Me.Def_Daily_Day_Friday.Text = "Friday"
        Me.Def_Daily_Day_Friday.UseVisualStyleBackColor = True
        '
        'Def_Daily_Day_Thursday
        '
        Me.Def_Daily_Day_Thursday.AutoSize = True
        Me.Def_Daily_Day_Thursday.Location = New System.Drawing.Point(6, 87)
        Me.Def_Daily_Day_Thursday.Name = "Def_Daily_Day_Thursday"
        Me.Def_Daily_Day_Thursday.Size = New System.Drawing.Size(70, 17)
        Me.Def_Daily_Day_Thursday.TabIndex = 6
        Me.Def_Daily_Day_Thursday.Text = "Thursday"
        Me.Def_Daily_Day_Thursday.UseVisualStyleBackColor = True
        '
        'Def_Daily_Day_Wednesday
        '
        Me.Def_Daily_Day_Wednesday.AutoSize = True
        Me.Def_Daily_Day_Wednesday.Location = New System.Drawing.Point(6, 64)
        Me.Def_Daily_Day_Wednesday.Name = "Def_Daily_Day_Wednesday"
        Me.Def_Daily_Day_Wednesday.Size = New System.Drawing.Size(83, 17)
        Me.Def_Daily_Day_Wednesday.TabIndex = 6
        Me.Def_Daily_Day_Wednesday.Text = "Wednesday"
        Me.Def_Daily_Day_Wednesday.UseVisualStyleBackColor = True
        '
        'Def_Daily_Day_Tuesday
        '
        Me.Def_Daily_Day_Tuesday.AutoSize = True
        Me.Def_Daily_Day_Tuesday.Location = New System.Drawing.Point(6, 41)
        Me.Def_Daily_Day_Tuesday.Name = "Def_Daily_Day_Tuesday"
        Me.Def_Daily_Day_Tuesday.Size = New System.Drawing.Size(67, 17)
        Me.Def_Daily_Day_Tuesday.TabIndex = 6
        Me.Def_Daily_Day_Tuesday.Text = "Tuesday"
        Me.Def_Daily_Day_Tuesday.UseVisualStyleBackColor = True
        '
        'Def_Daily_Day_Monday
        '
        Me.Def_Daily_Day_Monday.AutoSize = True
        Me.Def_Daily_Day_Monday.Location = New System.Drawing.Point(6, 18)
        Me.Def_Daily_Day_Monday.Name = "Def_Daily_Day_Monday"
        Me.Def_Daily_Day_Monday.Size = New System.Drawing.Size(64, 17)
        Me.Def_Daily_Day_Monday.TabIndex = 6
        Me.Def_Daily_Day_Monday.Text = "Monday"
        Me.Def_Daily_Day_Monday.UseVisualStyleBackColor = True
        '
        'GroupBox_Daily_Finish
        '
        Me.GroupBox_Daily_Finish.Controls.Add(Me.Def_Daily_Finish_Script_Was_Rised)
        Me.GroupBox_Daily_Finish.Controls.Add(Me.Def_Daily_Finish_On_Object_Set)
        Me.GroupBox_Daily_Finish.Controls.Add(Me.Def_Daily_Finish_On_Time)
        Me.GroupBox_Daily_Finish.Controls.Add(Me.Label210)
        Me.GroupBox_Daily_Finish.Controls.Add(Me.Def_Daily_Finish_On_Object_Set_Offset)
        Me.GroupBox_Daily_Finish.Controls.Add(Me.Def_Daily_Finish_On_Time_Offset)
        Me.GroupBox_Daily_Finish.Location = New System.Drawing.Point(202, 80)
        Me.GroupBox_Daily_Finish.Name = "GroupBox_Daily_Finish"
        Me.GroupBox_Daily_Finish.Size = New System.Drawing.Size(213, 99)
        Me.GroupBox_Daily_Finish.TabIndex = 2
        Me.GroupBox_Daily_Finish.TabStop = False
        Me.GroupBox_Daily_Finish.Text = "Finish"
        Me.ToolTip1.SetToolTip(Me.GroupBox_Daily_Finish, "Start Daily_Finish on time " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or on Sun/Moon set  time" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Def_Daily_Finish_Script_Was_Rised
        '
        Me.Def_Daily_Finish_Script_Was_Rised.AutoSize = True
        Me.Def_Daily_Finish_Script_Was_Rised.Location = New System.Drawing.Point(6, 76)
        Me.Def_Daily_Finish_Script_Was_Rised.Name = "Def_Daily_Finish_Script_Was_Rised"
        Me.Def_Daily_Finish_Script_Was_Rised.Size = New System.Drawing.Size(183, 17)
        Me.Def_Daily_Finish_Script_Was_Rised.TabIndex = 6
        Me.Def_Daily_Finish_Script_Was_Rised.Text = "Daily Finish script was rised today"
        Me.Def_Daily_Finish_Script_Was_Rised.UseVisualStyleBackColor = True
        '
        'Def_Daily_Finish_On_Object_Set
        '
        Me.Def_Daily_Finish_On_Object_Set.AutoSize = True
        Me.Def_Daily_Finish_On_Object_Set.Location = New System.Drawing.Point(6, 44)
        Me.Def_Daily_Finish_On_Object_Set.Name = "Def_Daily_Finish_On_Object_Set"
        Me.Def_Daily_Finish_On_Object_Set.Size = New System.Drawing.Size(89, 17)
        Me.Def_Daily_Finish_On_Object_Set.TabIndex = 8
        Me.Def_Daily_Finish_On_Object_Set.Text = "On object set"
        Me.ToolTip1.SetToolTip(Me.Def_Daily_Finish_On_Object_Set, "Exequte script on object set")
        Me.Def_Daily_Finish_On_Object_Set.UseVisualStyleBackColor = True
        '
        'Def_Daily_Finish_On_Time
        '
        Me.Def_Daily_Finish_On_Time.AutoSize = True
        Me.Def_Daily_Finish_On_Time.Location = New System.Drawing.Point(6, 21)
        Me.Def_Daily_Finish_On_Time.Name = "Def_Daily_Finish_On_Time"
        Me.Def_Daily_Finish_On_Time.Size = New System.Drawing.Size(66, 17)
        Me.Def_Daily_Finish_On_Time.TabIndex = 8
        Me.Def_Daily_Finish_On_Time.Text = "On Time"
        Me.ToolTip1.SetToolTip(Me.Def_Daily_Finish_On_Time, "Exequte script on selected time")
        Me.Def_Daily_Finish_On_Time.UseVisualStyleBackColor = True
        '
        'Label210
        '
        Me.Label210.AutoSize = True
        Me.Label210.Location = New System.Drawing.Point(160, 45)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(35, 13)
        Me.Label210.TabIndex = 0
        Me.Label210.Text = "Offset"
        '
        'Def_Daily_Finish_On_Object_Set_Offset
        '
        Me.Def_Daily_Finish_On_Object_Set_Offset.Location = New System.Drawing.Point(109, 42)
        Me.Def_Daily_Finish_On_Object_Set_Offset.Mask = "00:00"
        Me.Def_Daily_Finish_On_Object_Set_Offset.Name = "Def_Daily_Finish_On_Object_Set_Offset"
        Me.Def_Daily_Finish_On_Object_Set_Offset.Size = New System.Drawing.Size(45, 20)
        Me.Def_Daily_Finish_On_Object_Set_Offset.TabIndex = 0
        Me.Def_Daily_Finish_On_Object_Set_Offset.Text = "0000"
        Me.ToolTip1.SetToolTip(Me.Def_Daily_Finish_On_Object_Set_Offset, "Add specific hours and minutes to object set")
        Me.Def_Daily_Finish_On_Object_Set_Offset.ValidatingType = GetType(Date)
        '
        'Def_Daily_Finish_On_Time_Offset
        '
        Me.Def_Daily_Finish_On_Time_Offset.Location = New System.Drawing.Point(109, 18)
        Me.Def_Daily_Finish_On_Time_Offset.Mask = "00:00"
        Me.Def_Daily_Finish_On_Time_Offset.Name = "Def_Daily_Finish_On_Time_Offset"
        Me.Def_Daily_Finish_On_Time_Offset.Size = New System.Drawing.Size(45, 20)
        Me.Def_Daily_Finish_On_Time_Offset.TabIndex = 0
        Me.Def_Daily_Finish_On_Time_Offset.Text = "0000"
        Me.ToolTip1.SetToolTip(Me.Def_Daily_Finish_On_Time_Offset, "Daily_Finish script start time ")
        Me.Def_Daily_Finish_On_Time_Offset.ValidatingType = GetType(Date)
        '
        'Label215
        '
        Me.Label215.AutoSize = True
        Me.Label215.Location = New System.Drawing.Point(199, 64)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(144, 13)
        Me.Label215.TabIndex = 7
        Me.Label215.Text = "Daily Finish (stop) parameters"
        '
        'Label212
        '
        Me.Label212.AutoSize = True
        Me.Label212.Location = New System.Drawing.Point(4, 64)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(110, 13)
        Me.Label212.TabIndex = 7
        Me.Label212.Text = "Daily Start parameters"
        '
        'GroupBox_Daily_Start
        '
        Me.GroupBox_Daily_Start.Controls.Add(Me.Def_Daily_Start_On_Object_Rise)
        Me.GroupBox_Daily_Start.Controls.Add(Me.Def_Daily_Start_On_Time)
        Me.GroupBox_Daily_Start.Controls.Add(Me.Def_Daily_Start_Script_Was_Rised)
        Me.GroupBox_Daily_Start.Controls.Add(Me.Label211)
        Me.GroupBox_Daily_Start.Controls.Add(Me.Def_Daily_Start_On_Object_Rise_Offset)
        Me.GroupBox_Daily_Start.Controls.Add(Me.Def_Daily_Start_On_Time_Offset)
        Me.GroupBox_Daily_Start.Location = New System.Drawing.Point(6, 80)
        Me.GroupBox_Daily_Start.Name = "GroupBox_Daily_Start"
        Me.GroupBox_Daily_Start.Size = New System.Drawing.Size(190, 99)
        Me.GroupBox_Daily_Start.TabIndex = 3
        Me.GroupBox_Daily_Start.TabStop = False
        Me.GroupBox_Daily_Start.Text = "Start"
        Me.ToolTip1.SetToolTip(Me.GroupBox_Daily_Start, "Start Daily_Start on Time " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or on Sun/Moon rise time")
        '
        'Def_Daily_Start_On_Object_Rise
        '
        Me.Def_Daily_Start_On_Object_Rise.AutoSize = True
        Me.Def_Daily_Start_On_Object_Rise.Location = New System.Drawing.Point(6, 44)
        Me.Def_Daily_Start_On_Object_Rise.Name = "Def_Daily_Start_On_Object_Rise"
        Me.Def_Daily_Start_On_Object_Rise.Size = New System.Drawing.Size(91, 17)
        Me.Def_Daily_Start_On_Object_Rise.TabIndex = 8
        Me.Def_Daily_Start_On_Object_Rise.Text = "On object rise"
        Me.ToolTip1.SetToolTip(Me.Def_Daily_Start_On_Object_Rise, "Exequte script on object rise")
        Me.Def_Daily_Start_On_Object_Rise.UseVisualStyleBackColor = True
        '
        'Def_Daily_Start_On_Time
        '
        Me.Def_Daily_Start_On_Time.AutoSize = True
        Me.Def_Daily_Start_On_Time.Location = New System.Drawing.Point(6, 21)
        Me.Def_Daily_Start_On_Time.Name = "Def_Daily_Start_On_Time"
        Me.Def_Daily_Start_On_Time.Size = New System.Drawing.Size(66, 17)
        Me.Def_Daily_Start_On_Time.TabIndex = 8
        Me.Def_Daily_Start_On_Time.Text = "On Time"
        Me.ToolTip1.SetToolTip(Me.Def_Daily_Start_On_Time, "Exequte script on selected time")
        Me.Def_Daily_Start_On_Time.UseVisualStyleBackColor = True
        '
        'Def_Daily_Start_Script_Was_Rised
        '
        Me.Def_Daily_Start_Script_Was_Rised.AutoSize = True
        Me.Def_Daily_Start_Script_Was_Rised.Location = New System.Drawing.Point(6, 76)
        Me.Def_Daily_Start_Script_Was_Rised.Name = "Def_Daily_Start_Script_Was_Rised"
        Me.Def_Daily_Start_Script_Was_Rised.Size = New System.Drawing.Size(178, 17)
        Me.Def_Daily_Start_Script_Was_Rised.TabIndex = 6
        Me.Def_Daily_Start_Script_Was_Rised.Text = "Daily Start script was rised today"
        Me.Def_Daily_Start_Script_Was_Rised.UseVisualStyleBackColor = True
        '
        'Label211
        '
        Me.Label211.AutoSize = True
        Me.Label211.Location = New System.Drawing.Point(150, 45)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(35, 13)
        Me.Label211.TabIndex = 0
        Me.Label211.Text = "Offset"
        '
        'Def_Daily_Start_On_Object_Rise_Offset
        '
        Me.Def_Daily_Start_On_Object_Rise_Offset.Location = New System.Drawing.Point(99, 42)
        Me.Def_Daily_Start_On_Object_Rise_Offset.Mask = "00:00"
        Me.Def_Daily_Start_On_Object_Rise_Offset.Name = "Def_Daily_Start_On_Object_Rise_Offset"
        Me.Def_Daily_Start_On_Object_Rise_Offset.Size = New System.Drawing.Size(45, 20)
        Me.Def_Daily_Start_On_Object_Rise_Offset.TabIndex = 0
        Me.Def_Daily_Start_On_Object_Rise_Offset.Text = "0000"
        Me.ToolTip1.SetToolTip(Me.Def_Daily_Start_On_Object_Rise_Offset, "Add specific hours and minutes to object rise")
        Me.Def_Daily_Start_On_Object_Rise_Offset.ValidatingType = GetType(Date)
        '
        'Def_Daily_Start_On_Time_Offset
        '
        Me.Def_Daily_Start_On_Time_Offset.Location = New System.Drawing.Point(99, 19)
        Me.Def_Daily_Start_On_Time_Offset.Mask = "00:00"
        Me.Def_Daily_Start_On_Time_Offset.Name = "Def_Daily_Start_On_Time_Offset"
        Me.Def_Daily_Start_On_Time_Offset.Size = New System.Drawing.Size(45, 20)
        Me.Def_Daily_Start_On_Time_Offset.TabIndex = 0
        Me.Def_Daily_Start_On_Time_Offset.Text = "0000"
        Me.ToolTip1.SetToolTip(Me.Def_Daily_Start_On_Time_Offset, "Daily_Start script start time ")
        Me.Def_Daily_Start_On_Time_Offset.ValidatingType = GetType(Date)
        '
        'Button_About
        '
        Me.Button_About.Location = New System.Drawing.Point(202, 493)
        Me.Button_About.Name = "Button_About"
        Me.Button_About.Size = New System.Drawing.Size(49, 42)
        Me.Button_About.TabIndex = 78
        Me.Button_About.Text = "About"
        Me.Button_About.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(113, 201)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(28, 20)
        Me.TextBox1.TabIndex = 6
        Me.TextBox1.Text = "8"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(7, 204)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(37, 13)
        Me.Label48.TabIndex = 7
        Me.Label48.Text = "Free-2"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(113, 175)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(28, 20)
        Me.TextBox2.TabIndex = 6
        Me.TextBox2.Text = "7"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(7, 178)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(37, 13)
        Me.Label49.TabIndex = 7
        Me.Label49.Text = "Free-1"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(113, 149)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(28, 20)
        Me.TextBox3.TabIndex = 6
        Me.TextBox3.Text = "6"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(7, 152)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(65, 13)
        Me.Label50.TabIndex = 7
        Me.Label50.Text = "CCD On/Off"
        '
        'TextBox4
        '
        Me.TextBox4.Enabled = False
        Me.TextBox4.Location = New System.Drawing.Point(113, 45)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(28, 20)
        Me.TextBox4.TabIndex = 1
        Me.TextBox4.Text = "2"
        '
        'TextBox5
        '
        Me.TextBox5.Enabled = False
        Me.TextBox5.Location = New System.Drawing.Point(113, 19)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(28, 20)
        Me.TextBox5.TabIndex = 0
        Me.TextBox5.Text = "1"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(7, 22)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(83, 13)
        Me.Label51.TabIndex = 2
        Me.Label51.Text = "Rotation On/Off"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(7, 48)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(98, 13)
        Me.Label52.TabIndex = 3
        Me.Label52.Text = "Rotation CW/CCW"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(113, 123)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(28, 20)
        Me.TextBox6.TabIndex = 4
        Me.TextBox6.Text = "5"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(7, 126)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(87, 13)
        Me.Label53.TabIndex = 5
        Me.Label53.Text = "Teleskop On/Off"
        '
        'TextBox7
        '
        Me.TextBox7.Enabled = False
        Me.TextBox7.Location = New System.Drawing.Point(113, 97)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(28, 20)
        Me.TextBox7.TabIndex = 4
        Me.TextBox7.Text = "4"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(7, 100)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(91, 13)
        Me.Label54.TabIndex = 5
        Me.Label54.Text = "Shutter Up/Down"
        '
        'TextBox8
        '
        Me.TextBox8.Enabled = False
        Me.TextBox8.Location = New System.Drawing.Point(113, 71)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(28, 20)
        Me.TextBox8.TabIndex = 4
        Me.TextBox8.Text = "3"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(7, 74)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(77, 13)
        Me.Label55.TabIndex = 5
        Me.Label55.Text = "Shutter On/Off"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.mivevia_Male
        Me.PictureBox1.Location = New System.Drawing.Point(4, 493)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(173, 43)
        Me.PictureBox1.TabIndex = 67
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "MiveVia Logo :)")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Config
        '
        Me.AcceptButton = Me.ButtonSaveSettings
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Exit
        Me.ClientSize = New System.Drawing.Size(435, 541)
        Me.Controls.Add(Me.Button_About)
        Me.Controls.Add(Me.ConfigTabs)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button_Exit)
        Me.Controls.Add(Me.Button_RestoreDefault)
        Me.Controls.Add(Me.ButtonSaveSettings)
        Me.HelpProvider1.SetHelpKeyword(Me, "300")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.HelpProvider1.SetHelpString(Me, "")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Config"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "ScanFreq"
        Me.Text = "Config"
        Me.TopMost = True
        Me.GroupBox_DomeGeometry.ResumeLayout(False)
        Me.GroupBox_DomeGeometry.PerformLayout()
        Me.GroupBox_SensorsPosition.ResumeLayout(False)
        Me.GroupBox_SensorsPosition.PerformLayout()
        Me.GroupBox_SensorsName.ResumeLayout(False)
        Me.GroupBox_SensorsName.PerformLayout()
        Me.GroupBox_RelaysName.ResumeLayout(False)
        Me.GroupBox_RelaysName.PerformLayout()
        Me.GroupBox_RelaysRole.ResumeLayout(False)
        Me.GroupBox_RelaysRole.PerformLayout()
        Me.GroupBox_DomeMechanics.ResumeLayout(False)
        Me.GroupBox_DomeMechanics.PerformLayout()
        Me.GroupBox_ProgramFlow.ResumeLayout(False)
        Me.GroupBox_ProgramFlow.PerformLayout()
        Me.GroupBox_Shutter_Auto_Close.ResumeLayout(False)
        Me.GroupBox_Shutter_Auto_Close.PerformLayout()
        Me.ConfigTabs.ResumeLayout(False)
        Me.CardConfiguration.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Dome.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox_DomeRotate.ResumeLayout(False)
        Me.GroupBox_DomeRotate.PerformLayout()
        Me.GroupBox_MovmentDelays.ResumeLayout(False)
        Me.GroupBox_MovmentDelays.PerformLayout()
        Me.Shutter.ResumeLayout(False)
        Me.Telescope.ResumeLayout(False)
        Me.GroupBox_Side_Of_Pier_Diagram.ResumeLayout(False)
        Me.GroupBox_Side_Of_Pier_Diagram.PerformLayout()
        Me.GroupBox_SiteInfo.ResumeLayout(False)
        Me.GroupBox_SiteInfo.PerformLayout()
        Me.GroupBox_ParkSensor.ResumeLayout(False)
        Me.GroupBox_ParkSensor.PerformLayout()
        Me.GroupBox_TelescopeSetup.ResumeLayout(False)
        Me.GroupBox_TelescopeSetup.PerformLayout()
        Me.GroupBox_Side_Of_Pier.ResumeLayout(False)
        Me.GroupBox_Side_Of_Pier.PerformLayout()
        Me.Program.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox_Program.ResumeLayout(False)
        Me.GroupBox_Program.PerformLayout()
        Me.GroupBox_AscomBox.ResumeLayout(False)
        Me.GroupBox_AscomBox.PerformLayout()
        Me.GroupBox_MapPoints.ResumeLayout(False)
        Me.GroupBox_MapPoints.PerformLayout()
        Me.GroupBox_ASCOMLogFiles.ResumeLayout(False)
        Me.GroupBox_ASCOMLogFiles.PerformLayout()
        Me.GroupBox_LogFiles.ResumeLayout(False)
        Me.GroupBox_LogFiles.PerformLayout()
        Me.DomeHeat.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.Weather.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox_WeatherStation.ResumeLayout(False)
        Me.GroupBox_WeatherStation.PerformLayout()
        Me.GroupBox_CloudSensor.ResumeLayout(False)
        Me.GroupBox_CloudSensor.PerformLayout()
        Me.Relays.ResumeLayout(False)
        Me.Sensors.ResumeLayout(False)
        Me.GroupBox_SensorRole.ResumeLayout(False)
        Me.GroupBox_SensorRole.PerformLayout()
        Me.WWW.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.Daily.ResumeLayout(False)
        Me.Daily.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox_Daily_Finish.ResumeLayout(False)
        Me.GroupBox_Daily_Finish.PerformLayout()
        Me.GroupBox_Daily_Start.ResumeLayout(False)
        Me.GroupBox_Daily_Start.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
