' Works the dome, shutters, relays and telescope link by setting flags on myDome.card or queuing
' entries in myDome.DomeAction_List and myDome.Telescope_Action_List. It then polls card state in
' loops that pause through Pause_Soft and pump window messages. Module fields hold the shared
' state: in-progress flags that block re-entry of the sync and shutter routines, the dome inertia
' table kept in a text file, and the timers and counters of the automatic shutter-close checks.
' myDome.DomeAction also serves as a cancel signal: MyDome_Stop_Top and the shutter waits set it
' to DomeDoNothing, and the GoTo, home, calibration and shutter loops leave when they see it. The
' motion and shutter routines expect myDome.card to have been set up by Card_Type_Detect or
' DomeCardConnect_Top, while the daily scheduler and the shutter-event checks act on elapsed time
' across repeated calls.
Imports ASCOM.DeviceInterface
Imports EnterpriseDT.Net.Ftp
Imports ASCOM.Astrometry
Imports ASCOM.SolraVex.CardIo

Module Dome_TopLevel_Command
    Private Planet As Planet_Struct

    ''' <summary>
    ''' Upper bound on the 200 ms polls in Background_Worker_Stop_Dome_State and
    ''' Background_Worker_Stop_Dome_Command, so those stops give up after at least 10 s. Being
    ''' Object, it is compared with the Integer counter by late binding.
    ''' </summary>
    Private Background_Waiting_Loop As Object = 50

    ''' <summary>
    ''' The order of this list is both the probing order of Card_Type_Detect and the search order of
    ''' GetCardTypeFromSettings_Top. A type left out of it can be neither detected nor restored from
    ''' its saved name.
    ''' </summary>
    Public ListOfCardTypes As New List(Of CardTypes) From {CardTypes.stMiveViaUSBCard_Simulator, CardTypes.stMiveViaUSBCard_v09, CardTypes.stMiveViaUSBCard_v10, CardTypes.stMiveViaUSBCard_v11, CardTypes.stMiveViaUSBCard_v12, CardTypes.stMiveViaUSBCard_v20, CardTypes.stMiveViaUSBCard_v201, CardTypes.stMiveViaUSBCard_v21, CardTypes.stMiveViaUSBCard_21_RollOffRoof, CardTypes.stAudurino_RollOffRoof}


    ''' <summary>
    ''' Culture separators are read once at module start. My_CDbl strips the group separator and
    ''' maps both ',' and '.' to the decimal separator, so its parsing follows the application
    ''' culture rather than the invariant one.
    ''' </summary>
    Private DecimalSeparator As Object = My.Application.Culture.NumberFormat.NumberDecimalSeparator
    Private GroupSeparator As Object = My.Application.Culture.NumberFormat.NumberGroupSeparator

    ''' <summary>
    ''' Held True only while myDome_GoTo_Encoder_Value_Top runs its GoTo, and set back to False
    ''' after it.
    ''' </summary>
    Public st_ReadExtCounter As Boolean = False

    ''' <summary>
    ''' Read from the setting once, when the module initialises. myDome_Calibrate_Dome_Inertia_Top
    ''' reads the setting again, and DomeInertia_Table_Save and DomeInertia_Table_Load use this
    ''' value as the number of rows.
    ''' </summary>
    Public Dome_Inertia_Table_MaxSteps As Long = My.Settings.Def_Dome_Inertia_Calibration_Steps
    ''' <summary>
    ''' Holds only the file name. Save and Load each pass a directory plus this name to
    ''' myDome.log.GetLogFileName to get the full path.
    ''' </summary>
    Public Dome_Inertia_Table_FileName As String = "MiveVia_DomeInertia_Table.txt"
    ''' <summary>
    ''' The array gets its length when the module initialises, from
    ''' Def_Dome_Inertia_Calibration_Steps, and again when a calibration takes that setting into
    ''' Dome_Inertia_Table_MaxSteps. A setting of 100 gives indices 0 to 99.
    ''' </summary>
    Public Dome_Inertia_Table(Dome_Inertia_Table_MaxSteps - 1) As Long
    ''' <summary>
    ''' Set True by DomeInertia_Table_Load whenever the file is found, whatever its contents, and
    ''' cleared when an inertia calibration starts.
    ''' </summary>
    Public Dome_Inertia_Table_Exists As Boolean = False
    ''' <summary>
    ''' The step count the inertia calibration is measuring; it goes back to 0 when a calibration
    ''' starts.
    ''' </summary>
    Public Dome_Inertia_Current_Step As Long = 0


    ''' <summary>
    ''' Re-entry guard of myDome_Sync_Scope_Top; it is declared as Object but is given only Boolean
    ''' values in this module.
    ''' </summary>
    Public st_ScopeSyncInProgress As Object = False
    Private DGoToAz_Old As Double = 0.0
    Private D_Alt_Old As Object = 0
    Private D_Az_Old As Object = 0
    Private D_HourAngle_Old As Object = 0
    Private D_Dec_Old As Object = 0
    Private D_SideOfPier_Old As Object = [PierSide].pierUnknown
    Private D_PartOfTheSky_Old As Object = Class_Telescope.PartsOfTheSky.PartUnknown
    ''' <summary>
    ''' Re-entry guard of myDome_Sync_Sky_Top; a call that finds it True returns at once.
    ''' </summary>
    Public st_SkySyncInProgress As Boolean = False
    ''' <summary>
    ''' Time of the last sky-tracking step; myDome_Sync_Sky_Top steps again only when more than 6 s
    ''' have passed since it.
    ''' </summary>
    Dim SkySyncOldTime As Date = Now
    ''' <summary>
    ''' Azimuth that sky tracking advances from, taken from myDome.DomeAz when the module
    ''' initialises. It grows by 0.025 degree per step and is never wrapped here; myDome_GoTo_Top
    ''' folds each target into 0 to 360.
    ''' </summary>
    Public TrackSkyStartAz As Object = myDome.DomeAz
    ''' <summary>
    ''' Re-entry guard of myDome_Sync_Wind_Top.
    ''' </summary>
    Public st_WindSyncInProgress As Boolean = False

    ''' <summary>
    ''' Busy flags of the ASCOM-level dome and shutter commands. Each Ascom_*_Top routine returns at
    ''' once while its own flag is set, and Wait_For_Not_Shutter_Command_In_Progres polls the four
    ''' shutter flags.
    ''' </summary>
    Public st_Ascom_Dome_Stop_InProgress As Boolean = False
    Public st_Ascom_Shutter_Open_InProgress As Boolean = False
    Public st_Ascom_Shutter_Close_InProgress As Boolean = False
    Public st_Ascom_Shutter_Stop_InProgress As Boolean = False
    Public st_Ascom_Shutter_SlewToAlt_InProgress As Boolean = False

    ''' <summary>
    ''' Last direction commanded for each shutter. Shutter_Open and Shutter_Close set it to opening
    ''' or closing; Shutter_Stop leaves it as it was.
    ''' </summary>
    Public Shutter_1_Last_Command As TShutterState = TShutterState.ShutterStop
    Public Shutter_2_Last_Command As TShutterState = TShutterState.ShutterStop

    ''' <summary>
    ''' Day of year of the last daily reset, taken from settings so that a restart on the same day
    ''' does not reset the daily flags a second time.
    ''' </summary>
    Dim Old_Day_Number As Integer = My.Settings.Def_Daily_Start_Script_OldDayNumber
    ''' <summary>
    ''' Last "HH_mm" name for which a minute script ran. It starts empty, so the first eligible call
    ''' always differs from it.
    ''' </summary>
    Dim Current_Time_FileName_Script_Old As Object = ""

    ''' <summary>
    ''' Each timer holds the moment its shutter-close check last sampled, and Check_Timer moves it
    ''' to Now once the period has passed. Timer_Bad_Weather also paces the cloud-sensor-log check.
    ''' Timer_Session_Start marks the start of the open session that the too-long check measures.
    ''' </summary>
    Public Timer_Cloud_Sensor As Date = Now
    Public Timer_Rain_Sensor As Date = Now
    Public Timer_Free_Input As Date = Now
    Public Timer_No_Power As Date = Now
    Public Timer_Low_Dome_Battery As Date = Now
    Public Timer_Low_Shutter_Battery As Date = Now
    Public Timer_Bad_Weather As Date = Now
    Public Timer_Lost_USB_Connection As Date = Now
    Public Timer_Lost_Internet_Connection As Date = Now
    Public Timer_Session_Start As Date = Now

    ''' <summary>
    ''' Consecutive bad readings for each check; Card_Inputs_Bad_State_Counter raises and resets
    ''' them. Counter_Bad_Weather is also the counter of the cloud-sensor-log check.
    ''' </summary>
    Public Counter_Cloud_Sensor As Integer = 0
    Public Counter_Rain_Sensor As Integer = 0
    Public Counter_Free_Input As Integer = 0
    Public Counter_No_Power As Integer = 0
    Public Counter_Low_Dome_Battery As Integer = 0
    Public Counter_Low_Shutter_Battery As Integer = 0
    Public Counter_Bad_Weather As Integer = 0
    Public Counter_Lost_USB_Connection As Integer = 0
    Public Counter_Lost_Internet_Connection As Integer = 0
    Public Counter_Session_To_Long As Integer = 0
    Public Counter_On_Time As Integer = 0

    ''' <summary>
    ''' Values cross over to TCardTypes by number: ListOfCardTypes is iterated as TCardTypes, and
    ''' Card_Type_Detect passes these members to methods that take TCardTypes. Each number must
    ''' therefore equal that of the TCardTypes member it stands for. The numbers are not in
    ''' declaration order.
    ''' </summary>
    Public Enum CardTypes
        stMiveViaUSBCard_Simulator = 0
        stMiveViaUSBCard_v09 = 6
        stMiveViaUSBCard_v10 = 1
        stMiveViaUSBCard_v11 = 2
        stMiveViaUSBCard_v12 = 3
        stMiveViaUSBCard_v20 = 4
        stMiveViaUSBCard_v201 = 5
        stMiveViaUSBCard_v21 = 7
        stMiveViaUSBCard_21_RollOffRoof = 9
        stAudurino_RollOffRoof = 10
    End Enum

    ''' <summary>
    ''' Picks which pair of saved window-position settings a form uses. QuickSetup has no pair of
    ''' its own and is placed from the main window's pair.
    ''' </summary>
    Public Enum FormNameId As Byte
        MiveViaMain = 0
        MiveViaConfig = 1
        QuickSetup = 2
    End Enum


    ''' <summary>
    ''' Stores a form's current location in the settings pair for FormNameId, then saves the
    ''' settings and the driver profile. If either coordinate is below 0 or above 32000, nothing is
    ''' stored, though both saves still run. A minimised window reports (-32000, -32000) and fails
    ''' this test.
    ''' </summary>
    Public Sub Form_Location_Point_Save(Form As Form, FormNameId As FormNameId)
        Dim Point_newPosition As New System.Drawing.Point
        Point_newPosition = Form.Location
        If (Point_newPosition.X < 0) Or (Point_newPosition.Y < 0) Or (Point_newPosition.X > 32000) Or (Point_newPosition.Y > 32000) Then
            Point_newPosition.X = 0
            Point_newPosition.Y = 0
            My.Settings.Save()
            myDome.Config_Read_Write_to_Registry(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription, myDome.TReadWriteSelector.selSave)
        Else
            Select Case FormNameId
                Case FormNameId.MiveViaMain
                    My.Settings.Def_Window_Pos_X = Point_newPosition.X
                    My.Settings.Def_Window_Pos_Y = Point_newPosition.Y
                Case FormNameId.MiveViaConfig
                    My.Settings.Def_Window_Pos_X_Config = Point_newPosition.X
                    My.Settings.Def_Window_Pos_Y_Config = Point_newPosition.Y
                ' QuickSetup, or any other id, resets both stored pairs to (0, 0), so
                ' Form_Location_Point_Get then returns the origin for the main and config forms.
                Case Else
                    My.Settings.Def_Window_Pos_X_Config = 0
                    My.Settings.Def_Window_Pos_Y_Config = 0
                    My.Settings.Def_Window_Pos_X = 0
                    My.Settings.Def_Window_Pos_Y = 0
            End Select
            ' Settings are saved first and then copied into the driver profile through
            ' Config_Read_Write_to_Registry with selSave.
            My.Settings.Save()
            myDome.Config_Read_Write_to_Registry(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription, myDome.TReadWriteSelector.selSave)
        End If

    End Sub

    ''' <summary>
    ''' Returns the saved location for a form, starting from (0, 0) so that an unknown id gets the
    ''' origin. QuickSetup opens 500 px to the right of the main window: a main window saved at
    ''' (1200, 300) gives (1700, 300).
    ''' </summary>
    Public Function Form_Location_Point_Get(FormNameId As FormNameId) As System.Drawing.Point
        Dim Point_newPosition As New System.Drawing.Point
        Point_newPosition.X = 0
        Point_newPosition.Y = 0
        Select Case FormNameId
            Case FormNameId.MiveViaMain
                Point_newPosition.X = My.Settings.Def_Window_Pos_X
                Point_newPosition.Y = My.Settings.Def_Window_Pos_Y
            Case FormNameId.MiveViaConfig
                Point_newPosition.X = My.Settings.Def_Window_Pos_X_Config
                Point_newPosition.Y = My.Settings.Def_Window_Pos_Y_Config
            Case FormNameId.QuickSetup
                Point_newPosition.X = My.Settings.Def_Window_Pos_X + 500
                Point_newPosition.Y = My.Settings.Def_Window_Pos_Y
        End Select

        ' The range test runs after the 500 px offset. A main window saved at X 31600 would put
        ' QuickSetup at 32100, so both coordinates fall back to 0.
        If (Point_newPosition.X < 0) Or (Point_newPosition.Y < 0) Or (Point_newPosition.X > 32000) Or (Point_newPosition.Y > 32000) Then
            Point_newPosition.X = 0
            Point_newPosition.Y = 0
        End If
        Return Point_newPosition
    End Function

    ''' <summary>
    ''' Applies Form_Location_Point_Get to the form; a saved value out of range arrives here as (0,
    ''' 0).
    ''' </summary>
    Public Sub Form_Location_Point_Set(Form As Form, FormNameId As FormNameId)
        Dim Point_newPosition As New System.Drawing.Point
        Point_newPosition = Form_Location_Point_Get(FormNameId)
        Form.Location = Point_newPosition
    End Sub

    ''' <summary>
    ''' Starts the telescope-state worker only when it is idle; a call made while it runs does
    ''' nothing.
    ''' </summary>
    Public Sub Background_Worker_Start_Telescope_State()
        If Not myDome.MiveViaMainForm.BackGround_Telescope_State.IsBusy Then
            myDome.MiveViaMainForm.BackGround_Telescope_State.RunWorkerAsync()
        End If
    End Sub

    Public Sub Background_Worker_Start_FTP()
        If Not myDome.MiveViaMainForm.BackGround_Ftp.IsBusy Then
            myDome.MiveViaMainForm.BackGround_Ftp.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Restarts the dome-state worker. Cancellation is requested, and while it is pending the loop
    ''' waits with no limit, in 200 ms steps that keep the message pump going, until the old run
    ''' finishes. Only then does it start again. CancelAsync throws unless the worker supports
    ''' cancellation.
    ''' </summary>
    Public Sub Background_Worker_Start_Dome_State()
        myDome.MiveViaMainForm.BackGround_Dome_State.CancelAsync()
        If myDome.MiveViaMainForm.BackGround_Dome_State.CancellationPending Then
            While myDome.MiveViaMainForm.BackGround_Dome_State.IsBusy
                Pause_Soft(200)
                Windows.Forms.Application.DoEvents()
            End While
        End If

        If Not myDome.MiveViaMainForm.BackGround_Dome_State.IsBusy Then
            myDome.MiveViaMainForm.BackGround_Dome_State.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Requests cancellation and waits while the worker is busy, but for at most
    ''' Background_Waiting_Loop polls of at least 200 ms each. It returns even if the worker is
    ''' still running.
    ''' </summary>
    Public Sub Background_Worker_Stop_Dome_State()
        Dim Loop_Counter As Integer = 0
        myDome.MiveViaMainForm.BackGround_Dome_State.CancelAsync()
        While myDome.MiveViaMainForm.BackGround_Dome_State.IsBusy And Loop_Counter < Background_Waiting_Loop
            Pause_Soft(200)
            Loop_Counter += 1
            Windows.Forms.Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' Same restart sequence as Background_Worker_Start_Dome_State, for the dome-command worker: an
    ''' unbounded wait for the old run to end, then a fresh RunWorkerAsync.
    ''' </summary>
    Public Sub Background_Worker_Start_Dome_Command()
        myDome.MiveViaMainForm.BackGround_Dome_Command.CancelAsync()
        If myDome.MiveViaMainForm.BackGround_Dome_Command.CancellationPending Then
            While myDome.MiveViaMainForm.BackGround_Dome_Command.IsBusy
                Pause_Soft(200)
                Windows.Forms.Application.DoEvents()
            End While
        End If

        If Not myDome.MiveViaMainForm.BackGround_Dome_Command.IsBusy Then
            myDome.MiveViaMainForm.BackGround_Dome_Command.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Bounded stop of the dome-command worker; it is skipped entirely while MiveViaMainForm is
    ''' Nothing.
    ''' </summary>
    Public Sub Background_Worker_Stop_Dome_Command()
        Dim Loop_Counter As Integer = 0
        If myDome.MiveViaMainForm IsNot Nothing Then
            myDome.MiveViaMainForm.BackGround_Dome_Command.CancelAsync()
            While myDome.MiveViaMainForm.BackGround_Dome_Command.IsBusy And Loop_Counter < Background_Waiting_Loop
                Pause_Soft(200)
                Loop_Counter += 1
                Windows.Forms.Application.DoEvents()
            End While
        End If
    End Sub

    ''' <summary>
    ''' Bounded stop with a fixed cap of 10 polls, about 2 s, instead of Background_Waiting_Loop.
    ''' </summary>
    Public Sub Background_Worker_Stop_Telescope_State()
        Dim Loop_Counter As Integer = 0
        If myDome.MiveViaMainForm IsNot Nothing Then
            myDome.MiveViaMainForm.BackGround_Telescope_State.CancelAsync()
            While myDome.MiveViaMainForm.BackGround_Telescope_State.IsBusy And Loop_Counter < 10
                Pause_Soft(200)
                Loop_Counter += 1
                Windows.Forms.Application.DoEvents()
            End While
        End If
    End Sub

    ''' <summary>
    ''' The same 10-poll bounded stop, applied to the FTP worker.
    ''' </summary>
    Public Sub Background_Worker_Stop_Ftp()
        Dim Loop_Counter As Integer = 0
        If myDome.MiveViaMainForm IsNot Nothing Then
            myDome.MiveViaMainForm.BackGround_Ftp.CancelAsync()
            While myDome.MiveViaMainForm.BackGround_Ftp.IsBusy And Loop_Counter < 10
                Pause_Soft(200)
                Loop_Counter += 1
                Windows.Forms.Application.DoEvents()
            End While
        End If
    End Sub

    ''' <summary>
    ''' The returned text is what Card_Type_Detect stores in Def_Card_Name and what
    ''' GetCardTypeFromSettings_Top compares against. Changing a string therefore makes a name saved
    ''' earlier fall back to the simulator. Unknown values also map to "Simulator".
    ''' </summary>
    Public Function CardType_To_Txt(ByVal CardType As TCardTypes) As String
        Select Case CardType
            Case TCardTypes.stMiveViaUSBCard_Simulator
                Return "Simulator"
            Case TCardTypes.stMiveViaUSBCard_v09
                Return "MiveViaUSB v0.9"
            Case TCardTypes.stMiveViaUSBCard_v10
                Return "MiveViaUSB v1.0"
            Case TCardTypes.stMiveViaUSBCard_v11
                Return "MiveViaUSB v1.1"
            Case TCardTypes.stMiveViaUSBCard_v12
                Return "MiveViaUSB v1.2"
            Case TCardTypes.stMiveViaUSBCard_v20
                Return "MiveViaUSB v2.0 f2.9"
            Case TCardTypes.stMiveViaUSBCard_v201
                Return "MiveViaUSB v2.0 f3.2"
            Case TCardTypes.stMiveViaUSBCard_v21
                Return "MiveViaUSB v2.1 f3.6"
            Case TCardTypes.stMiveViaUSBCard_21_RollOffRoof
                Return "MiveVia USB 2.1 RollOffRoof"
            Case TCardTypes.stAudurino_RollOffRoof
                Return "Audurino RollOffRoof"
            Case Else
                Return "Simulator"
        End Select
    End Function

    ''' <summary>
    ''' Reverses CardType_To_Txt by a linear search over ListOfCardTypes. The first type whose text
    ''' equals the saved name wins; an empty or unmatched name returns the simulator.
    ''' </summary>
    Public Function GetCardTypeFromSettings_Top() As TCardTypes
        For Each CardType As TCardTypes In ListOfCardTypes
            If CardType_To_Txt(CardType) = My.Settings.Def_Card_Name Then
                Return CardType
            End If
        Next
        Return TCardTypes.stMiveViaUSBCard_Simulator
    End Function

    ''' <summary>
    ''' Probes each type in ListOfCardTypes with a fresh CardIo. It keeps a type whose ErrorNumStr
    ''' reads 0 and whose main firmware equals the value from Card_Proper_FirmwareVersion_Main_Get.
    ''' The loop does not stop at a match, so with several matches the last in list order is
    ''' returned and saved. With no match the result keeps its default 0, the simulator, and the
    ''' card is finally connected as that type.
    ''' </summary>
    Public Function Card_Type_Detect() As CardTypes
        For Each CardType As CardTypes In ListOfCardTypes
            ' An exception from connecting, from CInt on ErrorNumStr or from CardClose skips the
            ' type without a trace; the next pass discards the card object anyway.
            Try
                myDome.card = Nothing
                myDome.card = New CardIo()
                DomeCardConnect_Top(False, CardType)
                ' Types that have no Case in Card_Proper_FirmwareVersion_Main_Get get 0 there, so
                ' the two roll-off-roof types match only a card that reports firmware 0.
                If (CInt(myDome.card.ErrorNumStr) = 0) AndAlso (myDome.card.CardVersionFirmware = Card_Proper_FirmwareVersion_Main_Get(CardType)) Then
                    Card_Type_Detect = CardType
                    My.Settings.Def_Card_Name = CardType_To_Txt(CardType)
                End If
                myDome.card.CardClose()
            Catch ex As Exception

            End Try
        Next
        ' Errors left by the probes are cleared before the final connect, so they do not carry
        ' over to the chosen card.
        myDome.CardError.ErrorNum = 0
        myDome.DriverError.ErrorNum = 0
        DomeCardConnect_Top(False, Card_Type_Detect)
    End Function

    ''' <summary>
    ''' Converts the TCardTypes result to CardTypes by number.
    ''' </summary>
    Public Function GetCardTypeFromSettings() As CardTypes
        Return GetCardTypeFromSettings_Top()
    End Function

    ''' <summary>
    ''' Expected main firmware for each type, which Card_Type_Detect and
    ''' Card_Proper_FirmwareVersion_Check compare by exact Double equality. A type without a Case
    ''' falls out of the Select, and the function returns 0.
    ''' </summary>
    Public Function Card_Proper_FirmwareVersion_Main_Get(ByVal CardType As TCardTypes) As Double
        Select Case CardType
            Case TCardTypes.stMiveViaUSBCard_Simulator
                Return 1.0
            Case TCardTypes.stMiveViaUSBCard_v09
                Return 1.0
            Case TCardTypes.stMiveViaUSBCard_v10
                Return 1.9
            Case TCardTypes.stMiveViaUSBCard_v11
                Return 1.9
            Case TCardTypes.stMiveViaUSBCard_v12
                Return 2.1
            Case TCardTypes.stMiveViaUSBCard_v20
                Return 2.9
            Case TCardTypes.stMiveViaUSBCard_v201
                Return 3.5
            Case TCardTypes.stMiveViaUSBCard_v21
                Return 3.52
        End Select
    End Function

    ''' <summary>
    ''' Expected rotary firmware for each type, with the same fall-through to 0 for types that are
    ''' not listed.
    ''' </summary>
    Public Function Card_Proper_FirmwareVersion_Rotary_Get(ByVal CardType As TCardTypes) As Double
        Select Case CardType
            Case TCardTypes.stMiveViaUSBCard_Simulator
                Return 1.0
            Case TCardTypes.stMiveViaUSBCard_v09
                Return 1.0
            Case TCardTypes.stMiveViaUSBCard_v10
                Return 1.0
            Case TCardTypes.stMiveViaUSBCard_v11
                Return 1.0
            Case TCardTypes.stMiveViaUSBCard_v12
                Return 1.0
            Case TCardTypes.stMiveViaUSBCard_v20
                Return 2.9
            Case TCardTypes.stMiveViaUSBCard_v201
                Return 3.5
            Case TCardTypes.stMiveViaUSBCard_v21
                Return 3.6
        End Select
    End Function

    ''' <summary>
    ''' True only for an existing card whose main firmware equals the expected value and whose
    ''' rotary firmware equals either the expected value or 0.9. For a v21 card that means main 3.52
    ''' with rotary 3.6 or 0.9. A Nothing card gives False.
    ''' </summary>
    Public Function Card_Proper_FirmwareVersion_Check() As Boolean
        Dim MainVersion As Double
        Dim ProperMainVersion As Double
        Dim RotaryVersion As Double
        Dim ProperRotaryVersion As Double
        Dim Bb As Boolean

        Bb = False
        If myDome.card IsNot Nothing Then
            MainVersion = myDome.card.CardVersionFirmware
            RotaryVersion = myDome.card.CardVersionFirmwareRotary
            ProperMainVersion = Card_Proper_FirmwareVersion_Main_Get(myDome.card.CardType)
            ProperRotaryVersion = Card_Proper_FirmwareVersion_Rotary_Get(myDome.card.CardType)
            If (MainVersion = ProperMainVersion) And ((RotaryVersion = ProperRotaryVersion) Or RotaryVersion = 0.9) Then Bb = True
        End If
        Return Bb
    End Function

    ''' <summary>
    ''' True only for the v09 and v10 types, for which myDome_MoveCCW_Top and myDome_MoveCW_Top do
    ''' nothing. It reads myDome.card.CardType, so a card object must exist.
    ''' </summary>
    Public Function OldCardTypes() As Boolean
        Dim CardType As TCardTypes
        Dim Bb As Boolean = False
        CardType = myDome.card.CardType
        Select Case CardType
            Case TCardTypes.stMiveViaUSBCard_v09
                Bb = True
            Case TCardTypes.stMiveViaUSBCard_v10
                Bb = True
            Case Else
                Bb = False
        End Select
        Return Bb
    End Function

    ''' <summary>
    ''' Replaces any card object with a new CardIo for Card_Type and opens it. A CardOpen result of
    ''' 0 counts as failure: DriverError becomes 3001 and the open is retried after 1303 ms, for at
    ''' most three attempts. A positive result clears both error numbers and starts or stops safe
    ''' communication according to the restart setting. If all three attempts fail, 3001 stays set,
    ''' and the lost-USB check later counts it.
    ''' </summary>
    Public Sub DomeCardConnect_Top(ByVal ShowInfo As Boolean, ByVal Card_Type As CardTypes)

        ' The log records the CardError number left from before, since a successful connect clears
        ' it.
        myDome.log.AddToLog(TAction.DomeConnect, myDome.DomeAzCounter, "Last Error= " & myDome.CardError.ErrorNum)
        ' An open card is disconnected first, so its safe communication stops before the object is
        ' replaced. A card that reports it does not exist is simply overwritten by the new object.
        If myDome.card IsNot Nothing Then
            If myDome.card.CardExists Then
                DomeCardDisconnect_Top(False)
                myDome.card = Nothing
            End If
        End If

        myDome.card = New CardIo()
        myDome.Mode = TAction.DomeConnect
        myDome.card.Card_Select(Card_Type)
        Dim resultCode As Integer = myDome.card.CardOpen(Card_Type)
        If resultCode = 0 Then
            myDome.DriverError.ErrorNum = 3001
            Pause_Soft(1303)
            resultCode = myDome.card.CardOpen(Card_Type)
        End If
        If resultCode = 0 Then
            myDome.DriverError.ErrorNum = 3001
            Pause_Soft(1303)
            resultCode = myDome.card.CardOpen(Card_Type)
        End If


        ' A result of 0 after the retries shows a message only when ShowInfo is set; a negative
        ' result takes neither branch.
        If resultCode = 0 Then
            If ShowInfo Then MsgBox(myDome.card.CardName & " is not Connected")
        End If
        If resultCode > 0 Then
            myDome.CardError.ErrorNum = 0
            myDome.DriverError.ErrorNum = 0
            myDome.card.SavePosition = True
            If My.Settings.Def_Card_Restart_After_USB_Connection_Lost Then
                myDome.card.SafeCommunication_Start()
            Else
                myDome.card.SafeCommunication_Stop()
            End If
        End If

        ' Runs after a failed open as well, so the table always reflects the file on disk.
        DomeInertia_Table_Load()

    End Sub

    ''' <summary>
    ''' Stops safe communication and closes the card but keeps the object in myDome.card. Both error
    ''' numbers are cleared whether or not a card existed.
    ''' </summary>
    Public Sub DomeCardDisconnect_Top(ByVal ShowInfo As Boolean)


        myDome.Mode = TAction.DomeDisconnect
        myDome.log.AddToLog(TAction.DomeDisconnect, myDome.DomeAzCounter, "Last Error= " & myDome.CardError.ErrorNum)
        If myDome.card IsNot Nothing Then
            myDome.card.SafeCommunication_Stop()
            myDome.card.CardClose()


        End If
        If ShowInfo Then MsgBox("Disconnect MiveVia USB Card")
        myDome.CardError.ErrorNum = 0
        myDome.DriverError.ErrorNum = 0

    End Sub

    ''' <summary>
    ''' Reconnects with the type the main form detected, not with the saved setting.
    ''' </summary>
    Public Sub DomeCardReconnect_Top(ByVal ShowInfo As Boolean)
        DomeCardConnect_Top(ShowInfo, myDome.MiveViaMainForm.Detected_Card_Type)
    End Sub

    ''' <summary>
    ''' Returns False for a Nothing card and for any exception. CanSelect is read first, so the
    ''' check also returns False while MiveViaMainForm is Nothing; its value is then overwritten by
    ''' CardExists. card is Object, so CardExists is resolved late.
    ''' </summary>
    Public Function MiveViaUSB_cardExists_Top(ByVal card As Object) As Boolean
        If card Is Nothing Then
            Return False
        End If

        Dim result As Boolean = False
        Try
            result = myDome.MiveViaMainForm.CanSelect
            result = card.CardExists
        Catch ex As Exception
            result = False
        End Try
        Return result

    End Function


    ''' <summary>
    ''' Creates a new ASCOM Util for every wait and blocks for the given time through
    ''' WaitForMilliseconds.
    ''' </summary>
    Private Sub Pause_ASCOM(ByVal miliseconds As Integer)
        Dim utl As New ASCOM.Utilities.Util
        utl.WaitForMilliseconds(miliseconds)

    End Sub

    ''' <summary>
    ''' Waits at least the given time. Each pass waits the full amount, then measures the time since
    ''' the start and pumps window messages, so one pass is normally enough. A zero or negative
    ''' value returns at once without pumping.
    ''' </summary>
    Private Sub Pause_VB(ByVal miliseconds As Integer)
        Dim TimeOld As Date = Now
        Dim Diff As Integer = 0

        While Diff < miliseconds
            Pause_ASCOM(miliseconds)
            Diff = Now.Subtract(TimeOld).TotalMilliseconds
            Windows.Forms.Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' The public pause used throughout the module. Every call also runs Application.DoEvents, so
    ''' on the UI thread, events and their handlers can run during any pause; the in-progress flags
    ''' guard against that.
    ''' </summary>
    Public Sub Pause_Soft(ByVal miliseconds As Integer)
        Pause_VB(miliseconds)
    End Sub

    ''' <summary>
    ''' Pauses for Def_DomeStopPause milliseconds, the same pause Wait_For_Dome_Stop uses between
    ''' its two counter samples.
    ''' </summary>
    Public Function Delay_Dome_Stop_Interval() As Integer
        Pause_Soft(My.Settings.Def_DomeStopPause) 'ms
    End Function

    ''' <summary>
    ''' Parses loosely formatted numbers. Spaces are removed first, so "Not Set" reads as "NotSet";
    ''' the placeholders "", "None", "Unknown" and "NotSet" become 0, and "degrees" is dropped. The
    ''' culture group separator is then removed, and both ',' and '.' become the decimal separator
    ''' before CDbl. In an en-US culture "1,234.5 degrees" becomes "1234.5" and returns 1234.5. Text
    ''' that CDbl rejects returns Nothing, which for a Double is 0, so 0 and bad input look alike.
    ''' </summary>
    Public Function My_CDbl(ByVal s As String) As Double
        s = s.Replace(" ", "")
        If s = "" Then s = "0"
        If s = "None" Then s = "0"
        If s = "Unknown" Then s = "0"
        If s = "Not Set" Then s = "0"
        If s = "NotSet" Then s = "0"

        s.ToString()
        s = s.Replace("degrees", "")

        ' The group separator is removed before the ',' and '.' replacement, because afterwards a
        ' group separator equal to ',' or '.' could no longer be told apart from the decimal
        ' point.
        s = s.Replace(CStr(GroupSeparator), "")
        s = s.Replace(",", CStr(DecimalSeparator))
        s = s.Replace(".", CStr(DecimalSeparator))
        Try
            Dim a As Double = CDbl(s)
            Return a
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Only queues the command on myDome.DomeAction_List; nothing runs here. param1 and param2 are
    ''' strings, so a caller passing a number such as 0 gets its text form.
    ''' </summary>
    Public Sub DomeAction_List_Add_Command(ByVal command As TAction, ByVal param1 As String, ByVal param2 As String, Optional ByVal ScriptInfo As String = "")
        Dim DomeAction As New myDome.TDomeAction
        DomeAction.dome_action_command = command
        DomeAction.param1 = param1
        DomeAction.param2 = param2
        DomeAction.ScriptInfo = ScriptInfo
        myDome.DomeAction_List.Add(DomeAction)
    End Sub

    ''' <summary>
    ''' Stops rotation and sets DomeAction to DomeDoNothing. That value is the cancel signal checked
    ''' by the GoTo, find-home, calibration and shutter wait loops in this module.
    ''' </summary>
    Public Sub MyDome_Stop_Top()
        myDome.CardError.ErrorNum = 0
        myDome.card.DomeCommand = TDomeState.DomeStop
        myDome.Direction = TDomeState.DomeStop
        myDome.card.DomeStop = CheckState.Checked
        myDome.DomeAction = TAction.DomeDoNothing
    End Sub

    ''' <summary>
    ''' Free rotation counter-clockwise. Sync modes are switched off and a stop is sent first, and
    ''' the start position is saved before the rotate flag is set, so the move begins from a stopped
    ''' dome. The old card types are skipped.
    ''' </summary>
    Public Sub myDome_MoveCCW_Top()
        If OldCardTypes() = False Then
            Disable_Sync_Modes_Top()
            MyDome_Stop_Top()
            myDome.Mode = TAction.DomeRotateCCW
            myDome.SaveStartMovePosition()
            myDome.card.DomeRotateCCW = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Clockwise twin of myDome_MoveCCW_Top, with the same order of steps.
    ''' </summary>
    Public Sub myDome_MoveCW_Top()
        If OldCardTypes() = False Then
            Disable_Sync_Modes_Top()
            MyDome_Stop_Top()
            myDome.Mode = TAction.DomeRotateCW
            myDome.SaveStartMovePosition()
            myDome.card.DomeRotateCW = CheckState.Checked
        End If
    End Sub


    ''' <summary>
    ''' Polls every 500 ms until the card's dome state equals one of the three states; callers
    ''' repeat a state to wait for fewer. It leaves early and queues a DomeStop when the card
    ''' reports standby, when DomeAction has been cleared or when DriverError is 1000. Otherwise
    ''' there is no time limit.
    ''' </summary>
    Public Sub Wait_For_Dome_State(ByVal state1 As TDomeState, ByVal state2 As TDomeState, ByVal state3 As TDomeState)

        While Not ((myDome.card.DomeState = state1) Or (myDome.card.DomeState = state2) Or (myDome.card.DomeState = state3))
            Pause_Soft(500)
            If (myDome.card.DomeState = TDomeState.DomeOnStanBy) Or (myDome.DomeAction = TAction.DomeDoNothing) Or (myDome.DriverError.ErrorNum = 1000) Then
                DomeAction_List_Add_Command(TAction.DomeStop, 0, 0)
                Exit Sub
            End If

        End While
    End Sub

    ''' <summary>
    ''' Polls every 10 ms, with no time limit, until DomeAction equals either action.
    ''' </summary>
    Public Sub Wait_For_Dome_Action(ByVal a1 As TAction, ByVal a2 As TAction)
        While Not ((myDome.DomeAction = a1) Or (myDome.DomeAction = a2))
            Pause_Soft(10)
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub


    ''' <summary>
    ''' Treats the dome as stopped once DomeAzCounter reads the same before and after a
    ''' Def_DomeStopPause wait; the starting values 0 and 1 force at least one pair of samples. With
    ''' a 500 ms pause, readings of 1200 then 1230 loop again, while 1250 then 1250 end the loop.
    ''' Each pass takes 300 ms plus the pause. A card on standby ends the wait at once, with
    ''' DomeStop and DomeDoNothing queued.
    ''' </summary>
    Public Sub Wait_For_Dome_Stop()
        Dim Time As Long = 0
        Dim TimeOld As Long = 1
        While Time <> TimeOld
            If myDome.card.DomeState = TDomeState.DomeOnStanBy Then
                DomeAction_List_Add_Command(TAction.DomeStop, 0, 0)
                DomeAction_List_Add_Command(TAction.DomeDoNothing, 0, 0)
                Exit Sub
            End If
            Pause_Soft(300)
            Time = myDome.DomeAzCounter
            Pause_Soft(My.Settings.Def_DomeStopPause)
            TimeOld = myDome.DomeAzCounter
        End While

        ' Once the counter is steady, the card must also report DomeStop; the same state is passed
        ' three times.
        Wait_For_Dome_State(TDomeState.DomeStop, TDomeState.DomeStop, TDomeState.DomeStop)
    End Sub

    ''' <summary>
    ''' Clears scope sync, wind sync and sky tracking on the card, so any move started this way
    ''' cancels the follow modes.
    ''' </summary>
    Public Sub Disable_Sync_Modes_Top()
        myDome.card.ScopeSync = CheckState.Unchecked
        myDome.card.WindSync = CheckState.Unchecked
        myDome.card.TrackSky = CheckState.Unchecked
    End Sub

    ''' <summary>
    ''' Moves the dome to an azimuth in up to six passes, each made of a derotation check, a move
    ''' and Wait_For_Dome_Stop. It ends early when the dome reads within
    ''' DomePositionComparePrecision of the target or when DomeAction becomes DomeDoNothing.
    ''' </summary>
    Public Sub myDome_GoTo_Top(ByVal GoToAz As Double)
        Dim DeltaAz As Double

        ' The two guards keep the target in 0 to under 360, whatever range Mod360 returns: 360
        ' becomes 0 and -10 becomes 350.
        GoToAz = myDome.Mod360(GoToAz)
        If GoToAz >= 360 Then GoToAz = GoToAz - 360
        If GoToAz < 0 Then GoToAz = 360 + GoToAz


        ' And binds more tightly than Or, so this reads (slewing on a real card) or (already at
        ' the target); either case stops the dome and returns. The simulator accepts a new GoTo
        ' while slewing.
        If myDome.Slewing And myDome.card.CardType <> TCardTypes.stMiveViaUSBCard_Simulator Or myDome.AngleIsEqual(myDome.DomeAz, GoToAz, myDome.DomePositionComparePrecision) Then
            MyDome_Stop_Top()
            myDome.DomeAction = TAction.DomeDoNothing
            Exit Sub
        End If


        ' DomeAction is set here and read during each pass. Any code that sets it to DomeDoNothing
        ' meanwhile ends the loop, which is how a GoTo is cancelled.
        myDome.DomeGoToAz = GoToAz
        myDome.DomeAction = TAction.Dome_GoToAzPosition
        Dim stepCounter As Integer = 0
        myDome.log.AddToLog(TAction.Dome_GoToAzPosition, myDome.DomeAzCounter, "GoTo Az: " & Format(GoToAz, "000.00"))
        ' stepCounter rises once per pass and is tested before the next one, so at most six passes
        ' run even if the target is never reached.
        While Not (myDome.AngleIsEqual(myDome.DomeAz, GoToAz, myDome.DomePositionComparePrecision) Or (stepCounter > 5))


            ' When the rotation counter is past its limits and a derotate angle is configured, the
            ' dome first unwinds by the excess. A positive counter turns CW, a negative one CCW,
            ' and zero keeps the current Direction.
            If (myDome.card.DomeAz_OutOff_Limits(myDome.DomeAz, myDome.DomeRotateCounter) = True) Then
                If (My.Settings.Def_Max_Derotate_Angle <= 0) Then
                    'Do nothing 
                Else
                    'do derotate
                    If (myDome.DomeRotateCounter > 0) Then myDome.Direction = TDomeState.DomeRotateCW
                    If (myDome.DomeRotateCounter < 0) Then myDome.Direction = TDomeState.DomeRotateCCW
                    ' The excess in counts is (|rotate angle| - Def_Max_Derotate_Angle) / (360 /
                    ' Def_DomeAzCounterFor360). With 3600 counts per turn, a 400 degree angle and
                    ' a 360 degree limit give 40 / 0.1 = 400 counts.
                    Dim DeltaCouterDerotate = ((Math.Abs(myDome.GetDomeRotateAngle(myDome.DomeRotateCounter)) - My.Settings.Def_Max_Derotate_Angle) / (360 / My.Settings.Def_DomeAzCounterFor360))
                    myDome.SaveStartMovePosition()
                    myDome.card.DomeRotate(myDome.Direction, DeltaCouterDerotate)
                    Wait_For_Dome_Stop()
                End If
            End If


            stepCounter += 1

            DeltaAz = 0
            ' The command is set before the range checks, including on passes where no rotate is
            ' issued.
            myDome.card.DomeCommand = TDomeState.DomeRotateTo

            ' These calls judge the path from DomeAz to DomeGoToAz in the current Direction. The
            ' first also receives DeltaAz and myDome.DeltaAzCounter, and DomeRotate uses the
            ' latter below.
            myDome.Dome_GoToAz_Is_Cross_Limits = myDome.card.GoToAz_Cross_From_To_Limits(myDome.DomeAz, myDome.DomeGoToAz, myDome.Direction, DeltaAz, myDome.DeltaAzCounter)
            myDome.Dome_GoToAz_Is_In_Range = myDome.card.GoToAz_In_Range(myDome.DomeAz, myDome.DomeGoToAz, myDome.Direction)
            myDome.Dome_GoToAz_Is_In_DerotateAngle = myDome.card.Derotate_Angle_In_Range(myDome.DomeAz, myDome.DomeGoToAz, myDome.Direction)

            ' If the target is reachable but lies outside the derotate angle in the current
            ' direction, the direction is flipped. Both the derotate check and the count distance
            ' are then computed again for the other way round.
            If (Not myDome.Dome_GoToAz_Is_In_DerotateAngle) And (myDome.Dome_GoToAz_Is_In_Range) Then
                myDome.Direction = myDome.card.Opisite_Direction(myDome.Direction)
                myDome.Dome_GoToAz_Is_In_DerotateAngle = myDome.card.Derotate_Angle_In_Range(myDome.DomeAz, myDome.DomeGoToAz, myDome.Direction)
                myDome.DeltaAzCounter = myDome.card.Delta_Az_Counter(myDome.DomeAz, myDome.DomeGoToAz, myDome.Direction)

            End If

            ' The rotate is issued only when the target is in range and within the derotate angle,
            ' the path crosses no limit and the GoTo is not cancelled. A pass that fails any of
            ' these tests moves nothing, but it still waits and counts toward the six.
            If (myDome.Dome_GoToAz_Is_In_Range = True) And (myDome.Dome_GoToAz_Is_In_DerotateAngle = True) And (myDome.Dome_GoToAz_Is_Cross_Limits = False) And (myDome.DomeAction <> TAction.DomeDoNothing) Then
                myDome.SaveStartMovePosition()
                myDome.card.DomeRotate(myDome.Direction, myDome.DeltaAzCounter)
            End If

            ' A cancel seen here ends the loop before Wait_For_Dome_Stop, so a cancelled GoTo does
            ' not wait for the dome to settle.
            If myDome.DomeAction = TAction.DomeDoNothing Then Exit While

            Wait_For_Dome_Stop()
        End While


    End Sub

    ''' <summary>
    ''' Moves to a raw encoder value. DomeAction must already be something other than DomeDoNothing,
    ''' or the call returns at once; FindHome_And_Wait_For_Shutter_Link sets it just before calling.
    ''' Precision is forced to 0 so the match has to be exact, and it is put back afterwards.
    ''' </summary>
    Public Sub myDome_GoTo_Encoder_Value_Top(ByVal EncGoTo As Double)
        Dim TmpPosComp As Object
        If MiveViaUSB_cardExists_Top(myDome.card) = False Then Exit Sub

        If (myDome.DomeAction = TAction.DomeDoNothing) Then Exit Sub

        If myDome.Slewing Then Exit Sub

        Disable_Sync_Modes_Top()
        myDome.log.AddToLog(myDome.DomeAction, myDome.DomeAzCounter, "GoTo Enc. Val: " & EncGoTo)
        TmpPosComp = myDome.DomePositionComparePrecision
        myDome.DomePositionComparePrecision = 0
        st_ReadExtCounter = True
        myDome.DomeGoToAz_Encoder = EncGoTo
        myDome.GetDomeMoveDirectionAndDomeAzPosition(myDome.Direction)
        ' GetDomeAzPosition turns the encoder value into an azimuth, and the ordinary azimuth GoTo
        ' makes the move.
        myDome_GoTo_Top(myDome.GetDomeAzPosition(EncGoTo))
        myDome.DomePositionComparePrecision = TmpPosComp
        st_ReadExtCounter = False

    End Sub

    ''' <summary>
    ''' Finds the home sensor, goes to Def_DomeHomePosition with zero precision, and resets the
    ''' rotation counter if the home input is active there. It returns at once when the dome is
    ''' slewing, when the card is missing or when the home input already reads Checked.
    ''' </summary>
    Public Sub myDome_FindHome_Top()

        If (myDome.Slewing = True) Then Exit Sub
        If MiveViaUSB_cardExists_Top(myDome.card) = False Then Exit Sub

        If myDome.Slewing Then Exit Sub
        If (myDome.card(TInpRole.AtHome) = CheckState.Checked) Then Exit Sub

        myDome.DomeAction = TAction.Dome_FindHome
        myDome.SaveStartMovePosition()
        Disable_Sync_Modes_Top()
        myDome.log.AddToLog(myDome.DomeAction, myDome.DomeAzCounter, "Find Home")

        ' The v20, v201 and v21 types search for home on the card itself. Other cards are turned
        ' CCW here and polled every 100 ms until the home input reads Checked.
        If (myDome.card.CardType = TCardTypes.stMiveViaUSBCard_v20) Or (myDome.card.CardType = TCardTypes.stMiveViaUSBCard_v21) Or (myDome.card.CardType = TCardTypes.stMiveViaUSBCard_v201) Then

            myDome.card.FindHome()

        Else

            myDome.card.DomeRotateCCW = CheckState.Checked
            Pause_Soft(100)
            While (myDome.card(TInpRole.AtHome) <> CheckState.Checked)
                ' A vanished card or a cleared DomeAction ends the routine at once, skipping the
                ' stop and the home GoTo below.
                If MiveViaUSB_cardExists_Top(myDome.card) = False Then Exit Sub
                If (myDome.DomeAction = TAction.DomeDoNothing) Then Exit Sub
                Pause_Soft(100)
            End While
            MyDome_Stop_Top()
            Wait_For_Dome_Stop()
        End If
        ' Three stop checks, with a 500 ms pause between them, run before the GoTo to the home
        ' position.
        Wait_For_Dome_Stop()
        Pause_Soft(500)
        Wait_For_Dome_Stop()

        ' With zero precision the GoTo keeps stepping, up to its six passes, until DomeAz equals
        ' the home position exactly; the old precision is restored afterwards.
        Dim TmpPositionCompare = myDome.DomePositionComparePrecision
        myDome.DomePositionComparePrecision = 0
        myDome_GoTo_Top(My.Settings.Def_DomeHomePosition)
        myDome.DomePositionComparePrecision = TmpPositionCompare
        Wait_For_Dome_Stop()
        ' The rotation counter is reset only if the home input is active after the GoTo, so it is
        ' zeroed at a known position.
        If myDome.card(TInpRole.AtHome) = CheckState.Checked Then
            myDome.card.CardRotateCounter_Reset()
        End If

    End Sub

    ''' <summary>
    ''' Goes to the home azimuth with zero precision, between the "Before Home" and "After Home"
    ''' scripts. On a real card it refuses while slewing, and it does nothing when the home input is
    ''' already active.
    ''' </summary>
    Public Sub myDome_GoTo_Home_Top()
        If Not MiveViaUSB_cardExists_Top(myDome.card) Then Exit Sub

        If myDome.Slewing And myDome.card.CardType <> TCardTypes.stMiveViaUSBCard_Simulator Then Exit Sub

        If myDome.card(TInpRole.AtHome) = CheckState.Checked Then Exit Sub


        Disable_Sync_Modes_Top()
        Wait_For_Dome_Stop()
        ExecuteScript_PreSet("Before Home")
        myDome.log.AddToLog(myDome.DomeAction, myDome.DomeAzCounter, "GoTo Home")
        Dim TmpPositionCompare = myDome.DomePositionComparePrecision
        myDome.DomePositionComparePrecision = 0
        Wait_For_Dome_Stop()
        myDome_GoTo_Top(My.Settings.Def_DomeHomePosition)
        Wait_For_Dome_Stop()
        myDome.DomePositionComparePrecision = TmpPositionCompare
        ExecuteScript_PreSet("After Home")
    End Sub

    ''' <summary>
    ''' Like going home, but to Def_DomeParkPosition with the normal compare precision and the
    ''' "Before Park" and "After Park" scripts. A dome already at the park position is caught by the
    ''' at-target test in myDome_GoTo_Top.
    ''' </summary>
    Public Sub myDome_Park_Top()

        If Not MiveViaUSB_cardExists_Top(myDome.card) Then Exit Sub

        If myDome.Slewing And myDome.card.CardType <> TCardTypes.stMiveViaUSBCard_Simulator Then Exit Sub

        Disable_Sync_Modes_Top()
        ExecuteScript_PreSet("Before Park")
        myDome.log.AddToLog(myDome.DomeAction, myDome.DomeAzCounter, "Park")
        Wait_For_Dome_Stop()
        myDome_GoTo_Top(My.Settings.Def_DomeParkPosition)
        Wait_For_Dome_Stop()
        ExecuteScript_PreSet("After Park")

    End Sub

    ''' <summary>
    ''' Unwinds the whole rotation counter in one DomeRotate. The distance is |DomeRotateCounter|
    ''' and the direction follows its sign, so a counter of -250 turns CCW by 250 counts and 0 moves
    ''' nothing. "Before Derotate" runs even when slewing prevents the move; "After Derotate" runs
    ''' only when not slewing.
    ''' </summary>
    Public Sub myDome_Derotate_Top()
        If Not MiveViaUSB_cardExists_Top(myDome.card) Then Exit Sub

        Disable_Sync_Modes_Top()
        ExecuteScript_PreSet("Before Derotate")
        myDome.log.AddToLog(myDome.DomeAction, myDome.DomeAzCounter, "Derotate")
        If Not myDome.Slewing Then
            myDome.DeltaAzCounter = System.Math.Abs(myDome.DomeRotateCounter)

            If (myDome.DomeRotateCounter > 0) Then myDome.Direction = TDomeState.DomeRotateCW
            If (myDome.DomeRotateCounter < 0) Then myDome.Direction = TDomeState.DomeRotateCCW

            If (myDome.DeltaAzCounter > 0) Then
                myDome.card.DomeRotate(myDome.Direction, myDome.DeltaAzCounter)
                Wait_For_Dome_Stop()
            End If
            ExecuteScript_PreSet("After Derotate")
        End If

    End Sub


    ''' <summary>
    ''' Full dome calibration after the user confirms. Compare precision is widened to 50 for the
    ''' run and restored on every exit, including the one for a missing card. The dome first goes to
    ''' 10 degrees past home and calibrates from there.
    ''' </summary>
    Public Sub myDome_Calibrate_Top()
        If MsgBox("Do you want start dome calibration?" & vbNewLine & "Do not manually move dome while calibration in progress !!!", MsgBoxStyle.OkCancel, "Calibrate Dome") = vbOK Then
            Dim tmpDomePositionComparePrecision As Object = myDome.DomePositionComparePrecision
            myDome.DomePositionComparePrecision = 50

            ' The colon joins two statements on the If line, so the precision is restored before
            ' Exit Sub.
            If Not MiveViaUSB_cardExists_Top(myDome.card) Then myDome.DomePositionComparePrecision = tmpDomePositionComparePrecision : Exit Sub
            Disable_Sync_Modes_Top()
            myDome.waitForHomeSensor = 0
            myDome.SaveStartMovePosition()
            myDome.log.AddToLog(myDome.DomeAction, myDome.DomeAzCounter, "Calibrate")

            myDome_GoTo_Top(My.Settings.Def_DomeHomePosition + 10)
            Wait_For_Dome_Stop()
            myDome.DomeAction = TAction.Dome_Calibrate
            Select Case myDome.card.CardType
                ' These two types calibrate on the card itself, and the new counts-per-turn value
                ' is written to settings and the driver profile only if the user accepts it. Other
                ' types call CalibrateDome again and again until something sets DomeAction to
                ' DomeDoNothing.
                Case TCardTypes.stMiveViaUSBCard_v201, TCardTypes.stMiveViaUSBCard_v21
                    myDome.card.FullSystemCal()
                    If MsgBox("Do you want to save new DomeAz counter for 360 degree value: " & myDome.card.DomeAzCounterFor360, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        My.Settings.Def_DomeAzCounterFor360 = myDome.card.DomeAzCounterFor360
                        myDome.DomeProfile.WriteValue(myDome.csDriverID, "Def_DomeAzCounterFor360", My.Settings.Def_DomeAzCounterFor360)
                        My.Settings.Save()
                        My.Settings.Reload()
                    End If
                Case Else ' other card type
                    While (myDome.DomeAction <> TAction.DomeDoNothing)
                        myDome.CalibrateDome()
                    End While
            End Select
            ' The final stop wait, the queued DoNothing and the cleared DomeAction leave the dome
            ' idle whichever branch ran.
            Wait_For_Dome_Stop()
            DomeAction_List_Add_Command(TAction.DomeDoNothing, 0, 0)
            myDome.DomeAction = TAction.DomeDoNothing
            myDome.DomePositionComparePrecision = tmpDomePositionComparePrecision
        End If
    End Sub


    ''' <summary>
    ''' Commands a CCW move of steps counts and returns how far the rotation counter really moved,
    ''' from before the move to after two stop waits. For 1 and 2 counts the command itself replaces
    ''' the measurement. The log line holds the start counter, the distance, its overshoot and the
    ''' change from the previous step: steps 10, a counter going from 500 to 515 and a previous
    ''' value of 13 log 500 | 15 | 5 | 2. A cancelled calibration returns 0 without moving.
    ''' </summary>
    Private Function myDome_Calibrate_Dome_Inertia_Get_Counter(ByVal steps As Long, ByVal direction As TDomeState, ByVal previousStepValue As Long) As Long
        If (myDome.DomeAction <> TAction.DomeDoNothing) Then
            Dome_Inertia_Current_Step = steps
            myDome.SaveStartMovePosition()
            Dim DomeRotateCounter_Steps_Start As Long = myDome.DomeRotateCounter
            myDome.card.DomeRotate(direction, steps)
            Wait_For_Dome_Stop()
            Wait_For_Dome_Stop()

            Dim DomeRotateCounter_Steps_Stop = myDome.DomeRotateCounter

            Dim Delta_DomeRotateCounter_Steps = System.Math.Abs(DomeRotateCounter_Steps_Start - DomeRotateCounter_Steps_Stop)
            If (steps = 1) Then Delta_DomeRotateCounter_Steps = 1
            If (steps = 2) Then Delta_DomeRotateCounter_Steps = 2
            Dim Dome_Inertia_Table_Step_Value As Long = Delta_DomeRotateCounter_Steps - previousStepValue

            myDome.log.AddToLog(TAction.Dome_Calibrate_Motor_Inertia, steps, DomeRotateCounter_Steps_Start & " | " & Delta_DomeRotateCounter_Steps & " | " & Delta_DomeRotateCounter_Steps - steps & " | " & Dome_Inertia_Table_Step_Value)

            Return Delta_DomeRotateCounter_Steps
        Else
            Return 0
        End If

    End Function


    ''' <summary>
    ''' Builds the inertia table, in which entry i holds the counts the dome really travels when
    ''' told to move i counts CCW. The moves run one after another from 10 degrees before home.
    ''' Whenever the rotation counter passes half a turn, the dome is unwound and sent back to that
    ''' start. A finished table is saved, read back and then derotated.
    ''' </summary>
    Public Sub myDome_Calibrate_Dome_Inertia_Top()
        ' Precision is widened to 50 for the calibration and restored on every exit.
        Dim TmpPosComp = myDome.DomePositionComparePrecision
        myDome.DomePositionComparePrecision = 50

        myDome.DomeAction = TAction.Dome_Derotate
        myDome_Derotate_Top()

        Dome_Inertia_Table_MaxSteps = My.Settings.Def_Dome_Inertia_Calibration_Steps
        ' ReDim Preserve resizes the array to the current setting and keeps existing entries up to
        ' the new length; new entries start at 0.
        ReDim Preserve Dome_Inertia_Table(CInt(Dome_Inertia_Table_MaxSteps) - 1)
        Dome_Inertia_Table_Exists = False
        Dome_Inertia_Current_Step = 0

        myDome.DomeAction = TAction.Dome_GoToAzPosition
        myDome_GoTo_Top(My.Settings.Def_DomeHomePosition - 10)
        Pause_Soft(2000)
        Wait_For_Dome_Stop()

        myDome.DomeAction = TAction.Dome_Calibrate_Motor_Inertia

        Dim DomeRotate_Values_Current As Integer = 0
        Dim DomeRotate_Values_Previous = 0


        For i As Integer = 0 To Dome_Inertia_Table_MaxSteps - 1

            myDome.DomeAction = TAction.Dome_Calibrate_Motor_Inertia


            ' Each entry is stored as measured; the previous value only feeds the log line of the
            ' next step.
            Dim DomeRotate_Values_Delta As Long = myDome_Calibrate_Dome_Inertia_Get_Counter(i, TDomeState.DomeRotateCCW, DomeRotate_Values_Previous)
            Dome_Inertia_Table(i) = DomeRotate_Values_Delta
            DomeRotate_Values_Previous = DomeRotate_Values_Delta
            DomeRotate_Values_Current = DomeRotate_Values_Current + i

            If Not (My.Settings.Def_Dome_Inertia_Disable_Derotate) Then
                ' With 3600 counts per turn, the dome is unwound once the rotation counter passes
                ' 1800 counts in either direction, and then taken back to 10 degrees before home.
                If (System.Math.Abs(myDome.DomeRotateCounter) > (My.Settings.Def_DomeAzCounterFor360 / 2)) Then
                    myDome.DomeAction = TAction.Dome_Derotate
                    myDome_Derotate_Top()
                    Wait_For_Dome_Stop()
                    myDome.DomeAction = TAction.Dome_GoToAzPosition
                    myDome_GoTo_Top(My.Settings.Def_DomeHomePosition - 10)
                    Wait_For_Dome_Stop()
                    Pause_Soft(1000)
                    DomeRotate_Values_Current = 0
                    ' Checked right after the return trip, so a stop during the unwinding ends the
                    ' run there.
                    If (myDome.Mode = TAction.DomeStop) Then myDome.DomePositionComparePrecision = TmpPosComp : Exit Sub
                End If
            End If
            ' A stop request ends the calibration before the table is saved, so the file keeps its
            ' previous contents; the compare precision goes back to its value from before.
            If (myDome.Mode = TAction.DomeStop) Then myDome.DomePositionComparePrecision = TmpPosComp : Exit Sub
        Next

        ' Only after all steps is the table written and then read back, so the array matches the
        ' file and Dome_Inertia_Table_Exists is set by the load.
        Pause_Soft(2000)
        Wait_For_Dome_Stop()

        DomeInertia_Table_Save()
        DomeInertia_Table_Load()

        myDome.DomeAction = TAction.Dome_Derotate
        myDome_Derotate_Top()
        Pause_Soft(2000)
        Wait_For_Dome_Stop()
        myDome.DomePositionComparePrecision = TmpPosComp

        ' Queues DomeDoNothing so the command queue ends the calibration in the idle state.
        DomeAction_List_Add_Command(TAction.DomeDoNothing, 0, 0)

    End Sub

    ''' <summary>
    ''' Rewrites the table file. The old file is deleted, then one line per index is appended: the
    ''' index padded to 3, "; ", the value padded to 10 and "; ". Index 7 with value 12 gives "7  ;
    ''' 12        ; ". DomeInertia_Table_Load takes the second field of each line, so the layout
    ''' must keep that order.
    ''' </summary>
    Public Sub DomeInertia_Table_Save()
        Dim FileName = myDome.log.GetLogFileName("C:\MiveVia\" & Dome_Inertia_Table_FileName, Dome_Inertia_Table_FileName)
        If My.Computer.FileSystem.FileExists(FileName) Then My.Computer.FileSystem.DeleteFile(FileName)
        For counter As Long = 0 To Dome_Inertia_Table_MaxSteps - 1
            Dim Value = Dome_Inertia_Table(counter).ToString()
            My.Computer.FileSystem.WriteAllText(FileName, counter.ToString().PadRight(3) & "; " & Value.PadRight(10) & "; " & vbNewLine, True)
        Next
    End Sub

    ''' <summary>
    ''' Loads the table from a path derived from the executable's location. For each of
    ''' Dome_Inertia_Table_MaxSteps rows, the first semicolon field, the index, is read and
    ''' discarded, and the second becomes the entry. It goes through My_CDbl, so unreadable text
    ''' stores 0. A missing file leaves the array unchanged and Exists False.
    ''' </summary>
    Public Sub DomeInertia_Table_Load()
        Dim MiveViaInstallationPath As String = My.Computer.FileSystem.GetParentPath(My.Computer.FileSystem.GetParentPath(Application.ExecutablePath) & "\") & "\"
        Dim FileName = myDome.log.GetLogFileName(MiveViaInstallationPath & Dome_Inertia_Table_FileName, Dome_Inertia_Table_FileName)
        Dome_Inertia_Table_Exists = False
        If My.Computer.FileSystem.FileExists(FileName) Then
            Dome_Inertia_Table_Exists = True
            Dim s As String = My.Computer.FileSystem.ReadAllText(FileName)
            For counter As Long = 0 To Dome_Inertia_Table_MaxSteps - 1
                myDome.m_Weather.ReadNextSemiColonValue(s)
                Dim Value = myDome.m_Weather.ReadNextSemiColonValue(s)

                Dome_Inertia_Table(counter) = My_CDbl(Value)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Points the dome at the telescope once. An Unchecked state turns scope sync off and stops the
    ''' dome. Otherwise the card's sync flag is set and read back. The move runs only if the card
    ''' kept the flag, the dome is not slewing, and a connected telescope is either still or allowed
    ''' to slew by the async setting.
    ''' </summary>
    Public Sub myDome_Sync_Scope_Top(ByVal state As CheckState)

        If (state = CheckState.Unchecked) Then
            st_ScopeSyncInProgress = False 'Stop Sync With Scope                    
            myDome.card.ScopeSync = CheckState.Unchecked
            myDome.Mode = TAction.DomeDoNothing
            MyDome_Stop_Top()
            Exit Sub
        End If
        ' A second call while one is running returns without touching the card.
        If (st_ScopeSyncInProgress = True) Then Exit Sub
        'Start Sync with scope
        myDome.card.ScopeSync = state
        Pause_Soft(500)
        ' The flag is read back from the card after 500 ms; reading 0 (Unchecked) means the card
        ' did not keep scope sync on.
        If myDome.card.ScopeSync = 0 Then Exit Sub ' Sync With Scope disable
        ' A slewing dome returns before the in-progress flag is set, so the next call tries again.
        If myDome.Slewing Then Exit Sub
        myDome.Mode = TAction.Dome_SyncWithScope_On
        st_ScopeSyncInProgress = True 'Start Sync With Scope
        myDome.card.WindSync = CheckState.Unchecked
        myDome.card.TrackSky = CheckState.Unchecked
        ' Without a telescope object, only a connect and a wait are queued; the dome moves in this
        ' call only if Global_Telescope exists by the test below.
        If myDome.Global_Telescope Is Nothing Then
            Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Connect, 0, 0, 0, 0, "myDome_Sync_Scope_Top")
            Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Wait_For_Connect, 0, 0, 0, 0, "myDome_Sync_Scope_Top")

        End If
        If (myDome.Global_Telescope IsNot Nothing) Then
            If myDome.Global_Telescope.Connect AndAlso (myDome.Global_Telescope.Slewing = False Or My.Settings.Def_ASCOM_Use_Async_ScopeSync) Then
                ' Alt, Az and HourAngle all exactly 0 are taken as no position yet, and the dome
                ' is not moved.
                If myDome.Global_Telescope.Alt = 0 And myDome.Global_Telescope.Az = 0 And myDome.Global_Telescope.HourAngle = 0 Then
                Else
                    Dim n_Alt As Double = Math.Round(myDome.Global_Telescope.Alt, 4)
                    Dim n_Az As Double = Math.Round(myDome.Global_Telescope.Az, 4)
                    Dim n_HourAngle As Double = Math.Round(myDome.Global_Telescope.HourAngle, 4)
                    Dim n_Dec As Double = Math.Round(myDome.Global_Telescope.Dec, 4)
                    Dim N_SideOfPier = myDome.Global_Telescope.SideOfPier
                    Dim N_PartOfTheSky = myDome.Global_Telescope.PartOfTheSky
                    ' Telescope coordinates rounded to 4 places go through
                    ' TelescopeToDomePosition. The result is passed through Raddeg and rounded
                    ' again before the GoTo.
                    myDome_GoTo_Top(Math.Round(Raddeg(myDome.TelescopeToDomePosition(n_Alt, n_Az, n_HourAngle, n_Dec, N_SideOfPier, N_PartOfTheSky)), 4))
                End If
            End If

        End If
        ' Mode follows the card flag, so a sync switched off during the move ends in
        ' DomeDoNothing.
        If myDome.card.ScopeSync = CheckState.Checked Then myDome.Mode = TAction.Dome_SyncWithScope_On Else myDome.Mode = TAction.DomeDoNothing

        st_ScopeSyncInProgress = False

    End Sub


    ''' <summary>
    ''' One step of sky tracking. On a call made more than 6 s after the last step, TrackSkyStartAz
    ''' advances by a fixed 6 s worth of rotation at 360 degrees per 24 h, and the dome goes there.
    ''' </summary>
    Public Sub myDome_Sync_Sky_Top()
        myDome.Mode = TAction.Dome_SyncWithSky_On
        If (st_SkySyncInProgress) Then Exit Sub
        If (myDome.card.TrackSky = CheckState.Unchecked) Then
            myDome.Mode = TAction.DomeDoNothing
            DomeAction_List_Add_Command(TAction.DomeDoNothing, 0, 0)
            st_SkySyncInProgress = False
            Exit Sub
        End If

        If myDome.Slewing Then Exit Sub

        st_SkySyncInProgress = True

        myDome.card.ScopeSync = CheckState.Unchecked
        myDome.card.WindSync = CheckState.Unchecked

        ' Mode was set to sky tracking on entry, so this branch runs only if other code changed
        ' Mode in between.
        If (myDome.Mode = TAction.DomeDoNothing) Then
            myDome.card.TrackSky = CheckState.Unchecked
            st_SkySyncInProgress = False
            Exit Sub
        End If


        ' DeltaAz = 6 * 360 / 86400 = 0.025 degree. The step is fixed, so a call 60 s after the
        ' previous step still adds only 0.025 degree.
        Dim TimeRemaining As Integer = 6
        Dim DeltaAz As Double = 0
        Dim DailyTimeInterval As Integer = 24 * 60 * 60 'sec
        Dim degreePerSecond As Double = 360 / DailyTimeInterval
        DeltaAz = TimeRemaining * degreePerSecond
        Dim dateNow As Date = Now
        Dim Diff = dateNow.Subtract(SkySyncOldTime).TotalSeconds

        If Diff > TimeRemaining Then
            TrackSkyStartAz = TrackSkyStartAz + DeltaAz
            SkySyncOldTime = dateNow
            myDome_GoTo_Top(TrackSkyStartAz)
        End If
        ' The stop wait runs whether or not a step was made, and before the guard is released.
        Wait_For_Dome_Stop()
        st_SkySyncInProgress = False

        If myDome.card.TrackSky = CheckState.Checked Then myDome.Mode = TAction.Dome_SyncWithSky_On Else myDome.Mode = TAction.DomeDoNothing
    End Sub


    ''' <summary>
    ''' One step of wind following. It queues Dome_SyncWithWind_On, then turns the dome to
    ''' m_Weather.WindDirection unless the dome action is DomeStop. Without m_Weather only the mode
    ''' flags change.
    ''' </summary>
    Public Sub myDome_Sync_Wind_Top()

        If st_WindSyncInProgress Then Exit Sub

        ' With wind sync off, DomeDoNothing is queued and the routine leaves without changing
        ' Mode.
        If myDome.card.WindSync = CheckState.Unchecked Then
            DomeAction_List_Add_Command(TAction.DomeDoNothing, 0, 0)
            st_WindSyncInProgress = False
            Exit Sub
        End If

        If myDome.Slewing Then Exit Sub

        myDome.Mode = TAction.Dome_SyncWithWind_On
        st_WindSyncInProgress = True
        myDome.card.ScopeSync = CheckState.Unchecked
        myDome.card.TrackSky = CheckState.Unchecked

        myDome.SaveStartMovePosition()

        If (myDome.m_Weather IsNot Nothing) Then
            DomeAction_List_Add_Command(TAction.Dome_SyncWithWind_On, 0, 0)

            ' A DomeStop action turns wind sync off on the card and ends the routine without a
            ' move.
            If (myDome.DomeAction = TAction.DomeStop) Then
                myDome.card.WindSync = CheckState.Unchecked
                st_WindSyncInProgress = False
                Exit Sub
            End If
            myDome.DomeGoToAz = myDome.m_Weather.WindDirection


            myDome_GoTo_Top(myDome.DomeGoToAz)
        End If
        If myDome.card.WindSync = CheckState.Checked Then myDome.Mode = TAction.Dome_SyncWithWind_On Else myDome.Mode = TAction.DomeDoNothing
        st_WindSyncInProgress = False

    End Sub

    ''' <summary>
    ''' Stops rotation, then records, logs and starts opening the chosen shutter; a selector other
    ''' than 1 or 2 only stops the dome. Shutter_1_Last_Command and DomeAction are set before the
    ''' card flag.
    ''' </summary>
    Public Function Shutter_Open(ByVal shutter_selector As Byte) As Integer

        myDome.Direction = TDomeState.DomeStop
        myDome.card.DomeStop = CheckState.Checked
        Select Case shutter_selector
            Case 1
                myDome.log.AddToLog(TAction.Shutter_1_Open, myDome.DomeAzCounter, "Shutter " & shutter_selector & " Open")
                Shutter_1_Last_Command = TShutterState.ShutterIsOpening
                myDome.DomeAction = TAction.Shutter_1_Open
                myDome.card.Shutter_1_Open = CheckState.Checked
            Case 2
                myDome.log.AddToLog(TAction.Shutter_2_Open, myDome.DomeAzCounter, "Shutter " & shutter_selector & " Open")
                Shutter_2_Last_Command = TShutterState.ShutterIsOpening
                myDome.DomeAction = TAction.Shutter_2_Open
                myDome.card.Shutter_2_Open = CheckState.Checked
        End Select
    End Function

    ''' <summary>
    ''' Closing twin of Shutter_Open, with the same order of steps.
    ''' </summary>
    Public Function Shutter_Close(ByVal shutter_selector As Byte) As Integer
        myDome.Direction = TDomeState.DomeStop
        myDome.card.DomeStop = CheckState.Checked

        Select Case shutter_selector
            Case 1
                myDome.log.AddToLog(TAction.Shutter_1_Close, myDome.DomeAzCounter, "Shutter " & shutter_selector & " Close")
                Shutter_1_Last_Command = TShutterState.ShutterIsClosing
                myDome.DomeAction = TAction.Shutter_1_Close
                myDome.card.Shutter_1_Close = CheckState.Checked
            Case 2
                myDome.log.AddToLog(TAction.Shutter_2_Close, myDome.DomeAzCounter, "Shutter " & shutter_selector & " Close")
                Shutter_2_Last_Command = TShutterState.ShutterIsClosing
                myDome.DomeAction = TAction.Shutter_2_Close
                myDome.card.Shutter_2_Close = CheckState.Checked
        End Select
    End Function

    ''' <summary>
    ''' Stops the dome and the chosen shutter, and clears that shutter's move-time and start-time
    ''' checks so the time supervision no longer runs for it. Shutter_*_Last_Command is left
    ''' unchanged.
    ''' </summary>
    Public Function Shutter_Stop(ByVal shutter_selector As Byte) As Integer
        myDome.Direction = TDomeState.DomeStop
        myDome.card.DomeStop = CheckState.Checked

        Select Case shutter_selector
            Case 1
                myDome.log.AddToLog(TAction.Shutter_1_Stop, myDome.DomeAzCounter, "Shutter " & shutter_selector & " Stop")
                myDome.DomeAction = TAction.Shutter_1_Stop
                myDome.card.Shutter_1_Stop = CheckState.Checked
                myDome.Check_Shutter_1_MoveTime = False
                myDome.Check_Shutter_1_StartTime = False

            Case 2
                myDome.log.AddToLog(TAction.Shutter_2_Stop, myDome.DomeAzCounter, "Shutter " & shutter_selector & " Stop")
                myDome.DomeAction = TAction.Shutter_2_Stop
                myDome.card.Shutter_2_Stop = CheckState.Checked
                myDome.Check_Shutter_2_MoveTime = False
                myDome.Check_Shutter_2_StartTime = False

        End Select
    End Function

    ''' <summary>
    ''' Waits until the card's link strength reaches Def_Shutter_Link_Minimal_Value, checking once a
    ''' second. After 11 failed checks, about 11 s, it sets DriverError 5500 and clears DomeAction;
    ''' the shutter routines test for 5500. A cleared DomeAction ends the wait without an error.
    ''' </summary>
    Public Sub Wait_For_Shutter_Link()
        Dim LoopCount As Integer = 0
        ' The setting is turned into text and parsed back through My_CDbl, so the culture rules
        ' there apply to it.
        While Not (myDome.card.Multimeter_LinkStrength_Get >= My_CDbl(CStr(My.Settings.Def_Shutter_Link_Minimal_Value)))
            Pause_Soft(1000)
            LoopCount += 1
            If LoopCount > 10 Then
                myDome.DriverError.ErrorNum = 5500
                myDome.DomeAction = TAction.DomeDoNothing
                Exit Sub
            End If
            If (myDome.DomeAction = TAction.DomeDoNothing) Then Exit Sub
        End While
    End Sub

    ''' <summary>
    ''' For a shutter not powered by cable and a dome not at home, the dome goes to 2 degrees before
    ''' home and then to encoder value 0. DomeAction is set before each call because
    ''' myDome_GoTo_Encoder_Value_Top returns early on DomeDoNothing. The power-contacts script and
    ''' the link wait run in every case.
    ''' </summary>
    Public Sub FindHome_And_Wait_For_Shutter_Link()
        If ((My.Settings.Def_Shutter_Powered_By_Cable = False) And (myDome.card(TInpRole.AtHome) <> CheckState.Checked)) Then
            myDome.DomeAction = TAction.Dome_GoToAzPosition
            myDome_GoTo_Top(My.Settings.Def_DomeHomePosition - 2)
            myDome.DomeAction = TAction.Dome_GoToEncoderValue
            myDome_GoTo_Encoder_Value_Top(0)
        End If

        ExecuteScript_PreSet("Shutter Open-Close OnPowerContacts")


        Wait_For_Shutter_Link()
    End Sub

    ''' <summary>
    ''' Returns ShutterUnknown for any selector other than 1 or 2.
    ''' </summary>
    Private Function Get_Shutter_State(ByVal Shutter_Selector As Byte) As CardIo.TShutterState
        Dim ShutterState As CardIo.TShutterState = TShutterState.ShutterUnknown
        Select Case Shutter_Selector
            Case 1
                ShutterState = myDome.card.Shutter_1_State
            Case 2
                ShutterState = myDome.card.Shutter_2_State
        End Select
        Return ShutterState
    End Function

    ''' <summary>
    ''' Waits for the link, then polls the shutter once a second until its state equals one of the
    ''' three given states. It ends early on a card in standby, on DriverError 1101, 1102, 1110 or
    ''' 1111, or when DomeAction is already cleared; it then queues DomeDoNothing and clears
    ''' DomeAction. There is no other time limit.
    ''' </summary>
    Public Sub Wait_For_Shutter_State(ByVal Shutter_Selector As Byte, ByVal ShutterState1 As CardIo.TShutterState, ByVal ShutterState2 As CardIo.TShutterState, ByVal ShutterState3 As CardIo.TShutterState)

        Wait_For_Shutter_Link()
        ' Starting from Unknown forces at least one 1 s pause before the first real reading, even
        ' when the shutter is already in a wanted state, unless Unknown itself is wanted.
        Dim ShutterState = TShutterState.ShutterUnknown
        While Not ((ShutterState = ShutterState1) Or (ShutterState = ShutterState2) Or (ShutterState = ShutterState3))
            Pause_Soft(1000)
            If (myDome.card.DomeState = TDomeState.DomeOnStanBy) Or (myDome.DriverError.ErrorNum = 1102 Or myDome.DriverError.ErrorNum = 1111 Or myDome.DriverError.ErrorNum = 1101 Or myDome.DriverError.ErrorNum = 1110) Or (myDome.DomeAction = TAction.DomeDoNothing) Then
                DomeAction_List_Add_Command(TAction.DomeDoNothing, 0, 0)
                myDome.DomeAction = TAction.DomeDoNothing
                Exit Sub
            End If
            ShutterState = Get_Shutter_State(Shutter_Selector)

        End While
    End Sub

    ''' <summary>
    ''' Closes one shutter. It checks the parked-telescope rule and runs the "Before" script, then
    ''' brings the dome to the power contacts and waits for the link. Next it arms the time checks,
    ''' closes and waits, stops, and runs the "After" script. st_Ascom_Shutter_Close_InProgress
    ''' stays True from the checks to the end.
    ''' </summary>
    Public Sub myDomeShutter_Close_Top(ByVal Shutter_Selector As Byte)
        If Get_Shutter_State(Shutter_Selector) = CardIo.TShutterState.ShutterIsClose Then Exit Sub

        ' With Def_Shutter_Open_Only_If_Telescope_is_Parked set, a missing or unparked telescope
        ' also blocks the close, with DriverError 5601 and a cleared DomeAction.
        If My.Settings.Def_Shutter_Open_Only_If_Telescope_is_Parked And myDome.Global_Telescope Is Nothing Then
            myDome.DriverError.ErrorNum = 5601
            myDome.DomeAction = TAction.DomeDoNothing
            Exit Sub
        End If

        If My.Settings.Def_Shutter_Open_Only_If_Telescope_is_Parked And (myDome.Global_Telescope IsNot Nothing) Then
            If Not myDome.Global_Telescope.AtPark Then
                myDome.DriverError.ErrorNum = 5601
                myDome.DomeAction = TAction.DomeDoNothing
                Exit Sub
            End If
        End If

        st_Ascom_Shutter_Close_InProgress = True


        Disable_Sync_Modes_Top()


        Select Case Shutter_Selector
            Case 1
                ExecuteScript_PreSet("Before Shutter 1 Close")
            Case 2
                ExecuteScript_PreSet("Before Shutter 2 Close")
        End Select

        FindHome_And_Wait_For_Shutter_Link()

        ' 5500 comes from Wait_For_Shutter_Link: the error is cleared, the flag is released and no
        ' close command is sent.
        If (myDome.DriverError.ErrorNum = 5500) Then
            myDome.DriverError.ErrorNum = 0
            st_Ascom_Shutter_Close_InProgress = False
            Exit Sub
        End If

        Select Case Shutter_Selector
            Case 1
                myDome.timeCounter_Shutter_1_Start_Move = Now
            Case 2
                myDome.timeCounter_Shutter_2_Start_Move = Now
        End Select

        ' The start-time check is armed only when the shutter starts from an end position, open or
        ' closed; the move-time check is armed in every case.
        If (Get_Shutter_State(Shutter_Selector) = TShutterState.ShutterIsClose) Or (Get_Shutter_State(Shutter_Selector) = TShutterState.ShutterIsOpen) Then
            Select Case Shutter_Selector
                Case 1
                    myDome.Check_Shutter_1_StartTime = True
                Case 2
                    myDome.Check_Shutter_2_StartTime = True
            End Select
        End If

        Select Case Shutter_Selector
            Case 1
                myDome.Check_Shutter_1_MoveTime = True
            Case 2
                myDome.Check_Shutter_2_MoveTime = True
        End Select


        Shutter_Close(Shutter_Selector)

        ' Two-stage wait: first until closing starts or the shutter is already closed, then until
        ' it is closed or stopped.
        Wait_For_Shutter_State(Shutter_Selector, TShutterState.ShutterIsClosing, TShutterState.ShutterIsClose, TShutterState.ShutterIsClose)
        Wait_For_Shutter_State(Shutter_Selector, TShutterState.ShutterIsClose, TShutterState.ShutterStop, TShutterState.ShutterStop)
        Select Case Shutter_Selector
            Case 1
                myDome.Check_Shutter_1_MoveTime = False
                myDome.Check_Shutter_1_StartTime = False
            Case 2
                myDome.Check_Shutter_2_MoveTime = False
                myDome.Check_Shutter_2_StartTime = False
        End Select

        ' Shutter_Stop is sent after every close, including when the shutter already reports
        ' closed.
        Shutter_Stop(Shutter_Selector)


        Select Case Shutter_Selector
            Case 1
                ExecuteScript_PreSet("After Shutter 1 Close")
            Case 2
                ExecuteScript_PreSet("After Shutter 2 Close")
        End Select
        st_Ascom_Shutter_Close_InProgress = False
    End Sub

    ''' <summary>
    ''' Opens one shutter after a chain of refusals, each setting its own DriverError and returning.
    ''' The order is weather not allowing (5503), the parked-telescope rule (5601), cloud sensor
    ''' (5603), rain sensor (5602) and bad weather (5604), so the first failing check decides the
    ''' error. Unlike the close, these refusals leave DomeAction as it is.
    ''' </summary>
    Public Sub myDomeShutter_Open_Top(ByVal Shutter_Selector As Byte)

        If Get_Shutter_State(Shutter_Selector) = CardIo.TShutterState.ShutterIsOpen Then Exit Sub
        If Not (myDome.m_Weather.AllowOpenShutter) Then
            myDome.DriverError.ErrorNum = 5503
            Exit Sub
        End If
        If My.Settings.Def_Shutter_Open_Only_If_Telescope_is_Parked And myDome.Global_Telescope Is Nothing Then
            myDome.DriverError.ErrorNum = 5601
            Exit Sub
        End If

        If My.Settings.Def_Shutter_Open_Only_If_Telescope_is_Parked And (myDome.Global_Telescope IsNot Nothing) Then
            If Not myDome.Global_Telescope.AtPark Then
                myDome.DriverError.ErrorNum = 5601
                Exit Sub
            End If
        End If

        If My.Settings.Def_Shutter_Open_Only_If_No_Cloud_Sensor = True And myDome.card.Input_CloudSensor_Get = CheckState.Checked Then
            myDome.DriverError.ErrorNum = 5603
            Exit Sub
        End If
        If My.Settings.Def_Shutter_Open_Only_If_No_Rain_Sensor = True And myDome.card.Input_RainSensor_Get = CheckState.Checked Then
            myDome.DriverError.ErrorNum = 5602
            Exit Sub
        End If
        If My.Settings.Def_Shutter_Open_Only_If_No_Bad_Weather = True And myDome.m_Weather.GetWeatherCondition = Weather.TWeatherCondition.stBad Then
            myDome.DriverError.ErrorNum = 5604
            Exit Sub
        End If

        ' From here the open follows the same sequence as myDomeShutter_Close_Top, with open
        ' commands and open scripts.
        st_Ascom_Shutter_Open_InProgress = True

        Disable_Sync_Modes_Top()

        Select Case Shutter_Selector
            Case 1
                ExecuteScript_PreSet("Before Shutter 1 Open")
            Case 2
                ExecuteScript_PreSet("Before Shutter 2 Open")
        End Select
        FindHome_And_Wait_For_Shutter_Link()
        If (myDome.DriverError.ErrorNum = 5500) Then
            myDome.DriverError.ErrorNum = 0
            st_Ascom_Shutter_Open_InProgress = False
            Exit Sub
        End If
        Select Case Shutter_Selector
            Case 1
                myDome.timeCounter_Shutter_1_Start_Move = Now
            Case 2
                myDome.timeCounter_Shutter_2_Start_Move = Now
        End Select

        If (Get_Shutter_State(Shutter_Selector) = TShutterState.ShutterIsClose) Or (Get_Shutter_State(Shutter_Selector) = TShutterState.ShutterIsOpen) Then
            Select Case Shutter_Selector
                Case 1
                    myDome.Check_Shutter_1_StartTime = True
                Case 2
                    myDome.Check_Shutter_2_StartTime = True
            End Select
        End If

        Select Case Shutter_Selector
            Case 1
                myDome.Check_Shutter_1_MoveTime = True
            Case 2
                myDome.Check_Shutter_2_MoveTime = True
        End Select

        Shutter_Open(Shutter_Selector)
        ' Waits for opening to start or the shutter to be open, then for open or stopped.
        Wait_For_Shutter_State(Shutter_Selector, TShutterState.ShutterIsOpening, TShutterState.ShutterIsOpen, TShutterState.ShutterIsOpening)
        Wait_For_Shutter_State(Shutter_Selector, TShutterState.ShutterIsOpen, TShutterState.ShutterStop, TShutterState.ShutterStop)
        Select Case Shutter_Selector
            Case 1
                myDome.Check_Shutter_1_MoveTime = False
                myDome.Check_Shutter_1_StartTime = False
            Case 2
                myDome.Check_Shutter_2_MoveTime = False
                myDome.Check_Shutter_2_StartTime = False
        End Select
        Shutter_Stop(Shutter_Selector)
        Select Case Shutter_Selector
            Case 1
                ExecuteScript_PreSet("After Shutter 1 Open")
            Case 2
                ExecuteScript_PreSet("After Shutter 2 Open")
        End Select
        st_Ascom_Shutter_Open_InProgress = False
    End Sub

    ''' <summary>
    ''' Stops one shutter. It disarms the shutter's time checks, clears CardError, sends the stop
    ''' and waits until the shutter reports stopped, closed or open. It sets and clears
    ''' st_Ascom_Shutter_Stop_InProgress itself, so a caller that set the flag first finds it
    ''' cleared on return.
    ''' </summary>
    Public Sub myDomeShutter_Stop_Top(ByVal Shutter_Selector As Byte)

        st_Ascom_Shutter_Stop_InProgress = True
        Select Case Shutter_Selector
            Case 1
                myDome.Check_Shutter_1_StartTime = False
                myDome.Check_Shutter_1_MoveTime = False
            Case 2
                myDome.Check_Shutter_2_StartTime = False
                myDome.Check_Shutter_2_MoveTime = False
        End Select

        myDome.CardError.ErrorNum = 0
        Shutter_Stop(Shutter_Selector)


        Wait_For_Shutter_State(Shutter_Selector, TShutterState.ShutterStop, TShutterState.ShutterIsClose, TShutterState.ShutterIsOpen)
        st_Ascom_Shutter_Stop_InProgress = False
    End Sub

    ''' <summary>
    ''' Shutter position in whole degrees. Math.Round rounds halves to even, so 44.5 gives 44 and
    ''' 45.5 gives 46; other selectors give 0.
    ''' </summary>
    Private Function GetCurrentShutterAngle(ByVal Shutter_Selector As Byte) As Long
        GetCurrentShutterAngle = 0
        Select Case Shutter_Selector
            Case 1
                GetCurrentShutterAngle = Math.Round(myDome.card.Shutter_1_Degrees_Position, 0)
            Case 2
                GetCurrentShutterAngle = Math.Round(myDome.card.Shutter_2_Degrees_Position, 0)

        End Select
    End Function

    ''' <summary>
    ''' Moves a shutter toward a whole-degree angle. A target above the current angle opens, a
    ''' target below closes, and an equal target does nothing. Once the angle is reached, the
    ''' shutter is stopped at that point.
    ''' </summary>
    Public Sub myDomeShutter_GoTo_Angle_Top(ByVal Shutter_Selector As Byte, ByVal GoTo_ShutterAngle As Double)

        Select Case Shutter_Selector
            Case 1
                myDome.log.AddToLog(TAction.Shutter_1_GoToAlt, myDome.DomeAzCounter, "Shutter 1 GoTo Alt.: " & GoTo_ShutterAngle)
                myDome.DomeAction = TAction.Shutter_1_GoToAlt
            Case 2
                myDome.log.AddToLog(TAction.Shutter_2_GoToAlt, myDome.DomeAzCounter, "Shutter 2 GoTo Alt.: " & GoTo_ShutterAngle)
                myDome.DomeAction = TAction.Shutter_2_GoToAlt
        End Select

        st_Ascom_Shutter_SlewToAlt_InProgress = True

        ' The target is turned into text, parsed back with My_CDbl and rounded to whole degrees,
        ' so 45.6 becomes 46 and is compared with the rounded current angle.
        GoTo_ShutterAngle = Math.Round(My_CDbl(CStr(GoTo_ShutterAngle)), 0)
        Dim CurrentShutterAngle As Long = GetCurrentShutterAngle(Shutter_Selector)
        If GoTo_ShutterAngle = CurrentShutterAngle Then
            st_Ascom_Shutter_SlewToAlt_InProgress = False
            Exit Sub
        End If


        If GoTo_ShutterAngle > CurrentShutterAngle Then
            FindHome_And_Wait_For_Shutter_Link()
            Shutter_Open(Shutter_Selector)
            Wait_For_Shutter_State(Shutter_Selector, TShutterState.ShutterIsOpening, TShutterState.ShutterIsOpen, TShutterState.ShutterIsOpening)
            ' Polls the angle with no pause until it reaches the target, the shutter state reads
            ' 0 or the shutter stands at its end (a target past it). At the target the shutter is
            ' then stopped there.
            While Not (CurrentShutterAngle >= GoTo_ShutterAngle)
                CurrentShutterAngle = GetCurrentShutterAngle(Shutter_Selector)
                If (Get_Shutter_State(Shutter_Selector) = 0) Or (Get_Shutter_State(Shutter_Selector) = TShutterState.ShutterIsOpen) Then
                    st_Ascom_Shutter_SlewToAlt_InProgress = False
                    Exit Sub
                End If
            End While
        End If
        ' Tested after the opening branch with the updated angle. If opening ran past the target,
        ' for example target 30 with a last reading of 32, this branch closes back toward it.
        If GoTo_ShutterAngle < CurrentShutterAngle Then
            FindHome_And_Wait_For_Shutter_Link()
            Shutter_Close(Shutter_Selector)
            Wait_For_Shutter_State(Shutter_Selector, TShutterState.ShutterIsClosing, TShutterState.ShutterIsClose, TShutterState.ShutterIsClose)
            ' Mirrors the opening loop with no pause, running until the angle is at or below the
            ' target, with the closed end or a state of 0 ending it early.
            While Not (CurrentShutterAngle <= GoTo_ShutterAngle)
                CurrentShutterAngle = GetCurrentShutterAngle(Shutter_Selector)
                If (Get_Shutter_State(Shutter_Selector) = 0) Or (Get_Shutter_State(Shutter_Selector) = TShutterState.ShutterIsClose) Then
                    st_Ascom_Shutter_SlewToAlt_InProgress = False
                    Exit Sub
                End If
            End While
        End If
        ' myDomeShutter_Stop_Top already waits for a stopped, closed or open state; the wait after
        ' it checks the same set once more.
        myDomeShutter_Stop_Top(Shutter_Selector)
        Wait_For_Shutter_State(Shutter_Selector, TShutterState.ShutterStop, TShutterState.ShutterIsClose, TShutterState.ShutterIsOpen)
        st_Ascom_Shutter_SlewToAlt_InProgress = False
    End Sub

    ''' <summary>
    ''' ASCOM dome stop, guarded against re-entry. It stops the dome, then clears the open, close
    ''' and slew-to-altitude busy flags so Wait_For_Not_Shutter_Command_In_Progres stops waiting for
    ''' them. The shutter waits end through the DomeAction that MyDome_Stop_Top clears.
    ''' </summary>
    Public Sub Ascom_Dome_Stop_Top()
        If st_Ascom_Dome_Stop_InProgress Then Exit Sub
        st_Ascom_Dome_Stop_InProgress = True
        MyDome_Stop_Top()
        st_Ascom_Dome_Stop_InProgress = False
        st_Ascom_Shutter_Close_InProgress = False
        st_Ascom_Shutter_Open_InProgress = False
        st_Ascom_Shutter_SlewToAlt_InProgress = False
    End Sub

    ''' <summary>
    ''' Stops shutter 1, or shutters 1 and 2 when two are configured, each followed by a wait for
    ''' ShutterStop; the open and close busy flags are cleared at the start.
    ''' </summary>
    Public Sub Ascom_Shutter_Stop_Top()
        If st_Ascom_Shutter_Stop_InProgress Then Exit Sub
        st_Ascom_Shutter_Stop_InProgress = True
        st_Ascom_Shutter_Open_InProgress = False
        st_Ascom_Shutter_Close_InProgress = False
        If Not My.Settings.Def_Use_Two_Shutters Then
            myDomeShutter_Stop_Top(1)
            Wait_For_Shutter_State(1, TShutterState.ShutterStop, TShutterState.ShutterStop, TShutterState.ShutterStop)
        Else
            myDomeShutter_Stop_Top(1)
            Wait_For_Shutter_State(1, TShutterState.ShutterStop, TShutterState.ShutterStop, TShutterState.ShutterStop)
            myDomeShutter_Stop_Top(2)
            Wait_For_Shutter_State(2, TShutterState.ShutterStop, TShutterState.ShutterStop, TShutterState.ShutterStop)
        End If

        st_Ascom_Shutter_Stop_InProgress = False
    End Sub

    ''' <summary>
    ''' With one shutter only shutter 1 opens. With two, Def_Shutter_Sequence_Open_1 and _2 name the
    ''' first and second shutter as the text "1" or "2"; any other text skips that slot. Naming the
    ''' same shutter twice opens it once, because the second call finds it open. Nothing opens while
    ''' MiveViaMainForm is Nothing.
    ''' </summary>
    Public Sub Ascom_Shutter_Open_Top()
        If st_Ascom_Shutter_Open_InProgress Then Exit Sub
        st_Ascom_Shutter_Open_InProgress = True
        myDome.Mode = TAction.Shutter_Ascom_Open
        If myDome.MiveViaMainForm IsNot Nothing Then
            If Not My.Settings.Def_Use_Two_Shutters Then
                myDomeShutter_Open_Top(1)
            Else
                Select Case My.Settings.Def_Shutter_Sequence_Open_1
                    Case CStr(1)
                        myDomeShutter_Open_Top(1)
                    Case CStr(2)
                        myDomeShutter_Open_Top(2)
                End Select
                Select Case My.Settings.Def_Shutter_Sequence_Open_2
                    Case CStr(1)
                        myDomeShutter_Open_Top(1)
                    Case CStr(2)
                        myDomeShutter_Open_Top(2)
                End Select
            End If
        End If
        st_Ascom_Shutter_Open_InProgress = False
    End Sub

    ''' <summary>
    ''' Closing counterpart of Ascom_Shutter_Open_Top, driven by the close-sequence settings; it
    ''' does not test the main form.
    ''' </summary>
    Public Sub Ascom_Shutter_Close_Top()
        If st_Ascom_Shutter_Close_InProgress Then Exit Sub
        st_Ascom_Shutter_Close_InProgress = True
        myDome.Mode = TAction.Shutter_Ascom_Close
        If Not My.Settings.Def_Use_Two_Shutters Then
            myDomeShutter_Close_Top(1)
        Else
            Select Case My.Settings.Def_Shutter_Sequence_Close_1
                Case CStr(1)
                    myDomeShutter_Close_Top(1)
                Case CStr(2)
                    myDomeShutter_Close_Top(2)

            End Select
            Select Case My.Settings.Def_Shutter_Sequence_Close_2
                Case CStr(1)
                    myDomeShutter_Close_Top(1)
                Case CStr(2)
                    myDomeShutter_Close_Top(2)

            End Select
        End If
        st_Ascom_Shutter_Close_InProgress = False
    End Sub

    ''' <summary>
    ''' Zeroes the stored and the card rotation counters, then reads the card counter back so
    ''' DomeRotateCounter reflects what the card holds.
    ''' </summary>
    Public Sub Reset_DerotateCounter_Top()
        If Not MiveViaUSB_cardExists_Top(myDome.card) Then Exit Sub
        My.Settings.Def_Dome_Counter_Rotate = 0
        myDome.card.CardRotateCounter_Reset()
        myDome.DomeRotateCounter = 0
        myDome.DomeRotateCounter = myDome.card.CardRotateCounter_Read
    End Sub

    ''' <summary>
    ''' Zeroes the stored azimuth counter, then the card counter of the sensor role given by
    ''' Def_Sensor_Role_Number_01_Az_Counter, and finally DomeAzCounter.
    ''' </summary>
    Public Sub Reset_DomeCounter_Top()
        If Not MiveViaUSB_cardExists_Top(myDome.card) Then Exit Sub
        My.Settings.Def_Dome_Counter_Az = 0
        myDome.card.CardResetCounter(My.Settings.Def_Sensor_Role_Number_01_Az_Counter)
        myDome.DomeAzCounter = 0
    End Sub


    ''' <summary>
    ''' Shows a message for MessageTime seconds, with a countdown in the title refreshed about once
    ''' a second. A zero or unparsable time means 5 s; "3" shows 3, 2 and 1 in the title before the
    ''' form closes.
    ''' </summary>
    Public Sub MyMessageWindow(ByVal MessageTXT As String, ByVal MessageTime As String, Optional ByVal Title As String = "Script Message")
        Dim MaxTime As Double
        Dim DateTime_Start As DateTime
        Dim DateTime_End As DateTime
        Dim timeCounter As Long = 0
        Dim m_Message_Form As New Message_Form()
        m_Message_Form.Label_Info.Text = MessageTXT
        m_Message_Form.Show()
        MaxTime = My_CDbl(MessageTime)
        If MaxTime = 0 Then MaxTime = 5 'sec
        DateTime_Start = Now
        While (timeCounter < MaxTime)
            DateTime_End = Now
            ' DateDiff in seconds counts second boundaries crossed, so a count can arrive slightly
            ' before a full second has passed.
            timeCounter = DateDiff(DateInterval.Second, DateTime_Start, DateTime_End)
            m_Message_Form.Text = Title & " : " & (MaxTime - timeCounter)
            Pause_Soft(1000)
            m_Message_Form.Refresh()
        End While
        m_Message_Form.Close()
        m_Message_Form = Nothing
    End Sub

    ''' <summary>
    ''' Only queues a Wait command that carries the milliseconds as text; the caller is not blocked.
    ''' </summary>
    Public Sub MyDome_Wait_Top(ByVal DomeWaitForMiliseconds As Long)
        DomeAction_List_Add_Command(TAction.Wait, DomeWaitForMiliseconds, 0)
    End Sub


    ''' <summary>
    ''' Waits 150 ms, then polls once a second while any shutter command flag is set, stopping early
    ''' when DomeAction equals 0.
    ''' </summary>
    Public Sub Wait_For_Not_Shutter_Command_In_Progres()

        Pause_Soft(150)
        While st_Ascom_Shutter_Close_InProgress Or st_Ascom_Shutter_Open_InProgress Or st_Ascom_Shutter_Stop_InProgress Or st_Ascom_Shutter_SlewToAlt_InProgress
            If (myDome.DomeAction = 0) Then Exit While
            Pause_Soft(1000)
        End While

    End Sub

    ''' <summary>
    ''' Turns a script's shutter command, matched without regard to case, into a queued action; only
    ''' OPEN passes ScriptInfo on. GOTOALTITUDE stores the parsed angle on myDome and queues it as
    ''' text. Unknown commands and selectors other than 1 or 2 are ignored.
    ''' </summary>
    Public Sub myDomeShutter_Top_For_Scripts(ByVal ShutterSelector As Byte, ByVal command As String, ByVal parameter As String, ByVal ScriptInfo As String)

        Select Case command.ToUpper()
            Case "OPEN"
                If (ShutterSelector = 1) Then DomeAction_List_Add_Command(TAction.Shutter_1_Open, 0, 0, ScriptInfo)
                If (ShutterSelector = 2) Then DomeAction_List_Add_Command(TAction.Shutter_2_Open, 0, 0, ScriptInfo)
            Case "CLOSE"
                If (ShutterSelector = 1) Then DomeAction_List_Add_Command(TAction.Shutter_1_Close, 0, 0)
                If (ShutterSelector = 2) Then DomeAction_List_Add_Command(TAction.Shutter_2_Close, 0, 0)
            Case "STOP"
                If (ShutterSelector = 1) Then DomeAction_List_Add_Command(TAction.Shutter_1_Stop, 0, 0)
                If (ShutterSelector = 2) Then DomeAction_List_Add_Command(TAction.Shutter_2_Stop, 0, 0)
            Case "GOTOALTITUDE"
                If (ShutterSelector = 1) Then myDome.Shutter_1_GoTo_Angle = My_CDbl(parameter) : DomeAction_List_Add_Command(TAction.Shutter_1_GoToAlt, CStr(My_CDbl(parameter)), 0)
                If (ShutterSelector = 2) Then myDome.Shutter_2_GoTo_Angle = My_CDbl(parameter) : DomeAction_List_Add_Command(TAction.Shutter_2_GoToAlt, CStr(My_CDbl(parameter)), 0)
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' Runs a named script when a card exists. The processor loads the name, and only if its
    ''' default member returns True for that name is the run logged at start and end. The card is
    ''' checked again just before the run.
    ''' </summary>
    Public Sub ExecuteScript(ByVal ScriptName As String)
        If MiveViaUSB_cardExists_Top(myDome.card) Then
            Dim m_ScriptProcesor As New DomeScriptProcesor
            m_ScriptProcesor.ScriptLoad(ScriptName, m_ScriptProcesor)
            If (m_ScriptProcesor(ScriptName)) Then
                myDome.log.AddToLog(TAction.Script_Execution, myDome.DomeAzCounter, ScriptName & " - Start")
                If MiveViaUSB_cardExists_Top(myDome.card) Then m_ScriptProcesor.RunScript(m_ScriptProcesor)
                myDome.log.AddToLog(TAction.Script_Execution, myDome.DomeAzCounter, ScriptName & " - End")
            End If
            m_ScriptProcesor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Every script hook in this module goes through this forwarder to ExecuteScript.
    ''' </summary>
    Public Sub ExecuteScript_PreSet(ByVal ScriptName As String)
        ExecuteScript(ScriptName)
    End Sub

    ''' <summary>
    ''' Only appends to myDome.Telescope_Action_List; ScriptInfo records which routine queued the
    ''' command.
    ''' </summary>
    Public Sub Telescope_Action_List_Add_Command(ByVal command As myDome.Telescope_Cmd, ByVal ra As Double, ByVal dec As Double, ByVal alt As Double, ByVal az As Double, ByVal ScriptInfo As String)
        Dim Telescope_Action As New myDome.TTelescopeAction
        Telescope_Action.telescope_action_command = command
        Telescope_Action.ra = ra
        Telescope_Action.dec = dec
        Telescope_Action.alt = alt
        Telescope_Action.az = az
        Telescope_Action.ScriptInfo = ScriptInfo
        myDome.Telescope_Action_List.Add(Telescope_Action)

    End Sub

    ''' <summary>
    ''' Waits up to MaxLoopTime seconds for a telescope condition, refreshing the status every 100
    ''' ms. It returns the same way on success and on timeout, and at once when there is no
    ''' telescope.
    ''' </summary>
    Public Sub Global_Telescope_Wait_For_State(ByVal Telescop_State_Selector As myDome.Telescope_Cmd, ByVal MaxLoopTime As Integer)
        If (myDome.Global_Telescope Is Nothing) Then Exit Sub
        Dim Telescope_State As Boolean = False
        Dim DateTime_Start As DateTime = Now
        Dim Loop_Time_S As Integer = 0
        myDome.Global_Telescope.Get_Telescope_Status()
        Pause_Soft(100)
        ' Elapsed whole seconds are taken at the start of each pass, so the condition is still
        ' tested in the pass whose elapsed time reaches the limit.
        While Not (Telescope_State Or (Loop_Time_S >= MaxLoopTime))
            Loop_Time_S = DateDiff(DateInterval.Second, DateTime_Start, Now)

            Select Case Telescop_State_Selector
                Case myDome.Telescope_Cmd.Connect
                    Telescope_State = myDome.Global_Telescope.Connect
                Case myDome.Telescope_Cmd.Disconnect
                    Telescope_State = Not myDome.Global_Telescope.Connect
                Case myDome.Telescope_Cmd.Park
                    Telescope_State = myDome.Global_Telescope.AtPark
                Case myDome.Telescope_Cmd.Unpark
                    Telescope_State = Not (myDome.Global_Telescope.AtPark)
                Case myDome.Telescope_Cmd.Wait_For_Start_Slewing
                    Telescope_State = myDome.Global_Telescope.Slewing
                Case myDome.Telescope_Cmd.Wait_For_Stop_Slewing
                    Telescope_State = Not (myDome.Global_Telescope.Slewing)
                Case myDome.Telescope_Cmd.Wait_For_Operations_Finish
                    ' Finished means the telescope queue is empty and no telescope command is
                    ' current.
                    Telescope_State = (myDome.Telescope_Action_List.Count = 0) And (myDome.Telescope_Action_Command = myDome.Telescope_Cmd.DoNothing)

            End Select
            myDome.Global_Telescope.Get_Telescope_Status()
            Pause_Soft(100)
        End While
    End Sub

    ''' <summary>
    ''' The connect, disconnect, park and unpark waits allow 60 s, the start-of-slewing wait 10 s
    ''' and the end-of-slewing wait 120 s.
    ''' </summary>
    Public Sub Global_Telescope_Wait_For_Connect()
        Global_Telescope_Wait_For_State(myDome.Telescope_Cmd.Connect, 60)
    End Sub

    Public Sub Global_Telescope_Wait_For_disConnect()
        Global_Telescope_Wait_For_State(myDome.Telescope_Cmd.Disconnect, 60)
    End Sub

    Public Sub Global_Telescope_Wait_For_Park()
        Global_Telescope_Wait_For_State(myDome.Telescope_Cmd.Park, 60)
    End Sub

    Public Sub Global_Telescope_Wait_For_UnPark()
        Global_Telescope_Wait_For_State(myDome.Telescope_Cmd.Unpark, 60)
    End Sub

    Public Sub Global_Telescope_Wait_For_Start_Slewing()
        Global_Telescope_Wait_For_State(myDome.Telescope_Cmd.Wait_For_Start_Slewing, 10)
    End Sub

    Public Sub Global_Telescope_Wait_For_Stop_Slewing()
        Global_Telescope_Wait_For_State(myDome.Telescope_Cmd.Wait_For_Stop_Slewing, 120)
    End Sub

    ''' <summary>
    ''' A maxWaitTime of 0 means the 120 s default.
    ''' </summary>
    Public Sub Global_Telescope_Wait_For_Operations_Finish(ByVal maxWaitTime As Integer)
        If maxWaitTime = 0 Then maxWaitTime = 120
        Global_Telescope_Wait_For_State(myDome.Telescope_Cmd.Wait_For_Operations_Finish, maxWaitTime)
    End Sub

    ''' <summary>
    ''' Creates the telescope object only when none exists; a constructor that throws leaves
    ''' Global_Telescope as Nothing.
    ''' </summary>
    Public Sub Global_Telescope_Init()
        Try
            If myDome.Global_Telescope Is Nothing Then myDome.Global_Telescope = New Class_Telescope(My.Settings.Def_Telescope_Type)
        Catch ex As Exception
            myDome.Global_Telescope = Nothing
        End Try


    End Sub
    ''' <summary>
    ''' Connects only when no telescope object exists yet; an existing object, connected or not, is
    ''' left alone.
    ''' </summary>
    Public Sub Global_Telescope_Connect()
        If myDome.Global_Telescope Is Nothing Then
            Global_Telescope_Init()
            myDome.Global_Telescope.Connect = True

        End If
    End Sub

    ''' <summary>
    ''' Disconnects and drops the object, so the next connect builds a new one.
    ''' </summary>
    Public Sub Global_Telescope_DisConnect()
        If myDome.Global_Telescope IsNot Nothing Then
            myDome.Global_Telescope.Connect = False
            myDome.Global_Telescope = Nothing
        End If
    End Sub
    ''' <summary>
    ''' This and the telescope commands below are skipped when no telescope object exists.
    ''' </summary>
    Public Sub Global_Telescope_Park_On()
        If (myDome.Global_Telescope IsNot Nothing) Then
            myDome.Global_Telescope.Park = True
        End If
    End Sub

    Public Sub Global_Telescope_Park_Off()
        If (myDome.Global_Telescope IsNot Nothing) Then
            myDome.Global_Telescope.Park = False
        End If
    End Sub

    Public Sub Global_Telescope_Home()
        If (myDome.Global_Telescope IsNot Nothing) Then
            myDome.Global_Telescope.FindHome()
        End If
    End Sub

    Public Sub Global_Telescope_GoTo_AltAz(ByVal alt As Double, ByVal az As Double, ByVal sync As Boolean)
        If myDome.Global_Telescope IsNot Nothing Then
            myDome.Global_Telescope.Slew_To_AltAz(alt, az, sync)
        End If
    End Sub

    Public Sub Global_Telescope_GoTo_RaDec(ByVal ra As Double, ByVal dec As Double, ByVal sync As Boolean)
        If myDome.Global_Telescope IsNot Nothing Then
            myDome.Global_Telescope.Slew_To_RaDec(ra, dec, sync)
        End If
    End Sub

    Public Sub Global_Telescope_SetRates(ByVal ra As Double, ByVal dec As Double)
        If myDome.Global_Telescope IsNot Nothing Then
            myDome.Global_Telescope.SetRates(ra, dec)
        End If
    End Sub

    ''' <summary>
    ''' Members take implicit values from 0 upward, so Unknown_Relay is the default. Member names
    ''' match the text from Relay_To_Name, from which script names are built.
    ''' </summary>
    Public Enum Relays
        Unknown_Relay
        SCOPE
        CCD
        LIGHT
        FAN
        REL_1
        REL_2
        REL_3
        REL_4
        REL_SHUTTER_1_OPEN
        REL_SHUTTER_1_CLOSE
        REL_SHUTTER_2_OPEN
        REL_SHUTTER_2_CLOSE
        DOME_CW
        DOME_CCW

    End Enum

    ''' <summary>
    ''' The text is the member name and becomes the prefix of relay script names in
    ''' Relay_To_Script_Name.
    ''' </summary>
    Public Function Relay_To_Name(ByVal Relay As Relays) As String
        Select Case Relay
            Case Relays.CCD
                Return "CCD"
            Case Relays.FAN
                Return "FAN"
            Case Relays.LIGHT
                Return "LIGHT"
            Case Relays.SCOPE
                Return "SCOPE"
            Case Relays.REL_1
                Return "REL_1"
            Case Relays.REL_2
                Return "REL_2"
            Case Relays.REL_3
                Return "REL_3"
            Case Relays.REL_4
                Return "REL_4"
            Case Relays.REL_SHUTTER_1_CLOSE
                Return "REL_SHUTTER_1_CLOSE"
            Case Relays.REL_SHUTTER_1_OPEN
                Return "REL_SHUTTER_1_OPEN"
            Case Relays.REL_SHUTTER_2_CLOSE
                Return "REL_SHUTTER_2_CLOSE"
            Case Relays.REL_SHUTTER_2_OPEN
                Return "REL_SHUTTER_2_OPEN"
            Case Relays.DOME_CW
                Return "DOME_CW"
            Case Relays.DOME_CCW
                Return "DOME_CCW"
            Case Else
                Return "Unknown_Relay"
        End Select
    End Function

    ''' <summary>
    ''' Case-insensitive inverse of Relay_To_Name: "rel_shutter_1_open" gives REL_SHUTTER_1_OPEN,
    ''' and unknown text gives Unknown_Relay.
    ''' </summary>
    Public Function Relay_Name_To_Relay(ByVal Name As String) As Relays
        Relay_Name_To_Relay = Relays.Unknown_Relay
        Select Case Name.ToUpper()
            Case "CCD"
                Return Relays.CCD
            Case "FAN"
                Return Relays.FAN
            Case "LIGHT"
                Return Relays.LIGHT
            Case "SCOPE"
                Return Relays.SCOPE
            Case "REL_1"
                Return Relays.REL_1
            Case "REL_2"
                Return Relays.REL_2
            Case "REL_3"
                Return Relays.REL_3
            Case "REL_4"
                Return Relays.REL_4
            Case "REL_SHUTTER_1_CLOSE"
                Return Relays.REL_SHUTTER_1_CLOSE
            Case "REL_SHUTTER_1_OPEN"
                Return Relays.REL_SHUTTER_1_OPEN
            Case "REL_SHUTTER_2_CLOSE"
                Return Relays.REL_SHUTTER_2_CLOSE
            Case "REL_SHUTTER_2_OPEN"
                Return Relays.REL_SHUTTER_2_OPEN
            Case "DOME_CW"
                Return Relays.DOME_CW
            Case "DOME_CCW"
                Return Relays.DOME_CCW
            Case Else ' "Unknown_Relay"
                Return Relays.Unknown_Relay
        End Select
    End Function

    ''' <summary>
    ''' Maps a relay change to the TAction logged for it. An Indeterminate state or an unknown relay
    ''' gives DomeDoNothing, and switching either rotation relay off gives DomeStop.
    ''' </summary>
    Public Function Relays_To_Dome_Action(ByVal Relay As Relays, ByVal state As CheckState) As TAction
        Relays_To_Dome_Action = TAction.DomeDoNothing
        Select Case Relay
            Case Relays.CCD

                If state = CheckState.Checked Then Relays_To_Dome_Action = TAction.Relay_CCD_On
                If state = CheckState.Unchecked Then Relays_To_Dome_Action = TAction.Relay_CCD_Off
            Case Relays.FAN
                If state = CheckState.Checked Then Relays_To_Dome_Action = TAction.Relay_Fan_On
                If state = CheckState.Unchecked Then Relays_To_Dome_Action = TAction.Relay_Fan_Off
            Case Relays.LIGHT
                If state = CheckState.Checked Then Relays_To_Dome_Action = TAction.Relay_Light_On
                If state = CheckState.Unchecked Then Relays_To_Dome_Action = TAction.Relay_Light_Off
            Case Relays.SCOPE
                If state = CheckState.Checked Then Relays_To_Dome_Action = TAction.Relay_Telescope_On
                If state = CheckState.Unchecked Then Relays_To_Dome_Action = TAction.Relay_Telescope_Off
            Case Relays.REL_1
                If state = CheckState.Checked Then Relays_To_Dome_Action = TAction.Relay_Rel_1_On
                If state = CheckState.Unchecked Then Relays_To_Dome_Action = TAction.Relay_Rel_1_Off
            Case Relays.REL_2
                If state = CheckState.Checked Then Relays_To_Dome_Action = TAction.Relay_Rel_2_On
                If state = CheckState.Unchecked Then Relays_To_Dome_Action = TAction.Relay_Rel_2_Off
            Case Relays.REL_3
                If state = CheckState.Checked Then Relays_To_Dome_Action = TAction.Relay_Rel_3_On
                If state = CheckState.Unchecked Then Relays_To_Dome_Action = TAction.Relay_Rel_3_Off
            Case Relays.REL_4
                If state = CheckState.Checked Then Relays_To_Dome_Action = TAction.Relay_Rel_4_On
                If state = CheckState.Unchecked Then Relays_To_Dome_Action = TAction.Relay_Rel_4_Off
            Case Relays.REL_SHUTTER_1_CLOSE
                If state = CheckState.Checked Then Relays_To_Dome_Action = TAction.Relay_Shutter_1_Close_On
                If state = CheckState.Unchecked Then Relays_To_Dome_Action = TAction.Relay_Shutter_1_Close_Off
            Case Relays.REL_SHUTTER_1_OPEN
                If state = CheckState.Checked Then Relays_To_Dome_Action = TAction.Relay_Shutter_1_Open_On
                If state = CheckState.Unchecked Then Relays_To_Dome_Action = TAction.Relay_Shutter_1_Open_Off
            Case Relays.REL_SHUTTER_2_CLOSE
                If state = CheckState.Checked Then Relays_To_Dome_Action = TAction.Relay_Shutter_2_Close_On
                If state = CheckState.Unchecked Then Relays_To_Dome_Action = TAction.Relay_Shutter_2_Close_Off
            Case Relays.REL_SHUTTER_2_OPEN
                If state = CheckState.Checked Then Relays_To_Dome_Action = TAction.Relay_Shutter_2_Open_On
                If state = CheckState.Unchecked Then Relays_To_Dome_Action = TAction.Relay_Shutter_2_Open_Off
            Case Relays.DOME_CW
                If state = CheckState.Checked Then Relays_To_Dome_Action = TAction.DomeRotateCW
                If state = CheckState.Unchecked Then Relays_To_Dome_Action = TAction.DomeStop
            Case Relays.DOME_CCW
                If state = CheckState.Checked Then Relays_To_Dome_Action = TAction.DomeRotateCCW
                If state = CheckState.Unchecked Then Relays_To_Dome_Action = TAction.DomeStop
        End Select
    End Function

    ''' <summary>
    ''' Builds a script name from relay, state and phase: LIGHT, Checked and "PRE" give
    ''' "LIGHT_ON_PRE". Indeterminate adds "_UNKNOWN", and a phase other than "", "PRE" or "POST"
    ''' adds nothing.
    ''' </summary>
    Public Function Relay_To_Script_Name(ByVal Relay As Relays, ByVal State As CheckState, ByVal Pre_Post As String) As String
        Dim RelayName As String = Relay_To_Name(Relay)
        Select Case State
            Case CheckState.Checked
                RelayName += "_ON"
            Case CheckState.Unchecked
                RelayName += "_OFF"
            Case CheckState.Indeterminate
                RelayName += "_UNKNOWN"
        End Select
        Select Case Pre_Post
            Case ""
                RelayName = RelayName & ""
            Case "PRE"
                RelayName += "_PRE"
            Case "POST"
                RelayName += "_POST"
        End Select
        Relay_To_Script_Name = RelayName
    End Function

    ''' <summary>
    ''' Switches a relay with hooks: the "_PRE" script, the queued card change, then for SCOPE
    ''' either the telescope disconnect or the wake-up pause and connect, then the "_POST" script
    ''' and a log entry. The card change is only queued, so the post script can run before the relay
    ''' has switched.
    ''' </summary>
    Public Sub Relay_Set_State(ByVal Relay As Relays, ByVal State As CheckState, Optional ByVal ScriptInfo As String = "")
        Dim ScriptName As String
        Relay_Get_State(Relay)
        ScriptName = Relay_To_Script_Name(Relay, State, "PRE")
        ExecuteScript_PreSet(ScriptName)


        Card_Relay_Set_State(Relay, State, ScriptInfo)


        If Relay = Relays.SCOPE Then
            If State = CheckState.Unchecked And (Not (myDome.Global_Telescope Is Nothing)) Then
                Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Disconnect, 0, 0, 0, 0, "Telescope_Relay_Set_State")
                Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Wait_For_DisConnect, 0, 0, 0, 0, "Telescope_Relay_Set_State")
            End If
            If State = CheckState.Checked Then
                If My.Settings.Def_Telescope_Init_After_Power_It_On Then
                    ' Def_TelescopeWakeUpPause is in seconds; a value of 5 pauses 5000 ms before
                    ' the connect is queued.
                    Pause_Soft(1000 * My.Settings.Def_TelescopeWakeUpPause)
                    Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Connect, 0, 0, 0, 0, "ASCOM_Interface")
                    Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Wait_For_Connect, 0, 0, 0, 0, "ASCOM_Interface")
                End If
            End If

        End If

        ScriptName = Relay_To_Script_Name(Relay, State, "POST")

        ExecuteScript_PreSet(ScriptName)
        myDome.log.AddToLog(Relays_To_Dome_Action(Relay, State), myDome.DomeAzCounter, ScriptName)

    End Sub

    ''' <summary>
    ''' Queues the TAction for the relay and state. Indeterminate queues nothing, and REL_4 is also
    ''' written straight to the card here.
    ''' </summary>
    Public Sub Card_Relay_Set_State(ByVal Relay As Relays, ByVal state As CheckState, Optional ByVal ScriptInfo As String = "")

        Select Case Relay
            Case Relays.SCOPE
                If state = CheckState.Checked Then DomeAction_List_Add_Command(TAction.Relay_Telescope_On, 0, 0, ScriptInfo)
                If state = CheckState.Unchecked Then DomeAction_List_Add_Command(TAction.Relay_Telescope_Off, 0, 0, ScriptInfo)

            Case Relays.CCD

                If state = CheckState.Checked Then DomeAction_List_Add_Command(TAction.Relay_CCD_On, 0, 0, ScriptInfo)
                If state = CheckState.Unchecked Then DomeAction_List_Add_Command(TAction.Relay_CCD_Off, 0, 0, ScriptInfo)


            Case Relays.LIGHT
                If state = CheckState.Checked Then DomeAction_List_Add_Command(TAction.Relay_Light_On, 0, 0, ScriptInfo)
                If state = CheckState.Unchecked Then DomeAction_List_Add_Command(TAction.Relay_Light_Off, 0, 0, ScriptInfo)

            Case Relays.FAN
                If state = CheckState.Checked Then DomeAction_List_Add_Command(TAction.Relay_Fan_On, 0, 0, ScriptInfo)
                If state = CheckState.Unchecked Then DomeAction_List_Add_Command(TAction.Relay_Fan_Off, 0, 0, ScriptInfo)


            Case Relays.REL_1
                If state = CheckState.Checked Then DomeAction_List_Add_Command(TAction.Relay_Rel_1_On, 0, 0, ScriptInfo)
                If state = CheckState.Unchecked Then DomeAction_List_Add_Command(TAction.Relay_Rel_1_Off, 0, 0, ScriptInfo)

            Case Relays.REL_2
                If state = CheckState.Checked Then DomeAction_List_Add_Command(TAction.Relay_Rel_2_On, 0, 0, ScriptInfo)
                If state = CheckState.Unchecked Then DomeAction_List_Add_Command(TAction.Relay_Rel_2_Off, 0, 0, ScriptInfo)

            Case Relays.REL_3
                If state = CheckState.Checked Then DomeAction_List_Add_Command(TAction.Relay_Rel_3_On, 0, 0, ScriptInfo)
                If state = CheckState.Unchecked Then DomeAction_List_Add_Command(TAction.Relay_Rel_3_Off, 0, 0, ScriptInfo)

            Case Relays.REL_4


                If state = CheckState.Checked Then DomeAction_List_Add_Command(TAction.Relay_Rel_4_On, 0, 0, ScriptInfo)
                If state = CheckState.Unchecked Then DomeAction_List_Add_Command(TAction.Relay_Rel_4_Off, 0, 0, ScriptInfo)
                myDome.card.REL4_OnOff = state


            Case Relays.REL_SHUTTER_1_OPEN

                If state = CheckState.Checked Then DomeAction_List_Add_Command(TAction.Relay_Shutter_1_Open_On, 0, 0, ScriptInfo)
                If state = CheckState.Unchecked Then DomeAction_List_Add_Command(TAction.Relay_Shutter_1_Open_Off, 0, 0, ScriptInfo)

            Case Relays.REL_SHUTTER_1_CLOSE

                If state = CheckState.Checked Then DomeAction_List_Add_Command(TAction.Relay_Shutter_1_Close_On, 0, 0, ScriptInfo)
                If state = CheckState.Unchecked Then DomeAction_List_Add_Command(TAction.Relay_Shutter_1_Close_Off, 0, 0, ScriptInfo)
            Case Relays.REL_SHUTTER_2_OPEN
                If state = CheckState.Checked Then DomeAction_List_Add_Command(TAction.Relay_Shutter_2_Open_On, 0, 0, ScriptInfo)
                If state = CheckState.Unchecked Then DomeAction_List_Add_Command(TAction.Relay_Shutter_2_Open_Off, 0, 0, ScriptInfo)
            Case Relays.REL_SHUTTER_2_CLOSE
                If state = CheckState.Checked Then DomeAction_List_Add_Command(TAction.Relay_Shutter_2_Close_On, 0, 0, ScriptInfo)
                If state = CheckState.Unchecked Then DomeAction_List_Add_Command(TAction.Relay_Shutter_2_Close_Off, 0, 0, ScriptInfo)
            Case Relays.DOME_CW
                If state = CheckState.Checked Then DomeAction_List_Add_Command(TAction.Relay_DomeRotate_CW_On, 0, 0, ScriptInfo)
                If state = CheckState.Unchecked Then DomeAction_List_Add_Command(TAction.Relay_DomeRotate_CW_Off, 0, 0, ScriptInfo)
            Case Relays.DOME_CCW
                If state = CheckState.Checked Then DomeAction_List_Add_Command(TAction.Relay_DomeRotate_CCW_On, 0, 0, ScriptInfo)
                If state = CheckState.Unchecked Then DomeAction_List_Add_Command(TAction.Relay_DomeRotate_CCW_Off, 0, 0, ScriptInfo)


        End Select

    End Sub

    ''' <summary>
    ''' Checked and Unchecked swap. Indeterminate matches neither test and returns the default value
    ''' 0, which is Unchecked.
    ''' </summary>
    Public Function ToggleCheckstate(ByVal value As CheckState) As CheckState
        If value = CheckState.Checked Then
            ToggleCheckstate = CheckState.Unchecked
        End If
        If value = CheckState.Unchecked Then
            ToggleCheckstate = CheckState.Checked
        End If

    End Function

    ''' <summary>
    ''' Toggles from the card's current state through the full Relay_Set_State path, scripts
    ''' included.
    ''' </summary>
    Public Sub Relay_Click(ByVal Relay As Relays)
        Dim State As CheckState

        State = Relay_Get_State(Relay)
        State = ToggleCheckstate(State)
        Relay_Set_State(Relay, State)

    End Sub

    ''' <summary>
    ''' State text "ON", "1" or "-1" means on; anything else, including "OFF" and "0", means off.
    ''' The text is compared after ToUpper but is not trimmed.
    ''' </summary>
    Public Sub Relay_On_Off_ForScriptOperations(ByVal relay As Relays, ByVal state As String, ByVal ScriptInfo As String)

        Dim Stan As CheckState = CheckState.Unchecked
        If state.ToUpper = "ON" Then Stan = CheckState.Checked
        If state.ToUpper = "OFF" Then Stan = CheckState.Unchecked
        If state.ToUpper = "0" Then Stan = CheckState.Unchecked
        If state.ToUpper = "1" Then Stan = CheckState.Checked
        If state.ToUpper = "-1" Then Stan = CheckState.Checked

        Relay_Set_State(relay, Stan, ScriptInfo)

    End Sub

    ''' <summary>
    ''' Writes seven relays straight to the card with 500 ms between them, about 3.5 s in all; no
    ''' scripts run and nothing is queued. REL1 and the shutter and rotation outputs are not
    ''' touched.
    ''' </summary>
    Public Sub SetAllRelase(ByVal OnOffAllState As CheckState)
        If myDome.card IsNot Nothing Then
            myDome.card.TelescopeOnOff = OnOffAllState
            Pause_Soft(500)
            myDome.card.CCDOnOff = OnOffAllState
            Pause_Soft(500)
            myDome.card.FanOnOff = OnOffAllState
            Pause_Soft(500)
            myDome.card.LightOnOff = OnOffAllState
            Pause_Soft(500)
            myDome.card.REL2_OnOff = OnOffAllState
            Pause_Soft(500)
            myDome.card.REL3_OnOff = OnOffAllState
            Pause_Soft(500)
            myDome.card.REL4_OnOff = OnOffAllState
            Pause_Soft(500)
        End If
    End Sub

    ''' <summary>
    ''' Reads the relay state directly from the card; Unknown_Relay gives Indeterminate.
    ''' </summary>
    Public Function Relay_Get_State(ByVal Relay As Relays) As CheckState
        Dim state As CheckState = CheckState.Indeterminate
        Select Case Relay
            Case Relays.SCOPE
                state = myDome.card.TelescopeOnOff
            Case Relays.CCD
                state = myDome.card.CCDOnOff
            Case Relays.LIGHT
                state = myDome.card.LightOnOff
            Case Relays.FAN
                state = myDome.card.FanOnOff
            Case Relays.REL_1
                state = myDome.card.REL1_OnOff
            Case Relays.REL_2
                state = myDome.card.REL2_OnOff
            Case Relays.REL_3
                state = myDome.card.REL3_OnOff
            Case Relays.REL_4
                state = myDome.card.REL4_OnOff
            Case Relays.REL_SHUTTER_1_OPEN
                state = myDome.card.Out(TOutRole.Shutter_1_Open)
            Case Relays.REL_SHUTTER_1_CLOSE
                state = myDome.card.Out(TOutRole.Shutter_1_Close)
            Case Relays.REL_SHUTTER_2_OPEN
                state = myDome.card.Out(TOutRole.Shutter_2_Open)
            Case Relays.REL_SHUTTER_2_CLOSE
                state = myDome.card.Out(TOutRole.Shutter_2_Close)
            Case Relays.DOME_CW
                state = myDome.card.DomeRotateCW
            Case Relays.DOME_CCW
                state = myDome.card.DomeRotateCCW
        End Select
        Return state
    End Function

    ''' <summary>
    ''' Counts up and wraps to 0 once the value exceeds Modulo, so Modulo 3 cycles through 0, 1, 2,
    ''' 3, 0, which is Modulo + 1 values.
    ''' </summary>
    Public Function incraease_progress_mod(ByVal Progress As Long, ByVal Modulo As Long) As Long

        Progress = Progress + 1
        If Progress > Modulo Then Progress = 0
        incraease_progress_mod = Progress
    End Function


    ''' <summary>
    ''' Joins the server base with the file's name, without its local folder: a base ending in
    ''' "upload" and the file "C:\cam\sky.jpg" give ".../upload/sky.jpg". New Uri throws on text
    ''' that is not an absolute URI.
    ''' </summary>
    Public Function Ftp_Get_Server_Addres(ByVal FtpServerUri As String, ByVal FileNameWithPath As String) As System.Uri

        Dim serverCompleteURI As String = FTP_Add_Slash_On_The_End_Of_Uri(FtpServerUri) & My.Computer.FileSystem.GetName(FileNameWithPath)
        Return New Uri(serverCompleteURI)

    End Function

    ''' <summary>
    ''' Turns backslashes into slashes and adds a trailing slash when one is missing, so "a\b"
    ''' becomes "a/b/"; empty text stays empty.
    ''' </summary>
    Public Function FTP_Add_Slash_On_The_End_Of_Uri(ByVal s As String) As String
        If s = "" Then
            Return ""
        Else
            s = s.Replace("\", "/")
            Dim l = s.Length
            If s.LastIndexOf("/") <> (l - 1) Then
                s = s & "/"
            End If
            Return s
        End If


    End Function


    ''' <summary>
    ''' Inserts "_Temp_" before the last path segment, so ".../upload/sky.jpg" becomes
    ''' ".../upload/_Temp_sky.jpg". Only ftp, http, https and file URIs are handled; other schemes
    ''' and unparsable results give Nothing.
    ''' </summary>
    Public Function FTP_Get_Temp_Uri(ByVal Uri As System.Uri) As System.Uri
        Dim UriX As System.Uri = Nothing
        If (Uri.Scheme = System.Uri.UriSchemeFtp) Or (Uri.Scheme = System.Uri.UriSchemeHttp) Or (Uri.Scheme = System.Uri.UriSchemeHttps) Or (Uri.Scheme = System.Uri.UriSchemeFile) Then
            Try
                Dim s As String = Uri.ToString()
                s = s.Replace("\", "/")
                Dim l = s.LastIndexOf("/") + 1
                s = s.Insert(l, "_Temp_")
                UriX = New Uri(s)
                Return UriX
            Catch ex As Exception
                Return Nothing

            End Try

        End If
        Return UriX
    End Function

    ''' <summary>
    ''' Saves the image as JPEG, replacing any existing file. A Nothing image or an empty name does
    ''' nothing, and save errors are swallowed.
    ''' </summary>
    Public Sub FTP_Write_Img_To_Local_File(ByVal Filename As String, ByVal image As Drawing.Image)
        If image Is Nothing Or Filename = "" Then Exit Sub

        Try
            If My.Computer.FileSystem.FileExists(Filename) Then My.Computer.FileSystem.DeleteFile(Filename)
            image.Save(Filename, System.Drawing.Imaging.ImageFormat.Jpeg)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Uploads to a temporary name, deletes the target and renames the temporary file to the target
    ''' name. Each of these steps swallows its own error, and True is still returned. False comes
    ''' only from a missing local file, a failure outside those steps such as Connect, or an
    ''' unhandled scheme. http and https URIs are also sent over FTP to the URI's host.
    ''' </summary>
    Public Function Ftp_Write_File_OnServer(ByVal serverUri As System.Uri, ByVal username As String, ByVal password As String, ByVal FileName As String, ByVal FTPTransferType As FTPTransferType) As Boolean
        Try
            If Not My.Computer.FileSystem.FileExists(FileName) Then Return False
        Catch ex As Exception
        End Try

        If serverUri.Scheme = System.Uri.UriSchemeFtp Or serverUri.Scheme = System.Uri.UriSchemeHttp Or serverUri.Scheme = System.Uri.UriSchemeHttps Then
            Try
                Dim UriTemp As Uri = FTP_Get_Temp_Uri(serverUri)
                Dim ftpFTP As New FTPConnection()
                ftpFTP.ServerAddress = serverUri.DnsSafeHost
                ftpFTP.UserName = username
                ftpFTP.Password = password
                ftpFTP.TransferType = FTPTransferType
                ftpFTP.Connect()
                Try
                    ftpFTP.DeleteFile(UriTemp.LocalPath)
                Catch ex As Exception

                End Try
                Try
                    ftpFTP.UploadFile(FileName, UriTemp.LocalPath)
                Catch ex As Exception

                End Try
                Try
                    ftpFTP.DeleteFile(serverUri.LocalPath)
                Catch ex As Exception

                End Try
                Try
                    ftpFTP.RenameFile(UriTemp.LocalPath, serverUri.LocalPath)
                Catch ex As Exception

                End Try
                ftpFTP.Close()
                Return True
            Catch ex As Exception

                Return False
            End Try
        Else

            ' For file URIs the same copy, delete and rename sequence runs on the local file
            ' system; RenameFile takes only the new file name.
            If serverUri.Scheme = System.Uri.UriSchemeFile Then
                Try
                    Dim UriTemp As Uri = FTP_Get_Temp_Uri(serverUri)
                    Try
                        My.Computer.FileSystem.DeleteFile(UriTemp.LocalPath)
                    Catch ex As Exception
                    End Try
                    Try
                        My.Computer.FileSystem.CopyFile(FileName, UriTemp.LocalPath)
                    Catch ex As Exception
                    End Try
                    Try
                        My.Computer.FileSystem.DeleteFile(serverUri.LocalPath)
                    Catch ex As Exception
                    End Try
                    Try
                        My.Computer.FileSystem.RenameFile(UriTemp.LocalPath, My.Computer.FileSystem.GetName(serverUri.LocalPath))
                    Catch ex As Exception
                    End Try
                    Return True
                Catch ex As Exception

                    Return False
                End Try
            End If
        End If

    End Function

    ''' <summary>
    ''' Text uploads use ASCII transfer mode and JPEG uploads binary mode.
    ''' </summary>
    Public Function Ftp_Write_Txt_File_OnServer(ByVal serverUri As System.Uri, ByVal username As String, ByVal password As String, ByVal FileName As String) As Boolean
        Return Ftp_Write_File_OnServer(serverUri, username, password, FileName, FTPTransferType.ASCII)
    End Function

    Public Function Ftp_Write_JPG_File_OnServer(ByVal serverUri As System.Uri, ByVal username As String, ByVal password As String, ByVal FileName As String) As Boolean
        Return Ftp_Write_File_OnServer(serverUri, username, password, FileName, FTPTransferType.BINARY)
    End Function


    ''' <summary>
    ''' Fetches a text file and consumes it. Over FTP, it is downloaded to the local file named by
    ''' Def_Ftp_Server_Command_FileName, read as ASCII, then deleted both locally and on the server.
    ''' A file URI is read and deleted. Any error, or any other scheme, returns empty text.
    ''' </summary>
    Public Function Ftp_Get_String_From_File_On_FTP_Server(ByVal serverUri As System.Uri, ByVal username As String, ByVal password As String) As String
        Select Case serverUri.Scheme
            Case System.Uri.UriSchemeFtp, System.Uri.UriSchemeHttp, System.Uri.UriSchemeHttps
                Try
                    Dim ftpFTP As New FTPConnection() With {
                        .ServerAddress = serverUri.DnsSafeHost,
                        .UserName = username,
                        .Password = password,
                        .TransferType = FTPTransferType.ASCII
                    }
                    ftpFTP.Connect()

                    Dim serverCommandFileNameTmp As String = My.Settings.Def_Ftp_Server_Command_FileName
                    If My.Computer.FileSystem.FileExists(serverCommandFileNameTmp) Then My.Computer.FileSystem.DeleteFile(serverCommandFileNameTmp)


                    ftpFTP.DownloadFile(serverCommandFileNameTmp, serverUri.LocalPath)

                    Dim s1 As String = My.Computer.FileSystem.ReadAllText(serverCommandFileNameTmp, System.Text.Encoding.ASCII)
                    If My.Computer.FileSystem.FileExists(serverCommandFileNameTmp) Then My.Computer.FileSystem.DeleteFile(serverCommandFileNameTmp)
                    ftpFTP.DeleteFile(serverUri.LocalPath)
                    ftpFTP.Close()
                    Return s1
                Catch ex As Exception

                    Return ""
                End Try
            Case System.Uri.UriSchemeFile
                Try

                    Dim s1 As String = My.Computer.FileSystem.ReadAllText(serverUri.LocalPath)
                    If My.Computer.FileSystem.FileExists(serverUri.LocalPath) Then My.Computer.FileSystem.DeleteFile(serverUri.LocalPath)
                    Return s1
                Catch ex As Exception
                    Return ""
                End Try
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Deletes a server file over FTP; other schemes and all errors are ignored.
    ''' </summary>
    Public Sub Ftp_Delete_FileFromServer(ByVal serverUri As System.Uri, ByVal username As String, ByVal password As String)

        If serverUri.Scheme = Uri.UriSchemeFtp Then
            Try
                Dim ftpFTP As New FTPConnection() With {
                    .ServerAddress = serverUri.DnsSafeHost,
                    .UserName = username,
                    .Password = password
                }
                ftpFTP.Connect()
                ftpFTP.DeleteFile(serverUri.LocalPath)
                ftpFTP.Close()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Parses "[+|-]HH?MM" into signed decimal hours: "07:45" gives 7.75 and "-01:30" gives -1.5.
    ''' The hours must be the first two characters and the minutes characters 4 and 5, and the
    ''' separator is not checked. Text such as "7:45" fails CDbl and returns 0, as does any other
    ''' failure.
    ''' </summary>
    Public Function Convert_HH_MM_To_Double(ByVal HH_MM As String) As Double
        Try
            Dim sign As Double = 1
            If HH_MM.StartsWith("+") Then
                HH_MM = HH_MM.Substring(1, HH_MM.Length - 1)
                sign = +1
            End If
            If HH_MM.StartsWith("-") Then
                HH_MM = HH_MM.Substring(1, HH_MM.Length - 1)
                sign = -1
            End If
            Dim HH As Double = CDbl(HH_MM.Substring(0, 2))
            Dim MM As Double = CDbl(HH_MM.Substring(3, 2))
            Return sign * (HH + (MM / 60))
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Daily scheduler, run on every call. It works out the start and finish times in decimal hours
    ''' and runs Daily_Start once when the start time passes, otherwise Daily_Finish once after the
    ''' finish time, plus minute scripts named "HH_mm". Each of these is limited to enabled
    ''' weekdays, and its flags are persisted through settings and the driver profile.
    ''' </summary>
    Public Sub Daily_Operation_Processor()
        If My.Settings.Def_Daily_Activate_Daily_Scripts = False Then Exit Sub
        ' Current time as decimal hours through Convert_HH_MM_To_Double, so 21:15 gives 21.25.
        Dim Current_Time_Counter = Convert_HH_MM_To_Double(Format(Now, "HH:mm"))
        Dim Current_Time = Now

        'New Day - Prepare start ad stop time
        If (Old_Day_Number <> Now.DayOfYear) Then
            ' A new day is detected by day of year, and only then are the flags reset. After a
            ' restart on the same day Planet is computed below instead.
            Old_Day_Number = Now.DayOfYear
            ' The new day number is also stored in settings, so it survives a restart.
            My.Settings.Def_Daily_Start_Script_OldDayNumber = Old_Day_Number
            Planet = Get_Planet(My.Settings.Def_Daily_Object_Selector)
            Calculate_Current_Sun_Moon_Position(Planet, Current_Time)
            ' Only the start flag is reset at a new day; the finish flag is cleared when the start
            ' script fires.
            My.Settings.Def_Daily_Start_Script_Was_Rised = False
            My.Settings.Save()
            My.Settings.Reload()
            myDome.Config_Read_Write_to_Registry(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription, myDome.TReadWriteSelector.selSave)
        End If
        If Planet.Name Is Nothing Then Planet = Get_Planet(My.Settings.Def_Daily_Object_Selector) : Calculate_Current_Sun_Moon_Position(Planet, Current_Time)

        Dim Start_Object_Rise_Time As Double = 0
        Dim Finish_Object_Set_Time As Double = 0

        ' Rise and set times come from the cached Planet plus signed HH:MM offsets, so a rise of
        ' 6.5 with "+00:30" gives 7.0. The fixed-time settings are applied afterwards, so when
        ' both modes are on, the fixed time wins.
        If My.Settings.Def_Daily_Start_On_Object_Rise Then Start_Object_Rise_Time = Planet.Rise_Time + Convert_HH_MM_To_Double(My.Settings.Def_Daily_Start_On_Object_Rise_Offset)
        If My.Settings.Def_Daily_Finish_On_Object_Set Then Finish_Object_Set_Time = Planet.Set_Time + Convert_HH_MM_To_Double(My.Settings.Def_Daily_Finish_On_Object_Set_Offset)

        If My.Settings.Def_Daily_Start_On_Time Then Start_Object_Rise_Time = Convert_HH_MM_To_Double(My.Settings.Def_Daily_Start_On_Time_Offset)
        If My.Settings.Def_Daily_Finish_On_Time Then Finish_Object_Set_Time = Convert_HH_MM_To_Double(My.Settings.Def_Daily_Finish_On_Time_Offset)

        ' Start fires when the current time has reached the start time and the start flag is
        ' clear. The flag, together with a cleared finish flag, is saved before the script runs.
        If (((My.Settings.Def_Daily_Start_On_Time) Or (My.Settings.Def_Daily_Start_On_Object_Rise)) And (Current_Time_Counter >= Start_Object_Rise_Time) And (My.Settings.Def_Daily_Start_Script_Was_Rised = False)) Then
            ' A disabled weekday leaves the flag clear, so the start test runs again on every call
            ' that day.
            If (Daily_Start_On_Week_Day() = True) Then

                My.Settings.Def_Daily_Start_Script_Was_Rised = True
                My.Settings.Def_Daily_Finish_Script_Was_Rised = False
                My.Settings.Save()
                My.Settings.Reload()
                myDome.Config_Read_Write_to_Registry(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription, myDome.TReadWriteSelector.selSave)
                ExecuteScript_PreSet("Daily_Start")
                ' Optionally the telescope is connected and unparked, the object's position is
                ' recomputed for now, and a slew to its RA and Dec is queued as a dome action.
                If (My.Settings.Def_Daily_Telescope_Slew_To_Object) Then

                    Global_Telescope_Connect()
                    Global_Telescope_Park_Off()
                    Planet = Get_Planet(My.Settings.Def_Daily_Object_Selector)
                    Calculate_Current_Sun_Moon_Position(Planet, Current_Time)
                    DomeAction_List_Add_Command(TAction.Info_Scope_GoToRaDec, Planet.Ra, Planet.Dec)
                End If
            End If
        Else
            ' Finish is tested only on calls where the start test failed, and fires once while its
            ' flag is clear.
            If ((My.Settings.Def_Daily_Finish_On_Time) Or (My.Settings.Def_Daily_Finish_On_Object_Set)) And ((Current_Time_Counter >= Finish_Object_Set_Time) And (My.Settings.Def_Daily_Finish_Script_Was_Rised = False)) Then
                If (Daily_Start_On_Week_Day() = True) Then
                    My.Settings.Def_Daily_Finish_Script_Was_Rised = True

                    My.Settings.Save()
                    My.Settings.Reload()

                    myDome.Config_Read_Write_to_Registry(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription, myDome.TReadWriteSelector.selSave)

                    ExecuteScript_PreSet("Daily_Finish")
                End If
            End If
            ' Minute scripts, traced with calls every few seconds. At 21:05 the flag is clear and
            ' the name differs from the last one, so "21_05" runs and is remembered. At 21:06 the
            ' first call finds the flag set and only clears it below; the next call in that minute
            ' runs "21_06".
            Dim Current_Time_FileName As String = Format(Now, "HH_mm")
            If ((Daily_Start_On_Week_Day() = True) And (My.Settings.Def_Daily_HH_MM_Script_Was_Rised = False)) And (Current_Time_FileName_Script_Old <> Current_Time_FileName) Then
                My.Settings.Def_Daily_HH_MM_Script_Was_Rised = True
                Current_Time_FileName_Script_Old = Current_Time_FileName

                My.Settings.Save()
                My.Settings.Reload()
                ExecuteScript_PreSet(Current_Time_FileName)


            End If
            ' Clears the flag once the minute name differs from that of the last script run, so
            ' the next call becomes eligible.
            If ((Daily_Start_On_Week_Day() = True) And (Current_Time_FileName_Script_Old <> Current_Time_FileName)) Then
                My.Settings.Def_Daily_HH_MM_Script_Was_Rised = False
                My.Settings.Save()
                My.Settings.Reload()

            End If


        End If

    End Sub


    ''' <summary>
    ''' True when today's weekday is enabled in the settings; every daily step is gated by it.
    ''' </summary>
    Public Function Daily_Start_On_Week_Day() As Boolean
        Dim Retrun_Val As Boolean = False
        Select Case Now.DayOfWeek
            Case DayOfWeek.Monday
                Retrun_Val = My.Settings.Def_Daily_Day_Monday
            Case DayOfWeek.Tuesday
                Retrun_Val = My.Settings.Def_Daily_Day_Tuesday
            Case DayOfWeek.Wednesday
                Retrun_Val = My.Settings.Def_Daily_Day_Wednesday
            Case DayOfWeek.Thursday
                Retrun_Val = My.Settings.Def_Daily_Day_Thursday
            Case DayOfWeek.Friday
                Retrun_Val = My.Settings.Def_Daily_Day_Friday
            Case DayOfWeek.Saturday
                Retrun_Val = My.Settings.Def_Daily_Day_Saturday
            Case DayOfWeek.Sunday
                Retrun_Val = My.Settings.Def_Daily_Day_Sunday
        End Select
        Return Retrun_Val
    End Function

    ''' <summary>
    ''' Daily_Operation_Processor compares Rise_Time and Set_Time with the time of day in decimal
    ''' hours. A Name left as Nothing marks a struct that has not been computed yet.
    ''' </summary>
    Structure Planet_Struct
        Dim Name As String
        Dim Number As Body
        Dim Type As ObjectType
        Dim EventType As EventType
        Dim Alt As Double
        Dim Az As Double
        Dim Ra As Double
        Dim Dec As Double
        Dim Rise_Time As Double
        Dim Set_Time As Double
    End Structure

    ''' <summary>
    ''' Maps "SUN" or "MOON", in any case, to the body and event type; any other name gives the Sun.
    ''' </summary>
    Public Function Get_Planet(ByVal Name As String) As Planet_Struct
        Dim RetSunMoon As New Planet_Struct
        Select Case Name.ToUpper()
            Case "SUN"
                RetSunMoon.Name = "Sun"
                RetSunMoon.Number = Body.Sun
                RetSunMoon.Type = ObjectType.MajorPlanetSunOrMoon
                RetSunMoon.EventType = ASCOM.Astrometry.EventType.SunRiseSunset
            Case "MOON"
                RetSunMoon.Name = "Moon"
                RetSunMoon.Number = Body.Moon
                RetSunMoon.Type = ObjectType.MajorPlanetSunOrMoon
                RetSunMoon.EventType = ASCOM.Astrometry.EventType.MoonRiseMoonSet
            Case Else
                RetSunMoon.Name = "Sun"
                RetSunMoon.Number = Body.Sun
                RetSunMoon.Type = ObjectType.MajorPlanetSunOrMoon
                RetSunMoon.EventType = ASCOM.Astrometry.EventType.SunRiseSunset
        End Select
        Return RetSunMoon
    End Function


    ''' <summary>
    ''' Fills SunOrMoon, passed ByRef, with its topocentric position for Current_Date at the site
    ''' from settings, using a fixed pressure of 1000, a temperature of 20 and refraction on. It
    ''' also adds today's rise and set times from AstroUtils.EventTimes.
    ''' </summary>
    Public Sub Calculate_Current_Sun_Moon_Position(ByRef SunOrMoon As Planet_Struct, ByVal Current_Date As Date)

        Dim Planet As New NOVASCOM.Planet()
        Dim Site As New NOVASCOM.Site()
        Dim Postion As New NOVASCOM.PositionVector()
        Dim Latitude As Double = Class_Telescope.Get_Site_Latitude_From_Settings()
        Dim Longitude As Double = Class_Telescope.Get_Site_Longitude_From_Settings()
        Dim Elevation As Double = Class_Telescope.Get_Site_Elevation_From_Settings()
        Planet.Name = SunOrMoon.Name
        Planet.Number = SunOrMoon.Number
        Planet.Type = SunOrMoon.Type
        Site.Height = Elevation
        Site.Latitude = Latitude
        Site.Longitude = Longitude
        Site.Pressure = 1000
        Site.Temperature = 20

        Dim JD As Double = Astro32.ASCOMUtilitiesUtil.DateLocalToJulian(Current_Date)
        Postion = Planet.GetLocalPosition(JD, Site)
        Postion = Planet.GetTopocentricPosition(JD, Site, True)
        SunOrMoon.Alt = Postion.Elevation
        SunOrMoon.Az = Postion.Azimuth
        SunOrMoon.Ra = Postion.RightAscension
        SunOrMoon.Dec = Postion.Declination

        Dim AstroUtils As New AstroUtils.AstroUtils

        Dim riseTimes As New ArrayList()
        ' EventTimes receives the time-zone offset with its sign reversed.
        Dim timeZoneHours As Double = Astro32.ASCOMUtilitiesUtil.TimeZoneOffset
        Dim localNOVAStimezoneOffset = (-1) * timeZoneHours


        ' Rise and set use the current date from Now, not Current_Date.
        Dim day As Integer = Now.Day
        Dim month As Integer = Now.Month
        Dim year As Integer = Now.Year

        riseTimes = AstroUtils.EventTimes(SunOrMoon.EventType, day, month, year, Latitude, Longitude, localNOVAStimezoneOffset)

        ' Items 3 and 4 of the returned list are taken as rise and set. If the list is shorter,
        ' the error is swallowed and the struct keeps its earlier times.
        Try
            SunOrMoon.Rise_Time = riseTimes(3)
            SunOrMoon.Set_Time = riseTimes(4)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes the heating preset for the 2.0 card into My.Settings in memory; nothing here calls
    ''' My.Settings.Save.
    ''' </summary>
    Public Sub a_Heat_Card_2_0_Preset()
        'Def_Temp_In_ActiveRelay1 = none
        'Def_Temp_In_ActiveRelay2 = none
        'Def_Temp_Out_ActiveRelay1 = Rel_Shutter_2_Close
        'Def_Temp_Out_ActiveRelay2 = Rel2
        'Def_Temp_In_Active_If_Biger_Lower = none
        'Def_Temp_Out_Active_If_Biger_Lower = Lower
        'Def_Temp_In_Treshold = 0.000000
        'Def_Temp_Out_Treshold = 20.000000
        'Def_Temp_In_Hist = 1.000000
        'Def_Temp_Out_Hist = 1.000000
        'Def_Relays_Name_10 = Heat DM
        'Def_Relays_Name_14 = Heat SM
        My.Settings.Def_Temp_In_ActiveRelay1 = "none"
        My.Settings.Def_Temp_In_ActiveRelay2 = "none"
        My.Settings.Def_Temp_Out_ActiveRelay1 = "Rel_Shutter_2_Close"
        My.Settings.Def_Temp_Out_ActiveRelay2 = "Rel2"
        My.Settings.Def_Temp_In_Active_If_Biger_Lower = "none"
        My.Settings.Def_Temp_Out_Active_If_Biger_Lower = "Lower"
        My.Settings.Def_Temp_In_Treshold = CDbl("0")
        My.Settings.Def_Temp_Out_Treshold = CDbl("20")
        My.Settings.Def_Temp_In_Hist = CDbl("1")
        My.Settings.Def_Temp_Out_Hist = CDbl("1")
        My.Settings.Def_Relays_Name_10 = "Heat DM"
        My.Settings.Def_Relays_Name_14 = "Heat SM"
    End Sub

    ''' <summary>
    ''' Like the 2.0 preset, but it also sets an inside-temperature relay with "Lower" and a
    ''' threshold of 20, and names relay 13. Settings are not saved here.
    ''' </summary>
    Public Sub a_Heat_Card_2_1_Preset()
        'Def_Temp_In_ActiveRelay1 = Rel_Shutter_2_Open
        'Def_Temp_In_ActiveRelay2 = none
        'Def_Temp_Out_ActiveRelay1 = Rel_Shutter_2_Close
        'Def_Temp_Out_ActiveRelay2 = Rel2
        'Def_Temp_In_Active_If_Biger_Lower = Lower
        'Def_Temp_Out_Active_If_Biger_Lower = Lower
        'Def_Temp_In_Treshold = 20.000000
        'Def_Temp_Out_Treshold = 20.000000
        'Def_Temp_In_Hist = 1.000000
        'Def_Temp_Out_Hist = 1.000000
        'Def_Relays_Name_10 = Heat DM
        'Def_Relays_Name_14 = Heat SM
        'Def_Relays_Name_13 = Heat SB

        My.Settings.Def_Temp_In_ActiveRelay1 = "Rel_Shutter_2_Open"
        My.Settings.Def_Temp_In_ActiveRelay2 = "none"
        My.Settings.Def_Temp_Out_ActiveRelay1 = "Rel_Shutter_2_Close"
        My.Settings.Def_Temp_Out_ActiveRelay2 = "Rel2"
        My.Settings.Def_Temp_In_Active_If_Biger_Lower = "Lower"
        My.Settings.Def_Temp_Out_Active_If_Biger_Lower = "Lower"
        My.Settings.Def_Temp_In_Treshold = CDbl("20")
        My.Settings.Def_Temp_Out_Treshold = CDbl("20")
        My.Settings.Def_Temp_In_Hist = CDbl("1")
        My.Settings.Def_Temp_Out_Hist = CDbl("1")

        My.Settings.Def_Relays_Name_10 = "Heat DM"
        My.Settings.Def_Relays_Name_14 = "Heat SM"
        My.Settings.Def_Relays_Name_13 = "Heat SB"


    End Sub
    ''' <summary>
    ''' Sets every heating relay and condition to "none" or "None" and gives relays 10, 13 and 14
    ''' their plain names; settings are not saved here.
    ''' </summary>
    Public Sub a_Heat_Disable()
        'Def_Temp_In_ActiveRelay1 = None
        'Def_Temp_In_ActiveRelay2 = None
        'Def_Temp_Out_ActiveRelay1 = None
        'Def_Temp_Out_ActiveRelay2 = None
        'Def_Temp_In_Active_If_Biger_Lower = None
        'Def_Temp_Out_Active_If_Biger_Lower = None
        'Def_Temp_In_Treshold = 0.000000
        'Def_Temp_Out_Treshold = 0.000000
        'Def_Temp_In_Hist = 1.000000
        'Def_Temp_Out_Hist = 1.000000
        'Def_Temp_Hum_Active_If_Biger_Lower = None
        'Def_Temp_Weather_In_Active_If_Biger_Lower = None
        'Def_Temp_Weather_Out_Active_If_Biger_Lower = None
        'Def_Temp_CloudSensor_Active_If_Biger_Lower = None
        'Def_Relays_Name_10 = REL2
        'Def_Relays_Name_14 = Shutter 2 Close
        'Def_Relays_Name_13 = Shutter 2 Open
        My.Settings.Def_Temp_In_ActiveRelay1 = "none"
        My.Settings.Def_Temp_In_ActiveRelay2 = "none"
        My.Settings.Def_Temp_Out_ActiveRelay1 = "none"
        My.Settings.Def_Temp_Out_ActiveRelay2 = "none"
        My.Settings.Def_Temp_In_Active_If_Biger_Lower = "None"
        My.Settings.Def_Temp_Out_Active_If_Biger_Lower = "None"
        My.Settings.Def_Temp_In_Treshold = CDbl("0")
        My.Settings.Def_Temp_Out_Treshold = CDbl("0")
        My.Settings.Def_Temp_In_Hist = CDbl("1")
        My.Settings.Def_Temp_Out_Hist = CDbl("1")

        My.Settings.Def_Temp_Hum_Active_If_Biger_Lower = "None"
        My.Settings.Def_Temp_Weather_In_Active_If_Biger_Lower = "None"
        My.Settings.Def_Temp_Weather_Out_Active_If_Biger_Lower = "None"
        My.Settings.Def_Temp_CloudSensor_Active_If_Biger_Lower = "None"

        My.Settings.Def_Relays_Name_10 = "REL2"
        My.Settings.Def_Relays_Name_14 = "Shutter 2 Close"
        My.Settings.Def_Relays_Name_13 = "Shutter 2 Open"
    End Sub

#Region "Shutters Event Errors - Close Shutter Auto"

    ''' <summary>
    ''' Runs one automatic shutter-close check. When a sampled check is enabled and its Check_Timer
    ''' period has passed, a bad reading is shown on the main form and counted. Once the count
    ''' passes its CMax, DriverError is set to the check's error and logged. With period 10 and CMax
    ''' 3, bad readings at 0, 10, 20 and 30 s count 1 to 4 and trip on the fourth; a single good
    ''' reading resets the count.
    ''' </summary>
    Public Sub Card_Inputs_Shutter_Close_selector(ByVal selector As CardIo.TAction)
        Dim MaxCounter_Value As Integer
        Dim error_selector As CardIo.TAction = selector
        Dim d_error As CardIo.TAction = selector
        Dim Period_Value As Integer
        Dim d_error_num As myDome.st_Errors
        Dim Card_Input_Enable As Boolean
        Dim Card_State As Boolean
        Select Case d_error
            Case TAction.Info_Close_Shutter_On_Cloud_Sensor
                d_error_num = myDome.st_Errors.Shutters_Close_On_Cloud_Sensor
                MaxCounter_Value = My.Settings.Def_CloseShutter_Automatically_Card_Cloud_Sensor_CMax
                Period_Value = My.Settings.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Period
                Card_Input_Enable = My.Settings.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable
                If (Card_Input_Enable = True) Then
                    If (Check_Timer(Timer_Cloud_Sensor, Period_Value) = True) Then
                        Card_State = CBool(myDome.card.Input_CloudSensor_Get)
                        If Card_State = True Then myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = myDome.DriverError.Error2Txt(d_error_num) & " | Period: " & Period_Value & " | Counter: " & Shutters_Event_Errors_Close_Shutter_Counter_Selector(d_error_num)
                        If (Card_Inputs_Bad_State_Counter(Card_Input_Enable, Card_State, MaxCounter_Value, Counter_Cloud_Sensor) = True) Then

                            myDome.DriverError.ErrorNum = d_error_num
                            myDome.log.AddToLog(error_selector, myDome.DomeAzCounter, myDome.DriverError.Error2Txt(d_error_num))
                        End If
                    End If
                End If
            Case CardIo.TAction.Info_Close_Shutter_On_Rain_Sensor
                d_error_num = myDome.st_Errors.Shutters_Close_On_Rain_Sensor
                MaxCounter_Value = My.Settings.Def_CloseShutter_Automatically_Card_Rain_Sensor_CMax
                Period_Value = My.Settings.Def_CloseShutter_Automatically_Card_Rain_Sensor_Period
                Card_Input_Enable = My.Settings.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable
                If (Card_Input_Enable = True) Then
                    If (Check_Timer(Timer_Rain_Sensor, Period_Value) = True) Then
                        Card_State = CBool(myDome.card.Input_RainSensor_Get)
                        If Card_State = True Then myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = myDome.DriverError.Error2Txt(d_error_num) & " | Period: " & Period_Value & " | Counter: " & Shutters_Event_Errors_Close_Shutter_Counter_Selector(d_error_num)
                        If (Card_Inputs_Bad_State_Counter(Card_Input_Enable, Card_State, MaxCounter_Value, Counter_Rain_Sensor) = True) Then

                            myDome.DriverError.ErrorNum = d_error_num
                            myDome.log.AddToLog(error_selector, myDome.DomeAzCounter, myDome.DriverError.Error2Txt(d_error_num))
                        End If
                    End If
                End If
            Case CardIo.TAction.Info_Close_Shutter_On_Free_Input
                d_error_num = myDome.st_Errors.Shutters_Close_On_Free_Input
                MaxCounter_Value = My.Settings.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_CMax
                Period_Value = My.Settings.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Period
                Card_Input_Enable = My.Settings.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable
                If (Card_Input_Enable = True) Then
                    If (Check_Timer(Timer_Free_Input, Period_Value) = True) Then
                        Card_State = CBool(myDome.card.Input_FreeInputSensor_Get)
                        If Card_State = True Then myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = myDome.DriverError.Error2Txt(d_error_num) & " | Period: " & Period_Value & " | Counter: " & Shutters_Event_Errors_Close_Shutter_Counter_Selector(d_error_num)
                        If (Card_Inputs_Bad_State_Counter(Card_Input_Enable, Card_State, MaxCounter_Value, Counter_Free_Input) = True) Then

                            myDome.DriverError.ErrorNum = d_error_num
                            myDome.log.AddToLog(error_selector, myDome.DomeAzCounter, myDome.DriverError.Error2Txt(d_error_num))
                        End If
                    End If
                End If
            Case CardIo.TAction.Info_Close_Shutter_On_No_Power
                d_error_num = myDome.st_Errors.Shutters_Close_On_No_Power
                MaxCounter_Value = My.Settings.Def_CloseShutter_Automatically_Card_NoPower_Sensor_CMax
                Period_Value = My.Settings.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Period
                Card_Input_Enable = My.Settings.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable
                If (Card_Input_Enable = True) Then
                    If (Check_Timer(Timer_No_Power, Period_Value) = True) Then
                        Card_State = CBool(myDome.card.Input_PowerFailure_Get)
                        If Card_State = True Then myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = myDome.DriverError.Error2Txt(d_error_num) & " | Period: " & Period_Value & " | Counter: " & Shutters_Event_Errors_Close_Shutter_Counter_Selector(d_error_num)
                        If (Card_Inputs_Bad_State_Counter(Card_Input_Enable, Card_State, MaxCounter_Value, Counter_No_Power) = True) Then

                            myDome.DriverError.ErrorNum = d_error_num
                            myDome.log.AddToLog(error_selector, myDome.DomeAzCounter, myDome.DriverError.Error2Txt(d_error_num))
                        End If
                    End If
                End If
            Case CardIo.TAction.Info_Close_Shutter_On_Low_Dome_Battery
                d_error_num = myDome.st_Errors.Shutters_Close_On_Low_Dome_Battery
                MaxCounter_Value = My.Settings.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_CMax
                Period_Value = My.Settings.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Period
                Card_Input_Enable = My.Settings.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable
                If (Card_Input_Enable = True) Then
                    ' When enabled, the low-dome-battery check shows its label on every call,
                    ' before the period test.
                    myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = myDome.DriverError.Error2Txt(d_error_num)
                    If (Check_Timer(Timer_Low_Dome_Battery, Period_Value) = True) Then
                        ' A battery voltage below the dome threshold counts as a bad reading; the
                        ' threshold passes through My_CDbl.
                        If (myDome.card.Multimeter_PowerSource12V_Battery_Main_Get < My_CDbl(CStr(My.Settings.Def_Low_Battery_Treshold_Dome))) Then
                            Card_State = True
                        Else
                            Card_State = False
                        End If
                        If Card_State = True Then myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = myDome.DriverError.Error2Txt(d_error_num) & " | Period: " & Period_Value & " | Counter: " & Shutters_Event_Errors_Close_Shutter_Counter_Selector(d_error_num)
                        If (Card_Inputs_Bad_State_Counter(Card_Input_Enable, Card_State, MaxCounter_Value, Counter_Low_Dome_Battery) = True) Then

                            myDome.DriverError.ErrorNum = d_error_num
                            myDome.log.AddToLog(error_selector, myDome.DomeAzCounter, myDome.DriverError.Error2Txt(d_error_num))
                        End If
                    End If
                End If
            Case CardIo.TAction.Info_Close_Shutter_On_Low_Shutter_Battery
                d_error_num = myDome.st_Errors.Shutters_Close_On_Low_Shutter_Battery
                MaxCounter_Value = My.Settings.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_CMax
                Period_Value = My.Settings.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Period
                Card_Input_Enable = My.Settings.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable
                If (Card_Input_Enable = True) Then
                    If (Check_Timer(Timer_Low_Shutter_Battery, Period_Value) = True) Then
                        If (myDome.card.Multimeter_PowerSource12V_Battery_Shutter_Get < My_CDbl(CStr(My.Settings.Def_Low_Battery_Treshold_Shutter))) Then
                            Card_State = True
                        Else
                            Card_State = False
                        End If
                        If Card_State = True Then myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = myDome.DriverError.Error2Txt(d_error_num) & " | Period: " & Period_Value & " | Counter: " & Shutters_Event_Errors_Close_Shutter_Counter_Selector(d_error_num)
                        If (Card_Inputs_Bad_State_Counter(Card_Input_Enable, Card_State, MaxCounter_Value, Counter_Low_Shutter_Battery) = True) Then
                            myDome.DriverError.ErrorNum = d_error_num
                            myDome.log.AddToLog(error_selector, myDome.DomeAzCounter, myDome.DriverError.Error2Txt(d_error_num))
                        End If
                    End If
                End If
            Case CardIo.TAction.Info_Close_Shutter_On_Lost_USB_Connection
                d_error_num = myDome.st_Errors.Shutters_Close_On_Lost_USB_Connection
                MaxCounter_Value = My.Settings.Def_CloseShutter_Automatically_Card_PCLink_Sensor_CMax
                Period_Value = My.Settings.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Period
                Card_Input_Enable = My.Settings.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable
                If (Card_Input_Enable = True) Then
                    If (Check_Timer(Timer_Lost_USB_Connection, Period_Value) = True) Then
                        ' The connection counts as lost when the card is gone, DriverError is
                        ' 3001 (set by DomeCardConnect_Top) or CardError is 2 or 3.
                        Card_State = ((myDome.card.CardExists = False) Or (myDome.DriverError.ErrorNum = 3001) Or (myDome.CardError.ErrorNum = 2) Or (myDome.CardError.ErrorNum = 3))
                        If Card_State = True Then myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = myDome.DriverError.Error2Txt(d_error_num) & " | Period: " & Period_Value & " | Counter: " & Shutters_Event_Errors_Close_Shutter_Counter_Selector(d_error_num)
                        If (Card_Inputs_Bad_State_Counter(Card_Input_Enable, Card_State, MaxCounter_Value, Counter_Lost_USB_Connection) = True) Then

                            myDome.DriverError.ErrorNum = d_error_num
                            myDome.log.AddToLog(error_selector, myDome.DomeAzCounter, myDome.DriverError.Error2Txt(d_error_num))
                        End If
                    End If
                End If
            Case CardIo.TAction.Info_Close_Shutter_On_Bad_Weather
                d_error_num = myDome.st_Errors.Shutters_Close_On_Bad_Weather
                MaxCounter_Value = My.Settings.Def_CloseShutter_Automatically_Bad_Weather_CMax
                Period_Value = My.Settings.Def_CloseShutter_Automatically_Bad_Weather_Period
                Card_Input_Enable = My.Settings.Def_CloseShutter_Automatically_Bad_Weather_Enable
                If (Card_Input_Enable = True) Then
                    If (Check_Timer(Timer_Bad_Weather, Period_Value) = True) Then
                        myDome.m_Weather.GetWeatherCondition = Weather.TWeatherCondition.stBad
                        Card_State = (myDome.m_Weather.GetWeatherCondition = Weather.TWeatherCondition.stBad)
                        If Card_State = True Then myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = myDome.DriverError.Error2Txt(d_error_num) & " | Period: " & Period_Value & " | Counter: " & Shutters_Event_Errors_Close_Shutter_Counter_Selector(d_error_num)
                        If (Card_Inputs_Bad_State_Counter(Card_Input_Enable, Card_State, MaxCounter_Value, Counter_Bad_Weather) = True) Then

                            myDome.DriverError.ErrorNum = d_error_num
                            myDome.log.AddToLog(error_selector, myDome.DomeAzCounter, myDome.DriverError.Error2Txt(d_error_num))
                        End If
                    End If
                End If
            Case CardIo.TAction.Info_Close_Shutter_On_Lost_Internet_Connection
                d_error_num = myDome.st_Errors.Shutters_Close_On_Lost_Internet_Connection
                MaxCounter_Value = My.Settings.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_CMax
                Period_Value = My.Settings.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Period
                Card_Input_Enable = My.Settings.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Enable
                Dim HTTP_time_out As Integer = 0
                If (Card_Input_Enable = True) Then
                    If (Check_Timer(Timer_Lost_Internet_Connection, Period_Value) = True) Then
                        ' The internet check asks the main form whether the configured site
                        ' answers; no answer counts as a bad reading.
                        Card_State = Not (myDome.MiveViaMainForm.IsOneOffHttpConnectionsIsAvailable(My.Settings.Def_CloseShutter_Automatically_On_Lost_Internet_Connection_Site_ToCheck, HTTP_time_out))
                        If Card_State = True Then myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = myDome.DriverError.Error2Txt(d_error_num) & " | Period: " & Period_Value & " | Counter: " & Shutters_Event_Errors_Close_Shutter_Counter_Selector(d_error_num)
                        If (Card_Inputs_Bad_State_Counter(Card_Input_Enable, Card_State, MaxCounter_Value, Counter_Lost_Internet_Connection) = True) Then

                            myDome.DriverError.ErrorNum = d_error_num
                            myDome.log.AddToLog(error_selector, myDome.DomeAzCounter, myDome.DriverError.Error2Txt(d_error_num))
                        End If
                    End If
                End If
            Case CardIo.TAction.Info_Close_Shutter_On_Time
                d_error_num = myDome.st_Errors.Shutters_Close_On_Time
                Card_Input_Enable = My.Settings.Def_CloseShutter_Automatically_On_Time_Enable
                If (Card_Input_Enable = True) Then
                    ' The time check has no counter. The clock is turned into seconds since
                    ' midnight and compared with the configured time, and the error is set on any
                    ' call 0 to 120 s after it, so 22:30 fires for calls from 22:30:00 to about
                    ' 22:32:00.
                    Dim TimeTmp As Date = CDate(My.Settings.Def_CloseShutter_Automatically_On_Time_HH_MM)
                    Dim Time_secValue As Integer = 3600 * TimeTmp.Hour + 60 * TimeTmp.Minute + TimeTmp.Second
                    Dim nowValue As Integer = (3600 * (Now.Hour)) + (60 * (Now.Minute)) + (Now.Second)
                    Dim diff As Integer = nowValue - Time_secValue
                    myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = "Shutter will be closed at: " & TimeTmp
                    Card_State = myDome.InRange(0, 120, CInt(diff))

                    If Card_State = True Then
                        myDome.DriverError.ErrorNum = d_error_num
                        myDome.log.AddToLog(error_selector, myDome.DomeAzCounter, myDome.DriverError.Error2Txt(d_error_num))
                    End If
                End If
            Case CardIo.TAction.Info_Close_Shutter_On_Session_To_Long
                d_error_num = myDome.st_Errors.Shutters_Close_On_Shutter_Open_To_Long
                Card_Input_Enable = My.Settings.Def_CloseShutter_Automatically_Time_In_Hours_Enable
                If (Card_Input_Enable = True) Then
                    ' The maximum session length is read from an HH:MM setting parsed as a time of
                    ' day, so "03:00" means 10800 s. The timer restarts after tripping, so the
                    ' error recurs once per full period while the checks keep running.
                    Dim TimeTmp As Date = CDate(My.Settings.Def_CloseShutter_Automatically_Time_In_Hours_HH)
                    Dim Shutter_Open_sec_Now As Integer = Now.Subtract(Timer_Session_Start).TotalSeconds
                    Dim Shutter_Open_sec_Max As Integer = TimeTmp.Hour * 60 * 60 + TimeTmp.Minute * 60 + TimeTmp.Second
                    Dim text As String = "Open: " & Shutter_Open_sec_Now & "s, will be closed at: " & Shutter_Open_sec_Max & "s"
                    myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = text
                    Console.WriteLine(text)
                    If (Shutter_Open_sec_Now > Shutter_Open_sec_Max) Then
                        myDome.DriverError.ErrorNum = d_error_num
                        myDome.log.AddToLog(error_selector, myDome.DomeAzCounter, myDome.DriverError.Error2Txt(d_error_num))
                        Timer_Session_Start = Now
                    End If
                End If
            Case CardIo.TAction.Info_Close_Shutter_On_CloudSensorLog
                d_error_num = myDome.st_Errors.Shutters_Close_On_CloudSensorLog
                MaxCounter_Value = My.Settings.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_CMax
                Period_Value = My.Settings.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Period
                Card_Input_Enable = My.Settings.Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Enable
                If (Card_Input_Enable = True) Then
                    If (Check_Timer(Timer_Bad_Weather, Period_Value) = True) Then
                        ' The cloud-sensor log counts as bad when its switch status reads
                        ' "Closed".
                        Card_State = (myDome.m_Weather.SwitchStatusTxt = "Closed")
                        If Card_State = True Then myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = myDome.DriverError.Error2Txt(d_error_num) & " | Period: " & Period_Value & " | Counter: " & Shutters_Event_Errors_Close_Shutter_Counter_Selector(d_error_num)
                        If (Card_Inputs_Bad_State_Counter(Card_Input_Enable, Card_State, MaxCounter_Value, Counter_Bad_Weather) = True) Then

                            myDome.DriverError.ErrorNum = d_error_num
                            myDome.log.AddToLog(error_selector, myDome.DomeAzCounter, myDome.DriverError.Error2Txt(d_error_num))
                        End If
                    End If
                End If
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Returns True at most once per interval and moves the ByRef timer to Now when it does; an
    ''' interval of 0 or less gives True on every call.
    ''' </summary>
    Public Function Check_Timer(ByRef Timer As Date, ByVal Time_Interval_In_Seconds As Integer) As Boolean
        Dim d1 = Now()
        Dim Time_Span As TimeSpan = d1.Subtract(Timer)
        If (Time_Span.TotalSeconds >= Time_Interval_In_Seconds) Then
            Timer = Now
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Counts consecutive bad readings in the ByRef counter and returns True on the reading that
    ''' takes it past MaxCounter_Value, resetting it to 0. A good reading also resets it, and a
    ''' disabled input returns False without touching it. A CMax of 0 trips on the first bad
    ''' reading.
    ''' </summary>
    Public Function Card_Inputs_Bad_State_Counter(ByVal UseThisInput As Boolean, ByVal CardInputState As Boolean, ByVal MaxCounter_Value As Integer, ByRef counter As Integer) As Boolean
        If (UseThisInput = True) Then
            If (CardInputState = True) Then
                counter += 1
                If (counter > MaxCounter_Value) Then
                    counter = 0
                    Return True
                Else
                    Return False
                End If
            Else
                counter = 0
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Runs the twelve close checks in a fixed order unless the shutter status reads "Closed". Each
    ''' check that trips overwrites DriverError, so when several trip in one pass, the last in this
    ''' order remains.
    ''' </summary>
    Public Sub Shutters_Event_Errors_Set()
        If (myDome.GetShutterStatusTxt = "Closed") Then Exit Sub
        Card_Inputs_Shutter_Close_selector(TAction.Info_Close_Shutter_On_Cloud_Sensor)
        Card_Inputs_Shutter_Close_selector(TAction.Info_Close_Shutter_On_Rain_Sensor)
        Card_Inputs_Shutter_Close_selector(TAction.Info_Close_Shutter_On_No_Power)
        Card_Inputs_Shutter_Close_selector(TAction.Info_Close_Shutter_On_Free_Input)
        Card_Inputs_Shutter_Close_selector(TAction.Info_Close_Shutter_On_Low_Dome_Battery)
        Card_Inputs_Shutter_Close_selector(TAction.Info_Close_Shutter_On_Low_Shutter_Battery)
        Card_Inputs_Shutter_Close_selector(TAction.Info_Close_Shutter_On_Lost_USB_Connection)
        Card_Inputs_Shutter_Close_selector(TAction.Info_Close_Shutter_On_Bad_Weather)

        Card_Inputs_Shutter_Close_selector(TAction.Info_Close_Shutter_On_Lost_Internet_Connection)
        Card_Inputs_Shutter_Close_selector(TAction.Info_Close_Shutter_On_Time)
        Card_Inputs_Shutter_Close_selector(TAction.Info_Close_Shutter_On_Session_To_Long)
        Card_Inputs_Shutter_Close_selector(TAction.Info_Close_Shutter_On_CloudSensorLog)

    End Sub

    ''' <summary>
    ''' Runs the script for a close reason and phase: the rain-sensor error with "Post" runs
    ''' "Close_Shutter_On_Rain_Sensor_Post". An error without a Case gives a name that starts with
    ''' "_".
    ''' </summary>
    Public Sub Shutters_Event_Errors_Close_Shutter_Script_Selector(ByVal d_error As myDome.st_Errors, ByVal Pre_Post_Selector As String)
        Dim ScriptName As String = ""
        Select Case d_error
            Case myDome.st_Errors.Shutters_Close_On_Bad_Weather
                ScriptName = "Close_Shutter_On_Bad_Weather"
            Case myDome.st_Errors.Shutters_Close_On_CloudSensorLog
                ScriptName = "Close_Shutter_On_Cloud_Sensor_Log_Unsafe"
            Case myDome.st_Errors.Shutters_Close_On_Cloud_Sensor
                ScriptName = "Close_Shutter_On_Cloud_Sensor"
            Case myDome.st_Errors.Shutters_Close_On_Free_Input
                ScriptName = "Close_Shutter_On_Free_Input"
            Case myDome.st_Errors.Shutters_Close_On_Lost_Internet_Connection
                ScriptName = "Close_Shutter_On_Internet_Connection_Lost"
            Case myDome.st_Errors.Shutters_Close_On_Lost_USB_Connection
                ScriptName = "Close_Shutter_On_Lost_USB_Connection"
            Case myDome.st_Errors.Shutters_Close_On_Low_Dome_Battery
                ScriptName = "Close_Shutter_On_Low_Dome_Battery"
            Case myDome.st_Errors.Shutters_Close_On_Low_Shutter_Battery
                ScriptName = "Close_Shutter_On_Low_Shutter_Battery"
            Case myDome.st_Errors.Shutters_Close_On_No_Power
                ScriptName = "Close_Shutter_On_No_Power"
            Case myDome.st_Errors.Shutters_Close_On_Rain_Sensor
                ScriptName = "Close_Shutter_On_Rain_Sensor"
            Case myDome.st_Errors.Shutters_Close_On_Shutter_Open_To_Long
                ScriptName = "Close_Shutter_On_Shutter_Open_Too_Long"
            Case myDome.st_Errors.Shutters_Close_On_Time
                ScriptName = "Close_Shutter_On_Time"
        End Select
        ScriptName = ScriptName & "_" & Pre_Post_Selector
        ExecuteScript_PreSet(ScriptName)
    End Sub

    ''' <summary>
    ''' Returns the counter shown next to a tripped check on the main form; an error without a Case
    ''' gives 0.
    ''' </summary>
    Public Function Shutters_Event_Errors_Close_Shutter_Counter_Selector(ByVal d_error As myDome.st_Errors) As Long
        Shutters_Event_Errors_Close_Shutter_Counter_Selector = 0
        Select Case d_error
            Case myDome.st_Errors.Shutters_Close_On_Bad_Weather
                Shutters_Event_Errors_Close_Shutter_Counter_Selector = Counter_Bad_Weather
            Case myDome.st_Errors.Shutters_Close_On_CloudSensorLog
                Shutters_Event_Errors_Close_Shutter_Counter_Selector = Counter_Cloud_Sensor
            Case myDome.st_Errors.Shutters_Close_On_Cloud_Sensor
                Shutters_Event_Errors_Close_Shutter_Counter_Selector = Counter_Cloud_Sensor
            Case myDome.st_Errors.Shutters_Close_On_Free_Input
                Shutters_Event_Errors_Close_Shutter_Counter_Selector = Counter_Free_Input
            Case myDome.st_Errors.Shutters_Close_On_Lost_Internet_Connection
                Shutters_Event_Errors_Close_Shutter_Counter_Selector = Counter_Lost_Internet_Connection
            Case myDome.st_Errors.Shutters_Close_On_Lost_USB_Connection
                Shutters_Event_Errors_Close_Shutter_Counter_Selector = Counter_Lost_USB_Connection
            Case myDome.st_Errors.Shutters_Close_On_Low_Dome_Battery
                Shutters_Event_Errors_Close_Shutter_Counter_Selector = Counter_Low_Dome_Battery
            Case myDome.st_Errors.Shutters_Close_On_Low_Shutter_Battery
                Shutters_Event_Errors_Close_Shutter_Counter_Selector = Counter_Low_Shutter_Battery
            Case myDome.st_Errors.Shutters_Close_On_No_Power
                Shutters_Event_Errors_Close_Shutter_Counter_Selector = Counter_No_Power
            Case myDome.st_Errors.Shutters_Close_On_Rain_Sensor
                Shutters_Event_Errors_Close_Shutter_Counter_Selector = Counter_Rain_Sensor
            Case myDome.st_Errors.Shutters_Close_On_Shutter_Open_To_Long
                Shutters_Event_Errors_Close_Shutter_Counter_Selector = Counter_Session_To_Long
            Case myDome.st_Errors.Shutters_Close_On_Time
                Shutters_Event_Errors_Close_Shutter_Counter_Selector = Counter_On_Time
        End Select
    End Function


    ''' <summary>
    ''' Acts on any DriverError from 5000 to 5011. The number is kept, the dome queue is emptied,
    ''' the error is cleared and an ASCOM shutter close is queued. After 3 s it waits, with no time
    ''' limit, until DomeAction is DomeDoNothing. It then runs the reason's "_Post" script and
    ''' clears the emergency label.
    ''' </summary>
    Public Sub Shutters_Event_Errors_Close_Shutter()


        If (myDome.DriverError.ErrorNum = 5006) Or (myDome.DriverError.ErrorNum = 5011) Or (myDome.DriverError.ErrorNum = 5000) Or (myDome.DriverError.ErrorNum = 5002) Or (myDome.DriverError.ErrorNum = 5008) Or (myDome.DriverError.ErrorNum = 5007) Or (myDome.DriverError.ErrorNum = 5004) Or (myDome.DriverError.ErrorNum = 5005) Or (myDome.DriverError.ErrorNum = 5003) Or (myDome.DriverError.ErrorNum = 5001) Or (myDome.DriverError.ErrorNum = 5009) Or (myDome.DriverError.ErrorNum = 5010) Then
            Dim ErrorNomber = myDome.DriverError.ErrorNum
            myDome.DomeAction_List.Clear()
            myDome.DriverError.ErrorNum = 0
            myDome.DomeAction_List.Clear()
            DomeAction_List_Add_Command(TAction.Shutter_Ascom_Close, 0, 0)
            Pause_Soft(3000)
            Wait_For_Dome_Action(TAction.DomeDoNothing, TAction.DomeDoNothing)
            Shutters_Event_Errors_Close_Shutter_Script_Selector(ErrorNomber, "Post")
            myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = ""
        End If

    End Sub

#End Region

End Module
