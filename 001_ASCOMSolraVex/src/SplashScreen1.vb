Public NotInheritable Class SplashScreen1

    ''' <summary>
    ''' Shown by the main window for the whole of its Load (MiveViaMain.8.vb). Title and version
    ''' come from the assembly, as in the About box.
    ''' </summary>
    Private Sub SplashScreen1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Version.Text = "Ver. " & myDome.getVersionNumber
        Label_Starting.Text = "Starting ..."
    End Sub

End Class
