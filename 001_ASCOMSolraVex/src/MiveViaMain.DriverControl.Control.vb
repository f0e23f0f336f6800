' Turns clicks and typed values on the main form into dome, shutter, relay and telescope actions.
' Most handlers do not drive hardware directly: they set myDome.Mode and queue a command with
' DomeAction_List_Add_Command or Telescope_Action_List_Add_Command, and the queued command carries
' the target value. The stop handlers, and the relay and power handlers, act at once instead of
' queuing. The dome stop handlers also empty both action queues so no queued command runs
' afterwards. A background worker calls the telescope display routine to copy the shared
' myDome.Global_Telescope state into the labels.
#Region "Imports"

Imports System
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports ASCOM
Imports ASCOM.DeviceInterface
Imports ASCOM.Utilities
Imports System.IO.Ports

#End Region

Partial Public Class MiveViaMain
    Inherits Form


#Region "Dome Command"

    ''' <summary>
    ''' Queues an absolute azimuth move. The converted value is stored in myDome.DomeGoToAz and is
    ''' also passed as the command's argument. For example, "123.5" queues Dome_GoToAzPosition with
    ''' 123.5.
    ''' </summary>
    Public Sub MyDome_GoTo(ByVal GoToAz As String)
        Dim X As Double
        X = My_CDbl(GoToAz)
        myDome.DomeGoToAz = X
        DomeAction_List_Add_Command(CardIo.TAction.Dome_GoToAzPosition, X, 0, "")
        myDome.Mode = CardIo.TAction.Dome_GoToAzPosition
    End Sub

    ''' <summary>
    ''' Reads the GoTo box and queues a move to Home, to Park, or to an azimuth. The azimuth can be
    ''' absolute, or relative to the current dome azimuth when it ends in "+" or "-". The method
    ''' leaves without queuing anything when the form is not yet created or the text does not
    ''' convert to a number.
    ''' </summary>
    Private Sub GoToList()
        If Not Me.Created Then Exit Sub
        ' From here to "On Error GoTo 0", any runtime error is skipped and the next line runs. A
        ' text that cannot be parsed still reaches the Select Case, where the conversion check ends it.
        On Error Resume Next
        Dim tmp As Double = 0
        Dim S As String = CurrentDomeGoToPosition.Text
        Dim NumberDecimalSeparator As String

        ' Commas, dots and spaces are all mapped to the current culture's decimal separator. This
        ' lets "12,5" and "12.5" both parse under any locale.
        NumberDecimalSeparator = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        S = S.Replace(",", NumberDecimalSeparator)
        S = S.Replace(".", NumberDecimalSeparator)
        S = S.Replace(" ", NumberDecimalSeparator)
        S = S.Trim()
        Dim c As String
        c = ""
        ' On empty text this Substring raises an error that is skipped, so c stays "". The empty
        ' text then fails in CDbl below.
        c = S.Substring(S.Length - 1, 1)
        ' A trailing sign makes the move relative. With DomeAz = 90 and text "10+", S becomes 100;
        ' with "10-" it becomes 80. The Double result is stored back into the String S.
        If c = "+" Then
            S = myDome.DomeAz + My_CDbl(S.Substring(0, S.Length - 1))
        End If
        If c = "-" Then
            S = myDome.DomeAz - My_CDbl(S.Substring(0, S.Length - 1))
        End If
        ' The case is chosen from the raw box text, not from the normalised S, so only the exact
        ' words "Home" and "Park" select the settings positions.
        Select Case CurrentDomeGoToPosition.Text
            Case "Home"
                tmp = My.Settings.Def_DomeHomePosition
                myDome.Mode = CardIo.TAction.Dome_GoToHomePosition
                DomeAction_List_Add_Command(CardIo.TAction.Dome_GoToHomePosition, tmp, 0, "")
            Case "Park"
                tmp = My.Settings.Def_DomeParkPosition
                myDome.Mode = CardIo.TAction.Dome_GoToParkPosition
                DomeAction_List_Add_Command(CardIo.TAction.Dome_GoToParkPosition, tmp, 0, "")
            Case Else
                ' Errors from the lines above are cleared first, so Err.Number reflects only this
                ' conversion.
                Err.Clear()
                tmp = CDbl(S)
                If Err.Number <> 0 Then Exit Sub
                myDome.Mode = CardIo.TAction.Dome_GoToAzPosition
                DomeAction_List_Add_Command(CardIo.TAction.Dome_GoToAzPosition, tmp, 0, "")
        End Select
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Queues a move to a raw rotation-counter value instead of an azimuth. A trailing "+" or "-"
    ''' makes the value relative to the card's current counter. For example, counter 5000 and "200+"
    ''' give 5200. An empty argument is treated as "0", so S is never empty when its last character
    ''' is read.
    ''' </summary>
    Public Sub MyDome_ENC_GoTo_Click(Optional ByVal GoToEnc As String = "")
        ' add Value to dome go to
        Dim S As String
        If GoToEnc <> "" Then
            S = GoToEnc
        Else
            S = "0"
        End If
        ' GoTo_Value is a Long, so a fractional input is rounded when it is assigned.
        Dim GoTo_Value As Long = 0
        Dim NumberDecimalSeparator As String
        NumberDecimalSeparator = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        S = S.Replace(",", NumberDecimalSeparator)
        S = S.Replace(".", NumberDecimalSeparator)
        S = S.Replace(" ", NumberDecimalSeparator)
        S = S.Trim()
        Dim c As String = S.Substring(S.Length - 1, 1)
        GoTo_Value = My_CDbl(S)
        If c = "+" Then
            GoTo_Value = myDome.card.CardRotateCounter_Get + My_CDbl(S.Substring(0, S.Length - 1))
        End If
        If c = "-" Then
            GoTo_Value = myDome.card.CardRotateCounter_Get - My_CDbl(S.Substring(0, S.Length - 1))
        End If
        ' The target is written to the settings and saved before the move is queued, so it is kept
        ' after a restart. It is then read back as DomeGoToAz for the command.
        My.Settings.Def_GoTo_Encoder_Value = My_CDbl(GoTo_Value)
        My.Settings.Save()
        myDome.Mode = CardIo.TAction.Dome_GoToEncoderValue
        myDome.DomeGoToAz = My.Settings.Def_GoTo_Encoder_Value
        DomeAction_List_Add_Command(CardIo.TAction.Dome_GoToEncoderValue, myDome.DomeGoToAz, 0, "")
    End Sub

    ''' <summary>
    ''' Checked queues sync-on and sets the mode, and Unchecked queues sync-off. Indeterminate
    ''' queues nothing, but the 500 ms pause still runs.
    ''' </summary>
    Public Sub MyDome_ScopeSync_Click(ByVal RelayState As CheckState)

        Select Case RelayState
            Case CheckState.Unchecked
                DomeAction_List_Add_Command(CardIo.TAction.Dome_SyncWithScope_Off, 0, 0, "")
            Case CheckState.Checked
                DomeAction_List_Add_Command(CardIo.TAction.Dome_SyncWithScope_On, 0, 0, "")
                myDome.Mode = CardIo.TAction.Dome_SyncWithScope_On
        End Select
        Pause_Soft(500)
    End Sub

    ''' <summary>
    ''' Press-and-hold rotation: the CCW relay is switched on while the mouse is down, and MouseUp
    ''' stops the dome. The card is only written when the relay is not already on, so repeated
    ''' MouseDown events add no extra log lines. Card types for which OldCardTypes() is true ignore
    ''' the hold buttons.
    ''' </summary>
    Private Sub ButtonCCW_MouseDown(sender As System.Object, e As System.EventArgs) Handles ButtonCCW.MouseDown
        If myDome.card.DomeRotateCCW <> CheckState.Checked Then
            If Not OldCardTypes() Then
                myDome.log.AddToLog(CardIo.TAction.DomeRotateCCW, myDome.DomeAzCounter, "Mouse CCW Down")
                myDome.card.DomeRotateCCW = CheckState.Checked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaves early for the same card types that the MouseDown handler skipped, so those cards
    ''' never receive a stop here.
    ''' </summary>
    Private Sub ButtonCCW_MouseUp(sender As System.Object, e As System.EventArgs) Handles ButtonCCW.MouseUp
        If OldCardTypes() Then Exit Sub
        myDome.log.AddToLog(CardIo.TAction.DomeStop, myDome.DomeAzCounter, "Mouse CCW Up")
        MyDome_Stop_Top()
    End Sub

    ''' <summary>
    ''' Same hold-to-rotate pattern as CCW, using the CW relay.
    ''' </summary>
    Private Sub ButtonCW_MouseDown(sender As System.Object, e As System.EventArgs) Handles ButtonCW.MouseDown
        If myDome.card.DomeRotateCW <> CheckState.Checked Then
            If Not OldCardTypes() Then
                myDome.log.AddToLog(CardIo.TAction.DomeRotateCW, myDome.DomeAzCounter, "Mouse CW Down")
                myDome.card.DomeRotateCW = CheckState.Checked
            End If
        End If
    End Sub

    Private Sub ButtonCW_MouseUp(sender As System.Object, e As System.EventArgs) Handles ButtonCW.MouseUp

        If OldCardTypes() Then Exit Sub
        myDome.log.AddToLog(CardIo.TAction.DomeStop, myDome.DomeAzCounter, "Mouse CW Up")
        MyDome_Stop_Top()
    End Sub

    ''' <summary>
    ''' Full dome stop: clears the driver error, stops motion and turns off the sync modes. It then
    ''' empties both the dome and the telescope queues so no pending command starts again. A running
    ''' script is flagged for cancellation only when the current mode is Script_Execution.
    ''' </summary>
    Private Sub ButtonDomeStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDomeStop.Click
        myDome.DriverError.ErrorNum = 0UI
        myDome_Stop_Click()
        Disable_Sync_Modes_Top()
        myDome.DomeAction_List.Clear()
        myDome.Telescope_Action_List.Clear()
        If myDome.Mode = CardIo.TAction.Script_Execution Then
            DomeScriptProcesor.CancelScriptExecution = True
        End If
    End Sub

    ''' <summary>
    ''' Like the dome stop, this clears the error, sync modes and both queues. It stops through
    ''' Ascom_Dome_Stop_Top and does not touch script execution.
    ''' </summary>
    Private Sub Button_ASCOM_Shutter_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ASCOM_Shutter_Stop.Click
        myDome.DriverError.ErrorNum = 0UI
        myDome.Mode = CardIo.TAction.Shutter_Ascom_Stop
        Disable_Sync_Modes_Top()
        myDome.DomeAction_List.Clear()
        myDome.Telescope_Action_List.Clear()
        Ascom_Dome_Stop_Top()
    End Sub

    Private Sub Button_ASCOM_Shutter_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ASCOM_Shutter_Open.Click
        DomeAction_List_Add_Command(CardIo.TAction.Shutter_Ascom_Open, 0, 0, "")
    End Sub

    Private Sub Button_ASCOM_Shutter_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ASCOM_Shutter_Close.Click
        DomeAction_List_Add_Command(CardIo.TAction.Shutter_Ascom_Close, 0, 0, "")
    End Sub

    Private Sub ButtonPark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPark.Click
        myDome.Mode = CardIo.TAction.Dome_GoToParkPosition
        DomeAction_List_Add_Command(CardIo.TAction.Dome_GoToParkPosition, 0, 0, "")
    End Sub

    ''' <summary>
    ''' Confirmation is asked only when Def_Shutter_Powered_By_Cable is False. Any answer other than
    ''' OK cancels the homing search before anything is queued.
    ''' </summary>
    Private Sub ButtonHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHome.Click
        If My.Settings.Def_Shutter_Powered_By_Cable = False Then
            If MsgBox("This function can rotate dome out of the limits range" & vbNewLine & "It always work in CCW direction", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
                Exit Sub
            End If
        End If
        myDome.Mode = CardIo.TAction.Dome_FindHome
        DomeAction_List_Add_Command(CardIo.TAction.Dome_FindHome, 0, 0, "")
    End Sub

    Private Sub ButtonDerotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDerotate.Click
        myDome.Mode = CardIo.TAction.Dome_Derotate
        DomeAction_List_Add_Command(CardIo.TAction.Dome_Derotate, 0, 0, "")
    End Sub

    Private Sub ButtonGoTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGoTo.Click
        GoToList()
    End Sub

    Private Sub Button_ENC_GoTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ENC_GoTo.Click
        MyDome_ENC_GoTo_Click(GoTo_Encoder_Value.Text)
    End Sub

    ''' <summary>
    ''' Each sync or tracking mode first stops the dome and waits for it to halt before the mode
    ''' changes. Scope sync is toggled from the card's current ScopeSync state. A missing card
    ''' leaves early, before any stop is sent.
    ''' </summary>
    Private Sub ButtonSyncScope_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSyncScope.Click
        If myDome.card Is Nothing Then Exit Sub
        MyDome_Stop_Top()
        Wait_For_Dome_Stop()
        MyDome_ScopeSync_Click(ToggleCheckstate(myDome.card.ScopeSync))
    End Sub

    Private Sub ButtonSkyTrack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSkyTrack.Click
        MyDome_Stop_Top()
        Wait_For_Dome_Stop()
        ' Sky tracking, wind sync and weather protect pass Indeterminate rather than an explicit
        ' on or off state.
        myDome_TrackSky_Click(CheckState.Indeterminate)
    End Sub

    Private Sub ButtonWindSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWindSync.Click
        MyDome_Stop_Top()
        Wait_For_Dome_Stop()
        myDome_WindSync_Click(CheckState.Indeterminate)
    End Sub

    Private Sub Button_Weather_Protect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Weather_Protect.Click
        MyDome_Stop_Top()
        Wait_For_Dome_Stop()
        myDome_Weather_Protect_Click(CheckState.Indeterminate)

    End Sub

    ''' <summary>
    ''' When power is currently on, all relays are released and the handler waits one second before
    ''' power is toggled off. Switching power on toggles it directly. Nothing happens when no card
    ''' exists.
    ''' </summary>
    Private Sub Button_PowerOnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PowerOnOff.Click
        If MiveViaUSB_cardExists_Top(myDome.card) Then
            If myDome.card.Power_OnOff_Get() = CheckState.Checked Then
                SetAllRelase(CheckState.Unchecked)
                Pause_Soft(1000)
            End If
            myDome.card.Power_OnOff_Set(ToggleCheckstate(myDome.card.Power_OnOff_Get()))
        End If
    End Sub

    ''' <summary>
    ''' The map form is created once and reused on later clicks.
    ''' </summary>
    Private Sub Button_DomeMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_DomeMap.Click
        If myDome.F_DomeMap Is Nothing Then
            myDome.F_DomeMap = New DomeMap
        End If
        myDome.F_DomeMap.Show()
    End Sub


    Private Sub ButtonShuter_1_On_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Shuter_1_On.Click
        DomeAction_List_Add_Command(CardIo.TAction.Shutter_1_Open, 0, 0, "")
        myDome.Mode = CardIo.TAction.Shutter_1_Open
    End Sub

    ''' <summary>
    ''' The shutter stop buttons set a stop mode and stop at once through Ascom_Dome_Stop_Top
    ''' instead of queuing a command.
    ''' </summary>
    Private Sub ButtonShuter_1_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Shuter_1_Stop.Click
        myDome.Mode = CardIo.TAction.Shutter_1_Stop
        Ascom_Dome_Stop_Top()
    End Sub

    Private Sub ButtonShuter_1_Off_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Shuter_1_Off.Click
        DomeAction_List_Add_Command(CardIo.TAction.Shutter_1_Close, 0, 0, "")
        myDome.Mode = CardIo.TAction.Shutter_1_Close
    End Sub

    Private Sub ButtonShuter_2_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Shuter_2_Stop.Click
        myDome.Mode = CardIo.TAction.Shutter_2_Stop
        Ascom_Dome_Stop_Top()
    End Sub

    Private Sub ButtonShuter_2_On_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Shutter_2_On.Click
        myDome.Mode = CardIo.TAction.Shutter_2_Open
        DomeAction_List_Add_Command(CardIo.TAction.Shutter_2_Open, 0, 0, "")
    End Sub

    Private Sub ButtonShuter_2_Off_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Shutter_2_Off.Click
        myDome.Mode = CardIo.TAction.Shutter_2_Close
        DomeAction_List_Add_Command(CardIo.TAction.Shutter_2_Close, 0, 0, "")
    End Sub

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The form position is saved before the dialog opens. A new Config dialog is shown only when
    ''' myDome.ConfigForm is Nothing. Otherwise the call does nothing.
    ''' </summary>
    Public Sub OpenConfigWindow()
        Form_Location_Point_Save(Me, FormNameId.MiveViaMain)
        If myDome.ConfigForm Is Nothing Then
            myDome.ConfigForm = New Config
            myDome.ConfigForm.ShowDialog()
        End If
    End Sub

    Private Sub button_Config_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Config.Click
        OpenConfigWindow()
        ' ShowDialog is modal, so the counters are saved only after the config dialog has closed.
        SaveDomeCounters()
    End Sub

    Private Sub Shutter_1_Counter_Reset_Click(sender As System.Object, e As System.EventArgs) Handles Shutter_1_Counter_Reset.Click
        ' Resets the shutter 1 counter to 0 and sets its maximum value to 1.
        myDome.card.Shutter_1_Counter_Set(0)
        myDome.card.Shutter_1_Counter_MaxValue = 1
    End Sub

    Private Sub Shutter_2_Counter_Reset_Click(sender As System.Object, e As System.EventArgs) Handles Shutter_2_Counter_Reset.Click
        myDome.card.Shutter_2_Counter_Set(0)
        myDome.card.Shutter_2_Counter_MaxValue = 1
    End Sub

    ''' <summary>
    ''' The parsed angle is stored on myDome and also passed as the command's argument.
    ''' </summary>
    Private Sub Button_Shutter_1_Angle_GoTo_Click(sender As System.Object, e As System.EventArgs) Handles Button_Shutter_1_Angle_GoTo.Click
        myDome.Shutter_1_GoTo_Angle = My_CDbl(Shutter_1_Angle_GoTo.Text)
        DomeAction_List_Add_Command(CardIo.TAction.Shutter_1_GoToAlt, myDome.Shutter_1_GoTo_Angle, 0, "")
    End Sub


    Private Sub Button_Shutter_2_Angle_GoTo_Click(sender As System.Object, e As System.EventArgs) Handles Button_Shutter_2_Angle_GoTo.Click
        myDome.Shutter_2_GoTo_Angle = My_CDbl(Shutter_2_Angle_GoTo.Text)
        DomeAction_List_Add_Command(CardIo.TAction.Shutter_2_GoToAlt, myDome.Shutter_2_GoTo_Angle, 0, "")
    End Sub


    ''' <summary>
    ''' Both background workers are stopped before the card is reconnected and are started again
    ''' afterwards, so the new connection is made while neither worker is running. The card type
    ''' comes from the saved settings.
    ''' </summary>
    Private Sub Button_Restart_USB_Card_Click(sender As System.Object, e As System.EventArgs) Handles Button_Restart_USB_Card.Click
        Background_Worker_Stop_Dome_Command()
        Background_Worker_Stop_Dome_State()
        DomeCardConnect_Top(True, GetCardTypeFromSettings())
        Background_Worker_Start_Dome_Command()
        Background_Worker_Start_Dome_State()
    End Sub

    ''' <summary>
    ''' OnOffAllState becomes Checked only when all four relays (telescope, CCD, fan and light) are
    ''' on. The button caption shows the action the next click will perform: "OFF All" when all four
    ''' are on, otherwise "ON All".
    ''' </summary>
    Public Sub onOffAllRelays_SetLabel()
        If myDome.card Is Nothing = False Then
            If myDome.card.TelescopeOnOff = CheckState.Checked And myDome.card.CCDOnOff = CheckState.Checked And myDome.card.FanOnOff = CheckState.Checked And myDome.card.LightOnOff = CheckState.Checked Then
                myDome.card.OnOffAllState = CheckState.Checked
            Else
                myDome.card.OnOffAllState = CheckState.Unchecked
            End If
            If myDome.card.OnOffAllState = CheckState.Checked Then
                ButtonOnOff_All.Text = "OFF All"
            Else
                ButtonOnOff_All.Text = "ON All"
            End If
        End If
    End Sub

    ''' <summary>
    ''' The combined state is recomputed from the real relays before it is flipped. With three of
    ''' the four on, the state reads Unchecked, flips to Checked, and all relays are switched on.
    ''' </summary>
    Public Sub OnOffAllRelays()
        onOffAllRelays_SetLabel()
        If myDome.card Is Nothing Then Exit Sub
        If myDome.card.OnOffAllState = CheckState.Checked Then
            myDome.card.OnOffAllState = CheckState.Unchecked
        Else
            myDome.card.OnOffAllState = CheckState.Checked
        End If
        SetAllRelase(myDome.card.OnOffAllState)
    End Sub


    ''' <summary>
    ''' Each relay checkbox sends its own current CheckState to Relay_Set_State for the matching
    ''' relay.
    ''' </summary>
    Private Sub Relay5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relay_Scope.Click
        Relay_Set_State(Relays.SCOPE, Relay_Scope.CheckState, "")
    End Sub

    Private Sub Relay6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relay_CCD.Click
        Relay_Set_State(Relays.CCD, Relay_CCD.CheckState, "")

    End Sub

    Private Sub Relay7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relay_Light.Click
        Relay_Set_State(Relays.LIGHT, Relay_Light.CheckState, "")

    End Sub

    Private Sub Relay8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relay_Fan.Click
        Relay_Set_State(Relays.FAN, Relay_Fan.CheckState, "")

    End Sub

    Private Sub Relay9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relay_Rel_1.Click
        Relay_Set_State(Relays.REL_1, Relay_Rel_1.CheckState, "")
    End Sub

    Private Sub Relay10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relay_Rel_2.Click
        Relay_Set_State(Relays.REL_2, Relay_Rel_2.CheckState, "")

    End Sub

    Private Sub Relay11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relay_Rel_3.Click
        Relay_Set_State(Relays.REL_3, Relay_Rel_3.CheckState, "")
    End Sub

    Private Sub Relay12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relay_Rel_4.Click
        Relay_Set_State(Relays.REL_4, Relay_Rel_4.CheckState, "")
    End Sub

    Private Sub Relay13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relay13.Click
        Relay_Set_State(Relays.REL_SHUTTER_2_OPEN, Relay13.CheckState, "")
    End Sub

    Private Sub Relay14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relay14.Click
        Relay_Set_State(Relays.REL_SHUTTER_2_CLOSE, Relay14.CheckState, "")
    End Sub


    Private Sub Relay3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relay3.Click
        Relay_Set_State(Relays.REL_SHUTTER_1_OPEN, Relay3.CheckState, "")
    End Sub

    Private Sub Relay4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relay4.Click
        Relay_Set_State(Relays.REL_SHUTTER_1_CLOSE, Relay4.CheckState, "")
    End Sub

    Private Sub Relay1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relay_Dome_CCW.Click
        Relay_Set_State(Relays.DOME_CCW, Relay_Dome_CCW.CheckState, "")
    End Sub

    Private Sub Relay2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relay_Dome_CW.Click
        Relay_Set_State(Relays.DOME_CW, Relay_Dome_CW.CheckState, "")
    End Sub


#Region "Mouse Down/ up"

    ''' <summary>
    ''' Clears the card error before switching all relays.
    ''' </summary>
    Private Sub ButtonOnOff_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOnOff_All.Click
        myDome.CardError.ErrorNum = 0UI
        OnOffAllRelays()
    End Sub

    ''' <summary>
    ''' Icon clicks send the opposite of the matching checkbox's state, so each click toggles that
    ''' relay.
    ''' </summary>
    Private Sub Ico_Telescope_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ico_Telescope.Click
        Relay_Set_State(Relays.SCOPE, ToggleCheckstate(Relay_Scope.CheckState), "")
    End Sub

    Private Sub Ico_CCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ico_CCD.Click
        Relay_Set_State(Relays.CCD, ToggleCheckstate(Relay_CCD.CheckState), "")
    End Sub

    Private Sub Ico_Light_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ico_Light.Click
        Relay_Set_State(Relays.LIGHT, ToggleCheckstate(Relay_Light.CheckState), "")
    End Sub

    Private Sub Ico_Fan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ico_Fan.Click
        Relay_Set_State(Relays.FAN, ToggleCheckstate(Relay_Fan.CheckState), "")
    End Sub

    Private Sub Ico_REL1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_REL1.Click
        Relay_Set_State(Relays.REL_1, ToggleCheckstate(Relay_Rel_1.CheckState), "")
    End Sub

    Private Sub Ico_REL2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_REL2.Click
        Relay_Set_State(Relays.REL_2, ToggleCheckstate(Relay_Rel_2.CheckState), "")
    End Sub

    Private Sub Ico_REL3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_REL3.Click
        Relay_Set_State(Relays.REL_3, ToggleCheckstate(Relay_Rel_3.CheckState), "")
    End Sub

    Private Sub Ico_REL4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_REL4.Click
        Relay_Set_State(Relays.REL_4, ToggleCheckstate(Relay_Rel_4.CheckState), "")
    End Sub


#End Region

    'Telescope Control
    ''' <summary>
    ''' Display Objects Information
    ''' </summary>
#Region "Telescope User Control"


    ''' <summary>
    ''' Resets every telescope label to a placeholder and drops the shared telescope reference. The
    ''' connect button then reads "Conn" and its next click queues a connect.
    ''' </summary>
    Private Sub Global_Telescope_Display_Info_For_Disconnected_Telescope()
        ButtonTelescopeConnect.Text = "Conn"
        Telescope_Status.Text = "Not Connected"
        TelescopeAlt.Text = "?---.--.--"
        TelescopeAz.Text = "?---.--.--"
        TelescopeRa.Text = "?---.--.--"
        TelescopeDec.Text = "?---.--.--"
        Scope_Pier_Side.Text = "SideOfPier"
        myDome.Global_Telescope = Nothing
    End Sub


    ''' <summary>
    ''' Called from the background worker to copy the shared telescope state into the form. The park
    ''' button caption always names the opposite of the current AtPark state. A telescope object
    ''' whose Connect is False is treated as disconnected and released.
    ''' </summary>
    Public Sub Global_Telescope_Display_Telescope_Status_For_Background_Worker()
        If myDome.Global_Telescope Is Nothing = False Then
            If myDome.Global_Telescope.Connect = True Then
                ButtonTelescopeConnect.Text = "Disc"
                TelescopeAlt.Text = myDome.Global_Telescope.Alt_Txt
                TelescopeAz.Text = myDome.Global_Telescope.Az_Txt
                TelescopeRa.Text = myDome.Global_Telescope.Ra_Txt
                TelescopeDec.Text = myDome.Global_Telescope.Dec_Txt
                Telescope_Status.Text = myDome.Global_Telescope.TelescopeStatusTxt
                If myDome.Global_Telescope.AtPark = True Then
                    ButtonTelescopePark.Text = "UnPark"
                Else
                    ButtonTelescopePark.Text = "Park"
                End If
                Scope_Pier_Side.Text = myDome.Global_Telescope.SideOfPier_ToString(myDome.Global_Telescope.SideOfPier)
                S_Label_Scope_Status.Text = myDome.Global_Telescope.ObjectInfo & " |"
            Else
                Global_Telescope_Display_Info_For_Disconnected_Telescope()
            End If
        Else
            Global_Telescope_Display_Info_For_Disconnected_Telescope()
            S_Label_Scope_Status.Text = ""
        End If
        ' The dome map is recalculated only when it exists, has been created, and the dome is in
        ' scope-sync mode. The Nothing check short-circuits before Created is read.
        If myDome.F_DomeMap Is Nothing = False AndAlso myDome.F_DomeMap.Created = True And _
            myDome.DomeAction = CardIo.TAction.Dome_SyncWithScope_On Then
            myDome.F_DomeMap.Get_Current_Scope_Position()
            myDome.F_DomeMap.Calculate_Dome_Position()
        End If
    End Sub

    ''' <summary>
    ''' Queues a disconnect when a telescope object exists, otherwise a connect. The actual
    ''' connection is made later, when the queued command is processed.
    ''' </summary>
    Private Sub ButtonTelescopeConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTelescopeConnect.Click
        If myDome.Global_Telescope Is Nothing = False Then
            Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Disconnect, 0, 0, 0, 0, "Connect Button")
        ElseIf myDome.Global_Telescope Is Nothing = True Then
            Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Connect, 0, 0, 0, 0, "Connect Button")
        End If
    End Sub

    Private Sub ButtonTelescopeHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTelescopeHome.Click
        Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Home, 0, 0, 0, 0, "Home Button")
    End Sub

    ''' <summary>
    ''' Queues an unpark when the telescope is parked and a park when it is not. Nothing is queued
    ''' when no telescope object exists.
    ''' </summary>
    Private Sub ButtonTelescopePark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTelescopePark.Click
        If myDome.Global_Telescope Is Nothing Then Exit Sub
        If myDome.Global_Telescope.AtPark Then
            Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Unpark, 0, 0, 0, 0, "Connect Button")
        ElseIf myDome.Global_Telescope.AtPark = False Then
            Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Park, 0, 0, 0, 0, "Connect Button")
        End If
    End Sub


#End Region

#End Region

End Class
