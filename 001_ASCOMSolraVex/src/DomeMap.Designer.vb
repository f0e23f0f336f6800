<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DomeMap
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
    Friend WithEvents Label_Scope_Alt_Caption As System.Windows.Forms.Label
    Friend WithEvents Label_Scope_Alt As System.Windows.Forms.Label
    Friend WithEvents Label_Scope_Az_Caption As System.Windows.Forms.Label
    Friend WithEvents Label_Scope_Az As System.Windows.Forms.Label
    Friend WithEvents Label_Scope_HourAngle_Caption As System.Windows.Forms.Label
    Friend WithEvents Label_Scope_HourAngle As System.Windows.Forms.Label
    Friend WithEvents Label_Scope_Dec_Caption As System.Windows.Forms.Label
    Friend WithEvents Label_Scope_Dec As System.Windows.Forms.Label
    Friend WithEvents Label_Scope_SideOfPier_Caption As System.Windows.Forms.Label
    Friend WithEvents Label_Scope_SideOfPier As System.Windows.Forms.Label
    Friend WithEvents Label_Dome_Az_Caption As System.Windows.Forms.Label
    Friend WithEvents Label_Dome_Az As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_Scope_Alt_Caption = New System.Windows.Forms.Label()
        Me.Label_Scope_Alt = New System.Windows.Forms.Label()
        Me.Label_Scope_Az_Caption = New System.Windows.Forms.Label()
        Me.Label_Scope_Az = New System.Windows.Forms.Label()
        Me.Label_Scope_HourAngle_Caption = New System.Windows.Forms.Label()
        Me.Label_Scope_HourAngle = New System.Windows.Forms.Label()
        Me.Label_Scope_Dec_Caption = New System.Windows.Forms.Label()
        Me.Label_Scope_Dec = New System.Windows.Forms.Label()
        Me.Label_Scope_SideOfPier_Caption = New System.Windows.Forms.Label()
        Me.Label_Scope_SideOfPier = New System.Windows.Forms.Label()
        Me.Label_Dome_Az_Caption = New System.Windows.Forms.Label()
        Me.Label_Dome_Az = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label_Scope_Alt_Caption
        '
        Me.Label_Scope_Alt_Caption.Location = New System.Drawing.Point(12, 12)
        Me.Label_Scope_Alt_Caption.Name = "Label_Scope_Alt_Caption"
        Me.Label_Scope_Alt_Caption.Size = New System.Drawing.Size(100, 17)
        Me.Label_Scope_Alt_Caption.TabIndex = 0
        Me.Label_Scope_Alt_Caption.Text = "Telescope Alt"
        '
        'Label_Scope_Alt
        '
        Me.Label_Scope_Alt.Location = New System.Drawing.Point(118, 12)
        Me.Label_Scope_Alt.Name = "Label_Scope_Alt"
        Me.Label_Scope_Alt.Size = New System.Drawing.Size(150, 17)
        Me.Label_Scope_Alt.TabIndex = 1
        Me.Label_Scope_Alt.Text = "--"
        '
        'Label_Scope_Az_Caption
        '
        Me.Label_Scope_Az_Caption.Location = New System.Drawing.Point(12, 38)
        Me.Label_Scope_Az_Caption.Name = "Label_Scope_Az_Caption"
        Me.Label_Scope_Az_Caption.Size = New System.Drawing.Size(100, 17)
        Me.Label_Scope_Az_Caption.TabIndex = 2
        Me.Label_Scope_Az_Caption.Text = "Telescope Az"
        '
        'Label_Scope_Az
        '
        Me.Label_Scope_Az.Location = New System.Drawing.Point(118, 38)
        Me.Label_Scope_Az.Name = "Label_Scope_Az"
        Me.Label_Scope_Az.Size = New System.Drawing.Size(150, 17)
        Me.Label_Scope_Az.TabIndex = 3
        Me.Label_Scope_Az.Text = "--"
        '
        'Label_Scope_HourAngle_Caption
        '
        Me.Label_Scope_HourAngle_Caption.Location = New System.Drawing.Point(12, 64)
        Me.Label_Scope_HourAngle_Caption.Name = "Label_Scope_HourAngle_Caption"
        Me.Label_Scope_HourAngle_Caption.Size = New System.Drawing.Size(100, 17)
        Me.Label_Scope_HourAngle_Caption.TabIndex = 4
        Me.Label_Scope_HourAngle_Caption.Text = "Hour Angle"
        '
        'Label_Scope_HourAngle
        '
        Me.Label_Scope_HourAngle.Location = New System.Drawing.Point(118, 64)
        Me.Label_Scope_HourAngle.Name = "Label_Scope_HourAngle"
        Me.Label_Scope_HourAngle.Size = New System.Drawing.Size(150, 17)
        Me.Label_Scope_HourAngle.TabIndex = 5
        Me.Label_Scope_HourAngle.Text = "--"
        '
        'Label_Scope_Dec_Caption
        '
        Me.Label_Scope_Dec_Caption.Location = New System.Drawing.Point(12, 90)
        Me.Label_Scope_Dec_Caption.Name = "Label_Scope_Dec_Caption"
        Me.Label_Scope_Dec_Caption.Size = New System.Drawing.Size(100, 17)
        Me.Label_Scope_Dec_Caption.TabIndex = 6
        Me.Label_Scope_Dec_Caption.Text = "Dec"
        '
        'Label_Scope_Dec
        '
        Me.Label_Scope_Dec.Location = New System.Drawing.Point(118, 90)
        Me.Label_Scope_Dec.Name = "Label_Scope_Dec"
        Me.Label_Scope_Dec.Size = New System.Drawing.Size(150, 17)
        Me.Label_Scope_Dec.TabIndex = 7
        Me.Label_Scope_Dec.Text = "--"
        '
        'Label_Scope_SideOfPier_Caption
        '
        Me.Label_Scope_SideOfPier_Caption.Location = New System.Drawing.Point(12, 116)
        Me.Label_Scope_SideOfPier_Caption.Name = "Label_Scope_SideOfPier_Caption"
        Me.Label_Scope_SideOfPier_Caption.Size = New System.Drawing.Size(100, 17)
        Me.Label_Scope_SideOfPier_Caption.TabIndex = 8
        Me.Label_Scope_SideOfPier_Caption.Text = "Side of Pier"
        '
        'Label_Scope_SideOfPier
        '
        Me.Label_Scope_SideOfPier.Location = New System.Drawing.Point(118, 116)
        Me.Label_Scope_SideOfPier.Name = "Label_Scope_SideOfPier"
        Me.Label_Scope_SideOfPier.Size = New System.Drawing.Size(150, 17)
        Me.Label_Scope_SideOfPier.TabIndex = 9
        Me.Label_Scope_SideOfPier.Text = "--"
        '
        'Label_Dome_Az_Caption
        '
        Me.Label_Dome_Az_Caption.Location = New System.Drawing.Point(12, 142)
        Me.Label_Dome_Az_Caption.Name = "Label_Dome_Az_Caption"
        Me.Label_Dome_Az_Caption.Size = New System.Drawing.Size(100, 17)
        Me.Label_Dome_Az_Caption.TabIndex = 10
        Me.Label_Dome_Az_Caption.Text = "Dome Az"
        '
        'Label_Dome_Az
        '
        Me.Label_Dome_Az.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Dome_Az.Location = New System.Drawing.Point(118, 142)
        Me.Label_Dome_Az.Name = "Label_Dome_Az"
        Me.Label_Dome_Az.Size = New System.Drawing.Size(150, 17)
        Me.Label_Dome_Az.TabIndex = 11
        Me.Label_Dome_Az.Text = "--"
        '
        'DomeMap
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(280, 174)
        Me.Controls.Add(Me.Label_Scope_Alt_Caption)
        Me.Controls.Add(Me.Label_Scope_Alt)
        Me.Controls.Add(Me.Label_Scope_Az_Caption)
        Me.Controls.Add(Me.Label_Scope_Az)
        Me.Controls.Add(Me.Label_Scope_HourAngle_Caption)
        Me.Controls.Add(Me.Label_Scope_HourAngle)
        Me.Controls.Add(Me.Label_Scope_Dec_Caption)
        Me.Controls.Add(Me.Label_Scope_Dec)
        Me.Controls.Add(Me.Label_Scope_SideOfPier_Caption)
        Me.Controls.Add(Me.Label_Scope_SideOfPier)
        Me.Controls.Add(Me.Label_Dome_Az_Caption)
        Me.Controls.Add(Me.Label_Dome_Az)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DomeMap"
        Me.Text = "Dome Map"
        Me.ResumeLayout(False)

    End Sub

End Class
