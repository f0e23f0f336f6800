Imports System.Threading

''' <summary>
''' Names the served class (Dome.vb, Switch.vb). Nothing reads it here: there is no COM
''' registration, the ProgId attribute alone finds the class.
''' </summary>
<AttributeUsage(AttributeTargets.Class)>
Public Class ServedClassNameAttribute
    Inherits Attribute

    Public ReadOnly DisplayName As String

    Public Sub New(ByVal servedClassName As String)
        DisplayName = servedClassName
    End Sub
End Class

Namespace LocalServer.ASCOM.SolraVex

    ''' <summary>
    ''' The local server: its Main starts the program with the main window, and a Dome or Switch
    ''' created where no main window runs yet starts one (ReferenceCountedObjectBase).
    ''' </summary>
    Public Class Server

        Private Shared ReadOnly m_StartLock As New Object

        ''' <summary>
        ''' Start of ASCOMSolraVex.exe: the main window runs on this thread until it closes.
        ''' </summary>
        <STAThread>
        Public Shared Sub Main()
            Application.EnableVisualStyles()
            RunMainForm()
        End Sub

        ''' <summary>
        ''' Creates the main window, hands it to myDome before its Load runs (CardOpen, the
        ''' card-exists check and the workers read it) and runs it until it closes.
        ''' </summary>
        Private Shared Sub RunMainForm()
            RemoveHandler Application.ThreadException, AddressOf Show_ThreadException
            AddHandler Application.ThreadException, AddressOf Show_ThreadException
            Dim MainForm As New MiveViaMain
            myDome.MiveViaMainForm = MainForm
            Application.Run(MainForm)
            ' Closed: a Dome or Switch created later starts the main window again.
            If myDome.MiveViaMainForm Is MainForm Then myDome.MiveViaMainForm = Nothing
        End Sub

        ''' <summary>
        ''' An error that leaves a window's event handler shows the error dialog and the program goes
        ''' on, as Windows Forms does by default on .NET Framework (Mono's ends the process unless the
        ''' program handles Application.ThreadException).
        ''' </summary>
        Public Shared Sub Show_ThreadException(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
            Using Dialog As New ThreadExceptionDialog(e.Exception)
                Dialog.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' What COM activation of the local server would do: where no main window runs yet, it is
        ''' started on a UI thread of its own and the caller waits until its Load has finished.
        ''' Where it runs already, nothing more happens.
        ''' </summary>
        Friend Shared Sub StartServer()
            If myDome.MiveViaMainForm IsNot Nothing Then Exit Sub
            ' A caller that runs a message loop itself (the setup wizard) gets the main window on
            ' its own UI thread: Mono's Windows Forms does not run two UI threads in one process.
            ' Show runs Load before it returns.
            If Application.MessageLoop Then
                Dim MainForm As New MiveViaMain
                myDome.MiveViaMainForm = MainForm
                AddHandler MainForm.FormClosed, Sub() If myDome.MiveViaMainForm Is MainForm Then myDome.MiveViaMainForm = Nothing
                MainForm.Show()
                Exit Sub
            End If
            SyncLock m_StartLock
                If myDome.MiveViaMainForm IsNot Nothing Then Exit Sub
                Dim UI_Thread As New Thread(AddressOf RunMainForm)
                UI_Thread.SetApartmentState(ApartmentState.STA)
                UI_Thread.Name = "MiveViaMain"
                UI_Thread.Start()
                ' Waits for Load's last step (loaded = True); a start that failed ends the thread.
                While UI_Thread.IsAlive
                    Dim MainForm As MiveViaMain = myDome.MiveViaMainForm
                    If MainForm IsNot Nothing AndAlso MainForm.loaded Then Exit While
                    Thread.Sleep(100)
                End While
            End SyncLock
        End Sub

        ''' <summary>
        ''' Ends the server: the main window closes on its own thread (saving counters and the
        ''' profile, disconnecting the card), and Application.Run returns.
        ''' </summary>
        Public Shared Sub KillServer()
            Dim MainForm As MiveViaMain = myDome.MiveViaMainForm
            If MainForm Is Nothing Then Exit Sub
            MainForm.BeginInvoke(New MethodInvoker(AddressOf MainForm.Close))
        End Sub

    End Class

    ''' <summary>
    ''' Base of the served classes Dome and Switch: creating one starts the server where it does not
    ''' run yet.
    ''' </summary>
    Public Class ReferenceCountedObjectBase

        Public Sub New()
            Server.StartServer()
        End Sub

    End Class

End Namespace
