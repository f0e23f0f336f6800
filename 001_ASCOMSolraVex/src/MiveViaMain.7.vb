' Runs the main form's periodic dome status pass. _DomeStateDisplay holds a lock while it first
' calls CheckDome_Movments, which turns timing, shutter, weather and link conditions into error
' numbers and queued actions, and then refreshes labels, buttons, icons and picture boxes from
' myDome and its card. _Read_Card_State stops if its background worker is being cancelled;
' otherwise it reads card power and the dome position and, when no calibration or shutter mode is
' active, calls _Read_InternalSensors on a timed interval. Errors pass between calls through
' myDome.DriverError.ErrorNum: a check sets a number in one pass, and the shutter or relay
' branches clear it on a later pass. Timestamps kept on the form and on myDome limit how often
' each check runs.
Partial Public Class MiveViaMain
    Inherits System.Windows.Forms.Form

#Region "Dome Rotate CW/CCW State"

#Region "Dome Mode and Action Globals"

    '-------------------------
    'used to calculate elapse time base operation
    '-------------------------
    '-------------------------
    'make display update safe
    '-------------------------


#End Region

#End Region

#Region "Dome Action Error"

#Region "Dome General Action"

#Region "Dome State Display"
    '-----------------------------------------------------------------
    'is the top level routine, called in background worker
    '-----------------------------------------------------------------
    Private Sub CheckDome_Movments()

        '-------------------------
        'if card removed
        '-------------------------

        If myDome.DriverError.ErrorNum = 5502 Then
            ' When DriverError is 5502, the value the link-strength check below sets as 1402 +
            ' 4100, this queues Relay_Rel_1_On with zero arguments and logs it. Clearing the
            ' number straight after means it is queued once for each time the error is raised.
            DomeAction_List_Add_Command(CardIo.TAction.Relay_Rel_1_On, 0, 0)
            myDome.log.AddToLog(CardIo.TAction.Relay_Rel_1_On, myDome.DomeAzCounter, myDome.DriverError.ErrorNum & " Shutter link too small")
            'cleanup error
            myDome.DriverError.ErrorNum = 0
        End If

        '-------------------------
        'get shutter event and stop the current shutter movement
        '   - cleanup error too
        '-------------------------

        If myDome.GetShutterStatusTxt = "Closed" Then
            'update daily operation and weathe counter
            Timer_Session_Start = Now
        End If

        ' Shutters_Event_Errors_Set runs before the 1101/1102/1110/1111 check below, so whatever
        ' it leaves in DriverError is examined in this same pass.
        Shutters_Event_Errors_Set()

        '-------------------------
        'check shutter is started when expected, if not error or simulator update
        '4 move: on for both
        '-------------------------
        If ((myDome.DriverError.ErrorNum = 1101) Or _
            (myDome.DriverError.ErrorNum = 1102) Or _
            (myDome.DriverError.ErrorNum = 1110) Or _
            (myDome.DriverError.ErrorNum = 1111)) Then

            '-------------------------
            'if card is Simulator update state
            '-------------------------
            If (myDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v09) Or _
               (myDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_Simulator) Then

                ' On the v09 USB card or the simulator, a start or move-time error is resolved by
                ' forcing the state the last command was heading for. For example, shutter 1 with
                ' last command ShutterIsOpening becomes ShutterIsOpen, with its counter at
                ' Shutter_1_Counter_MaxValue. Only the first match runs, tested in the order
                ' shutter 1 opening, shutter 1 closing, shutter 2 opening, shutter 2 closing. Each
                ' branch queues DomeDoNothing and exits, so the remaining checks wait for the next
                ' pass.
                If Shutter_1_Last_Command = CardIo.TShutterState.ShutterIsOpening Then
                    myDome.card.Shutter_1_State = CardIo.TShutterState.ShutterIsOpen
                    myDome.card.Shutter_1_Counter_Set(myDome.card.Shutter_1_Counter_MaxValue)
                    ' Resetting the last command to ShutterStop keeps this branch from matching
                    ' again on a later error.
                    Shutter_1_Last_Command = CardIo.TShutterState.ShutterStop
                    myDome.DriverError.ErrorNum = 0
                    DomeAction_List_Add_Command(CardIo.TAction.DomeDoNothing, 0, 0)
                    Exit Sub
                ElseIf Shutter_1_Last_Command = CardIo.TShutterState.ShutterIsClosing Then
                    myDome.card.Shutter_1_State = CardIo.TShutterState.ShutterIsClose
                    ' A closed shutter's counter is 0, the opposite end from the maximum used for
                    ' an open shutter.
                    myDome.card.Shutter_1_Counter_Set(0)
                    Shutter_1_Last_Command = CardIo.TShutterState.ShutterStop
                    myDome.DriverError.ErrorNum = 0
                    DomeAction_List_Add_Command(CardIo.TAction.DomeDoNothing, 0, 0)
                    Exit Sub
                ElseIf Shutter_2_Last_Command = CardIo.TShutterState.ShutterIsOpening Then
                    ' Shutter 2 is considered only when shutter 1's last command is neither
                    ' opening nor closing.
                    myDome.card.Shutter_2_State = CardIo.TShutterState.ShutterIsOpen
                    myDome.card.Shutter_2_Counter_Set(myDome.card.Shutter_2_Counter_MaxValue)
                    Shutter_2_Last_Command = CardIo.TShutterState.ShutterStop
                    myDome.DriverError.ErrorNum = 0
                    DomeAction_List_Add_Command(CardIo.TAction.DomeDoNothing, 0, 0)
                    Exit Sub
                ElseIf Shutter_2_Last_Command = CardIo.TShutterState.ShutterIsClosing Then
                    myDome.card.Shutter_2_State = CardIo.TShutterState.ShutterIsClose
                    myDome.card.Shutter_2_Counter_Set(0)
                    Shutter_2_Last_Command = CardIo.TShutterState.ShutterStop
                    myDome.DriverError.ErrorNum = 0
                    DomeAction_List_Add_Command(CardIo.TAction.DomeDoNothing, 0, 0)
                    Exit Sub
                End If

            End If

            'stop shutter
            DomeAction_List_Add_Command(CardIo.TAction.Shutter_Ascom_Stop, 0, 0)
            ' Other cards, and the simulator cards when neither shutter was last commanded to
            ' move, reach this point. A Shutter_Ascom_Stop is queued and the error cleared, so one
            ' stop is queued for each time the error is raised.
            myDome.DriverError.ErrorNum = 0
        End If

        '-------------------------
        'expire the move after a while
        '-------------------------
        If Now.Subtract(myDome.timeCounterMoveStart).TotalSeconds > My.Settings.Def_Rotate_TimeCheck And My.Settings.Def_Rotate_TimeCheck <> 0 Then

            'reset the timer
            myDome.timeCounterMoveStart = Now

            'check dome is going
            '   CCW, CW
            If (myDome.card.DomeRotateCCW = CheckState.Checked) Or (myDome.card.DomeRotateCW = CheckState.Checked) Then
                ' Every Def_Rotate_TimeCheck seconds (a value of 0 turns the check off), a
                ' rotating dome must have moved its azimuth counter by at least Def_RotateMinDelta
                ' since the stored baseline. For example, with a delta of 50, a baseline of 1200
                ' and a reading of 1230, the difference of 30 sets &H3E8 (1000) and logs it. The
                ' baseline then stays at 1200, so the next window still measures from there. A
                ' move of 50 or more replaces the baseline with the new reading.
                Dim tmp As Long = myDome.DomeAzCounter
                If Math.Abs(tmp - myDome.CounterMoveStart) < My.Settings.Def_RotateMinDelta Then
                    myDome.DriverError.ErrorNum = &H3E8
                    myDome.log.AddToLog(CardIo.TAction.Info_Dome_Rotate_To_Slow, myDome.DomeAzCounter, myDome.DriverError.ErrorNum & " Dome Rotate To Slow")
                Else
                    'reset the timer
                    myDome.CounterMoveStart = tmp
                End If

            End If

        End If

        '-------------------------
        'check shutter 1 movement
        '-------------------------
        If myDome.Check_Shutter_1_StartTime = True Then
            ' The start delay is compared in milliseconds with Def_Shutter_1_SensorDelay; a
            ' setting of 0 or less disables the check. Once the delay is exceeded the flag is
            ' cleared, so 1101 is set and logged only once per start.
            myDome.DeltaT_Shutter_1_StartDelay = Now.Subtract(myDome.timeCounter_Shutter_1_Start_Move)
            If (myDome.DeltaT_Shutter_1_StartDelay.TotalMilliseconds > My.Settings.Def_Shutter_1_SensorDelay) And (My.Settings.Def_Shutter_1_SensorDelay > 0) Then
                myDome.Check_Shutter_1_StartTime = False
                myDome.DriverError.ErrorNum = 1101
                myDome.log.AddToLog(CardIo.TAction.Info_Shutter_1_NotStart, myDome.DomeAzCounter, myDome.DriverError.ErrorNum & " Shutter 1 Not Start")
            End If
        End If
        ' The start watch is also cancelled when the card exists, the shutter 1 stop flag is not
        ' Checked, and both the close and the open inputs read Unchecked. AndAlso skips the card
        ' reads when the card is Nothing.
        If (myDome.card Is Nothing = False) AndAlso
            ((myDome.card.Shutter_1_Stop <> CheckState.Checked) And
            ((myDome.card.Inp(CardIo.TInpRole.Shutter_1_Close) = CheckState.Unchecked) And (myDome.card.Inp(CardIo.TInpRole.Shutter_1_Open) = CheckState.Unchecked))) Then

            myDome.Check_Shutter_1_StartTime = False
        End If
        If myDome.Check_Shutter_1_MoveTime = True Then
            ' The move-time limit is in seconds, against Def_Shutter_1_MaxOpeningTime, and covers
            ' both opening and closing; 0 or less disables it. The flag is not cleared here, so
            ' 1102 is set and logged again on every pass while the flag stays true.
            Dim deltaT_Shutter_1_MoveTime As TimeSpan = Now.Subtract(myDome.timeCounter_Shutter_1_Start_Move)
            If (deltaT_Shutter_1_MoveTime.TotalSeconds > My.Settings.Def_Shutter_1_MaxOpeningTime) And (My.Settings.Def_Shutter_1_MaxOpeningTime > 0) Then
                myDome.DriverError.ErrorNum = 1102
                myDome.log.AddToLog(CardIo.TAction.Info_Shutter_1_Open_Close_Too_Long, myDome.DomeAzCounter, myDome.DriverError.ErrorNum & " Shutter 1 Move Too Long")
            End If
        End If
        If (myDome.card Is Nothing = False) AndAlso
            (((myDome.DomeAction = CardIo.TAction.Shutter_1_Close) And myDome.card.Shutter_1_State = CardIo.TShutterState.ShutterIsClose) Or
             ((myDome.DomeAction = CardIo.TAction.Shutter_1_Open) And myDome.card.Shutter_1_State = CardIo.TShutterState.ShutterIsOpen)) Then

            ' The move watch ends only when the current DomeAction and the card state agree:
            ' Shutter_1_Close with ShutterIsClose, or Shutter_1_Open with ShutterIsOpen.
            myDome.Check_Shutter_1_MoveTime = False
        End If

        '-------------------------
        'check shutter 2 movement
        '-------------------------
        If myDome.Check_Shutter_2_StartTime = True Then
            myDome.DeltaT_Shutter_2_StartDelay = Now.Subtract(myDome.timeCounter_Shutter_2_Start_Move)
            ' Shutter 2 uses the same start-delay rule as shutter 1, in milliseconds against
            ' Def_Shutter_2_SensorDelay, and raises 1110 once per start.
            If (myDome.DeltaT_Shutter_2_StartDelay.TotalMilliseconds > My.Settings.Def_Shutter_2_SensorDelay) And (My.Settings.Def_Shutter_2_SensorDelay > 0) Then
                myDome.Check_Shutter_2_StartTime = False
                myDome.DriverError.ErrorNum = 1110
                myDome.log.AddToLog(CardIo.TAction.Info_Shutter_2_NotStart, myDome.DomeAzCounter, myDome.DriverError.ErrorNum & " Shutter 2 Not Start")
            End If
        End If
        If (myDome.card Is Nothing = False) AndAlso
            ((myDome.card.Shutter_2_Stop <> CheckState.Checked) And
            ((myDome.card.Inp(CardIo.TInpRole.Shutter_2_Close) = CheckState.Unchecked) And (myDome.card.Inp(CardIo.TInpRole.Shutter_2_Open) = CheckState.Unchecked))) Then

            ' Like shutter 1, the shutter 2 start watch is cancelled when the stop flag is not
            ' Checked and neither the close nor the open input reads Checked.
            myDome.Check_Shutter_2_StartTime = False
        End If
        If myDome.Check_Shutter_2_MoveTime = True Then
            Dim deltaT_Shutter_2_MoveTime As TimeSpan = Now.Subtract(myDome.timeCounter_Shutter_2_Start_Move)
            If (deltaT_Shutter_2_MoveTime.TotalSeconds > My.Settings.Def_Shutter_2_MaxOpeningTime) And (My.Settings.Def_Shutter_2_MaxOpeningTime > 0) Then
                ' &H457 is 1111, one of the values handled by the shutter error block near the top
                ' of this routine.
                myDome.DriverError.ErrorNum = &H457
                myDome.log.AddToLog(CardIo.TAction.Info_Shutter_2_Open_Close_Too_Long, myDome.DomeAzCounter, myDome.DriverError.ErrorNum & " Shutter 2 Move Too Long")
            End If
        End If
        If (myDome.card Is Nothing = False) AndAlso
            (((myDome.DomeAction = CardIo.TAction.Shutter_2_Close) And myDome.card.Shutter_2_State = CardIo.TShutterState.ShutterIsClose) Or
             ((myDome.DomeAction = CardIo.TAction.Shutter_2_Open) And myDome.card.Shutter_2_State = CardIo.TShutterState.ShutterIsOpen)) Then

            ' The shutter 2 move watch ends when DomeAction and Shutter_2_State agree on close or
            ' open, as for shutter 1.
            myDome.Check_Shutter_2_MoveTime = False
        End If

        '-------------------------
        'check the wind speed for WindSpeed sync
        '-------------------------

        If (myDome.card Is Nothing = False) AndAlso (myDome.card.WeatherProtect = CheckState.Checked) Then
            ' This block runs only while WeatherProtect is Checked. Wind above
            ' Def_WeatherHiWindSpeed turns WindSync on. When the wind is back at or below the
            ' limit and WindSync was on, WindSync is turned off and a DomeDoNothing is queued.
            If myDome.m_Weather.WindSpeed > My.Settings.Def_WeatherHiWindSpeed Then
                myDome.card.WindSync = CheckState.Checked
            ElseIf myDome.card.WindSync = CheckState.Checked Then
                myDome.card.WindSync = CheckState.Unchecked
                DomeAction_List_Add_Command(CardIo.TAction.DomeDoNothing, 0, 0)
            End If
            '-------------------------
            'generate an error to log if bad weather
            '-------------------------
            If ((myDome.m_Weather.GetWeatherCondition = Weather.TWeatherCondition.stBad) And
                (myDome.GetShutterStatusTxt <> "Closed")) Then
                ' 1403 + 4100 gives 5503. It is set again on every pass while the weather
                ' condition is stBad and the shutter status text is anything but "Closed"; nothing
                ' here clears it.
                myDome.DriverError.ErrorNum = 1403 + 4100
            End If
        End If

        '-------------------------
        'check the link strength
        '-------------------------
        If My.Settings.Def_Shutter_Link_Minimal_Value_Card_Restart_In_Seconds > 0 Then
            ' The link strength is sampled at most once per configured interval, and a setting of
            ' 0 turns the check off. The timer is reset before the reading, so a low reading is
            ' reported once per interval.
            If Now.Subtract(Timer_Shutter_Link).TotalSeconds > My.Settings.Def_Shutter_Link_Minimal_Value_Card_Restart_In_Seconds Then
                Timer_Shutter_Link = Now
                If myDome.card.Multimeter_LinkStrength_Get < My.Settings.Def_Shutter_Link_Minimal_Value Then
                    myDome.log.AddToLog(CardIo.TAction.Relay_Rel_1_On, myDome.DomeAzCounter, "Card Cold Restart")
                    ' 1402 + 4100 gives 5502, which the first check of the next pass turns into a
                    ' queued Relay_Rel_1_On before clearing it.
                    myDome.DriverError.ErrorNum = 1402 + 4100
                End If
            End If
        End If

        '-------------------------
        'weather referred to shutter is open
        '-------------------------
        Shutters_Event_Errors_Close_Shutter()

        '-------------------------
        'daily scripts
        '-------------------------
        If My.Settings.Def_Daily_Activate_Daily_Scripts = True Then
            ' Daily_Operation_Processor is called on every pass of this routine while
            ' Def_Daily_Activate_Daily_Scripts is true.
            Daily_Operation_Processor()
        End If


    End Sub

    ''' <summary>
    ''' Reads the internal sensors, adds the new points and logs them, in that order, only when the
    ''' card exists and the dome is in neither calibration mode. How often this runs is governed by
    ''' Timer_InternalSensors in _Read_Card_State.
    ''' </summary>
    Private Sub _Read_InternalSensors()

        '----------------------------
        'Read Sensor
        '----------------------------
        If MiveViaUSB_cardExists_Top(myDome.card) = True Then
            If (myDome.Mode <> CardIo.TAction.Dome_Calibrate_Motor_Inertia) And
            (myDome.Mode <> CardIo.TAction.Dome_Calibrate) Then

                InternalSensor_Read()

                '----------------------------
                'Sensor add point
                '----------------------------
                InternalSensors_AddPoints()

                '----------------------------
                'Sensor log
                '----------------------------
                InternalSensor_Log()


            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns at once when the BackGround_Dome_State worker has a cancellation pending, so no card
    ''' reads start during shutdown.
    ''' </summary>
    Public Sub _Read_Card_State()

        If BackGround_Dome_State.CancellationPending = True Then Exit Sub

        If MiveViaUSB_cardExists_Top(myDome.card) = True Then

            '-------------------------
            'read the power if not calib
            '-------------------------
            If (myDome.Mode <> CardIo.TAction.Dome_Calibrate) And (myDome.Mode <> CardIo.TAction.Dome_Calibrate_Motor_Inertia) Then
                ' Card power is not read in either calibration mode.
                myDome.card.PowerOnOff_Read()
            End If

            '-------------------------
            'if an error
            '-------------------------
            If myDome.CardError.ErrorNum <> 0 Then
                ' A pending card error is cleared, then the method waits 1000 ms with Pause_Soft
                ' and returns. Position and sensor reads are skipped for this pass.
                myDome.CardError.ErrorNum = 0
                Pause_Soft(1000)
                Exit Sub
            End If

            ' Position and sensors are read only while card power reads Checked.
            If (myDome.card.Power_OnOff_Get = CheckState.Checked) AndAlso (myDome.card Is Nothing = False) Then

                '----------------------------
                'in "Dome_Calibrate" return actual Az
                '----------------------------
                myDome.GetDomeMoveDirectionAndDomeAzPosition(myDome.Direction)

                '----------------------------
                'Sensor read
                '----------------------------
                If (myDome.Mode <> CardIo.TAction.Dome_Calibrate) And
                   (myDome.Mode <> CardIo.TAction.Dome_Calibrate_Motor_Inertia) And
                   (myDome.Mode <> CardIo.TAction.Shutter_Ascom_Close) And
                   (myDome.Mode <> CardIo.TAction.Shutter_Ascom_Open) And
                   (myDome.Mode <> CardIo.TAction.Shutter_1_GoToAlt) And
                   (myDome.Mode <> CardIo.TAction.Shutter_2_GoToAlt) And
                   (myDome.Mode <> CardIo.TAction.Shutter_1_Open) And
                   (myDome.Mode <> CardIo.TAction.Shutter_2_Open) And
                   (myDome.Mode <> CardIo.TAction.Shutter_1_Close) And
                   (myDome.Mode <> CardIo.TAction.Shutter_2_Close) Then

                    ' Sensors are read only outside calibration and shutter modes, and no more
                    ' often than every Def_Internal_Sensors_Read_Interval seconds. The timestamp
                    ' is taken after the read, so the interval counts from when the read finished.
                    If Now.Subtract(Timer_InternalSensors).TotalSeconds > My.Settings.Def_Internal_Sensors_Read_Interval Then
                        _Read_InternalSensors()
                        Timer_InternalSensors = Now
                    End If


                End If

            End If

        End If
    End Sub
    ''' <summary>
    ''' Does nothing if either background worker has a cancellation pending or the card is Nothing.
    ''' The later card checks in this method therefore repeat a condition already guaranteed at
    ''' entry.
    ''' </summary>
    Public Sub _DomeStateDisplay()

        If myDome.MiveViaMainForm.BackGround_Dome_State.CancellationPending = True Then Exit Sub
        If myDome.MiveViaMainForm.BackGround_Dome_Command.CancellationPending = True Then Exit Sub

        If myDome.card Is Nothing = True Then Exit Sub

        ' Calls that lock _DomeStateDisplay_Lock run one at a time. Because CheckDome_Movments
        ' runs inside the lock, its queued commands and error changes are also made under it.
        SyncLock _DomeStateDisplay_Lock

            '-------------------------
            'On_off_all_Relais display
            '-------------------------
            onOffAllRelays_SetLabel()

            '----------------------------
            'lock Config
            '----------------------------

            If (myDome.Mode = CardIo.TAction.DomeDoNothing) And (myDome.ConfigForm Is Nothing = True) Then
                ' The Config button is enabled only when the mode is DomeDoNothing and no config
                ' form is open.
                button_Config.Enabled = True
            Else
                button_Config.Enabled = False
            End If

            '----------------------------
            'Check the dome Movment
            '----------------------------
            CheckDome_Movments()

            '-------------------------
            'manual mode
            '-------------------------

            S_Label_Dome_Counter_Az.Text = "Az: " & Format(myDome.DomeAzCounter, "0") & "| "
            S_Label_Dome_Counter_Rotate.Text = "Enc: " & Format(myDome.DomeRotateCounter, "0") & "| "

            '----------------------------
            'Error:toolbar displaya lert if any
            '----------------------------
            If myDome.CardError.ErrorNum <> 0 Then
                ' The card error text is written first, so when both errors are nonzero the driver
                ' error text below is the one left showing.
                S_Label_Error.Text = myDome.CardError.Error2Txt(myDome.CardError.ErrorNum)
            End If
            If myDome.DriverError.ErrorNum <> 0 Then
                ' S_Label_Error is never cleared here, so the last message stays after both error
                ' numbers return to 0.
                S_Label_Error.Text = myDome.DriverError.Error2Txt(myDome.DriverError.ErrorNum)
            End If

            '-----------------------
            'update drive motor status & Dome Action
            '-----------------------
            If Not (myDome.card Is Nothing) Then
                DomeMoveDirection.Text = myDome.card.DomeStateTxt
                DomeActionLabel.Text = myDome.DomeActionToTxt(myDome.DomeAction)
                Label_Mode.Text = myDome.ModeToTxt(myDome.Mode)
                DomeModeLabelSmallSize.Text = Label_Mode.Text
                Label_Shutter_1_State_Txt.Text = myDome.card.Shutter_1_StateTxt
                Label_Shutter_2_State_Txt.Text = myDome.card.Shutter_2_StateTxt
            End If

            '----------------------------
            'Dome go to value
            '----------------------------
            If myDome.Mode = CardIo.TAction.Dome_GoToEncoderValue Then
                ' In Dome_GoToEncoderValue mode the raw encoder target is shown with a "clk"
                ' suffix. Other modes show the azimuth target formatted by Astro32.FmtSexa.
                LabelDomeGoToPosition.Text = myDome.DomeGoToAz_Encoder.ToString & " clk"
            Else
                LabelDomeGoToPosition.Text = Astro32.FmtSexa(myDome.DomeGoToAz, False)
            End If

            '------------------------
            'points indicator
            'display map points indicator
            '------------------------
            Label_MapPointStatus.Text = myDome.MapPointsIndicator

            '------------------------
            'AtHome/AtPark del disegno
            '------------------------
            Dim atHome As Boolean = myDome.GetDomeAtHome
            If atHome = True Then
                Label_AtHome.Visible = True
            Else
                Label_AtHome.Visible = False
            End If

            If Not (myDome.card Is Nothing) Then
                ' The AtHome label is green when the AtHome input reads Unchecked while
                ' GetDomeAtHome is true, and maroon otherwise. Its visibility was already set
                ' above.
                If (myDome.card.Inp(CardIo.TInpRole.AtHome) = CheckState.Unchecked) And atHome Then
                    Label_AtHome.ForeColor = Color.Green
                Else
                    Label_AtHome.ForeColor = Color.Maroon
                End If
                If (myDome.GetDomeAtpark = True) Then
                    Label_AtPark.Visible = True
                Else
                    Label_AtPark.Visible = False
                End If

                ' With power at 0 the position shows "StandBy" and both home and park labels are
                ' hidden, overriding the visibility set just above.
                If myDome.card.Power_OnOff_Get = 0 Then
                    LabelCurrentDomePosition.Text = "StandBy"
                    Label_AtHome.Visible = False
                    Label_AtPark.Visible = False
                Else
                    LabelCurrentDomePosition.Text = Astro32.FmtSexa(myDome.DomeAz, False)
                End If

                '-------------------------
                'display TelescopeInfo
                '-------------------------

                If Now.Subtract(Timer_Telescope_Info).TotalSeconds > My.Settings.Def_TelescopePositionScanInterval Then
                    Timer_Telescope_Info = Now

                    ' Telescope status is refreshed at most once per
                    ' Def_TelescopePositionScanInterval seconds.
                    Global_Telescope_Display_Telescope_Status_For_Background_Worker()

                End If

                '-------------------------
                'Display Shutter Link
                'this is only right area change heigth or width from designer
                '-------------------------
                PictureBox_ShutterLink.Refresh()

            End If

            '-------------------------
            'display SHUTTER counters
            '-------------------------
            If (myDome.card Is Nothing = False) Then
                ShutterCounters_Display()
            End If

            '-------------------------
            'Display buttonState
            '-------------------------
            If (myDome.card Is Nothing = False) Then
                ' Display_State_Button receives the button, the card's CheckState and separate on
                ' and off captions. The relay buttons below pass the same configured name for both
                ' captions.
                Display_State_Button(ButtonSyncScope, myDome.card.ScopeSync, "Scope Sync ON", "Scope Sync OFF")
                Display_State_Button(ButtonWindSync, myDome.card.WindSync, "Wind Sync ON", "Wind Sync OFF")
                Display_State_Button(ButtonSkyTrack, myDome.card.TrackSky, "Sky Sync ON", "Sky Sync OFF")
                Display_State_Button(Button_Weather_Protect, myDome.card.WeatherProtect, "Weather Prot. ON", "Weather Prot. OFF")
                Display_State_Button(Button_PowerOnOff, myDome.card.Power_OnOff_Get, "Power ON", "Power OFF")
            End If

            '-------------------------
            'Display Sensors
            '-------------------------
            InternalSensors_Display()
            InternalSensors_DisplayNewData_OnGraph()

            '-------------------------
            '2- Weather
            '-------------------------
            If myDome.m_Weather Is Nothing = False Then


                '-------------------------
                'display Weather 
                '-------------------------
                DisplayWeatherData()

                '-------------------------
                'read the weather
                '-------------------------
                If (Now.Subtract(myDome.m_Weather.TimeCounter).TotalSeconds > myDome.m_Weather.RefreshInterval) Then

                    myDome.m_Weather.TimeCounter = Now
                    ' The weather is read at most once per m_Weather.RefreshInterval seconds,
                    ' while DisplayWeatherData above runs on every pass.
                    Weather_GetCondition()

                    '-------------------------
                    'increment counter to go to BadWeather
                    '-------------------------
                    myDome.m_Weather.Increment_GoToBadWeatherCounter()
                    ' The bad-weather counter grows by one on each weather refresh and is assigned
                    ' straight to the progress bar. It must stay within the bar's Minimum and
                    ' Maximum, or the assignment throws ArgumentOutOfRangeException.
                    ProgressBar_GoToBadWeatherCounter.Value = myDome.m_Weather.GoToBadWeatherCounter

                End If

            End If

            '----------------------------
            'Display action and openweahter counter value
            '----------------------------
            DisplayAscomInfo()

            '-----------------------------
            'display Script name
            '-----------------------------
            If myDome.DomeAction_List.Count > 1 Then
                ' The script name is taken from entry 0 only when the action list holds more than
                ' one entry; with one entry or none the label is blank.
                CurrentScriptName.Text = myDome.DomeAction_List(0).ScriptInfo
            Else
                CurrentScriptName.Text = ""
            End If

            '-----------------------------
            'RelsyCard
            'digital chennel state
            '-----------------------------
            DisplayOutDigitalChannelState()
            DisplayInpDigitalChannelState()

            '-----------------------------
            'change image
            '-----------------------------
            If Not (myDome.card Is Nothing) Then
                If myDome.card.TelescopeOnOff = CheckState.Checked Then
                    ' Each device icon switches between its On and Off resource image according to
                    ' the card's CheckState for that device.
                    Ico_Telescope.BackgroundImage = My.Resources.Telescope_On
                Else
                    Ico_Telescope.BackgroundImage = My.Resources.Telescope_Off
                End If
                If myDome.card.CCDOnOff = CheckState.Checked Then
                    Ico_CCD.BackgroundImage = My.Resources.Camera_On
                Else
                    Ico_CCD.BackgroundImage = My.Resources.Camera_Off
                End If
                If myDome.card.LightOnOff = CheckState.Checked Then
                    Ico_Light.BackgroundImage = My.Resources.Light_On
                Else
                    Ico_Light.BackgroundImage = My.Resources.Light_Off
                End If
                If myDome.card.FanOnOff = CheckState.Checked Then
                    Ico_Fan.BackgroundImage = My.Resources.Fan_On
                Else
                    Ico_Fan.BackgroundImage = My.Resources.Fan_Off
                End If

                '------------------------
                'relays, eventually change the color button
                '------------------------
                Display_State_Button(Button_REL1, myDome.card.REL1_OnOff, My.Settings.Def_Relays_Name_09, My.Settings.Def_Relays_Name_09)
                Display_State_Button(Button_REL2, myDome.card.REL2_OnOff, My.Settings.Def_Relays_Name_10, My.Settings.Def_Relays_Name_10)
                Display_State_Button(Button_REL3, myDome.card.REL3_OnOff, My.Settings.Def_Relays_Name_11, My.Settings.Def_Relays_Name_11)
                Display_State_Button(Button_REL4, myDome.card.REL4_OnOff, My.Settings.Def_Relays_Name_12, My.Settings.Def_Relays_Name_12)

                '-------------------------
                ' MapPoints get actual mode
                '-------------------------
                CheckBox_Map_Standard.Checked = My.Settings.Def_MapPoint_UseMapPoint

                '-------------------------
                'display managment
                '-------------------------
                myDome.card.CardState_Old = myDome.DomeStateCurrent
            End If
            ' Refresh repaints these picture boxes at once through their own paint handlers, after
            ' all the state above has been updated.
            PictureBox_Radar.Refresh()
            PictureBox_DomeImage.Refresh()
            PictureBox_SkyCondition.Refresh()
            PictureBox_SkyCondition_Small.Refresh()


            ' DomeStateOld is recorded after all the refreshes, so it holds the state that this
            ' finished pass displayed.
            DomeStateOld = myDome.DomeStateCurrent

        End SyncLock

    End Sub

#End Region

#End Region

#End Region

End Class
