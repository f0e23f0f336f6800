' Drives the main form's lifetime and its sensor history. On load it shows a splash, opens three
' logs and connects the card: on first run it detects the card type and opens Quick_Setup,
' otherwise it connects using the type stored in settings. It then prepares the UI, starts the
' Background_Worker routines and runs the "Driver Start" script. On close it saves the window
' position, counters and profile, runs "Driver End", stops the workers, halts the dome and
' disconnects. Between these, InternalSensors_AddPoints appends readings to the shared
' PointPairList fields that the thermometer lookups and the relay logic then read.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Imports System.IO

Imports ASCOM
Imports ASCOM.Utilities
Imports ASCOM.Interface


Imports System.Text
Imports ZedGraph

Partial Public Class MiveViaMain
    Inherits System.Windows.Forms.Form

    Private Sub MiveVia_Main_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The splash is painted at once so it is visible during the slow startup steps, and it is
        ' closed only as the last step of this handler.
        Dim t As SplashScreen1 = New SplashScreen1
        t.Show()
        t.Refresh()

        HelpProvider1.HelpNamespace = myDome.HelpFileName

        ' This restores the direction counter that SaveDomeCounters writes back on close, so the
        ' value carries over between runs.
        myDome.DomeAzCounter_DomeWay = My.Settings.Def_DomeAzCounter_DomeWay

        myDome.log.CreateLog(My.Settings.Def_Log_FileName)

        myDome.log.CreateLog(My.Settings.Def_Log_FileName_ASCOM)

        ' A third log is opened for card errors, under the file name that CardError supplies, next
        ' to the main log and the ASCOM log.
        Dim CardErrorsFileName As String = myDome.CardError.GetErrorLogFileName()
        myDome.log.CreateLog(CardErrorsFileName)
        myDome.log.AddToLog(TAction.Info_ProgramStart, 0, "--------------")
        myDome.log.AddToLog(TAction.Info_ProgramStart, 0, "-Driver Start-")
        myDome.log.AddToLog(TAction.Info_ProgramStart, 0, "--------------")
        myDome.log.AddToLog(TAction.Info_ProgramStart, myDome.DomeAzCounter, "")
        myDome.log.AddToLog(TAction.Info_CardType, myDome.DomeAzCounter, My.Settings.Def_Card_Name)

        myDome.log.AddToASCOMLog("--------------", "", "")
        myDome.log.AddToASCOMLog("-Driver Start-", "", "")
        myDome.log.AddToASCOMLog("--------------", "", "")

        ' The stored position is applied under this form's id; the closing handler writes
        ' Def_Window_Pos_X and Def_Window_Pos_Y back.
        Form_Location_Point_Set(Me, FormNameId.MiveViaMain)

        ' On first run there is no connect call here: the card type is only detected and
        ' Quick_Setup opens without blocking. Otherwise the card is connected with the stored
        ' type, and the same settings lookup then fills Detected_Card_Type.
        If My.Settings.Def_Driver_First_Run = True Then
            Detected_Card_Type = Card_Type_Detect()
            Dim QS As New Quick_Setup
            QS.Show()
        Else
            DomeCardConnect_Top(True, GetCardTypeFromSettings_Top)
            Detected_Card_Type = GetCardTypeFromSettings_Top()
        End If

        ' The simulator type means no card, so the driver runs the dome simulator.
        If Detected_Card_Type = TCardTypes.stMiveViaUSBCard_Simulator Then
            MyMessageWindow("Driver works in Dome Simulator mode", 5, "Script Message")
        End If


        ' Power is switched on only when a card exists and it is not already on, so an already
        ' powered card is not switched again.
        If MiveViaUSB_cardExists_Top(myDome.card) Then
            If myDome.card.Power_OnOff_Get <> CheckState.Checked Then myDome.card.Power_OnOff_Set(CheckState.Checked)
        End If

        Weather_GetCondition()
        'Read Existing map position points

        If My.Settings.Def_MapPoint_UseMapPoint = True Then
            myDome.Map_Point_LoadPoints()
        End If


        If MiveViaUSB_cardExists_Top(myDome.card) Then
            ' The comparison is strictly greater, so a card whose firmware equals
            ' mNewFirmvareVersion does not get SavePosition enabled.
            If (myDome.card.CardVersionFirmware > myDome.mNewFirmvareVersion) Then
                myDome.card.SavePosition = True
            End If
        End If

        'Add do nothing to trap empty command list
        DomeAction_List_Add_Command(TAction.DomeDoNothing, 0, 0, "")

        ' The window layout and topmost state are applied before the form is first shown at
        ' MyBase.Show below.
        MinMaxInterface()
        SetTopMost()

        InternalSensors_Display()

        ' Without a weather object the progress bar keeps its designer maximum.
        If Not myDome.m_Weather Is Nothing Then
            ProgressBar_GoToBadWeatherCounter.Maximum = myDome.m_Weather.GoToBadWeatherCounter_Max
        End If

        MyBase.Show()
        Pause_Soft(500)


        ' The second-shutter controls are only ever enabled here and nothing disables them, so
        ' with one shutter they keep their designer state.
        If My.Settings.Def_Use_Two_Shutters Then
            Label_Shutter_2_State_Txt.Visible = True
            Label_Shutter_2_Position_In_Degree.Visible = True
            GroupBox_Shutter_2.Enabled = True
            GroupBox_Shutter_2_Sensors.Enabled = True
        End If

        myDome.SetLabelsName()
        Label_Shutter_Emergency_Error.Text = ""
        GoTo_Encoder_Value.Text = My.Settings.Def_GoTo_Encoder_Value

        myDome.card.ScopeSync = CheckState.Unchecked

        myDome.card.PowerOnOff_Read()

        ' The workers start only after the card, weather, map points and labels are set up. The
        ' closing handler stops them in a different order and only when MiveViaMainForm is set.
        Background_Worker_Start_Telescope_State()
        Background_Worker_Start_FTP()
        Background_Worker_Start_Dome_State()
        Background_Worker_Start_Dome_Command()

        CurrentScriptName.Text = ""
        S_Label_FTP_Status.Text = ""

        ' The start script runs after the workers are running and before the firmware and
        ' calibration prompts.
        ExecuteScript_PreSet("Driver Start")


        ' Firmware is checked only on a present, powered card. The message gives the expected Main
        ' and Rotary versions for the card's type but does not stop the load.
        If MiveViaUSB_cardExists_Top(myDome.card) Then
            If myDome.card.PowerOnOff_Read = CheckState.Checked Then
                If Card_Proper_FirmwareVersion_Check() = False Then
                    MsgBox("Please install new Card Firmware " & vbCrLf & "from c:\MiveVia\Card_Firmware directory," & vbCrLf & "MiveVia driver can works only with proper firmware" & vbCrLf & vbCrLf & "Current version for " & myDome.card.CardName & " is " & vbCrLf & "Main: " & Card_Proper_FirmwareVersion_Main_Get(myDome.card.CardType) & vbCrLf & "Rotary: " & Card_Proper_FirmwareVersion_Rotary_Get(myDome.card.CardType))
                End If
            End If
        End If
        ' If the card asks for full calibration and the request is not disabled in settings, OK
        ' resets waitForHomeSensor, queues Dome_Calibrate and sets Mode to match. Cancel skips
        ' calibration entirely.
        If myDome.card.IsFullSystemCalReq = True Then
            If My.Settings.Def_Card_Disable_Calibration_Request = False Then
                If MsgBox("Please calibrate dome position encoder", vbOKCancel, "Calibrate Dome Encoder") = vbOK Then
                    myDome.waitForHomeSensor = 0
                    DomeAction_List_Add_Command(TAction.Dome_Calibrate, 0, 0, "")
                    myDome.Mode = TAction.Dome_Calibrate
                    Pause_Soft(1000)
                End If
            End If
        End If
        ' loaded becomes True only once every startup step above has finished.
        loaded = True

        t.Close()

    End Sub

    Private Sub MiveVia_Main_Before_Close() Handles Me.FormClosing


        Dim l As Point = New Point
        l = Me.Location

        ' The position is saved only when both coordinates are positive. A window at (-1200, 300),
        ' for example on a monitor left of the primary, or at X = 0 keeps the previously saved
        ' position.
        If l.X > 0 And l.Y > 0 Then
            My.Settings.Def_Window_Pos_X = l.X
            My.Settings.Def_Window_Pos_Y = l.Y
            My.Settings.Save()
        End If

        ' Counters go to My.Settings first, then the profile is written to the registry with
        ' selSave, and only then does the end script run.
        SaveDomeCounters()
        myDome.Config_Read_Write_to_Registry(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription, myDome.TReadWriteSelector.selSave)

        ExecuteScript_PreSet("Driver End")

        If Not myDome.MiveViaMainForm Is Nothing Then
            Background_Worker_Stop_Telescope_State()
            Background_Worker_Stop_Ftp()
            Background_Worker_Stop_Dome_Command()
            Background_Worker_Stop_Dome_State()
        End If

    End Sub

    ''' <summary>
    ''' The closed handler queues DoNothing, and for a present card clears ScopeSync, WindSync and
    ''' TrackSky, stops the dome, queues DoNothing again and writes the thermostat settings to the
    ''' card. The disconnect call runs whether or not a card exists.
    ''' </summary>
    Private Sub MiveVia_Main_Closed() Handles Me.FormClosed
        DomeAction_List_Add_Command(TAction.DomeDoNothing, 0, 0, "")
        If MiveViaUSB_cardExists_Top(myDome.card) Then
            myDome.card.ScopeSync = CheckState.Unchecked
            myDome.card.WindSync = CheckState.Unchecked
            myDome.card.TrackSky = CheckState.Unchecked
            MyDome_Stop_Top()
            DomeAction_List_Add_Command(TAction.DomeDoNothing, 0, 0, "")
            myDome.card.Thermostats_Set_Settings_In_Card()
        End If
        DomeCardDisconnect_Top(False)
        ' Any exception from releasing map points is swallowed; for example, a Points that is
        ' already Nothing raises one on the call, which is caught here.
        Try
            myDome.Points.MapPointsRelaseMemory()
            myDome.Points = Nothing
        Catch ex As Exception
        End Try
        myDome.log.AddToLog(TAction.Info_ProgramEnd, myDome.DomeAzCounter, "------------")
        myDome.log.AddToLog(TAction.Info_ProgramEnd, myDome.DomeAzCounter, "-Driver End-")
        myDome.log.AddToLog(TAction.Info_ProgramEnd, myDome.DomeAzCounter, "------------")
        myDome.log.AddToASCOMLog("------------", "Close Main Screen", "")
        myDome.log.AddToASCOMLog("-Driver End-", "Close Main Screen", "")
        myDome.log.AddToASCOMLog("------------", "Close Main Screen", "")
    End Sub

    ''' <summary>
    ''' Holds the card type chosen at load, either detected on first run or read from settings.
    ''' </summary>
    Public Property Detected_Card_Type As TCardTypes
        Get
            Return m_Detected_Card_Type
        End Get
        Set(value As TCardTypes)
            m_Detected_Card_Type = value
        End Set
    End Property

    ''' <summary>
    ''' Counters are persisted only while CardError.ErrorNum is 0, so values read during a card
    ''' error are not saved. Save is the last call, so an exception partway through stops it from
    ''' being reached, and the exception is ignored.
    ''' </summary>
    Public Sub SaveDomeCounters()
        Try
            If myDome.CardError.ErrorNum = 0 Then
                My.Settings.Def_Dome_Counter_Rotate = myDome.DomeRotateCounter
                My.Settings.Def_Dome_Counter_Az = myDome.DomeAzCounter
                My.Settings.Def_DomeAzCounter_DomeWay = myDome.DomeAzCounter_DomeWay

                My.Settings.Def_Shutter_1_Counter = myDome.card.Shutter_1_Counter_Get
                My.Settings.Def_Shutter_2_Counter = myDome.card.Shutter_2_Counter_Get

                My.Settings.Def_Shutter_1_Counter_MaxValue = myDome.card.Shutter_1_Counter_MaxValue
                My.Settings.Def_Shutter_2_Counter_MaxValue = myDome.card.Shutter_2_Counter_MaxValue

                My.Settings.Save()
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' An empty list yields 0.0, so lookups and the delta temperature read 0 before the first
    ''' sample, which cannot be told apart from a real 0.
    ''' </summary>
    Public Function GetLastPoint_Y(ByVal list As PointPairList) As Double
        Dim LastPointY As Double
        LastPointY = 0.0
        If list.Count > 0 Then
            LastPointY = list(list.Count - 1).Y
        End If
        Return LastPointY
    End Function

    ''' <summary>
    ''' Only the newest point is checked, and it is removed on an exact match with any listed value,
    ''' including the 85 and 3276.7 entries shifted by each of the three offsets. With
    ''' Def_Temp_Offset_In = 2, a last reading of 87 is dropped from whichever of the five lists is
    ''' passed in, humidity included.
    ''' </summary>
    Private Sub RemoveBadValues(ByRef List As PointPairList)
        If List.Count > 0 Then
            Dim LastPointY As Double = List(List.Count - 1).Y
            Dim InvalidValues() As Double = New Double() {327.67, 85 + My.Settings.Def_Temp_Offset_In, 85 + My.Settings.Def_Temp_Offset_Out, 85 + My.Settings.Def_Temp_Offset_Humidity, 3276.7 + My.Settings.Def_Temp_Offset_In, 3276.7 + My.Settings.Def_Temp_Offset_Out, 3276.7 + My.Settings.Def_Temp_Offset_Humidity}
            For Each tmpVal As Double In InvalidValues
                If LastPointY = tmpVal Then
                    List.RemoveAt(List.Count - 1)
                    Exit For
                End If
            Next tmpVal
        End If
    End Sub

    ''' <summary>
    ''' At most one point is removed per call. Each list gains one point per sample, so a single
    ''' call keeps it at Def_Max_Graph_List_Count; List_DeltaT gains two per sample and is therefore
    ''' cut twice.
    ''' </summary>
    Private Sub ListCut(ByRef List As PointPairList)
        If List.Count > My.Settings.Def_Max_Graph_List_Count Then
            List.RemoveAt(0)
        End If
    End Sub

    ''' <summary>
    ''' Each call stamps every new point with the same OLE Automation date as X. Card readings are
    ''' rounded to 2 decimals, while the rain, wind and cloud statuses are rounded to whole numbers.
    ''' When the weather object is Nothing, the weather lists get no point for that call.
    ''' </summary>
    Private Sub InternalSensors_AddPoints()

        If Not myDome.card Is Nothing Then
            Dim TimeNow As Double = Now.ToOADate
            If Not myDome.card Is Nothing Then List_PowerFailure.Add(TimeNow, Math.Round(myDome.card.Input_PowerFailure_Get, 2))
            If Not myDome.card Is Nothing Then List_ShutterLinkStrength.Add(TimeNow, Math.Round(myDome.card.Multimeter_LinkStrength_Get, 2))

            If Not myDome.card Is Nothing Then List_CardBatteryPower.Add(TimeNow, Math.Round(myDome.card.Multimeter_PowerSource12V_Battery_Main_Get, 2))
            If Not myDome.card Is Nothing Then List_CardInternalPower.Add(TimeNow, Math.Round(myDome.card.Multimeter_PowerSource12V_Internal_Main_Get, 2))

            If Not myDome.card Is Nothing Then List_ShutterBatteryPower.Add(TimeNow, Math.Round(myDome.card.Multimeter_PowerSource12V_Battery_Shutter_Get, 2))
            If Not myDome.card Is Nothing Then List_ShutterInternalPower.Add(TimeNow, Math.Round(myDome.card.Multimeter_PowerSource12V_Internal_Shutter_Get, 2))

            If Not myDome.card Is Nothing Then List_TemperatureInDome.Add(TimeNow, Math.Round(myDome.card.Multimeter_Temperature_In_Get, 2))
            If Not myDome.card Is Nothing Then List_TemperatureOutSideDome.Add(TimeNow, Math.Round(myDome.card.Multimeter_Temperature_Out_Get, 2))
            If Not myDome.card Is Nothing Then List_Preassure.Add(TimeNow, Math.Round(myDome.card.Multimeter_Preassure_Get, 2))
            If Not myDome.card Is Nothing Then List_Humidity.Add(TimeNow, Math.Round(myDome.card.Multimeter_Humidity_Get, 2))
            If Not myDome.card Is Nothing Then List_TemperatureHumSensor.Add(TimeNow, Math.Round(myDome.card.Multimeter_Temperature_HumiditySensor_Get, 2))

            If Not myDome.card Is Nothing Then List_ShutterState.Add(TimeNow, Math.Round(myDome.card.Shutter_1_State, 2))
            If Not myDome.card Is Nothing Then List_DomeAzimuth.Add(TimeNow, Math.Round(myDome.DomeAz, 2))

            If Not myDome.m_Weather Is Nothing Then
                List_Cloud_Sensor_Day_Night.Add(TimeNow, myDome.m_Weather.DayNight_SensorStatus)
                List_Cloud_Sensor_Rain.Add(TimeNow, Math.Round(myDome.m_Weather.RainSensorStatus, 0))
                List_Cloud_Sensor_Wind.Add(TimeNow, Math.Round(myDome.m_Weather.WindSensorStatus, 0))
                List_Cloud_Sensor_Clouds.Add(TimeNow, Math.Round(myDome.m_Weather.CloudSensorStatus, 0))
                List_Cloud_Sensor_Temperature.Add(TimeNow, Math.Round(myDome.m_Weather.CloudSensor_Tempereture_Value, 2))

                List_Weather_Station_Wind_Speed.Add(TimeNow, Math.Round(myDome.m_Weather.WindSpeed, 2))
                List_Weather_Station_Wind_Direction.Add(TimeNow, Math.Round(myDome.m_Weather.WindDirection, 2))

                List_Weather_Station_Temp_In.Add(TimeNow, Math.Round(myDome.m_Weather.WeatherStation_Temperature_In, 2))
                List_Weather_Station_Temp_Out.Add(TimeNow, Math.Round(myDome.m_Weather.WeatherStation_Temperature_Out, 2))
                List_SQM_Meter.Add(TimeNow, Math.Round(myDome.m_Weather.SQM_Val, 2))

            End If

            ' Bad values are removed before the lists are cut, so a dropped reading never triggers
            ' a trim of an older point.
            RemoveBadValues(List_TemperatureInDome)
            RemoveBadValues(List_TemperatureOutSideDome)
            RemoveBadValues(List_TemperatureHumSensor)
            RemoveBadValues(List_Humidity)
            RemoveBadValues(List_Preassure)

            ListCut(List_PowerFailure)
            ListCut(List_ShutterLinkStrength)
            ListCut(List_CardBatteryPower)
            ListCut(List_CardInternalPower)
            ListCut(List_ShutterBatteryPower)
            ListCut(List_ShutterInternalPower)

            ListCut(List_TemperatureInDome)
            ListCut(List_TemperatureOutSideDome)
            ListCut(List_Preassure)
            ListCut(List_Humidity)

            ListCut(List_TemperatureHumSensor)
            ListCut(List_DomeAzimuth)
            ListCut(List_ShutterState)

            ListCut(List_Cloud_Sensor_Day_Night)
            ListCut(List_Cloud_Sensor_Clouds)
            ListCut(List_Cloud_Sensor_Rain)
            ListCut(List_Cloud_Sensor_Wind)
            ListCut(List_Cloud_Sensor_Temperature)

            ListCut(List_Weather_Station_Wind_Speed)
            ListCut(List_Weather_Station_Wind_Direction)
            ListCut(List_Weather_Station_Temp_In)
            ListCut(List_Weather_Station_Temp_Out)
            ListCut(List_SQM_Meter)

            ' Two points share one timestamp. The first is card inside minus card outside, from
            ' the newest points, e.g. 12.5 − 10.0 = 2.5. The second is the difference of the two
            ' thermometers named in settings. "Delta temp." lookups return the last point, which
            ' is this second one.
            List_DeltaT.Add(TimeNow, GetLastPoint_Y(List_TemperatureInDome) - GetLastPoint_Y(List_TemperatureOutSideDome))
            List_DeltaT.Add(TimeNow, GetTemperatureFromThrmometerByName(My.Settings.Def_Thermometers_Name_1) - GetTemperatureFromThrmometerByName(My.Settings.Def_Thermometers_Name_2))

            ListCut(List_DeltaT)
            ListCut(List_DeltaT)

            ' Relays are updated only after the lists have fresh points: first from the delta,
            ' then by threshold for the cloud sensor and for the weather station's inside and
            ' outside temperatures.
            myDome.DomeHeat_SetRelays_On_Delta()

            myDome.DomeHeat_SetRelays(myDome.Thermometers.st_Temp_CloudSensor, My.Settings.Def_Temp_CloudSensor_ActiveRelay1, My.Settings.Def_Temp_CloudSensor_ActiveRelay2, My.Settings.Def_Temp_CloudSensor_Treshold, My.Settings.Def_Temp_CloudSensor_Active_If_Biger_Lower)
            myDome.DomeHeat_SetRelays(myDome.Thermometers.st_Temp_Weather_In, My.Settings.Def_Temp_Weather_In_ActiveRelay1, My.Settings.Def_Temp_Weather_In_ActiveRelay2, My.Settings.Def_Temp_Weather_In_Treshold, My.Settings.Def_Temp_Weather_In_Active_If_Biger_Lower)
            myDome.DomeHeat_SetRelays(myDome.Thermometers.st_Temp_Weather_Out, My.Settings.Def_Temp_Weather_Out_ActiveRelay1, My.Settings.Def_Temp_Weather_Out_ActiveRelay2, My.Settings.Def_Temp_Weather_Out_Treshold, My.Settings.Def_Temp_Weather_Out_Active_If_Biger_Lower)

        End If


    End Sub


    ''' <summary>
    ''' Numbers 1 to 7 select a list and return its newest point; any other number, 0 included,
    ''' returns 0.0.
    ''' </summary>
    Public Function GetTemperatureFromThrmometer(ByVal Thermometer As Byte) As Double

        Dim LastValue As Double
        LastValue = 0.0

        Select Case (Thermometer)
            Case 1
                LastValue = GetLastPoint_Y(List_TemperatureInDome)
            Case 2
                LastValue = GetLastPoint_Y(List_TemperatureOutSideDome)
            Case 3
                LastValue = GetLastPoint_Y(List_TemperatureHumSensor)
            Case 5
                LastValue = GetLastPoint_Y(List_Weather_Station_Temp_In)
            Case 6
                LastValue = GetLastPoint_Y(List_Weather_Station_Temp_Out)
            Case 4
                LastValue = GetLastPoint_Y(List_Cloud_Sensor_Temperature)
            Case 7
                LastValue = GetLastPoint_Y(List_DeltaT)
        End Select

        Return LastValue
    End Function

    ''' <summary>
    ''' Each name maps to the number used by GetTemperatureFromThrmometer. A name not listed returns
    ''' 0.0, the same value an empty list gives.
    ''' </summary>
    Public Function GetTemperatureFromThrmometerByName(ByVal name As String) As Double
        Dim ValueByName As Double
        ValueByName = 0.0

        Select Case name
            Case "Card Temp. In"
                ValueByName = GetTemperatureFromThrmometer(1)
            Case "Card Temp. Out"
                ValueByName = GetTemperatureFromThrmometer(2)
            Case "Card Temp. Hum."
                ValueByName = GetTemperatureFromThrmometer(3)
            Case "Temp. CloudSensor"
                ValueByName = GetTemperatureFromThrmometer(4)
            Case "Weather Temp. In"
                ValueByName = GetTemperatureFromThrmometer(5)
            Case "Weather Temp. Out"
                ValueByName = GetTemperatureFromThrmometer(6)
            Case "Delta temp."
                ValueByName = GetTemperatureFromThrmometer(7)
        End Select
        Return ValueByName
    End Function

End Class
