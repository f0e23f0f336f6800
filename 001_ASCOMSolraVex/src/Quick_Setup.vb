''' <summary>
''' The setup opened on the driver's first run (Def_Driver_First_Run, MiveViaMain.8.vb): the
''' Config form itself, placed beside the main window. The user saves it as Config; clearing
''' "Driver First Run" there ends the first-run start.
''' </summary>
Public Class Quick_Setup
    Inherits Config

    ''' <summary>
    ''' Opened from the main window's Load right after the card connect, which leaves Mode at
    ''' DomeConnect until the command worker's first tick resets it. The connect has finished, so
    ''' Mode is reset here as that tick would, else Config_Load refuses to open.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        myDome.Mode = TAction.DomeDoNothing
    End Sub

    ''' <summary>
    ''' Runs after Config_Load, so the Quick Setup place (500 px right of the main window) wins
    ''' over the Config place.
    ''' </summary>
    Private Sub Quick_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Form_Location_Point_Set(Me, FormNameId.QuickSetup)
        Me.Text = "Quick Setup"
    End Sub

End Class
