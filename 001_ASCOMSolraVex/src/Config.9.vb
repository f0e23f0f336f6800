' Returns the form's heating settings to a disabled state and links three buttons to their
' routines. Heat_Disable clears the activation choices, gives three card outputs default names,
' copies those names into the relay name fields and then has myDome refresh its labels.
Partial Public Class Config
    Inherits System.Windows.Forms.Form

    Public Sub Heat_Disable()

        Def_Temp_In_ActiveRelay1.Text = "none"
        Def_Temp_In_ActiveRelay2.Text = "none"
        Def_Temp_Out_ActiveRelay1.Text = "none"
        Def_Temp_Out_ActiveRelay2.Text = "none"

        Def_Temp_In_Active_If_Biger_Lower.Text = "None"
        Def_Temp_Out_Active_If_Biger_Lower.Text = "None"

        ' Both inside and outside temperature fall back to a threshold of 0 and a hysteresis of 1.
        Def_Temp_In_Treshold.Text = "0"
        Def_Temp_Out_Treshold.Text = "0"
        Def_Temp_In_Hist.Text = "1"
        Def_Temp_Out_Hist.Text = "1"

        Def_Temp_Hum_Active_If_Biger_Lower.Text = "None"
        Def_Temp_Weather_In_Active_If_Biger_Lower.Text = "None"
        Def_Temp_Weather_Out_Active_If_Biger_Lower.Text = "None"
        Def_Temp_CloudSensor_Active_If_Biger_Lower.Text = "None"

        ' The card's output names are set first, so the relay name fields below read back the
        ' stored names.
        myDome.card.OutputName(CardIo.TOutRole.Rel2) = "REL2"
        myDome.card.OutputName(CardIo.TOutRole.Shutter_2_Close) = "Shutter 2 Close"
        myDome.card.OutputName(CardIo.TOutRole.Shutter_2_Open) = "Shutter 2 Open"

        Def_Relays_Name_10.Text = myDome.card.OutputName(CardIo.TOutRole.Rel2)
        Def_Relays_Name_14.Text = myDome.card.OutputName(CardIo.TOutRole.Shutter_2_Close)
        Def_Relays_Name_13.Text = myDome.card.OutputName(CardIo.TOutRole.Shutter_2_Open)

        ' This runs after the renaming, so the labels pick up "REL2" and the shutter 2 names.
        myDome.SetLabelsName()

    End Sub

    ''' <summary>
    ''' Each button handler only calls the routine that matches its button.
    ''' </summary>
    Private Sub Button_Heat_Card_2_0_Preset_Click(sender As System.Object, e As System.EventArgs) Handles Button_Heat_Card_2_0_Preset.Click
        Heat_Card_2_0_Preset()
    End Sub

    Private Sub Button_Heat_Card_2_1_Preset_Click(sender As System.Object, e As System.EventArgs) Handles Button_Heat_Card_2_1_Preset.Click
        Heat_Card_2_1_Preset()
    End Sub

    Private Sub Button_Heat_Disable_Click(sender As System.Object, e As System.EventArgs) Handles Button_Heat_Disable.Click
        Heat_Disable()
    End Sub

End Class
