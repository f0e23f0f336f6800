' Fills the Def_ controls of the Config form with preset defaults for two profiles, applied by
' calling RestoreDefaultsSettings_20 or RestoreDefaultsSettings_12. Each profile method first
' calls its own InpOut routine to write the relay and sensor role numbers. It then sets names,
' dome geometry, timings, site coordinates, telescope, logging, weather, shutter-closing and
' map-point fields. Every value goes straight into a control as text or a checkbox state, and
' nothing here parses, checks or saves it. Both profile methods set zn_DefUpdated to True only
' after all their fields are written.
Imports ASCOM.DeviceInterface
Imports ASCOM.Utilities
Imports System.Windows.Forms
Imports ASCOM.SolraVex.Helper_Module

Partial Public Class Config
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the profile with a ±16000 azimuth counter range. It differs from
    ''' RestoreDefaultsSettings_12 in the counter range, the NegHomeSensor box, the battery
    ''' thresholds and the 360-degree derotate limit. It also sets the PC link enable box instead of
    ''' the card read loop and thermometer fields.
    ''' </summary>
    Private Sub RestoreDefaultsSettings_20()
        ' Writes the relay and sensor role-number fields for this profile before the remaining
        ' defaults.
        RestoreDefaultsSettings_20_InpOut()
        Def_Card_NegHomeSensor.CheckState = CheckState.Unchecked
        Def_Low_Battery_Treshold_Shutter.Text = "0"
        Def_Low_Battery_Treshold_Dome.Text = "0"
        ' The counter range runs symmetrically from -16000 to 16000, and the home and park
        ' positions below both sit at 0, inside it.
        Def_DomeAzCounter_Min.Text = CStr(-16000)
        Def_DomeAzCounter_Max.Text = CStr(16000)
        Def_DomeHomePosition.Text = CStr(0)
        Def_DomeParkPosition.Text = CStr(0)
        Def_DomeRadius.Text = CStr(1500)
        Def_DomeStopPause.Text = CStr(2000)
        Def_Gem_Axis.Text = CStr(0)
        ' Relays 01 to 08 get descriptive names and 09 to 12 get REL1 to REL4. Relays 13 and 14
        ' are named for a second shutter, which stays off by default because Def_Use_Two_Shutters
        ' is cleared near the end.
        Def_Relays_Name_01.Text = "Rotation CW"
        Def_Relays_Name_02.Text = "Rotation CCW"
        Def_Relays_Name_03.Text = "Shutter Open"
        Def_Relays_Name_04.Text = "Shutter Close"
        Def_Relays_Name_05.Text = "Telescope On/Off"
        Def_Relays_Name_06.Text = "Camera On/Off"
        Def_Relays_Name_07.Text = "Light On/Off"
        Def_Relays_Name_08.Text = "Fan On/Off"
        Def_Relays_Name_09.Text = "REL1"
        Def_Relays_Name_10.Text = "REL2"
        Def_Relays_Name_11.Text = "REL3"
        Def_Relays_Name_12.Text = "REL4"
        Def_Relays_Name_13.Text = "Shutter 2 - Open"
        Def_Relays_Name_14.Text = "Shutter 2 - Close"
        Def_Scope_X0.Text = CStr(0)
        Def_Scope_Y0.Text = CStr(0)
        Def_Scope_Z0.Text = CStr(0)
        Def_TelescopePositionScanInterval.Text = CStr(2)
        Def_Sensor_Name_01.Text = "Az Counter"
        Def_Sensor_Name_02.Text = "Rotate CWW"
        Def_Sensor_Name_03.Text = "Dome At Home"
        Def_Sensor_Name_04.Text = "Shutter 1 Open"
        Def_Sensor_Name_05.Text = "Shutter 1 Close"
        Def_Sensor_Name_06.Text = "Shutter 2 Open"
        Def_Sensor_Name_07.Text = "Shutter 2 Close"
        Def_Sensor_Name_08.Text = "Scope At Home"
        Def_Sensor_Name_09.Text = "Rain Sensor"
        Def_Sensor_Name_10.Text = "Cloud Sensor"
        Def_Sensor_Name_11.Text = "Observatory Safe"
        Def_Sensor_Name_12.Text = "Power Failure"
        Def_Sensor_Name_13.Text = "Free Input"
        ' Counter debounce is 2 and sensor debounce is 30, so the sensors get fifteen times the
        ' counter's value.
        Def_DebounceTime_Counter.Text = CStr(2)
        Def_DebounceTime_Sensors.Text = CStr(30)
        ' Latitude and longitude are each split into a direction letter plus degree, minute and
        ' second fields, all set here to N or E and zero.
        Def_Site_Latitude_Direction.Text = "N"
        Def_Site_Latitude_Degrees.Text = CStr(0)
        Def_Site_Latitude_Minutes.Text = CStr(0)
        Def_Site_Latitude_Seconds.Text = CStr(0)
        Def_Site_Longitude_Direction.Text = "E"
        Def_Site_Longitude_Degrees.Text = CStr(0)
        Def_Site_Longitude_Minutes.Text = CStr(0)
        Def_Site_Longitude_Seconds.Text = CStr(0)
        Def_TelescopeAtPark_Alt.Text = CStr(0)
        Def_TelescopeAtPark_Az.Text = CStr(0)
        Def_telescopeWakeUpPause.Text = CStr(2)
        Def_Telescope_Type.Text = "ASCOM"
        ' Telescope sync slave is checked, and side-of-pier use is enabled by default.
        Def_Telescope_Sync_Slave.CheckState = CheckState.Checked
        Def_SideOfPier_Use.Checked = True
        ' Shutter timing, minimum rotation delta, inertia and rotate time check take the same
        ' values in both profiles.
        Def_Shutter_1_SensorDelay.Text = CStr(3000)
        Def_Shutter_1_MaxOpeningTime.Text = CStr(50)
        Def_RotateMinDelta.Text = CStr(1)
        Def_DomeInertia.Text = CStr(2)
        Def_Rotate_TimeCheck.Text = CStr(5)
        ' Log file names come from myDome's default properties rather than literals, so both
        ' profiles share whatever names myDome reports. Logging is enabled with a size limit of
        ' 1024.
        Def_Log_FileName.Text = myDome.DefaultProgramLogFileName
        Def_Log_FileName_ASCOM.Text = myDome.DefaultProgramLogASCOMFileName
        Def_Log_Enable.Checked = True
        Def_Log_Max_File_Size.Text = CStr(1024)
        ' Weather paths and the camera address are cleared, and station and cloud sensor types are
        ' set to None. Scan interval is 5, mid wind speed 5 and high wind speed 40.
        Def_Weather_AllSky_Camera_Ip_Address.Text = ""
        Def_Weather_Current_Sky_Condition_Log_Filename.Text = ""
        Def_Weather_CurrentData_FileName.Text = ""
        Def_Weather_StationType.Text = "None"
        Def_Weather_Boltwood_CloudSensor_Log_Directory.Text = ""
        Def_Weather_CloudSensor_Type.Text = "None"
        Def_WeatherScanInterval.Text = CStr(5)
        Def_WeatherMidWindSpeed.Text = CStr(5)
        Def_WeatherHiWindSpeed.Text = CStr(40)
        Def_Weather_SQM_Status_FileName.Text = ""
        ' Every automatic shutter-close box starts unchecked, so none of these triggers is enabled
        ' until the user checks it.
        Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable.Checked = False
        Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable.Checked = False
        Def_CloseShutter_Automatically_Bad_Weather_Enable.Checked = False
        ' Only this profile clears the PC link sensor box; RestoreDefaultsSettings_12 leaves it as
        ' it was.
        Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable.Checked = False
        ' Map points are off by default, but a default map file name and script directory on drive
        ' C are still filled in.
        Def_MapPoint_UseMapPoint.Checked = False
        Def_MapPoint_FileName.Text = "c:\MiveVia\MapPoints.txt"
        Def_Rotate_Range_To.Text = CStr(0)
        Def_Rotate_Range_From.Text = CStr(0)
        Def_Max_Derotate_Angle.Text = CStr(360)
        Def_Use_Two_Shutters.Checked = False
        Def_Script_Directory.Text = "c:\MiveVia\Scripts"

        ' Raised only after every field above has been written.
        zn_DefUpdated = True
    End Sub

    ''' <summary>
    ''' Writes relay and sensor role numbers. RestoreDefaultsSettings_11_InpOut writes exactly the
    ''' same values, so the two maps stay in step only if both are edited together.
    ''' </summary>
    Private Sub RestoreDefaultsSettings_12_InpOut()
        ' The first four relay roles are paired and swapped: role 01 gets 2, 02 gets 1, 03 gets 4
        ' and 04 gets 3. Roles 05 to 08 keep their own number.
        Def_Relays_Role_Number_01_Rotation_CCW.Text = CStr(2)
        Def_Relays_Role_Number_02_Rotation_CW.Text = CStr(1)
        Def_Relays_Role_Number_03_Shutter_1_Open.Text = CStr(4)
        Def_Relays_Role_Number_04_Shutter_1_Close.Text = CStr(3)
        Def_Relays_Role_Number_05_Scope_On_Off.Text = CStr(5)
        Def_Relays_Role_Number_06_CCD_On_Off.Text = CStr(6)
        Def_Relays_Role_Number_07_Light_On_Off.Text = CStr(7)
        Def_Relays_Role_Number_08_Fan_On_Off.Text = CStr(8)
        ' Relays 09 to 14 jump to 21 through 26, so this map assigns no number from 9 to 20.
        Def_Relays_Role_Number_09_REL1.Text = CStr(21)
        Def_Relays_Role_Number_10_REL2.Text = CStr(22)
        Def_Relays_Role_Number_11_REL3.Text = CStr(23)
        Def_Relays_Role_Number_12_REL4.Text = CStr(24)
        Def_Relays_Role_Number_13_Shutter2_Open.Text = CStr(25)
        Def_Relays_Role_Number_14_Shutter2_Close.Text = CStr(26)
        ' Sensor roles map one to one, with role N getting number N for N from 1 to 13.
        Def_Sensor_Role_Number_01_Az_Counter.Text = CStr(1)
        Def_Sensor_Role_Number_02_Rotate_CCW.Text = CStr(2)
        Def_Sensor_Role_Number_03_Home.Text = CStr(3)
        Def_Sensor_Role_Number_04_Shutter_1_Open.Text = CStr(4)
        Def_Sensor_Role_Number_05_Shutter_1_Close.Text = CStr(5)
        Def_Sensor_Role_Number_06_Shutter_2_Open.Text = CStr(6)
        Def_Sensor_Role_Number_07_Shutter_2_Close.Text = CStr(7)
        Def_Sensor_Role_Number_08_Scope_At_Home.Text = CStr(8)
        Def_Sensor_Role_Number_09_Rain_Sensor.Text = CStr(9)
        Def_Sensor_Role_Number_10_Cloud_Sensor.Text = CStr(10)
        Def_Sensor_Role_Number_11_Observatory_Safe.Text = CStr(11)
        Def_Sensor_Role_Number_12_Power_Failure.Text = CStr(12)
        Def_Sensor_Role_Number_13_Free_Input.Text = CStr(13)
    End Sub
    ''' <summary>
    ''' Writes the ±9000 profile. It also sets the card read loop time and thermometer delta, which
    ''' RestoreDefaultsSettings_20 leaves untouched.
    ''' </summary>
    Private Sub RestoreDefaultsSettings_12()
        RestoreDefaultsSettings_12_InpOut()
        ' The NegHomeSensor box is checked here, whereas the _20 profile clears it.
        Def_Card_NegHomeSensor.CheckState = CheckState.Checked
        ' Both battery thresholds default to 11 instead of 0, but the matching battery
        ' shutter-close boxes are still cleared below.
        Def_Low_Battery_Treshold_Shutter.Text = "11"
        Def_Low_Battery_Treshold_Dome.Text = "11"
        ' The counter range here is -9000 to 9000.
        Def_DomeAzCounter_Min.Text = CStr(-9000)
        Def_DomeAzCounter_Max.Text = CStr(9000)
        Def_DomeHomePosition.Text = CStr(0)
        Def_DomeParkPosition.Text = CStr(0)
        Def_DomeRadius.Text = CStr(1500)
        Def_DomeStopPause.Text = CStr(2000)
        Def_Gem_Axis.Text = CStr(0)
        Def_Relays_Name_01.Text = "Rotation CW"
        Def_Relays_Name_02.Text = "Rotation CCW"
        Def_Relays_Name_03.Text = "Shutter Open"
        Def_Relays_Name_04.Text = "Shutter Close"
        Def_Relays_Name_05.Text = "Telescope On/Off"
        Def_Relays_Name_06.Text = "Camera On/Off"
        Def_Relays_Name_07.Text = "Light On/Off"
        Def_Relays_Name_08.Text = "Fan On/Off"
        Def_Relays_Name_09.Text = "REL1"
        Def_Relays_Name_10.Text = "REL2"
        Def_Relays_Name_11.Text = "REL3"
        Def_Relays_Name_12.Text = "REL4"
        Def_Relays_Name_13.Text = "Shutter 2 - Open"
        Def_Relays_Name_14.Text = "Shutter 2 - Close"
        Def_Scope_X0.Text = CStr(0)
        Def_Scope_Y0.Text = CStr(0)
        Def_Scope_Z0.Text = CStr(0)
        Def_TelescopePositionScanInterval.Text = CStr(2)
        Def_SideOfPier_Use.Checked = True
        Def_Sensor_Name_01.Text = "Az Counter"
        Def_Sensor_Name_02.Text = "Rotate CWW"
        Def_Sensor_Name_03.Text = "Dome At Home"
        Def_Sensor_Name_04.Text = "Shutter 1 Open"
        Def_Sensor_Name_05.Text = "Shutter 1 Close"
        Def_Sensor_Name_06.Text = "Shutter 2 Open"
        Def_Sensor_Name_07.Text = "Shutter 2 Close"
        Def_Sensor_Name_08.Text = "Scope At Home"
        Def_Sensor_Name_09.Text = "Rain Sensor"
        Def_Sensor_Name_10.Text = "Cloud Sensor"
        Def_Sensor_Name_11.Text = "Observatory Safe"
        Def_Sensor_Name_12.Text = "Power Failure"
        Def_Sensor_Name_13.Text = "Free Input"
        Def_DebounceTime_Counter.Text = CStr(2)
        Def_DebounceTime_Sensors.Text = CStr(30)
        ' The card read loop time default of 100 is set only by this profile.
        Def_Card_Read_Loop_Time_in_Miliseconds.Text = CStr(100)
        Def_Site_Latitude_Direction.Text = "N"
        Def_Site_Latitude_Degrees.Text = CStr(0)
        Def_Site_Latitude_Minutes.Text = CStr(0)
        Def_Site_Latitude_Seconds.Text = CStr(0)

        Def_Site_Longitude_Direction.Text = "E"
        Def_Site_Longitude_Degrees.Text = CStr(0)
        Def_Site_Longitude_Minutes.Text = CStr(0)
        Def_Site_Longitude_Seconds.Text = CStr(0)

        Def_TelescopeAtPark_Alt.Text = CStr(0)
        Def_TelescopeAtPark_Az.Text = CStr(0)
        Def_telescopeWakeUpPause.Text = CStr(2)
        Def_Telescope_Type.Text = "ASCOM"
        Def_Telescope_Sync_Slave.CheckState = CheckState.Checked
        Def_Shutter_1_SensorDelay.Text = CStr(3000)
        Def_Shutter_1_MaxOpeningTime.Text = CStr(50)
        Def_RotateMinDelta.Text = CStr(1)
        Def_DomeInertia.Text = CStr(2)
        Def_Rotate_TimeCheck.Text = CStr(5)
        Def_Log_FileName.Text = myDome.DefaultProgramLogFileName
        Def_Log_FileName_ASCOM.Text = myDome.DefaultProgramLogASCOMFileName
        Def_Log_Enable.Checked = True
        Def_Log_Max_File_Size.Text = CStr(1024)
        Def_Weather_AllSky_Camera_Ip_Address.Text = ""
        Def_Weather_Current_Sky_Condition_Log_Filename.Text = ""
        Def_Weather_CurrentData_FileName.Text = ""
        Def_Weather_StationType.Text = "None"
        Def_Weather_Boltwood_CloudSensor_Log_Directory.Text = ""
        Def_Weather_CloudSensor_Type.Text = "None"
        Def_WeatherScanInterval.Text = CStr(5)
        Def_WeatherMidWindSpeed.Text = CStr(5)
        Def_WeatherHiWindSpeed.Text = CStr(40)
        Def_Weather_SQM_Status_FileName.Text = ""
        ' Thermometer delta starts at 0, also set only by this profile.
        Def_Thermometers_Delta_Temp.Text = CStr(0)
        Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable.Checked = False
        Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable.Checked = False
        Def_CloseShutter_Automatically_Bad_Weather_Enable.Checked = False
        Def_MapPoint_UseMapPoint.Checked = False
        Def_MapPoint_FileName.Text = "c:\MiveVia\MapPoints.txt"
        Def_Rotate_Range_To.Text = CStr(0)
        Def_Rotate_Range_From.Text = CStr(0)
        ' The derotate limit is 180 here, half the 360 used by RestoreDefaultsSettings_20.
        Def_Max_Derotate_Angle.Text = CStr(180)
        Def_Use_Two_Shutters.Checked = False
        Def_Script_Directory.Text = "c:\MiveVia\Scripts"

        ' Raised after all fields are written, as in the _20 profile.
        zn_DefUpdated = True
    End Sub

    ''' <summary>
    ''' Same role-number map as RestoreDefaultsSettings_12_InpOut, value for value.
    ''' </summary>
    Private Sub RestoreDefaultsSettings_11_InpOut()
        ' Relay roles 01 to 04 again take 2, 1, 4 and 3, and roles 09 to 14 take 21 to 26.
        Def_Relays_Role_Number_01_Rotation_CCW.Text = CStr(2)
        Def_Relays_Role_Number_02_Rotation_CW.Text = CStr(1)
        Def_Relays_Role_Number_03_Shutter_1_Open.Text = CStr(4)
        Def_Relays_Role_Number_04_Shutter_1_Close.Text = CStr(3)
        Def_Relays_Role_Number_05_Scope_On_Off.Text = CStr(5)
        Def_Relays_Role_Number_06_CCD_On_Off.Text = CStr(6)
        Def_Relays_Role_Number_07_Light_On_Off.Text = CStr(7)
        Def_Relays_Role_Number_08_Fan_On_Off.Text = CStr(8)
        Def_Relays_Role_Number_09_REL1.Text = CStr(21)
        Def_Relays_Role_Number_10_REL2.Text = CStr(22)
        Def_Relays_Role_Number_11_REL3.Text = CStr(23)
        Def_Relays_Role_Number_12_REL4.Text = CStr(24)
        Def_Relays_Role_Number_13_Shutter2_Open.Text = CStr(25)
        Def_Relays_Role_Number_14_Shutter2_Close.Text = CStr(26)
        ' Sensor roles again take 1 to 13 in order.
        Def_Sensor_Role_Number_01_Az_Counter.Text = CStr(1)
        Def_Sensor_Role_Number_02_Rotate_CCW.Text = CStr(2)
        Def_Sensor_Role_Number_03_Home.Text = CStr(3)
        Def_Sensor_Role_Number_04_Shutter_1_Open.Text = CStr(4)
        Def_Sensor_Role_Number_05_Shutter_1_Close.Text = CStr(5)
        Def_Sensor_Role_Number_06_Shutter_2_Open.Text = CStr(6)
        Def_Sensor_Role_Number_07_Shutter_2_Close.Text = CStr(7)
        Def_Sensor_Role_Number_08_Scope_At_Home.Text = CStr(8)
        Def_Sensor_Role_Number_09_Rain_Sensor.Text = CStr(9)
        Def_Sensor_Role_Number_10_Cloud_Sensor.Text = CStr(10)
        Def_Sensor_Role_Number_11_Observatory_Safe.Text = CStr(11)
        Def_Sensor_Role_Number_12_Power_Failure.Text = CStr(12)
        Def_Sensor_Role_Number_13_Free_Input.Text = CStr(13)
    End Sub

End Class
