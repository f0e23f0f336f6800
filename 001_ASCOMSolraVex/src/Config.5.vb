' Fills the configuration form's Def_ controls with fixed default values, one routine per settings
' profile. Each full restore routine first calls its matching _InpOut routine to set the relay and
' sensor role numbers. It then writes the names, dome geometry, telescope, site, weather, log and
' auto-close values, and sets zn_DefUpdated last. Values go straight into the controls' Text,
' Checked or CheckState properties, and nothing is validated here. Apart from the _InpOut routine
' each one calls, the 21 and 30 profiles differ only in two inertia controls, which the 30 routine
' leaves as they were.
Partial Class Config
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole default set for profile 21 and overwrites anything the user had typed into
    ''' these controls. Role numbers are set first through RestoreDefaultsSettings_21_InpOut, then
    ''' every other Def_ control.
    ''' </summary>
    Private Sub RestoreDefaultsSettings_21()

        ' The _InpOut routine touches only role-number controls, so it does not clash with the
        ' assignments below. Its values are in place before zn_DefUpdated is raised at the end.
        RestoreDefaultsSettings_21_InpOut()

        Me.Def_Card_NegHomeSensor.CheckState = System.Windows.Forms.CheckState.Checked

        ' Both battery thresholds are given as the string "0", while most numeric defaults below
        ' are integer literals. Both forms end up as the same text in the control.
        Me.Def_Low_Battery_Treshold_Shutter.Text = "0"
        Me.Def_Low_Battery_Treshold_Dome.Text = "0"

        ' Integer literals assigned to Text rely on Visual Basic's implicit conversion, so -16000
        ' appears as "-16000". The counter range is symmetric and spans 32000 counts, with home
        ' and park both at 0, its midpoint.
        Me.Def_DomeAzCounter_Min.Text = -16000
        Me.Def_DomeAzCounter_Max.Text = 16000
        Me.Def_DomeHomePosition.Text = 0
        Me.Def_DomeParkPosition.Text = 0
        Me.Def_DomeRadius.Text = 1500
        Me.Def_DomeStopPause.Text = 2000

        Me.Def_Gem_Axis.Text = 0

        ' These are display labels only. The numbers that tie each relay to a role are set
        ' separately in the _InpOut routine.
        Me.Def_Relays_Name_01.Text = "Rotation CW"
        Me.Def_Relays_Name_02.Text = "Rotation CCW"
        Me.Def_Relays_Name_03.Text = "Shutter Open"
        Me.Def_Relays_Name_04.Text = "Shutter Close"
        Me.Def_Relays_Name_05.Text = "Telescope On/Off"
        Me.Def_Relays_Name_06.Text = "Camera On/Off"
        Me.Def_Relays_Name_07.Text = "Light On/Off"
        Me.Def_Relays_Name_08.Text = "Fan On/Off"
        Me.Def_Relays_Name_09.Text = "Reset"
        Me.Def_Relays_Name_10.Text = "Heat DM"
        Me.Def_Relays_Name_11.Text = "REL3"
        Me.Def_Relays_Name_12.Text = "REL4"
        Me.Def_Relays_Name_13.Text = "Heat SB"
        Me.Def_Relays_Name_14.Text = "Heat SM"

        ' The three scope offsets all start at 0.
        Me.Def_Scope_X0.Text = 0
        Me.Def_Scope_Y0.Text = 0
        Me.Def_Scope_Z0.Text = 0
        Me.Def_TelescopePositionScanInterval.Text = 2


        ' Thirteen sensor labels, one for each of the sensor role numbers 1 to 13 assigned in the
        ' _InpOut routines.
        Me.Def_Sensor_Name_01.Text = "Az Counter"
        Me.Def_Sensor_Name_02.Text = "Rotate CWW"
        Me.Def_Sensor_Name_03.Text = "Dome At Home"
        Me.Def_Sensor_Name_04.Text = "Shutter 1 Open"
        Me.Def_Sensor_Name_05.Text = "Shutter 1 Close"
        Me.Def_Sensor_Name_06.Text = "Shutter 2 Open"
        Me.Def_Sensor_Name_07.Text = "Shutter 2 Close"
        Me.Def_Sensor_Name_08.Text = "Scope At Home"
        Me.Def_Sensor_Name_09.Text = "Rain Sensor"
        Me.Def_Sensor_Name_10.Text = "Cloud Sensor"
        Me.Def_Sensor_Name_11.Text = "Observatory Safe"
        Me.Def_Sensor_Name_12.Text = "Power Failure"
        Me.Def_Sensor_Name_13.Text = "Free Input"

        ' The counter and the other sensors get different debounce defaults, 2 and 30. No unit is
        ' stated in this code.
        Me.Def_DebounceTime_Counter.Text = 2
        Me.Def_DebounceTime_Sensors.Text = 30
        ' Latitude and longitude default to 0 degrees, 0 minutes, 0 seconds, with directions N and
        ' E. After a restore, the site therefore sits at 0,0 until real coordinates are entered.
        Me.Def_Site_Latitude_Direction.Text = "N"
        Me.Def_Site_Latitude_Degrees.Text = 0
        Me.Def_Site_Latitude_Minutes.Text = 0
        Me.Def_Site_Latitude_Seconds.Text = 0
        Me.Def_Site_Longitude_Direction.Text = "E"
        Me.Def_Site_Longitude_Degrees.Text = 0
        Me.Def_Site_Longitude_Minutes.Text = 0
        Me.Def_Site_Longitude_Seconds.Text = 0

        ' Park altitude and azimuth both default to 0.
        Me.Def_TelescopeAtPark_Alt.Text = 0
        Me.Def_TelescopeAtPark_Az.Text = 0
        Me.Def_telescopeWakeUpPause.Text = 2

        Me.Def_Telescope_Type.Text = "ASCOM"
        Me.Def_Telescope_Sync_Slave.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Def_SideOfPier_Use.Checked = True


        ' Shutter 1 sensor delay and maximum opening time use different scales (3000 and 50). No
        ' unit conversion happens here.
        Me.Def_Shutter_1_SensorDelay.Text = 3000
        Me.Def_Shutter_1_MaxOpeningTime.Text = 50


        ' Minimum rotation delta, inertia and rotate time check are small integers that end up as
        ' text like the other numeric defaults.
        Me.Def_RotateMinDelta.Text = 1
        Me.Def_DomeInertia.Text = 2
        Me.Def_Rotate_TimeCheck.Text = 5


        ' Only this profile sets these two inertia controls. RestoreDefaultsSettings_30 leaves
        ' them holding whatever they showed before.
        Me.Def_Dome_Inertia_Calibration_Steps.Text = 120
        Me.Def_Dome_Inertia_Disable_Derotate.CheckState = System.Windows.Forms.CheckState.Checked

        ' Both log names come from myDome rather than literals. These two defaults therefore
        ' follow whatever myDome returns when the routine runs.
        Me.Def_Log_FileName.Text = myDome.DefaultProgramLogFileName
        Me.Def_Log_FileName_ASCOM.Text = myDome.DefaultProgramLogASCOMFileName
        Me.Def_Log_Enable.Checked = True
        ' The maximum log size default of 1024 is written as text. Its unit is not stated here.
        Me.Def_Log_Max_File_Size.Text = 1024

        ' Every weather file, address and directory is left blank, and the station type is "None".
        ' No weather source is filled in by default.
        Me.Def_Weather_AllSky_Camera_Ip_Address.Text = ""
        Me.Def_Weather_Current_Sky_Condition_Log_Filename.Text = ""
        Me.Def_Weather_CurrentData_FileName.Text = ""
        Me.Def_Weather_StationType.Text = "None"
        Me.Def_Weather_Boltwood_CloudSensor_Log_Directory.Text = ""
        Me.Def_Weather_CloudSensor_Type.Text = "None" 'Can be None, Computer (for Boltwood) or Hardware (for Boltwood like cloud sensor)

        ' The scan interval and the two wind thresholds are written as text. The mid wind
        ' threshold (5) is below the high one (40).
        Me.Def_WeatherScanInterval.Text = 5
        Me.Def_WeatherMidWindSpeed.Text = 5
        Me.Def_WeatherHiWindSpeed.Text = 40

        Me.Def_Weather_SQM_Status_FileName.Text = ""

        ' All eight automatic shutter-close options start unticked. After a restore, none of these
        ' conditions is enabled until the user ticks it.
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable.Checked = False
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable.Checked = False
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable.Checked = False
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable.Checked = False
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable.Checked = False
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable.Checked = False
        Me.Def_CloseShutter_Automatically_Bad_Weather_Enable.Checked = False
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable.Checked = False

        ' MapPoint use is off, but a file path is still filled in, so the path control has a value
        ' if the option is enabled later.
        Me.Def_MapPoint_UseMapPoint.Checked = False
        Me.Def_MapPoint_FileName.Text = "c:\MiveVia\MapPoints.txt"
        ' Rotate range From and To are both 0. The maximum derotate angle is 360, one full turn.
        Me.Def_Rotate_Range_To.Text = 0
        Me.Def_Rotate_Range_From.Text = 0
        Me.Def_Max_Derotate_Angle.Text = 360

        Me.Def_Use_Two_Shutters.Checked = False

        Me.Def_Script_Directory.Text = "c:\MiveVia\Scripts"

        ' Set only after every control above has its value, so the flag is never raised on a
        ' partly filled default set.
        zn_DefUpdated = True

    End Sub

    ''' <summary>
    ''' Relay slots 01 to 04 get roles 1 to 4, slots 05 to 08 get them reversed (8, 7, 6, 5), and
    ''' slots 09 to 14 get 21 to 26. Slot and role therefore differ from slot 05 on; for example,
    ''' Fan_On_Off in slot 08 gets role 5.
    ''' </summary>
    Private Sub RestoreDefaultsSettings_30_InpOut()

        Me.Def_Relays_Role_Number_01_Rotation_CCW.Text = 1
        Me.Def_Relays_Role_Number_02_Rotation_CW.Text = 2
        Me.Def_Relays_Role_Number_03_Shutter_1_Open.Text = 3
        Me.Def_Relays_Role_Number_04_Shutter_1_Close.Text = 4
        Me.Def_Relays_Role_Number_05_Scope_On_Off.Text = 8
        Me.Def_Relays_Role_Number_06_CCD_On_Off.Text = 7
        Me.Def_Relays_Role_Number_07_Light_On_Off.Text = 6
        Me.Def_Relays_Role_Number_08_Fan_On_Off.Text = 5
        Me.Def_Relays_Role_Number_09_REL1.Text = 21
        Me.Def_Relays_Role_Number_10_REL2.Text = 22
        Me.Def_Relays_Role_Number_11_REL3.Text = 23
        Me.Def_Relays_Role_Number_12_REL4.Text = 24

        ' The second shutter's relays follow on from REL4's 24 with 25 and 26.
        Me.Def_Relays_Role_Number_13_Shutter2_Open.Text = 25
        Me.Def_Relays_Role_Number_14_Shutter2_Close.Text = 26

        ' Sensor roles map one to one: slot 01 gets 1 and so on up to slot 13, which gets 13.
        Me.Def_Sensor_Role_Number_01_Az_Counter.Text = 1
        Me.Def_Sensor_Role_Number_02_Rotate_CCW.Text = 2
        Me.Def_Sensor_Role_Number_03_Home.Text = 3
        Me.Def_Sensor_Role_Number_04_Shutter_1_Open.Text = 4
        Me.Def_Sensor_Role_Number_05_Shutter_1_Close.Text = 5
        Me.Def_Sensor_Role_Number_06_Shutter_2_Open.Text = 6
        Me.Def_Sensor_Role_Number_07_Shutter_2_Close.Text = 7
        Me.Def_Sensor_Role_Number_08_Scope_At_Home.Text = 8
        Me.Def_Sensor_Role_Number_09_Rain_Sensor.Text = 9
        Me.Def_Sensor_Role_Number_10_Cloud_Sensor.Text = 10
        Me.Def_Sensor_Role_Number_11_Observatory_Safe.Text = 11
        Me.Def_Sensor_Role_Number_12_Power_Failure.Text = 12
        Me.Def_Sensor_Role_Number_13_Free_Input.Text = 13


    End Sub

    ''' <summary>
    ''' Restores profile 30. It assigns the same values as RestoreDefaultsSettings_21 except for the
    ''' _InpOut call, and it never sets Def_Dome_Inertia_Calibration_Steps or
    ''' Def_Dome_Inertia_Disable_Derotate.
    ''' </summary>
    Private Sub RestoreDefaultsSettings_30()

        ' Role numbers come from the 30-specific routine, which runs before the shared defaults
        ' below.
        RestoreDefaultsSettings_30_InpOut()

        Me.Def_Card_NegHomeSensor.CheckState = System.Windows.Forms.CheckState.Checked

        Me.Def_Low_Battery_Treshold_Shutter.Text = "0"
        Me.Def_Low_Battery_Treshold_Dome.Text = "0"

        Me.Def_DomeAzCounter_Min.Text = -16000
        Me.Def_DomeAzCounter_Max.Text = 16000
        Me.Def_DomeHomePosition.Text = 0
        Me.Def_DomeParkPosition.Text = 0
        Me.Def_DomeRadius.Text = 1500
        Me.Def_DomeStopPause.Text = 2000

        Me.Def_Gem_Axis.Text = 0

        Me.Def_Relays_Name_01.Text = "Rotation CW"
        Me.Def_Relays_Name_02.Text = "Rotation CCW"
        Me.Def_Relays_Name_03.Text = "Shutter Open"
        Me.Def_Relays_Name_04.Text = "Shutter Close"
        Me.Def_Relays_Name_05.Text = "Telescope On/Off"
        Me.Def_Relays_Name_06.Text = "Camera On/Off"
        Me.Def_Relays_Name_07.Text = "Light On/Off"
        Me.Def_Relays_Name_08.Text = "Fan On/Off"
        Me.Def_Relays_Name_09.Text = "Reset"
        Me.Def_Relays_Name_10.Text = "Heat DM"
        Me.Def_Relays_Name_11.Text = "REL3"
        Me.Def_Relays_Name_12.Text = "REL4"
        Me.Def_Relays_Name_13.Text = "Heat SB"
        Me.Def_Relays_Name_14.Text = "Heat SM"

        Me.Def_Scope_X0.Text = 0
        Me.Def_Scope_Y0.Text = 0
        Me.Def_Scope_Z0.Text = 0
        Me.Def_TelescopePositionScanInterval.Text = 2


        Me.Def_Sensor_Name_01.Text = "Az Counter"
        Me.Def_Sensor_Name_02.Text = "Rotate CWW"
        Me.Def_Sensor_Name_03.Text = "Dome At Home"
        Me.Def_Sensor_Name_04.Text = "Shutter 1 Open"
        Me.Def_Sensor_Name_05.Text = "Shutter 1 Close"
        Me.Def_Sensor_Name_06.Text = "Shutter 2 Open"
        Me.Def_Sensor_Name_07.Text = "Shutter 2 Close"
        Me.Def_Sensor_Name_08.Text = "Scope At Home"
        Me.Def_Sensor_Name_09.Text = "Rain Sensor"
        Me.Def_Sensor_Name_10.Text = "Cloud Sensor"
        Me.Def_Sensor_Name_11.Text = "Observatory Safe"
        Me.Def_Sensor_Name_12.Text = "Power Failure"
        Me.Def_Sensor_Name_13.Text = "Free Input"

        Me.Def_DebounceTime_Counter.Text = 2
        Me.Def_DebounceTime_Sensors.Text = 30
        Me.Def_Site_Latitude_Direction.Text = "N"
        Me.Def_Site_Latitude_Degrees.Text = 0
        Me.Def_Site_Latitude_Minutes.Text = 0
        Me.Def_Site_Latitude_Seconds.Text = 0
        Me.Def_Site_Longitude_Direction.Text = "E"
        Me.Def_Site_Longitude_Degrees.Text = 0
        Me.Def_Site_Longitude_Minutes.Text = 0
        Me.Def_Site_Longitude_Seconds.Text = 0

        Me.Def_TelescopeAtPark_Alt.Text = 0
        Me.Def_TelescopeAtPark_Az.Text = 0
        Me.Def_telescopeWakeUpPause.Text = 2

        Me.Def_Telescope_Type.Text = "ASCOM"
        Me.Def_Telescope_Sync_Slave.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Def_SideOfPier_Use.Checked = True


        Me.Def_Shutter_1_SensorDelay.Text = 3000
        Me.Def_Shutter_1_MaxOpeningTime.Text = 50


        Me.Def_RotateMinDelta.Text = 1
        Me.Def_DomeInertia.Text = 2
        Me.Def_Rotate_TimeCheck.Text = 5


        ' As in profile 21, log names are taken from myDome at call time, not from literals.
        Me.Def_Log_FileName.Text = myDome.DefaultProgramLogFileName
        Me.Def_Log_FileName_ASCOM.Text = myDome.DefaultProgramLogASCOMFileName
        Me.Def_Log_Enable.Checked = True
        Me.Def_Log_Max_File_Size.Text = 1024

        Me.Def_Weather_AllSky_Camera_Ip_Address.Text = ""
        Me.Def_Weather_Current_Sky_Condition_Log_Filename.Text = ""
        Me.Def_Weather_CurrentData_FileName.Text = ""
        Me.Def_Weather_StationType.Text = "None"
        Me.Def_Weather_Boltwood_CloudSensor_Log_Directory.Text = ""
        Me.Def_Weather_CloudSensor_Type.Text = "None" 'Can be None, Computer (for Boltwood) or Hardware (for Boltwood like cloud sensor)

        Me.Def_WeatherScanInterval.Text = 5
        Me.Def_WeatherMidWindSpeed.Text = 5
        Me.Def_WeatherHiWindSpeed.Text = 40

        Me.Def_Weather_SQM_Status_FileName.Text = ""

        ' All automatic shutter-close options start unticked here too.
        Me.Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable.Checked = False
        Me.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable.Checked = False
        Me.Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable.Checked = False
        Me.Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable.Checked = False
        Me.Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable.Checked = False
        Me.Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable.Checked = False
        Me.Def_CloseShutter_Automatically_Bad_Weather_Enable.Checked = False
        Me.Def_CloseShutter_Automatically_Card_PCLink_Sensor_Enable.Checked = False

        Me.Def_MapPoint_UseMapPoint.Checked = False
        Me.Def_MapPoint_FileName.Text = "c:\MiveVia\MapPoints.txt"
        Me.Def_Rotate_Range_To.Text = 0
        Me.Def_Rotate_Range_From.Text = 0
        Me.Def_Max_Derotate_Angle.Text = 360

        Me.Def_Use_Two_Shutters.Checked = False

        Me.Def_Script_Directory.Text = "c:\MiveVia\Scripts"

        ' Raised last, after all of profile 30's controls are filled.
        zn_DefUpdated = True

    End Sub

    ''' <summary>
    ''' Assigns exactly the same relay and sensor role numbers as RestoreDefaultsSettings_30_InpOut,
    ''' so profiles 20 and 30 share one role mapping.
    ''' </summary>
    Private Sub RestoreDefaultsSettings_20_InpOut()

        Me.Def_Relays_Role_Number_01_Rotation_CCW.Text = 1
        Me.Def_Relays_Role_Number_02_Rotation_CW.Text = 2
        Me.Def_Relays_Role_Number_03_Shutter_1_Open.Text = 3
        Me.Def_Relays_Role_Number_04_Shutter_1_Close.Text = 4
        Me.Def_Relays_Role_Number_05_Scope_On_Off.Text = 8
        Me.Def_Relays_Role_Number_06_CCD_On_Off.Text = 7
        Me.Def_Relays_Role_Number_07_Light_On_Off.Text = 6
        Me.Def_Relays_Role_Number_08_Fan_On_Off.Text = 5
        Me.Def_Relays_Role_Number_09_REL1.Text = 21
        Me.Def_Relays_Role_Number_10_REL2.Text = 22
        Me.Def_Relays_Role_Number_11_REL3.Text = 23
        Me.Def_Relays_Role_Number_12_REL4.Text = 24

        ' Relay slots 13 and 14 (second shutter open and close) get 25 and 26, as in profile 30.
        Me.Def_Relays_Role_Number_13_Shutter2_Open.Text = 25
        Me.Def_Relays_Role_Number_14_Shutter2_Close.Text = 26

        ' The sensor role mapping is one to one, 1 through 13, identical to profile 30's.
        Me.Def_Sensor_Role_Number_01_Az_Counter.Text = 1
        Me.Def_Sensor_Role_Number_02_Rotate_CCW.Text = 2
        Me.Def_Sensor_Role_Number_03_Home.Text = 3
        Me.Def_Sensor_Role_Number_04_Shutter_1_Open.Text = 4
        Me.Def_Sensor_Role_Number_05_Shutter_1_Close.Text = 5
        Me.Def_Sensor_Role_Number_06_Shutter_2_Open.Text = 6
        Me.Def_Sensor_Role_Number_07_Shutter_2_Close.Text = 7
        Me.Def_Sensor_Role_Number_08_Scope_At_Home.Text = 8
        Me.Def_Sensor_Role_Number_09_Rain_Sensor.Text = 9
        Me.Def_Sensor_Role_Number_10_Cloud_Sensor.Text = 10
        Me.Def_Sensor_Role_Number_11_Observatory_Safe.Text = 11
        Me.Def_Sensor_Role_Number_12_Power_Failure.Text = 12
        Me.Def_Sensor_Role_Number_13_Free_Input.Text = 13

    End Sub

End Class
