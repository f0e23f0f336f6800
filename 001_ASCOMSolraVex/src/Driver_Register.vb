''' <summary>
''' File > Driver Registration: the user's registration details, kept in the Def_Reg_* settings
''' only (nothing is sent anywhere). Each text box is named like its setting, as in Config.
''' </summary>
Public Class Driver_Register

    Private Sub Driver_Register_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each c As Control In Me.Controls
            If TypeOf (c) Is TextBox Then
                c.Text = CStr(My.Settings(c.Name))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stores every field under its control name, marks the registration done and saves
    ''' My.Settings and the profile, as Config.SaveSettings does.
    ''' </summary>
    Private Sub Button_Register_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Register.Click
        For Each c As Control In Me.Controls
            If TypeOf (c) Is TextBox Then
                My.Settings(c.Name) = c.Text
            End If
        Next
        My.Settings.Def_Reg_RegisterDone = True
        My.Settings.Save()
        myDome.Config_Read_Write_to_Registry(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription, myDome.TReadWriteSelector.selSave)
        Me.Close()
    End Sub

    Private Sub Button_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Exit.Click
        Me.Close()
    End Sub

End Class
