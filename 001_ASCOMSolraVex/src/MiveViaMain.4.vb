' Fills an HTML status-page template by replacing "@@" placeholder tokens with live values taken
' from the form's labels, the dome relay states, the connected telescope and a MaxIm DL camera
' reached through COM. Each group of tokens is handled only when its export setting is on, and a
' disabled group leaves its tokens in the page as written. The groups run in a fixed order on the
' same text, and each replacement works on the output of the one before. The last steps encode the
' degree sign and add a time query to image names so a web browser fetches fresh pictures.
Imports ASCOM.Utilities

Partial Public Class MiveViaMain : Inherits System.Windows.Forms.Form
#Region "FTP/WEB"

    ''' <summary>
    ''' Takes and returns the page text untyped, so the Replace calls are resolved at run time on
    ''' whatever string is passed in.
    ''' </summary>
    Private Function FTP_Server_Convert_Html(HTML_Page_Text) As Object
        ' Any failing statement is skipped and the next one runs, so a value that can't be read
        ' (for example an unreachable camera) leaves only its own placeholders unresolved and the
        ' rest of the page is still filled.
        On Error Resume Next

        ' Dome values are copied from the form's labels as they are currently shown, so the page
        ' mirrors the display and not a fresh device reading.
        If My.Settings.Def_Ftp_Server_HTML_Export_Dome_State Then
            HTML_Page_Text = HTML_Page_Text.Replace("@@Date", Now.Date)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Time", Now.ToLongTimeString)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Dome_Az", LabelCurrentDomePosition.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Dome_Shutter", Label_Shutter_1_State_Txt.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Dome_State", Label_Mode.Text)
            ' Each relay is reported as "ON" when Relay_Get_State returns any nonzero value and
            ' "OFF" only for zero.
            HTML_Page_Text = HTML_Page_Text.Replace("@@Dome_Relay_Scope", IIf(Dome_TopLevel_Command.Relay_Get_State(Dome_TopLevel_Command.Relays.SCOPE) <> 0, "ON", "OFF"))
            HTML_Page_Text = HTML_Page_Text.Replace("@@Dome_Relay_Ccd", IIf(Dome_TopLevel_Command.Relay_Get_State(Dome_TopLevel_Command.Relays.CCD) <> 0, "ON", "OFF"))
            HTML_Page_Text = HTML_Page_Text.Replace("@@Dome_Relay_Light", IIf(Dome_TopLevel_Command.Relay_Get_State(Dome_TopLevel_Command.Relays.LIGHT) <> 0, "ON", "OFF"))
            HTML_Page_Text = HTML_Page_Text.Replace("@@Dome_Relay_Fan", IIf(Dome_TopLevel_Command.Relay_Get_State(Dome_TopLevel_Command.Relays.FAN) <> 0, "ON", "OFF"))
            HTML_Page_Text = HTML_Page_Text.Replace("@@Dome_Relay_Rel_1", IIf(Dome_TopLevel_Command.Relay_Get_State(Dome_TopLevel_Command.Relays.REL_1) <> 0, "ON", "OFF"))
            HTML_Page_Text = HTML_Page_Text.Replace("@@Dome_Relay_Rel_2", IIf(Dome_TopLevel_Command.Relay_Get_State(Dome_TopLevel_Command.Relays.REL_2) <> 0, "ON", "OFF"))
            HTML_Page_Text = HTML_Page_Text.Replace("@@Dome_Relay_Rel_3", IIf(Dome_TopLevel_Command.Relay_Get_State(Dome_TopLevel_Command.Relays.REL_3) <> 0, "ON", "OFF"))
            HTML_Page_Text = HTML_Page_Text.Replace("@@Dome_Relay_Rel_4", IIf(Dome_TopLevel_Command.Relay_Get_State(Dome_TopLevel_Command.Relays.REL_4) <> 0, "ON", "OFF"))
        End If

        ' When no telescope object exists, its coordinate tokens become "-", but the status token
        ' still takes the status label text in both branches.
        If My.Settings.Def_Ftp_Server_HTML_Export_Telescope_State Then
            If (myDome.Global_Telescope IsNot Nothing) Then
                HTML_Page_Text = HTML_Page_Text.Replace("@@Scope_Object_Name", myDome.Global_Telescope.ObjectInfo)
                HTML_Page_Text = HTML_Page_Text.Replace("@@Scope_Ra", myDome.Global_Telescope.Ra_Txt)
                HTML_Page_Text = HTML_Page_Text.Replace("@@Scope_Dec", myDome.Global_Telescope.Dec_Txt)
                HTML_Page_Text = HTML_Page_Text.Replace("@@Scope_Alt", myDome.Global_Telescope.Alt_Txt)
                HTML_Page_Text = HTML_Page_Text.Replace("@@Scope_Az", myDome.Global_Telescope.Az_Txt)
                HTML_Page_Text = HTML_Page_Text.Replace("@@Scope_State", Telescope_Status.Text)
            Else
                HTML_Page_Text = HTML_Page_Text.Replace("@@Scope_Object_Name", "-")
                HTML_Page_Text = HTML_Page_Text.Replace("@@Scope_Ra", "-")
                HTML_Page_Text = HTML_Page_Text.Replace("@@Scope_Dec", "-")
                HTML_Page_Text = HTML_Page_Text.Replace("@@Scope_Alt", "-")
                HTML_Page_Text = HTML_Page_Text.Replace("@@Scope_Az", "-")
                HTML_Page_Text = HTML_Page_Text.Replace("@@Scope_State", Telescope_Status.Text)
            End If
        End If

        ' The camera object is created once through COM and kept in CCDCamera, so later page
        ' builds reuse the same link instead of starting a new one.
        If My.Settings.Def_Ftp_Server_HTML_Export_MaximDL_Camera_State Then
            If CCDCamera Is Nothing Then
                CCDCamera = CreateObject("MaxIm.CCDCamera")
                ' Turning LinkEnabled on connects MaxIm DL to the camera before its filter,
                ' temperature and status are read.
                CCDCamera.LinkEnabled = True
            End If
            Dim FltN = CCDCamera.Filter
            Dim FiltNames = CCDCamera.FilterNames
            ' The current filter number is used as an index into the filter name list to produce a
            ' readable name.
            Dim CurrFilterName = FiltNames(FltN)
            ' The temperature is formatted with up to two decimals, padded to six characters,
            ' given "°C" and cut to eight characters. For example, 5.2 gives "5.2   °C", while
            ' -105.25 gives "-105.25°C" cut to "-105.25°".
            Dim CCD_temps = (Format(Dome_TopLevel_Command.My_CDbl(CCDCamera.Temperature), "##.##").PadRight(6, " ") & "°C").Substring(0, 8)

            Dim maximDl_Current_Camera_State = CCDCamera.CameraStatus
            Dim Cam_State = "unknown camera starus"

            ' Status codes that have no case here, such as 14 or 16 to 19, keep the default text
            ' set just above.
            Select Case maximDl_Current_Camera_State
                Case 0 ' NotControllingCamera
                    Cam_State = "Camera is not connected"
                Case 1 ' Error
                    Cam_State = "Camera is reporting an error"
                Case 2 ' Idle
                    Cam_State = "Camera is connected but inactive"
                Case 3 ' Exposing
                    Cam_State = "Camera is exposing a light image"
                Case 4 ' Reading
                    Cam_State = "Camera is reading an image from the sensor array"
                Case 5 ' Downloading
                    Cam_State = "Camera is downloading an image to the computer"
                Case 6 ' Flushing
                    Cam_State = "Camera is flushing the sensor array"
                Case 7 ' WaitingForTrigger
                    Cam_State = "Camera is waiting for a trigger signal"
                Case 8 ' WaitingForImage
                    Cam_State = "Camera Control Window is waiting for MaxIm DL to be ready to accept an image"
                Case 9 ' WaitingForTime
                    Cam_State = "Camera Control is waiting for it to be time to acquire next image"
                Case 10 ' CheckingDark
                    Cam_State = "Camera is exposing a dark needed by Simple Auto Dark"
                Case 11 ' SimpleAutoBias
                    Cam_State = "Camera is exposing a Bias frame"
                Case 12 ' SimpleAutoDark
                    Cam_State = "Camera is exposing a Dark frame"
                Case 13 ' SimpleAutoFlat
                    Cam_State = "Camera is exposing a Flat frame"
                Case 15 ' WaitingForFilterWheel
                    Cam_State = "Camera Control window is waiting for filter wheel or focuser"
                Case 20 ' WaitingForAux
                    Cam_State = "Camera Control Window is waiting for operator to cover or uncover the telescope"
                Case 24 ' Red Image
                    Cam_State = "Camera is exposing a red image"
                Case 25 ' Green Image
                    Cam_State = "Camera is exposing a green image"
                Case 26 ' Blue Image
                    Cam_State = "Camera is exposing a blue image)"
                Case 27 ' Video Mode
                    Cam_State = "Camera is exposing a video clip"
            End Select
            ' The three camera tokens are replaced only after all camera values have been read, so
            ' any read that fails affects just its own token.
            HTML_Page_Text = HTML_Page_Text.Replace("@@CCD_State", Cam_State)
            HTML_Page_Text = HTML_Page_Text.Replace("@@CCD_Filter", CurrFilterName)
            HTML_Page_Text = HTML_Page_Text.Replace("@@CCD_Temperature", CCD_temps)
        End If


        ' Shutter, controller card and in-dome sensor values are taken from the labels as they are
        ' displayed.
        If My.Settings.Def_Ftp_Server_HTML_Export_InternalSensors Then
            HTML_Page_Text = HTML_Page_Text.Replace("@@Sh_Link", Label_ShutterLinkStrength.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Sh_V", Label_ShutterInternalPower.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Sh_Battery", Label_ShutterBatteryPower.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Card_V", Label_CardInternalPower.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Card_Battery", Label_CardBatteryPower.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Card_Temp_In", Label_TemperatureInDome.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Card_Temp_Out", Label_TemperatureOutsideDome.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Card_Temp_Hum", Label_TemperatureHumSensor.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Card_Huminidity", Label_Humidity.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Card_Preassure", Label_Preassure.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Card_Dev_Point", Label_DewPoint.Text)
        End If

        ' Weather station values are copied from their labels, including the sky quality reading
        ' shown in Label_sqmVal.
        If My.Settings.Def_Ftp_Server_HTML_Export_WeatherData Then
            HTML_Page_Text = HTML_Page_Text.Replace("@@Card_Dev_Point", Label_DewPoint.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Weather_Wind_Speed", Label_HW_WindSpid.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Weather_Wind_Dir", Label_HW_WindDirection.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Weather_Temp_In", Label_HW_Indor_Temp.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Weather_Temp_Out", Label_Hw_OutDor_Temp.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Weather_Hum_In", Label_HW_Indor_Hum.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Weather_Hum_Out", Label_Hw_Outdor_Hum.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Weather_Dew_Point", Label_Hw_Dew_Point.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Weather_Pressure", Label_Hw_Preassure.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Weather_Rain", Label_Hw_Rain.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@Weather_SQM", Label_sqmVal.Text)
        End If

        ' Cloud sensor states are taken as the label texts shown on the form, so the page shows
        ' whatever wording the display uses.
        If My.Settings.Def_Ftp_Server_HTML_Export_CloudSensorData Then
            HTML_Page_Text = HTML_Page_Text.Replace("@@CloudSensor_Safe", Label_SwitchStatus.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@CloudSensor_Clouds", Label_CloudSensorStatus.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@CloudSensor_Day_Night", Label_DayNightSensorStatus.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@CloudSensor_Rain", Label_RainSensorStatus.Text)
            HTML_Page_Text = HTML_Page_Text.Replace("@@CloudSensor_Wind", Label_WindSensorStatus.Text)
        End If

        ' This runs after all substitutions so that degree signs coming from label values and the
        ' camera temperature become the HTML entity too.
        HTML_Page_Text = HTML_Page_Text.Replace("°", "&deg;")
        ' Adding the current time as a query string gives the image link a new address on each
        ' export, so a browser loads the image again instead of showing a cached copy.
        HTML_Page_Text = HTML_Page_Text.Replace("Dome_Status_Img.jpg", "Dome_Status_Img.jpg?" & (CStr(Now)))
        HTML_Page_Text = HTML_Page_Text.Replace("Dome_Radar_Img.jpg", "Dome_Radar_Img.jpg?" & (CStr(Now)))
        HTML_Page_Text = HTML_Page_Text.Replace("Sky_Condition_Img.jpg", "Sky_Condition_Img.jpg?" & (CStr(Now)))
        HTML_Page_Text = HTML_Page_Text.Replace("Sky_Condition_Img.jpg", "Sky_Condition_Img.jpg?" & (CStr(Now)))

        ' Normal error handling is restored before the method returns, so errors after this point
        ' are no longer skipped silently.
        On Error GoTo 0
        Return HTML_Page_Text
    End Function

#End Region

End Class
