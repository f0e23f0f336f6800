Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' An error that leaves a window's event handler shows the error dialog and the wizard goes
        ''' on, as in the local server's start (LocalServer.vb).
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            AddHandler System.Windows.Forms.Application.ThreadException, AddressOf Global.ASCOM.SolraVex.LocalServer.ASCOM.SolraVex.Server.Show_ThreadException
        End Sub

    End Class

End Namespace
