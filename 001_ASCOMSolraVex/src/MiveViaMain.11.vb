' Fills the main form's weather tab from the dome's weather object and fetches an all-sky image,
' and adds small handlers that clear error labels or rebuild the go-to list. Entering the weather
' tab first refreshes the sky image, then Weather_GetCondition creates the weather object if it is
' missing, polls station, cloud sensor and sky quality status, and copies the readings into
' labels. DisplayWeatherData only reads that object and does nothing while it is Nothing;
' Weather_GetCondition is the code here that creates it.
Imports ZedGraph
Imports System.Drawing

Partial Public Class MiveViaMain
    Inherits System.Windows.Forms.Form

    Public Sub DisplayWeatherData()
        If myDome.m_Weather Is Nothing Then
            Exit Sub
        End If
        ' Wind speed and direction are shown only when a station type other than "None" is set;
        ' otherwise the label is cleared so the sky quality text below starts from empty.
        If Not My.Settings.Def_Weather_StationType = "None" Then
            Label_Wind.Text = "Wind: " + Format(myDome.m_Weather.WindSpeed, "0.00") + " km/h | " + Format(myDome.m_Weather.WindDirection, "0.00") + "°"
        Else
            Label_Wind.Text = ""
        End If
        If Not My.Settings.Def_Weather_SQM_Status_FileName = "" Then
            ' The separator is added only when wind text is already present, e.g. "Wind: 3.50 km/h
            ' | 270.00° | " followed by the sky quality text; with no station the label holds just
            ' that text.
            If Not Label_Wind.Text.Trim = "" Then
                Label_Wind.Text += " | "
            End If
            Label_Wind.Text += myDome.m_Weather.SQM_Val_Txt
            Label_sqmVal.Text = myDome.m_Weather.SQM_Val_Txt
        End If

        Label_CloudSensorData.Text = myDome.m_Weather.CloudSensorData_Txt
        Label_WeatherStationData.Text = myDome.m_Weather.WeatherStationData_Txt
        Label_DayNightSensorStatus.Text = myDome.m_Weather.CloudSensorDayNight_Txt
        Label_CloudSensorStatus.Text = myDome.m_Weather.CloudSensorClearCloudy_Txt
        Label_RainSensorStatus.Text = myDome.m_Weather.RainSensorStatusTxt
        Label_WindSensorStatus.Text = myDome.m_Weather.WindSensorStatusTxt
        Label_Allow_Open_Shutter.Text = myDome.m_Weather.WeatherConditionTxt
        Label_SwitchStatus.Text = myDome.m_Weather.SwitchStatusTxt

        ' Only stBad turns the shutter permission label dark red; every other condition shows
        ' black.
        If myDome.m_Weather.GetWeatherCondition = Weather.TWeatherCondition.stBad Then
            Label_Allow_Open_Shutter.ForeColor = Color.DarkRed
        Else
            Label_Allow_Open_Shutter.ForeColor = Color.Black
        End If

    End Sub

    Private Sub Weather_GetCondition()
        Dim res As Integer
        If (myDome.m_Weather Is Nothing) Then
            myDome.m_Weather = New Weather
        End If

        WeatherStationStatus = myDome.m_Weather.GetWeatherStationStatus
        CloudSensorStatus = myDome.m_Weather.GetCloudSensorStatus
        res = myDome.m_Weather.Get_Sqm_Status 'update values if necessary

        Label_Hw_Dew_Point.Text = myDome.m_Weather.HW_DevPoint
        Label_HW_Indor_Hum.Text = myDome.m_Weather.HW_InDorHumidity
        Label_HW_Indor_Temp.Text = myDome.m_Weather.HW_IndorTemperature
        Label_Hw_Outdor_Hum.Text = myDome.m_Weather.HW_OutDorHumidity
        Label_Hw_OutDor_Temp.Text = myDome.m_Weather.HW_OutdorTemperature
        Label_Hw_Preassure.Text = myDome.m_Weather.HW_PressureAbsolute
        Label_HW_WindDirection.Text = myDome.m_Weather.HW_WindDirection
        Label_HW_WindSpid.Text = myDome.m_Weather.HW_WindSpeed
        Label_Hw_Rain.Text = myDome.m_Weather.Hw_Rain_mm

    End Sub

    Private Sub Weather_Display()
        Dim AllSkyCamera As String
        AllSkyCamera = My.Settings.Def_Weather_AllSky_Camera_Ip_Address
        If Not My.Settings.Def_Weather_AllSky_Camera_Ip_Address = "" Then

            ' The image file is CurrentSky.jpg in the parent of the current working directory.
            Dim CurrentDir As String = My.Computer.FileSystem.CurrentDirectory
            CurrentDir = My.Computer.FileSystem.GetParentPath(CurrentDir)
            Dim FileName As String = IO.Path.Combine(CurrentDir, "CurrentSky.jpg")
            Try
                ' The old image is disposed and its file deleted first, because Image.FromFile
                ' keeps the file locked and the download or copy below does not overwrite an
                ' existing file; failures are ignored, for instance when no image was loaded yet.
                PictureBox_CurrentSkyImage.Image.Dispose()
            Catch ex As Exception

            End Try
            Try
                My.Computer.FileSystem.DeleteFile(FileName)
            Catch ex As Exception

            End Try
            Try
                If Not My.Settings.Def_Weather_AllSky_Camera_Ip_Address.Trim = "" Then
                    ' Addresses starting with http or https, with either slash style and in any
                    ' letter case, are downloaded; anything else is treated as a file path and
                    ' copied.
                    If My.Settings.Def_Weather_AllSky_Camera_Ip_Address.Trim.StartsWith("http:\\", StringComparison.OrdinalIgnoreCase) Or My.Settings.Def_Weather_AllSky_Camera_Ip_Address.Trim.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Or My.Settings.Def_Weather_AllSky_Camera_Ip_Address.Trim.StartsWith("https:\\", StringComparison.OrdinalIgnoreCase) Or My.Settings.Def_Weather_AllSky_Camera_Ip_Address.Trim.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then

                        My.Computer.Network.DownloadFile(My.Settings.Def_Weather_AllSky_Camera_Ip_Address, FileName)
                        PictureBox_CurrentSkyImage.Image = Image.FromFile(FileName)
                    Else
                        My.Computer.FileSystem.CopyFile(My.Settings.Def_Weather_AllSky_Camera_Ip_Address, FileName)
                        PictureBox_CurrentSkyImage.Image = Image.FromFile(FileName)
                    End If

                End If

            Catch ex As Exception
                ' Any failure in downloading, copying or loading shows the bundled partial_cloudy
                ' picture instead.
                PictureBox_CurrentSkyImage.Image = My.Resources.partial_cloudy
            End Try

        End If
    End Sub

    Private Sub TabPage_Weather_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage_Weather.Enter
        ' The sky image is refreshed before the sensor readings are polled and shown.
        Weather_Display()
        Weather_GetCondition()
    End Sub

    Private Sub PictureBox_WeatherProtect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox_SkyCondition_Small.Click
        Weather_GetCondition()
    End Sub

    Private Sub Error_Label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles S_Label_Error.Click
        S_Label_Error.Text = ""
    End Sub

    Private Sub CurrentDomeGoToPosition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentDomeGoToPosition.SelectedIndexChanged
        GoToList()
    End Sub

    Private Sub Label_Shutter_Emergency_Error_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_Shutter_Emergency_Error.Click
        ' The label is cleared through the dome's reference to the main form rather than through
        ' Me.
        myDome.MiveViaMainForm.Label_Shutter_Emergency_Error.Text = ""
    End Sub
End Class
