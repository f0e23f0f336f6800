' These form methods poll the dome controller card's internal inputs and meters, show the latest
' values in labels and checkboxes, append them to a text log, and plot selected series on a
' ZedGraph chart. InternalSensor_Read makes the card read calls. The display, log and graph
' routines then take their numbers from the card's _Get accessors and from the shared
' PointPairList fields through GetLastPoint_Y. The checked list box picks which of those lists
' become curves. Option Strict Off lets the code convert implicitly, for example a card value into
' a CheckState or an Integer into a curve symbol type.
Option Strict Off
Option Explicit On

Imports System.Threading
Imports System.Runtime.InteropServices

Imports ZedGraph
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Imaging
Imports System.ServiceProcess
Imports ASCOM.Utilities
Imports ASCOM.Astrometry

Partial Public Class MiveViaMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps through every internal input and multimeter channel in a fixed order, then the power
    ''' source status, pausing between calls.
    ''' </summary>
    Private Sub InternalSensor_Read()
        ' When OldCardTypes is True nothing is read at all.
        If Dome_TopLevel_Command.OldCardTypes = False Then
            ' Zero, so every Pause_Soft call below is given no wait time.
            Dim GlobalWaitTime As Long = 0
            'Internal inputs
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Input_CloudSensor_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Input_FreeInputSensor_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Input_ObservatorySafe_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Input_PowerFailure_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Input_RainSensor_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Input_ScopeAtHomeSensor_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            '************************************************************************************************************************************
            'Multimeter
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Multimeter_Humidity_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Multimeter_LinkStrength_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Multimeter_PowerSource12V_Battery_Main_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Multimeter_PowerSource12V_Battery_Shutter_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Multimeter_PowerSource12V_Internal_Main_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Multimeter_PowerSource12V_Internal_Shutter_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Multimeter_Preassure_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Multimeter_Temperature_HumiditySensor_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Multimeter_Temperature_In_Read
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.Multimeter_Temperature_Out_Read
            '*********************************************************************************************************************************************
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
            ' Runs last, after all meter reads in this pass.
            If myDome.card IsNot Nothing Then Dim Value = myDome.card.PowerSoursceStatus_Set
            '*********************************************************************************************************************************************
            Dome_TopLevel_Command.Pause_Soft(GlobalWaitTime)
        End If
    End Sub
    'Display internal sensors
    Private Sub InternalSensors_Display()
        ' A failing line, such as a card access while the card is Nothing or an index past the end
        ' of a list, jumps to the next line. The other controls on the form are still updated.
        On Error Resume Next
        ' The link strength list sets the index of the newest sample. If it is empty there is
        ' nothing to show, and the method leaves with the controls unchanged.
        Dim List_Count As Integer = List_ShutterLinkStrength.Count - 1
        If List_Count = -1 Then Exit Sub
        ' Uses the same index in the power failure list, so both lists are expected to grow
        ' together. If that index is out of range, the assignment is skipped, PowerFailure stays
        ' 0, and the checkbox becomes Unchecked.
        Dim PowerFailure As Integer = List_PowerFailure.Item(List_Count).Y
        CheckBox_PowerFailure.CheckState = PowerFailure
        CheckBox_RainSensor.CheckState = myDome.card.Input_RainSensor_Get
        CheckBox_ObservSafe.CheckState = myDome.card.Input_ObservatorySafe_Get
        CheckBox_ScopeAtHome.CheckState = myDome.card.Input_ScopeAtHomeSensor_Get
        CheckBox_FreeInput.CheckState = myDome.card.Input_FreeInputSensor_Get
        CheckBox_CloudSensor.CheckState = myDome.card.Input_CloudSensor_Get
        ' Format rounds to the pattern, so 12.3456 shows as "12.35". A value of 87.6 in the "000"
        ' link pattern below shows as "088".
        Dim Format_3_2 As String = "00.00"
        Label_ShutterLinkStrength.Text = Format(GetLastPoint_Y(List_ShutterLinkStrength), "000") & " %"
        Label_CardBatteryPower.Text = Format(GetLastPoint_Y(List_CardBatteryPower), Format_3_2) & " V"
        Label_CardInternalPower.Text = Format(GetLastPoint_Y(List_CardInternalPower), Format_3_2) & " V"
        Label_ShutterBatteryPower.Text = Format(GetLastPoint_Y(List_ShutterBatteryPower), Format_3_2) & " V"
        Label_ShutterInternalPower.Text = Format(GetLastPoint_Y(List_ShutterInternalPower), Format_3_2) & " V"
        Label_Humidity.Text = Format(GetLastPoint_Y(List_Humidity), "000.00") & " %"
        Label_TemperatureInDome.Text = Format(GetLastPoint_Y(List_TemperatureInDome), "00.0") & " °C"
        Label_TemperatureOutsideDome.Text = Format(GetLastPoint_Y(List_TemperatureOutSideDome), "00.0") & " °C"
        Label_TemperatureHumSensor.Text = Format(GetLastPoint_Y(List_TemperatureHumSensor), "00.0") & " °C"
        Label_Preassure.Text = Format(GetLastPoint_Y(List_Preassure), "0000.0") & " Hp"
        ' The dew point uses the outside dome temperature and the humidity, both taken from the
        ' last points of their lists, not the humidity sensor's own temperature.
        Dim DewPoint As Double = myDome.m_Weather.Dew_Point(GetLastPoint_Y(List_TemperatureOutSideDome), GetLastPoint_Y(List_Humidity))
        Label_DewPoint.Text = Format(DewPoint, "00.00") & " °C"
        Dim Raining As Boolean = False
        ' The rain picture is shown if either source reports rain: the card's rain input is
        ' Checked, or the weather object's status is stRaining.
        Raining = (myDome.card.Input_RainSensor_Get = CheckState.Checked Or myDome.m_Weather.RainSensorStatus = Weather.TRainSensorStatus.stRaining)
        If Raining Then
            PictureBox_Rain.Visible = True
        Else
            PictureBox_Rain.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Builds one semicolon-separated line of all internal readings, each padded to nine
    ''' characters, and appends it to the log file.
    ''' </summary>
    Private Sub InternalSensor_Log()
        Try
            ' Logging can be turned off in settings, and then nothing is written.
            If My.Settings.Def_Log_Enable = False Then Exit Sub
            ' The log path comes from the log helper, given a default full path and a bare file
            ' name. TruncateLog is applied before each append.
            Dim LogFilePath As Object = myDome.log.GetLogFileName("c:\MiveVia\MiveViaUSBCard_InternalSensors_Log.txt", "MiveViaUSBCard_InternalSensors_Log.txt")
            myDome.log.TruncateLog(LogFilePath)
            Dim LogText As String = ""
            ' The timestamp uses a 24-hour clock, so entries sort by time as text.
            LogText = LogText & "Date/Time; " & Format(Now(), "yyyy-MM-dd HH:mm:ss").ToString.PadLeft(12) & "; "
            LogText = LogText & "Power Failure; " & Format(GetLastPoint_Y(List_PowerFailure).ToString.PadLeft(9), "") & "; "
            LogText = LogText & "Observatory Safe; " & myDome.card.Input_ObservatorySafe_Get.ToString.PadLeft(9) & "; "
            LogText = LogText & "Rain Sensor;  " & myDome.card.Input_RainSensor_Get.ToString.PadLeft(9) & "; "
            LogText = LogText & "Cloud Sensor; " & myDome.card.Input_CloudSensor_Get.ToString.PadLeft(9) & "; "
            LogText = LogText & "Scope At Home; " & myDome.card.Input_ScopeAtHomeSensor_Get.ToString.PadLeft(9) & "; "
            LogText = LogText & "Free Input; " & myDome.card.Input_FreeInputSensor_Get.ToString.PadLeft(9) & "; "
            LogText = LogText & "Shutter Link Strength; " & Format(GetLastPoint_Y(List_ShutterLinkStrength).ToString.PadLeft(9), "") & "; "
            LogText = LogText & "Shutter Internal Power; " & Format(GetLastPoint_Y(List_ShutterInternalPower).ToString.PadLeft(9), "") & "; "
            LogText = LogText & "Shutter BatteryPower; " & Format(GetLastPoint_Y(List_ShutterBatteryPower).ToString.PadLeft(9), "") & "; "
            LogText = LogText & "Card Internal Power; " & Format(GetLastPoint_Y(List_CardInternalPower).ToString.PadLeft(9), "") & "; "
            LogText = LogText & "Card Battery Power; " & Format(GetLastPoint_Y(List_CardBatteryPower).ToString.PadLeft(9), "") & "; "
            LogText = LogText & "Temerature in Dome; " & Format(GetLastPoint_Y(List_TemperatureInDome).ToString.PadLeft(9), "") & "; "
            LogText = LogText & "Temerature Outside Dome; " & Format(GetLastPoint_Y(List_TemperatureOutSideDome).ToString.PadLeft(9), "") & "; "
            LogText = LogText & "Temerature Humidity Sensor; " & Format(GetLastPoint_Y(List_TemperatureHumSensor).ToString.PadLeft(9), "") & "; "
            LogText = LogText & "Humidity; " & Format(GetLastPoint_Y(List_Humidity).ToString.PadLeft(9), "") & "; "
            LogText = LogText & "Preasurre; " & Format(GetLastPoint_Y(List_Preassure).ToString.PadLeft(9), "") & "; "
            Dim DewPoint As Double = myDome.m_Weather.Dew_Point(GetLastPoint_Y(List_TemperatureOutSideDome), GetLastPoint_Y(List_Humidity))
            LogText = LogText & "Dew Point;  " & Format(DewPoint, "00.00").PadLeft(9) & "; "
            ' The trailing CRLF makes each call add exactly one line to the file.
            LogText = LogText & vbCrLf
            myDome.log.FreeLogAdd(LogFilePath, LogText)
            Exit Sub
        Catch ex As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Maps a series name from the checklist to the form's matching PointPairList, returning that
    ''' same list object. A name that matches no case returns the new, empty list created on the
    ''' first line, so the curve draws nothing.
    ''' </summary>
    Private Function InternalSensors_SelList(ByVal name As String) As PointPairList
        Dim DestList As New PointPairList
        Select Case name
            Case "Power Failure"
                DestList = List_PowerFailure
            Case "Shutter Link Strength"
                DestList = List_ShutterLinkStrength
            Case "Humidity"
                DestList = List_Humidity
            Case "Preassure"
                DestList = List_Preassure
            Case "Temperature In Dome"
                DestList = List_TemperatureInDome
            Case "Temperature Outside Dome"
                DestList = List_TemperatureOutSideDome
            Case "Delta Temperature"
                DestList = List_DeltaT
            Case "Temperature Hum. Sensor"
                DestList = List_TemperatureHumSensor
            Case "Shutter Battery Power"
                DestList = List_ShutterBatteryPower
            Case "Shutter Internal Power"
                DestList = List_ShutterInternalPower
            Case "Card Battery Power"
                DestList = List_CardBatteryPower
            Case "Card Internal Power"
                DestList = List_CardInternalPower
            Case "Dome Azimuth"
                DestList = List_DomeAzimuth
            Case "Shutter State"
                DestList = List_ShutterState
            Case "Cloud Sensor Day/Night"
                DestList = List_Cloud_Sensor_Day_Night
            Case "Cloud Sensor Clouds"
                DestList = List_Cloud_Sensor_Clouds
            Case "Cloud Sensor Rain"
                DestList = List_Cloud_Sensor_Rain
            Case "Cloud Sensor Wind"
                DestList = List_Cloud_Sensor_Wind
            Case "Cloud Sensor Temperature"
                DestList = List_Cloud_Sensor_Temperature
            Case "Weather Station Wind Speed"
                DestList = List_Weather_Station_Wind_Speed
            Case "Weather Station Wind Direction"
                DestList = List_Weather_Station_Wind_Direction
            Case "Weather Station Temperature IN"
                DestList = List_Weather_Station_Temp_In
            Case "Weather Station Temperature OUT"
                DestList = List_Weather_Station_Temp_Out
            Case "SQM Meter"
                DestList = List_SQM_Meter
        End Select
        Return DestList
    End Function
    'Get Color ffrom Number
    Private Function NumToColor(ByVal ColorNumber) As Color
        Select Case ColorNumber
            Case 1
                NumToColor = Color.Blue
            Case 2
                NumToColor = Color.Green
            Case 3
                NumToColor = Color.Red
            Case 4
                NumToColor = Color.RosyBrown
            Case 5
                NumToColor = Color.Silver
            Case 6
                NumToColor = Color.MediumBlue
            Case 7
                NumToColor = Color.RoyalBlue
            Case 8
                NumToColor = Color.SeaGreen
            Case 9
                NumToColor = Color.Salmon
            Case 10
                NumToColor = Color.Linen
            Case 11
                NumToColor = Color.Indigo
        End Select
    End Function
    'Insert selected strings in graph
    Private Sub InternalSensors_SelectGraph()
        ' Rebuilds the chart from scratch: every existing curve is removed, then one is added per
        ' checked item, in list order.
        With Zgc.GraphPane.CurveList
            .Clear()
            Dim Count As Integer = 1
            For Each itemChecked In CheckedListBox_Sel_Graph.CheckedItems
                ' The colour index cycles through 1 to 11. The 12th checked item gives ((12 - 1)
                ' Mod 11) + 1 = 1 and reuses Blue. Count is also passed as the symbol type, so
                ' each curve's marker follows its position in the list.
                Zgc.GraphPane.AddCurve(itemChecked.ToString(), InternalSensors_SelList(itemChecked.ToString()), NumToColor(((Count - 1) Mod 11) + 1), Count)
                Count = Count + 1
            Next
        End With
        Zgc.Refresh()
    End Sub
    'Set graph properties internal sensors
    Private Sub InternalSensors_SetGraphProperties()
        With Zgc.GraphPane
            .Title.Text = "Internal Sensors Monitor"
            .XAxis.Title.Text = "Time"
            .YAxis.Title.Text = "V"
            ' With a Date axis, the X values in the point lists are read as ZedGraph date numbers.
            .XAxis.Type = ZedGraph.AxisType.Date
        End With
        Zgc.GraphPane.CurveList.Clear()
        Zgc.GraphPane.CurveList.Clear()
        Zgc.IsShowPointValues = True
        Dim colr As Color = Color.LightGray
        Zgc.GraphPane.XAxis.MajorTic.Color = colr
        Zgc.GraphPane.XAxis.MinorTic.Color = colr
        Zgc.GraphPane.YAxis.MajorTic.Color = colr
        Zgc.GraphPane.YAxis.MinorTic.Color = colr
        Zgc.GraphPane.Border.Color = colr
        Zgc.GraphPane.Chart.Border.Color = colr
        ' AxisChange recomputes the axis ranges from the current curves.
        Zgc.AxisChange()
    End Sub
    'Select curve to be displayed
    Private Sub InternalSensors_DisplayNewData_OnGraph()
        Zgc.AxisChange()
        Zgc.Refresh()
    End Sub

    ''' <summary>
    ''' Resets the pane, then rebuilds the curves from the checked items. A click that changes both
    ''' the selection and a check state runs this twice, once directly and once through the deferred
    ''' ItemCheck call.
    ''' </summary>
    Private Sub CheckedListBox_Sel_Graph_SelectedValueChanged(sender As Object, e As EventArgs) Handles CheckedListBox_Sel_Graph.SelectedIndexChanged
        InternalSensors_SetGraphProperties()
        InternalSensors_SelectGraph()
        Zgc.AxisChange()
        Zgc.Refresh()
    End Sub
    ' ItemCheck is raised before the check state changes, so the rebuild runs after it is applied.
    Private Sub CheckedListBox_Sel_Graph_ItemCheckDeferred(sender As Object, e As ItemCheckEventArgs) Handles CheckedListBox_Sel_Graph.ItemCheck
        ' BeginInvoke queues the rebuild on the UI message loop instead of running it inside the
        ' ItemCheck event.
        BeginInvoke(New MethodInvoker(Sub() CheckedListBox_Sel_Graph_SelectedValueChanged(sender, EventArgs.Empty)))
    End Sub
    ''' <summary>
    ''' Shows each shutter's raw counter, its maximum, and its position in whole degrees.
    ''' </summary>
    Private Sub ShutterCounters_Display()
        If myDome.card IsNot Nothing Then
            'Display Counters
            If myDome.card IsNot Nothing Then Label_Shutter_1_Counter_Value.Text = myDome.card.Shutter_1_Counter_Get
            If myDome.card IsNot Nothing Then Label_Shutter_2_Counter_Value.Text = myDome.card.Shutter_2_Counter_Get
            ' Math.Round with no digit count rounds halves to the even number: 42.5 becomes 42,
            ' 43.5 becomes 44. The position labels below get the same value through the explicit
            ' zero-digit overload.
            If myDome.card IsNot Nothing Then Label_Shutter_1_Counter_Value_In_Degree.Text = Math.Round(myDome.card.Shutter_1_Degrees_Position()) & "°"
            If myDome.card IsNot Nothing Then Label_Shutter_2_Counter_Value_In_Degree.Text = Math.Round(myDome.card.Shutter_2_Degrees_Position()) & "°"
            If myDome.card IsNot Nothing Then Label_Shutter_1_Counter_MaxValue.Text = myDome.card.Shutter_1_Counter_MaxValue
            If myDome.card IsNot Nothing Then Label_Shutter_2_Counter_MaxValue.Text = myDome.card.Shutter_2_Counter_MaxValue
            If myDome.card IsNot Nothing Then Label_Shutter_1_Position_In_Degree.Text = Math.Round(myDome.card.Shutter_1_Degrees_Position(), 0) & "°"
            If myDome.card IsNot Nothing Then Label_Shutter_2_Position_In_Degree.Text = Math.Round(myDome.card.Shutter_2_Degrees_Position(), 0) & "°"
        End If
    End Sub
    'Display ASCOM interface status
    Public Sub DisplayAscomInfo()
        If myDome.card IsNot Nothing Then
            ' Slaved is ticked only when the card's ScopeSync is fully Checked. Indeterminate
            ' counts as not slaved.
            CheckBox_Slaved.Checked = myDome.card.ScopeSync = CheckState.Checked
            CheckBox_Sleving.Checked = myDome.Slewing_ASCOM
            CheckBox_AtHome.Checked = myDome.GetDomeAtHome
            CheckBox_AtPark.Checked = myDome.GetDomeAtpark
            Label_Ascom_Shutter_Status.Text = "Shutter: " & myDome.GetShutterStatusTxt
        End If
    End Sub
    'manage state of buttons ON/OFF and text
    Public Sub Display_State_Button(button As Button, State As CheckState, ActiveText As String, InaciveText As String)
        If State = CheckState.Checked Then
            button.Text = ActiveText
            button.ForeColor = Color.Maroon
        Else
            button.Text = InaciveText
            button.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Copies the card's digital input states, looked up by role, into the sensor checkboxes.
    ''' Nothing changes when no card is present.
    ''' </summary>
    Private Sub DisplayInpDigitalChannelState()
        If myDome.card IsNot Nothing Then
            Sensor1.CheckState = myDome.card.Inp(CardIo.TInpRole.AzCounter)
            Sensor3.CheckState = myDome.card.Inp(CardIo.TInpRole.AtHome)
            Sensor4.CheckState = myDome.card.Inp(CardIo.TInpRole.Shutter_1_Open)
            Sensor5.CheckState = myDome.card.Inp(CardIo.TInpRole.Shutter_1_Close)
            Sensor6.CheckState = myDome.card.Inp(CardIo.TInpRole.Shutter_2_Open)
            Sensor7.CheckState = myDome.card.Inp(CardIo.TInpRole.Shutter_2_Close)
        End If
    End Sub
    ''' <summary>
    ''' Copies each relay output state, looked up by role, into its checkbox, so the form mirrors
    ''' the card's outputs. It does nothing while the card is Nothing.
    ''' </summary>
    Public Sub DisplayOutDigitalChannelState()
        If myDome.card IsNot Nothing Then
            Relay_Dome_CCW.CheckState = myDome.card.Out(CardIo.TOutRole.RotateCCW)
            Relay_Dome_CW.CheckState = myDome.card.Out(CardIo.TOutRole.RotateCW)
            Relay3.CheckState = myDome.card.Out(CardIo.TOutRole.Shutter_1_Open)
            Relay4.CheckState = myDome.card.Out(CardIo.TOutRole.Shutter_1_Close)
            Relay_Scope.CheckState = myDome.card.Out(CardIo.TOutRole.TelescopeOnOff)
            Relay_CCD.CheckState = myDome.card.Out(CardIo.TOutRole.CCDOnOff)
            Relay_Light.CheckState = myDome.card.Out(CardIo.TOutRole.LightOnOff)
            Relay_Fan.CheckState = myDome.card.Out(CardIo.TOutRole.FanOnOff)
            Relay_Rel_1.CheckState = myDome.card.Out(CardIo.TOutRole.Rel1)
            Relay_Rel_2.CheckState = myDome.card.Out(CardIo.TOutRole.Rel2)
            Relay_Rel_3.CheckState = myDome.card.Out(CardIo.TOutRole.Rel3)
            Relay_Rel_4.CheckState = myDome.card.Out(CardIo.TOutRole.Rel4)
            Relay13.CheckState = myDome.card.Out(CardIo.TOutRole.Shutter_2_Open)
            Relay14.CheckState = myDome.card.Out(CardIo.TOutRole.Shutter_2_Close)
        End If
    End Sub
End Class
