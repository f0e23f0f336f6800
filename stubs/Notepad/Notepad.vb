' Stands in for Windows' notepad.exe, started by the Config log viewers (Config.8.vb
' Shell("notepad.exe ""file""")): shows the file named on the command line read-only.

Public Class Notepad
    Inherits Form

    Public Shared Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Application.Run(New Notepad(String.Join(" ", args).Trim(""""c)))
    End Sub

    Public Sub New(ByVal FileName As String)
        Dim TextBox_File As New TextBox With {
            .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False,
            .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9)}
        Try
            TextBox_File.Text = IO.File.ReadAllText(FileName)
        Catch ex As Exception
            TextBox_File.Text = ex.Message
        End Try
        Text = IO.Path.GetFileName(FileName) & " - Notepad"
        Size = New Size(800, 600)
        Controls.Add(TextBox_File)
        ' Focus selects the whole text; show it unselected.
        AddHandler Shown, Sub() TextBox_File.Select(0, 0)
    End Sub

End Class
