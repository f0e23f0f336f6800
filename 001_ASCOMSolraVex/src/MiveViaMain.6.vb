' Runs one timer tick of the dome controller. When the card's power is on, it takes at most one
' queued command off the front of DomeAction_List, in arrival order, and dispatches it to the
' matching handler. It then applies shared follow-up checks on the same myDome state: a look-ahead
' limit test while the dome rotates, stop-and-clear handling of driver error codes, and repeated
' scope, sky and wind syncing while the dome is not slewing. It ends with a shutter close when
' weather protection is checked and error 5503 is set. DomeAction is reset to DomeDoNothing before
' the sky and wind steps, so each call acts on at most one command.
Option Strict Off
Option Explicit On
Imports ASCOM.astrometry
Imports ASCOM.Utilities
Imports ASCOM.DeviceInterface

Partial Public Class MiveViaMain
    Inherits System.Windows.Forms.Form

    '______________________________________________________________________
    '
    ' Following Daemon Section is user own, any modification needed can be done
    '
    '______________________________________________________________________

    '
    ' Function executed by the Dome controller at each iteration.
    ' Any Dome generic control (independant from Dome type),
    ' like Weather protection, Roof close on scope unpark, and so on
    ' can be done here
    '
    ' This function should as much as possible return quickly to give
    ' the chance to Dome interface to routine other recurrent task as soon as possible.
    '
    'User should consider that this is not a Thread, but a function called at regular
    'interval from a Timer interrupt.
    '
    'DomeMain should always be returning rapidly as controlled by the kind of user's event
    Public Sub _DomeCommands()
        ' Both parameters start empty, so when the queue is empty, or a command carries no
        ' arguments, they stay empty for the rest of the tick.
        Dim param1 As String = ""
        Dim param2 As String = ""
        ' Any runtime error moves on to the next statement, for example CDbl on a non-numeric
        ' param1 or a failing handler. A bad queued command therefore does not stop the error,
        ' sync and weather steps further down.
        On Error Resume Next

        'Is we are still executing commands from a script ?
        'If not is for dynamic Dome's command (like derotation mode in this example ( in the file user_dome.vb)
        If myDome.card.Power_OnOff_Get() = CheckState.Checked Then
            ' Only the head item is consumed per call, so a script of five queued commands needs
            ' five timer ticks to run.
            If (myDome.DomeAction_List.Count > 0) Then
                'Yes, we are using a script to do Dome's command task
                myDome.DomeAction = myDome.DomeAction_List.Item(0).dome_action_command
                param1 = myDome.DomeAction_List.Item(0).param1
                param2 = myDome.DomeAction_List.Item(0).param2
                ' The fields of item 0 are copied before RemoveAt, because removing it first would
                ' shift the next command into index 0.
                myDome.DomeAction_List.RemoveAt(0) 'delete first item in the command list
            Else
                ' An empty queue maps to DomeDoNothing, which matches no case and falls through to
                ' Case Else.
                myDome.DomeAction = CardIo.TAction.DomeDoNothing
            End If

            'We execute the action required by the script
            Select Case myDome.DomeAction
                Case CardIo.TAction.Dome_SyncWithScope_On
                    myDome_Sync_Scope_Top(CheckState.Checked)
                Case CardIo.TAction.Dome_SyncWithScope_Off
                    myDome_Sync_Scope_Top(CheckState.Unchecked)
                Case CardIo.TAction.Dome_Calibrate
                    myDome_Calibrate_Top()
                Case CardIo.TAction.Dome_Calibrate_Motor_Inertia
                    myDome_Calibrate_Dome_Inertia_Top()
                Case CardIo.TAction.DomeRotateCCW
                    myDome_MoveCCW_Top()
                Case CardIo.TAction.DomeRotateCW
                    myDome_MoveCW_Top()
                Case CardIo.TAction.DomeStop
                    Ascom_Dome_Stop_Top()
                Case CardIo.TAction.Dome_GoToAzPosition
                    ' param1 is parsed with CDbl, which follows the current culture's decimal
                    ' separator. The encoder case below does the same.
                    myDome_GoTo_Top(CDbl(param1))
                Case CardIo.TAction.Dome_GoToEncoderValue
                    myDome_GoTo_Encoder_Value_Top(CDbl(param1))
                Case CardIo.TAction.Dome_FindHome
                    myDome_FindHome_Top()
                Case CardIo.TAction.Dome_GoToHomePosition
                    myDome_GoTo_Home_Top()
                Case CardIo.TAction.Dome_GoToParkPosition
                    myDome_Park_Top()
                Case CardIo.TAction.Dome_Derotate
                    myDome_Derotate_Top()

                Case CardIo.TAction.Shutter_1_Close
                    myDomeShutter_Close_Top(1)
                Case CardIo.TAction.Shutter_1_Open
                    myDomeShutter_Open_Top(1)
                Case CardIo.TAction.Shutter_1_Stop
                    myDomeShutter_Stop_Top(1)
                Case CardIo.TAction.Shutter_2_Close
                    myDomeShutter_Close_Top(2)
                Case CardIo.TAction.Shutter_2_Open
                    myDomeShutter_Open_Top(2)
                Case CardIo.TAction.Shutter_2_Stop
                    myDomeShutter_Stop_Top(2)
                Case CardIo.TAction.Shutter_Ascom_Close
                    Ascom_Shutter_Close_Top()
                Case CardIo.TAction.Shutter_Ascom_Open
                    Ascom_Shutter_Open_Top()
                Case CardIo.TAction.Shutter_Ascom_Stop
                    Ascom_Shutter_Stop_Top()
                Case CardIo.TAction.Dome_Ascom_Slaved
                    ' Only the card flag is set here. The Dome_Ascom_Slaved check after the error
                    ' handling sets Mode as well and starts syncing in this same tick if the dome
                    ' is not slewing.
                    myDome.card.ScopeSync = CheckState.Checked


                Case CardIo.TAction.Shutter_1_GoToAlt
                    ' The target angle comes from the stored Shutter_x_GoTo_Angle fields, not from
                    ' param1 or param2.
                    myDomeShutter_GoTo_Angle_Top(1, myDome.Shutter_1_GoTo_Angle)
                Case CardIo.TAction.Shutter_2_GoToAlt
                    myDomeShutter_GoTo_Angle_Top(2, myDome.Shutter_2_GoTo_Angle)

                Case CardIo.TAction.Script_Execution
                    ' param1 is passed through unchanged. A script run from here can add more
                    ' commands to the same queue.
                    ExecuteScript(param1)
                Case CardIo.TAction.Wait
                    Pause_Soft(CInt(param1))
                Case CardIo.TAction.Relay_On_Off
                    ' The relay named in param1 is resolved to a Relays value, and param2 is
                    ' passed on as its requested state.
                    Dim Temp As Relays = Relay_Name_To_Relay(param1)
                    Relay_On_Off_ForScriptOperations(Temp, param2, "")
                Case CardIo.TAction.Info_Scope_Connect
                    ' Telescope commands are not run here. They are appended to a separate
                    ' telescope action list, tagged with the source "Dome_Interface", and the four
                    ' numeric slots are zero when unused.
                    Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Connect, 0, 0, 0, 0, "Dome_Interface")
                Case CardIo.TAction.Info_Scope_Disconnect
                    Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Disconnect, 0, 0, 0, 0, "Dome_Interface")
                Case CardIo.TAction.Info_Scope_Park
                    Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Park, 0, 0, 0, 0, "Dome_Interface")
                Case CardIo.TAction.Info_Scope_UnPark
                    Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Unpark, 0, 0, 0, 0, "Dome_Interface")
                Case CardIo.TAction.Info_Scope_Home
                    Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Home, 0, 0, 0, 0, "Dome_Interface")
                Case CardIo.TAction.Info_Scope_GoToAltAz
                    'param1 is altitude, param2 is azimuth
                    myDome.Global_Telescope_GoTo_Alt = My_CDbl(param1)
                    myDome.Global_Telescope_GoTo_Az = My_CDbl(param2)
                    ' Alt and Az go into the third and fourth numeric slots. RA/Dec and SetRates
                    ' use the first and second slots.
                    Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.GoToAltAz, 0, 0, myDome.Global_Telescope_GoTo_Alt, myDome.Global_Telescope_GoTo_Az, "Dome_Interface")
                Case CardIo.TAction.Info_Scope_SetRates
                    Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.SetRates, My_CDbl(param1), My_CDbl(param2), 0, 0, "Dome_Interface")
                Case CardIo.TAction.Info_Scope_GoToRaDec
                    'param1 is RA, param2 is Dec
                    myDome.Global_Telescope_GoTo_Ra = My_CDbl(param1)
                    myDome.Global_Telescope_GoTo_Dec = My_CDbl(param2)
                    Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.GoToRaDec, myDome.Global_Telescope_GoTo_Ra, myDome.Global_Telescope_GoTo_Dec, 0, 0, "Dome_Interface")
                Case CardIo.TAction.Info_Scope_Wait_For_Operation_Finish
                    ' param1 is parsed with My_CDbl and then rounded by CInt to a whole number.
                    Global_Telescope_Wait_For_Operations_Finish(CInt(My_CDbl(param1)))


                Case CardIo.TAction.Dome_Weather_Protect_Off
                    myDome_Weather_Protect_Click(CheckState.Unchecked)
                Case CardIo.TAction.Dome_Weather_Protect_On
                    myDome_Weather_Protect_Click(CheckState.Checked)

                Case CardIo.TAction.Relay_CCD_Off
                    ' These relay cases set the card properties directly, with no further checks
                    ' in this method.
                    myDome.card.CCDOnOff = CheckState.Unchecked
                Case CardIo.TAction.Relay_CCD_On
                    myDome.card.CCDOnOff = CheckState.Checked
                Case CardIo.TAction.Relay_Fan_Off
                    myDome.card.FanOnOff = CheckState.Unchecked
                Case CardIo.TAction.Relay_Fan_On
                    myDome.card.FanOnOff = CheckState.Checked
                Case CardIo.TAction.Relay_Telescope_Off
                    myDome.card.TelescopeOnOff = CheckState.Unchecked
                Case CardIo.TAction.Relay_Telescope_On
                    myDome.card.TelescopeOnOff = CheckState.Checked
                Case CardIo.TAction.Relay_Light_Off
                    myDome.card.LightOnOff = CheckState.Unchecked
                Case CardIo.TAction.Relay_Light_On
                    myDome.card.LightOnOff = CheckState.Checked
                Case CardIo.TAction.Relay_Rel_1_Off
                    myDome.card.REL1_OnOff = CheckState.Unchecked
                Case CardIo.TAction.Relay_Rel_1_On
                    myDome.card.REL1_OnOff = CheckState.Checked
                Case CardIo.TAction.Relay_Rel_2_Off
                    myDome.card.REL2_OnOff = CheckState.Unchecked
                Case CardIo.TAction.Relay_Rel_2_On
                    myDome.card.REL2_OnOff = CheckState.Checked
                Case CardIo.TAction.Relay_Rel_3_Off
                    myDome.card.REL3_OnOff = CheckState.Unchecked
                Case CardIo.TAction.Relay_Rel_3_On
                    myDome.card.REL3_OnOff = CheckState.Checked
                Case CardIo.TAction.Relay_Rel_4_Off
                    myDome.card.REL4_OnOff = CheckState.Unchecked
                Case CardIo.TAction.Relay_Rel_4_On
                    myDome.card.REL4_OnOff = CheckState.Checked

                Case CardIo.TAction.Relay_Shutter_1_Close_Off
                    ' Shutter relays are driven by output role through setStateOutDigitalChannel
                    ' rather than through named properties.
                    myDome.card.setStateOutDigitalChannel(CardIo.TOutRole.Shutter_1_Close, CheckState.Unchecked)
                Case CardIo.TAction.Relay_Shutter_1_Close_On
                    myDome.card.setStateOutDigitalChannel(CardIo.TOutRole.Shutter_1_Close, CheckState.Checked)
                Case CardIo.TAction.Relay_Shutter_1_Open_Off
                    myDome.card.setStateOutDigitalChannel(CardIo.TOutRole.Shutter_1_Open, CheckState.Unchecked)
                Case CardIo.TAction.Relay_Shutter_1_Open_On
                    myDome.card.setStateOutDigitalChannel(CardIo.TOutRole.Shutter_1_Open, CheckState.Checked)

                Case CardIo.TAction.Relay_Shutter_2_Close_Off
                    myDome.card.setStateOutDigitalChannel(CardIo.TOutRole.Shutter_2_Close, CheckState.Unchecked)
                Case CardIo.TAction.Relay_Shutter_2_Close_On
                    myDome.card.setStateOutDigitalChannel(CardIo.TOutRole.Shutter_2_Close, CheckState.Checked)
                Case CardIo.TAction.Relay_Shutter_2_Open_Off
                    myDome.card.setStateOutDigitalChannel(CardIo.TOutRole.Shutter_2_Open, CheckState.Unchecked)
                Case CardIo.TAction.Relay_Shutter_2_Open_On
                    myDome.card.setStateOutDigitalChannel(CardIo.TOutRole.Shutter_2_Open, CheckState.Checked)

                Case CardIo.TAction.Relay_DomeRotate_CW_Off
                    myDome.card.DomeRotateCW = CheckState.Unchecked
                Case CardIo.TAction.Relay_DomeRotate_CW_On
                    myDome.card.DomeRotateCW = CheckState.Checked
                Case CardIo.TAction.Relay_DomeRotate_CCW_Off
                    myDome.card.DomeRotateCCW = CheckState.Unchecked
                Case CardIo.TAction.Relay_DomeRotate_CCW_On
                    myDome.card.DomeRotateCCW = CheckState.Checked

                Case CardIo.TAction.Message
                    MyMessageWindow(param1, param2, "Script Message")

                Case CardIo.TAction.CardReconnect
                    ' CBool accepts "True"/"False" or a number, where zero is False and any other
                    ' value is True.
                    DomeCardReconnect_Top(CBool(param1))

                Case CardIo.TAction.Info_ProgramEnd
                    ' Application.Exit returns to this method, so the rest of this tick still
                    ' runs.
                    Application.Exit()
                Case Else

            End Select

        End If

        ' The action is recorded before the resets below. Mode is cleared on every tick and is set
        ' again only by the sync branches further down.
        myDome.DomeActionOld = myDome.DomeAction
        myDome.Mode = CardIo.TAction.DomeDoNothing
        If Not (myDome.card Is Nothing) Then
            ' derotating... it means that a Dome position command must be done to compense for the movement of the field
            If myDome.DomeAction = CardIo.TAction.DomeRotateCCW Or myDome.DomeAction = CardIo.TAction.DomeRotateCW Then
                If myDome.DomeAction = CardIo.TAction.DomeRotateCCW Then
                    ' The look-ahead target is the current azimuth shifted by (inertia + 10)
                    ' counts converted to degrees. For example, inertia 20 and 3600 counts per
                    ' turn give 30 × 0.1 = 3°, so DomeAz 100 leads to 97 for CCW and 103 for CW.
                    ' The result is not wrapped into 0–360 here.
                    myDome.DomeGoToAz = myDome.DomeAz - (CDbl(My.Settings.Def_DomeInertia) + 10.0) * (360 / My.Settings.Def_DomeAzCounterFor360)
                End If

                If myDome.DomeAction = CardIo.TAction.DomeRotateCW Then
                    myDome.DomeGoToAz = myDome.DomeAz + (CDbl(My.Settings.Def_DomeInertia) + 10.0) * (360 / My.Settings.Def_DomeAzCounterFor360)
                End If
                ' The three card predicates test the look-ahead target against the travel limits,
                ' the allowed range and the derotation angle. Their results drive the stop
                ' decisions below.
                myDome.Dome_GoToAz_Is_Cross_Limits = myDome.card.GoToAz_Cross_From_To_Limits(myDome.DomeAz, myDome.DomeGoToAz, myDome.Direction, 0.0, myDome.DeltaAzCounter)
                myDome.Dome_GoToAz_Is_In_Range = myDome.card.GoToAz_In_Range(myDome.DomeAz, myDome.DomeGoToAz, myDome.Direction)
                myDome.Dome_GoToAz_Is_In_DerotateAngle = myDome.card.Derotate_Angle_In_Range(myDome.DomeAz, myDome.DomeGoToAz, myDome.Direction)

                If myDome.DomeAction = CardIo.TAction.DomeRotateCW Then
                    ' The empty Then branch lets rotation continue. CW may go on when the target
                    ' is in range, inside the derotate angle and crosses no limit, or when
                    ' DomeRotateCounter is positive and the target is in range. Otherwise the CW
                    ' relay is released, the dome is stopped and DomeDoNothing is queued for the
                    ' next tick.
                    If (myDome.Dome_GoToAz_Is_In_Range And myDome.Dome_GoToAz_Is_In_DerotateAngle And Not myDome.Dome_GoToAz_Is_Cross_Limits) OrElse (myDome.DomeRotateCounter > 0 And myDome.Dome_GoToAz_Is_In_Range) Then
                    Else
                        myDome.card.DomeRotateCW = CheckState.Unchecked
                        myDome.card.DomeCommand = CardIo.TDomeState.DomeStop
                        MyDome_Stop_Top()
                        DomeAction_List_Add_Command(CardIo.TAction.DomeDoNothing, 0, 0, "")
                    End If
                End If

                If myDome.DomeAction = CardIo.TAction.DomeRotateCCW Then
                    ' This mirrors the CW rule, but the counter exception needs DomeRotateCounter
                    ' to be negative.
                    If (myDome.Dome_GoToAz_Is_In_Range And myDome.Dome_GoToAz_Is_In_DerotateAngle And Not myDome.Dome_GoToAz_Is_Cross_Limits) OrElse (myDome.DomeRotateCounter < 0 And myDome.Dome_GoToAz_Is_In_Range) Then
                    Else
                        myDome.card.DomeRotateCCW = CheckState.Unchecked
                        myDome.card.DomeCommand = CardIo.TDomeState.DomeStop
                        MyDome_Stop_Top()
                        DomeAction_List_Add_Command(CardIo.TAction.DomeDoNothing, 0, 0, "")
                    End If
                End If

                ' This check ignores DomeRotateCounter. Whenever the full range, angle and limit
                ' condition fails, both relays are released and an ASCOM stop is issued, whatever
                ' the direction-specific test above allowed.
                If Not (myDome.Dome_GoToAz_Is_In_Range And myDome.Dome_GoToAz_Is_In_DerotateAngle And Not myDome.Dome_GoToAz_Is_Cross_Limits) Then
                    myDome.card.DomeRotateCW = CheckState.Unchecked
                    myDome.card.DomeRotateCCW = CheckState.Unchecked
                    Ascom_Dome_Stop_Top()
                    ' The queued DomeDoNothing becomes the command taken from the queue on the
                    ' next tick.
                    DomeAction_List_Add_Command(CardIo.TAction.DomeDoNothing, 0, 0, "")
                End If
            End If

            ' A dequeued DomeStop already called Ascom_Dome_Stop_Top in its case, so in that tick
            ' the stop is issued twice.
            If myDome.DomeAction = CardIo.TAction.DomeStop Then
                Ascom_Dome_Stop_Top()
            End If
        End If

        'Dome error treatment
        If myDome.DriverError.ErrorNum = 1000 Then
            ' Codes 1000, 1102 and 1111 each stop the dome and are then reset to 0, so each
            ' occurrence is acted on once.
            Ascom_Dome_Stop_Top()
            myDome.DriverError.ErrorNum = 0
        End If
        If myDome.DriverError.ErrorNum = 1102 Or myDome.DriverError.ErrorNum = 1111 Then
            Ascom_Dome_Stop_Top()
            myDome.DriverError.ErrorNum = 0
        End If

        If Not myDome.card Is Nothing Then
            If myDome.DomeAction = CardIo.TAction.Dome_Ascom_Slaved Then
                ' A Dome_Ascom_Slaved action switches Mode to sync and sets the ScopeSync flag.
                myDome.Mode = CardIo.TAction.Dome_SyncWithScope_On
                myDome.card.ScopeSync = CheckState.Checked
            End If

            ' While ScopeSync stays checked, syncing repeats on every tick in which the dome is
            ' not slewing, not only when a sync command is dequeued.
            If myDome.card.ScopeSync = CheckState.Checked And Not myDome.Slewing() Then
                myDome.Mode = CardIo.TAction.Dome_SyncWithScope_On
                myDome_Sync_Scope_Top(CheckState.Checked)
            End If
        End If

        ' one action command at a time strictly (real) In the future DomeAction will be used for other modes at the same time.
        myDome.DomeAction = CardIo.TAction.DomeDoNothing

        ' Sky and wind tracking are checked independently after DomeAction has been reset, so both
        ' run in the same tick when both flags are checked and the dome is not slewing.
        If Not myDome.card Is Nothing Then
            If myDome.card.TrackSky = CheckState.Checked And Not myDome.Slewing() Then
                myDome_Sync_Sky_Top()
            End If
        End If

        If Not myDome.card Is Nothing Then
            If myDome.card.WindSync = CheckState.Checked And Not myDome.Slewing() Then
                myDome_Sync_Wind_Top()
            End If
        End If

        'If the rain sensor detect humidity than immediatly shutdown roofs
        If Not myDome.card Is Nothing Then
            ' Error 5503 is cleared only when weather protection is checked. When protection is
            ' unchecked, the code stays set and no close is issued.
            If myDome.card.WeatherProtect = CheckState.Checked And myDome.DriverError.ErrorNum = 5503 Then
                Ascom_Shutter_Close_Top()
                myDome.DriverError.ErrorNum = 0
            End If
        End If

    End Sub

End Class
