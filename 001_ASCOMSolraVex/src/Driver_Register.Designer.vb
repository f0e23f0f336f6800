<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Driver_Register
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents Label_FullName As System.Windows.Forms.Label
    Friend WithEvents Def_Reg_FullName As System.Windows.Forms.TextBox
    Friend WithEvents Label_Email As System.Windows.Forms.Label
    Friend WithEvents Def_Reg_Email As System.Windows.Forms.TextBox
    Friend WithEvents Label_Telephone As System.Windows.Forms.Label
    Friend WithEvents Def_Reg_Telephone As System.Windows.Forms.TextBox
    Friend WithEvents Label_SkyPeId As System.Windows.Forms.Label
    Friend WithEvents Def_Reg_SkyPeId As System.Windows.Forms.TextBox
    Friend WithEvents Label_Address As System.Windows.Forms.Label
    Friend WithEvents Def_Reg_Address As System.Windows.Forms.TextBox
    Friend WithEvents Label_GoggleMapLink As System.Windows.Forms.Label
    Friend WithEvents Def_Reg_GoggleMapLink As System.Windows.Forms.TextBox
    Friend WithEvents Label_Country As System.Windows.Forms.Label
    Friend WithEvents Def_Reg_Country As System.Windows.Forms.TextBox
    Friend WithEvents Label_DomeType As System.Windows.Forms.Label
    Friend WithEvents Def_Reg_DomeType As System.Windows.Forms.TextBox
    Friend WithEvents Label_CardType As System.Windows.Forms.Label
    Friend WithEvents Def_Reg_CardType As System.Windows.Forms.TextBox
    Friend WithEvents Label_MountType As System.Windows.Forms.Label
    Friend WithEvents Def_Reg_MountType As System.Windows.Forms.TextBox
    Friend WithEvents Label_Telescope As System.Windows.Forms.Label
    Friend WithEvents Def_Reg_Telescope As System.Windows.Forms.TextBox
    Friend WithEvents Label_SkyAtlas As System.Windows.Forms.Label
    Friend WithEvents Def_Reg_SkyAtlas As System.Windows.Forms.TextBox
    Friend WithEvents Button_Register As System.Windows.Forms.Button
    Friend WithEvents Button_Exit As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_FullName = New System.Windows.Forms.Label()
        Me.Def_Reg_FullName = New System.Windows.Forms.TextBox()
        Me.Label_Email = New System.Windows.Forms.Label()
        Me.Def_Reg_Email = New System.Windows.Forms.TextBox()
        Me.Label_Telephone = New System.Windows.Forms.Label()
        Me.Def_Reg_Telephone = New System.Windows.Forms.TextBox()
        Me.Label_SkyPeId = New System.Windows.Forms.Label()
        Me.Def_Reg_SkyPeId = New System.Windows.Forms.TextBox()
        Me.Label_Address = New System.Windows.Forms.Label()
        Me.Def_Reg_Address = New System.Windows.Forms.TextBox()
        Me.Label_GoggleMapLink = New System.Windows.Forms.Label()
        Me.Def_Reg_GoggleMapLink = New System.Windows.Forms.TextBox()
        Me.Label_Country = New System.Windows.Forms.Label()
        Me.Def_Reg_Country = New System.Windows.Forms.TextBox()
        Me.Label_DomeType = New System.Windows.Forms.Label()
        Me.Def_Reg_DomeType = New System.Windows.Forms.TextBox()
        Me.Label_CardType = New System.Windows.Forms.Label()
        Me.Def_Reg_CardType = New System.Windows.Forms.TextBox()
        Me.Label_MountType = New System.Windows.Forms.Label()
        Me.Def_Reg_MountType = New System.Windows.Forms.TextBox()
        Me.Label_Telescope = New System.Windows.Forms.Label()
        Me.Def_Reg_Telescope = New System.Windows.Forms.TextBox()
        Me.Label_SkyAtlas = New System.Windows.Forms.Label()
        Me.Def_Reg_SkyAtlas = New System.Windows.Forms.TextBox()
        Me.Button_Register = New System.Windows.Forms.Button()
        Me.Button_Exit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label_FullName
        '
        Me.Label_FullName.Location = New System.Drawing.Point(12, 15)
        Me.Label_FullName.Name = "Label_FullName"
        Me.Label_FullName.Size = New System.Drawing.Size(110, 17)
        Me.Label_FullName.TabIndex = 0
        Me.Label_FullName.Text = "Full Name"
        '
        'Def_Reg_FullName
        '
        Me.Def_Reg_FullName.Location = New System.Drawing.Point(128, 12)
        Me.Def_Reg_FullName.Name = "Def_Reg_FullName"
        Me.Def_Reg_FullName.Size = New System.Drawing.Size(300, 20)
        Me.Def_Reg_FullName.TabIndex = 1
        '
        'Label_Email
        '
        Me.Label_Email.Location = New System.Drawing.Point(12, 41)
        Me.Label_Email.Name = "Label_Email"
        Me.Label_Email.Size = New System.Drawing.Size(110, 17)
        Me.Label_Email.TabIndex = 2
        Me.Label_Email.Text = "E-mail"
        '
        'Def_Reg_Email
        '
        Me.Def_Reg_Email.Location = New System.Drawing.Point(128, 38)
        Me.Def_Reg_Email.Name = "Def_Reg_Email"
        Me.Def_Reg_Email.Size = New System.Drawing.Size(300, 20)
        Me.Def_Reg_Email.TabIndex = 3
        '
        'Label_Telephone
        '
        Me.Label_Telephone.Location = New System.Drawing.Point(12, 67)
        Me.Label_Telephone.Name = "Label_Telephone"
        Me.Label_Telephone.Size = New System.Drawing.Size(110, 17)
        Me.Label_Telephone.TabIndex = 4
        Me.Label_Telephone.Text = "Telephone"
        '
        'Def_Reg_Telephone
        '
        Me.Def_Reg_Telephone.Location = New System.Drawing.Point(128, 64)
        Me.Def_Reg_Telephone.Name = "Def_Reg_Telephone"
        Me.Def_Reg_Telephone.Size = New System.Drawing.Size(300, 20)
        Me.Def_Reg_Telephone.TabIndex = 5
        '
        'Label_SkyPeId
        '
        Me.Label_SkyPeId.Location = New System.Drawing.Point(12, 93)
        Me.Label_SkyPeId.Name = "Label_SkyPeId"
        Me.Label_SkyPeId.Size = New System.Drawing.Size(110, 17)
        Me.Label_SkyPeId.TabIndex = 6
        Me.Label_SkyPeId.Text = "Skype Id"
        '
        'Def_Reg_SkyPeId
        '
        Me.Def_Reg_SkyPeId.Location = New System.Drawing.Point(128, 90)
        Me.Def_Reg_SkyPeId.Name = "Def_Reg_SkyPeId"
        Me.Def_Reg_SkyPeId.Size = New System.Drawing.Size(300, 20)
        Me.Def_Reg_SkyPeId.TabIndex = 7
        '
        'Label_Address
        '
        Me.Label_Address.Location = New System.Drawing.Point(12, 119)
        Me.Label_Address.Name = "Label_Address"
        Me.Label_Address.Size = New System.Drawing.Size(110, 17)
        Me.Label_Address.TabIndex = 8
        Me.Label_Address.Text = "Address"
        '
        'Def_Reg_Address
        '
        Me.Def_Reg_Address.Location = New System.Drawing.Point(128, 116)
        Me.Def_Reg_Address.Name = "Def_Reg_Address"
        Me.Def_Reg_Address.Size = New System.Drawing.Size(300, 20)
        Me.Def_Reg_Address.TabIndex = 9
        '
        'Label_GoggleMapLink
        '
        Me.Label_GoggleMapLink.Location = New System.Drawing.Point(12, 145)
        Me.Label_GoggleMapLink.Name = "Label_GoggleMapLink"
        Me.Label_GoggleMapLink.Size = New System.Drawing.Size(110, 17)
        Me.Label_GoggleMapLink.TabIndex = 10
        Me.Label_GoggleMapLink.Text = "Google Map Link"
        '
        'Def_Reg_GoggleMapLink
        '
        Me.Def_Reg_GoggleMapLink.Location = New System.Drawing.Point(128, 142)
        Me.Def_Reg_GoggleMapLink.Name = "Def_Reg_GoggleMapLink"
        Me.Def_Reg_GoggleMapLink.Size = New System.Drawing.Size(300, 20)
        Me.Def_Reg_GoggleMapLink.TabIndex = 11
        '
        'Label_Country
        '
        Me.Label_Country.Location = New System.Drawing.Point(12, 171)
        Me.Label_Country.Name = "Label_Country"
        Me.Label_Country.Size = New System.Drawing.Size(110, 17)
        Me.Label_Country.TabIndex = 12
        Me.Label_Country.Text = "Country"
        '
        'Def_Reg_Country
        '
        Me.Def_Reg_Country.Location = New System.Drawing.Point(128, 168)
        Me.Def_Reg_Country.Name = "Def_Reg_Country"
        Me.Def_Reg_Country.Size = New System.Drawing.Size(300, 20)
        Me.Def_Reg_Country.TabIndex = 13
        '
        'Label_DomeType
        '
        Me.Label_DomeType.Location = New System.Drawing.Point(12, 197)
        Me.Label_DomeType.Name = "Label_DomeType"
        Me.Label_DomeType.Size = New System.Drawing.Size(110, 17)
        Me.Label_DomeType.TabIndex = 14
        Me.Label_DomeType.Text = "Dome Type"
        '
        'Def_Reg_DomeType
        '
        Me.Def_Reg_DomeType.Location = New System.Drawing.Point(128, 194)
        Me.Def_Reg_DomeType.Name = "Def_Reg_DomeType"
        Me.Def_Reg_DomeType.Size = New System.Drawing.Size(300, 20)
        Me.Def_Reg_DomeType.TabIndex = 15
        '
        'Label_CardType
        '
        Me.Label_CardType.Location = New System.Drawing.Point(12, 223)
        Me.Label_CardType.Name = "Label_CardType"
        Me.Label_CardType.Size = New System.Drawing.Size(110, 17)
        Me.Label_CardType.TabIndex = 16
        Me.Label_CardType.Text = "Card Type"
        '
        'Def_Reg_CardType
        '
        Me.Def_Reg_CardType.Location = New System.Drawing.Point(128, 220)
        Me.Def_Reg_CardType.Name = "Def_Reg_CardType"
        Me.Def_Reg_CardType.Size = New System.Drawing.Size(300, 20)
        Me.Def_Reg_CardType.TabIndex = 17
        '
        'Label_MountType
        '
        Me.Label_MountType.Location = New System.Drawing.Point(12, 249)
        Me.Label_MountType.Name = "Label_MountType"
        Me.Label_MountType.Size = New System.Drawing.Size(110, 17)
        Me.Label_MountType.TabIndex = 18
        Me.Label_MountType.Text = "Mount Type"
        '
        'Def_Reg_MountType
        '
        Me.Def_Reg_MountType.Location = New System.Drawing.Point(128, 246)
        Me.Def_Reg_MountType.Name = "Def_Reg_MountType"
        Me.Def_Reg_MountType.Size = New System.Drawing.Size(300, 20)
        Me.Def_Reg_MountType.TabIndex = 19
        '
        'Label_Telescope
        '
        Me.Label_Telescope.Location = New System.Drawing.Point(12, 275)
        Me.Label_Telescope.Name = "Label_Telescope"
        Me.Label_Telescope.Size = New System.Drawing.Size(110, 17)
        Me.Label_Telescope.TabIndex = 20
        Me.Label_Telescope.Text = "Telescope"
        '
        'Def_Reg_Telescope
        '
        Me.Def_Reg_Telescope.Location = New System.Drawing.Point(128, 272)
        Me.Def_Reg_Telescope.Name = "Def_Reg_Telescope"
        Me.Def_Reg_Telescope.Size = New System.Drawing.Size(300, 20)
        Me.Def_Reg_Telescope.TabIndex = 21
        '
        'Label_SkyAtlas
        '
        Me.Label_SkyAtlas.Location = New System.Drawing.Point(12, 301)
        Me.Label_SkyAtlas.Name = "Label_SkyAtlas"
        Me.Label_SkyAtlas.Size = New System.Drawing.Size(110, 17)
        Me.Label_SkyAtlas.TabIndex = 22
        Me.Label_SkyAtlas.Text = "Sky Atlas"
        '
        'Def_Reg_SkyAtlas
        '
        Me.Def_Reg_SkyAtlas.Location = New System.Drawing.Point(128, 298)
        Me.Def_Reg_SkyAtlas.Name = "Def_Reg_SkyAtlas"
        Me.Def_Reg_SkyAtlas.Size = New System.Drawing.Size(300, 20)
        Me.Def_Reg_SkyAtlas.TabIndex = 23
        '
        'Button_Register
        '
        Me.Button_Register.Location = New System.Drawing.Point(272, 332)
        Me.Button_Register.Name = "Button_Register"
        Me.Button_Register.Size = New System.Drawing.Size(75, 25)
        Me.Button_Register.TabIndex = 24
        Me.Button_Register.Text = "Register"
        Me.Button_Register.UseVisualStyleBackColor = True
        '
        'Button_Exit
        '
        Me.Button_Exit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Exit.Location = New System.Drawing.Point(353, 332)
        Me.Button_Exit.Name = "Button_Exit"
        Me.Button_Exit.Size = New System.Drawing.Size(75, 25)
        Me.Button_Exit.TabIndex = 25
        Me.Button_Exit.Text = "Exit"
        Me.Button_Exit.UseVisualStyleBackColor = True
        '
        'Driver_Register
        '
        Me.AcceptButton = Me.Button_Register
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Button_Exit
        Me.ClientSize = New System.Drawing.Size(440, 369)
        Me.Controls.Add(Me.Label_FullName)
        Me.Controls.Add(Me.Def_Reg_FullName)
        Me.Controls.Add(Me.Label_Email)
        Me.Controls.Add(Me.Def_Reg_Email)
        Me.Controls.Add(Me.Label_Telephone)
        Me.Controls.Add(Me.Def_Reg_Telephone)
        Me.Controls.Add(Me.Label_SkyPeId)
        Me.Controls.Add(Me.Def_Reg_SkyPeId)
        Me.Controls.Add(Me.Label_Address)
        Me.Controls.Add(Me.Def_Reg_Address)
        Me.Controls.Add(Me.Label_GoggleMapLink)
        Me.Controls.Add(Me.Def_Reg_GoggleMapLink)
        Me.Controls.Add(Me.Label_Country)
        Me.Controls.Add(Me.Def_Reg_Country)
        Me.Controls.Add(Me.Label_DomeType)
        Me.Controls.Add(Me.Def_Reg_DomeType)
        Me.Controls.Add(Me.Label_CardType)
        Me.Controls.Add(Me.Def_Reg_CardType)
        Me.Controls.Add(Me.Label_MountType)
        Me.Controls.Add(Me.Def_Reg_MountType)
        Me.Controls.Add(Me.Label_Telescope)
        Me.Controls.Add(Me.Def_Reg_Telescope)
        Me.Controls.Add(Me.Label_SkyAtlas)
        Me.Controls.Add(Me.Def_Reg_SkyAtlas)
        Me.Controls.Add(Me.Button_Register)
        Me.Controls.Add(Me.Button_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Driver_Register"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Driver Registration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
