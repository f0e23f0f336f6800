Partial Class Config
    Inherits System.Windows.Forms.Form

#Region "Default Settings"
    ''' <summary>
    ''' Version 11 defaults. Apart from the inputs and outputs routine it calls, every value here
    ''' matches RestoreDefaultsSettings_10 except the two low battery thresholds. A change to a
    ''' shared default has to be made in both methods.
    ''' </summary>
    Private Sub RestoreDefaultsSettings_11()
        RestoreDefaultsSettings_11_InpOut()                                  'Restores the defaults settings of the version 11 card inputs and outputs

        '******** GENERAL **************
        Def_Card_NegHomeSensor.CheckState = CheckState.Checked             'Rotation Home Reversed Logic
        ' Both low battery thresholds default to 11 for this card but to 0 for version 10. The
        ' close-on-low-battery switches further down stay off in either case. The text is written
        ' directly, not through CStr, so keep it a plain number string.
        Def_Low_Battery_Treshold_Shutter.Text = "11"                       'Low Battery Treshold Shutter
        Def_Low_Battery_Treshold_Dome.Text = "11"                          'Low Battery Treshold Dome

        '******** ROTATION **************
        Def_DomeAzCounter_Min.Text = CStr(-9000)                           'Minimum Azimuth Counter Value
        Def_DomeAzCounter_Max.Text = CStr(9000)                            'Maximum Azimuth Counter Value
        Def_DomeHomePosition.Text = CStr(0)                                'Dome Home Rotaion position
        Def_DomeParkPosition.Text = CStr(0)                                'Dome Park Rotaion position
        Def_DomeRadius.Text = CStr(1500)                                   'Dome Radius

        '******** DEBUG **************
        Def_DomeStopPause.Text = CStr(2000)                                 'Dome Stop pause
        Def_Gem_Axis.Text = CStr(0)                                         'GEM Axis for the at home calculation

        '******** Relays Roles **************
        '******** Default Relays Names **************
        Def_Relays_Name_01.Text = "Rotation CW"                    'Rotate CW
        Def_Relays_Name_02.Text = "Rotation CCW"                   'Rotate CCW
        Def_Relays_Name_03.Text = "Shutter Open"                   'Open Shutter
        Def_Relays_Name_04.Text = "Shutter Close"                  'Close Shutter
        Def_Relays_Name_05.Text = "Telescope On/Off"               'Telescope on/off
        Def_Relays_Name_06.Text = "Camera On/Off"                   'Camera on/off
        Def_Relays_Name_07.Text = "Light On/Off"                   'Light on/off
        Def_Relays_Name_08.Text = "Fan On/Off"                     'Fan on/off
        'Warning The update of roles name used in the Debug Form (Dome.frmEncoder)
        Def_Relays_Name_09.Text = "REL1"                           'Relay Rel1
        Def_Relays_Name_10.Text = "REL2"                           'Relay Rel2
        Def_Relays_Name_11.Text = "REL3"                           'Relay Rel3
        Def_Relays_Name_12.Text = "REL4"                           'Relay Rel4
        Def_Relays_Name_13.Text = "Shutter 2 - Open"               'Roles 25 - Open Shutter 2
        Def_Relays_Name_14.Text = "Shutter 2 - Close"              'Roles 26 - Close Shutter 2

        '******** Scope Position from Dome Center **************
        Def_Scope_X0.Text = CStr(0)                                        'Dome to ScopeCenter X Position
        Def_Scope_Y0.Text = CStr(0)                                        'Dome to ScopeCenter Y Position
        Def_Scope_Z0.Text = CStr(0)                                        'Dome to ScopeCenter Z Position

        '******** Telescope Position Polling ***************
        Def_TelescopePositionScanInterval.Text = CStr(2)                   'Telescope Position Scan Interval

        '******** Side of pier *************************
        Def_SideOfPier_Use.Checked = True

        '******** Default Sensors Names **************
        'Warning The update of sensors name used in the Debug Form (Dome.frmEncoder)
        Def_Sensor_Name_01.Text = "Az Counter"                  'Sensor 01
        Def_Sensor_Name_02.Text = "Rotate CWW"                  'Sensor 02
        Def_Sensor_Name_03.Text = "Dome At Home"                'Sensor 03
        Def_Sensor_Name_04.Text = "Shutter 1 Open"              'Sensor 04
        Def_Sensor_Name_05.Text = "Shutter 1 Close"             'Sensor 05
        Def_Sensor_Name_06.Text = "Shutter 2 Open"              'Sensor 06
        Def_Sensor_Name_07.Text = "Shutter 2 Close"             'Sensor 07
        Def_Sensor_Name_08.Text = "Scope At Home"               'Sensor 08
        Def_Sensor_Name_09.Text = "Rain Sensor"                 'Sensor 09
        Def_Sensor_Name_10.Text = "Cloud Sensor"                'Sensor 10
        Def_Sensor_Name_11.Text = "Observatory Safe"            'Sensor 11
        Def_Sensor_Name_12.Text = "Power Failure"               'Sensor 12
        Def_Sensor_Name_13.Text = "Free Input"                  'Sensor 13
        '******** Debounce **************
        'Debounce Counter Time in Second from the Bounce Filter Form
        Def_DebounceTime_Counter.Text = CStr(2)
        Def_DebounceTime_Sensors.Text = CStr(30)

        '******** Read Loop time ************************
        Def_Card_Read_Loop_Time_in_Miliseconds.Text = CStr(100)

        '******** Geographic Metod 4 ********************
        'Metod 4 Site Location
        Def_Site_Latitude_Direction.Text = "N"
        ' With all degrees, minutes and seconds at zero, the N and E directions place the default
        ' site at latitude 0, longitude 0 until a real location is entered.
        Def_Site_Latitude_Degrees.Text = CStr(0)
        Def_Site_Latitude_Minutes.Text = CStr(0)
        Def_Site_Latitude_Seconds.Text = CStr(0)
        Def_Site_Longitude_Direction.Text = "E"
        Def_Site_Longitude_Degrees.Text = CStr(0)
        Def_Site_Longitude_Minutes.Text = CStr(0)
        Def_Site_Longitude_Seconds.Text = CStr(0)

        '******** Parking the Telescope before to rotate
        Def_TelescopeAtPark_Alt.Text = CStr(0)                              ' Altitude Position to Rotate the Dome And or for a Safe Park   Telescope 
        Def_TelescopeAtPark_Az.Text = CStr(0)                               ' Azimuth Position to Rotate the Dome And or for a Safe Park   Telescope 
        Def_telescopeWakeUpPause.Text = CStr(2)                                   ' pause when Wake up Telescope in Seconds the Telescope before to Rotate in Seconds

        '******** Telescope *****************************
        'Telescope Type
        Def_Telescope_Type.Text = "ASCOM"
        'Telescope Sync Slave
        Def_Telescope_Sync_Slave.CheckState = CheckState.Checked

        '******** Shutter 1 *****************************
        Def_Shutter_1_SensorDelay.Text = CStr(3000)
        Def_Shutter_1_MaxOpeningTime.Text = CStr(50)
        '******** ScopeToDome ***************************
        Def_RotateMinDelta.Text = CStr(1)
        Def_DomeInertia.Text = CStr(2)
        Def_Rotate_TimeCheck.Text = CStr(5)

        '******** Logs **************
        Def_Log_FileName.Text = myDome.DefaultProgramLogFileName
        Def_Log_FileName_ASCOM.Text = myDome.DefaultProgramLogASCOMFileName

        Def_Log_Enable.Checked = True
        Def_Log_Max_File_Size.Text = CStr(1024)

        '******** WeatherStation ****************************
        Def_Weather_AllSky_Camera_Ip_Address.Text = ""
        Def_Weather_Current_Sky_Condition_Log_Filename.Text = ""
        Def_Weather_CurrentData_FileName.Text = ""
        Def_Weather_StationType.Text = "None"
        Def_Weather_Boltwood_CloudSensor_Log_Directory.Text = ""
        Def_Weather_CloudSensor_Type.Text = "None"
        Def_WeatherScanInterval.Text = CStr(5)
        ' The mid wind speed of 5 stays below the high wind speed of 40.
        Def_WeatherMidWindSpeed.Text = CStr(5)
        Def_WeatherHiWindSpeed.Text = CStr(40)
        Def_Weather_SQM_Status_FileName.Text = ""
        Def_Thermometers_Delta_Temp.Text = CStr(0)

        '******** Automatic Close Shutter ****************************
        Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable.Checked = False
        Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable.Checked = False
        Def_CloseShutter_Automatically_Bad_Weather_Enable.Checked = False
        '******** Derotate ****************************
        Def_MapPoint_UseMapPoint.Checked = False
        ' The map point file and the script directory are fixed absolute paths on drive C, not
        ' names taken from myDome like the log files. The file name is filled in even though map
        ' points are off by default.
        Def_MapPoint_FileName.Text = "c:\MiveVia\MapPoints.txt"
        Def_Rotate_Range_To.Text = CStr(0)
        Def_Rotate_Range_From.Text = CStr(0)
        Def_Max_Derotate_Angle.Text = CStr(180)
        '******** Two Shutters ****************************
        Def_Use_Two_Shutters.Checked = False
        '******** Scripts Directory ****************************
        Def_Script_Directory.Text = "c:\MiveVia\Scripts"

        '******** Updated Def Files ****************************
        zn_DefUpdated = True

    End Sub

    ''' <summary>
    ''' Maps each relay role to a card relay number and each sensor role to a card input number.
    ''' Every role gets its own number: relays 1 to 8 and 21 to 26, sensors 1 to 13. Unlike the
    ''' simulator routine, it leaves the card name as it is.
    ''' </summary>
    Private Sub RestoreDefaultsSettings_10_InpOut()

        'Card relay Number
        Def_Relays_Role_Number_01_Rotation_CCW.Text = CStr(2)             'Rotate CCW
        Def_Relays_Role_Number_02_Rotation_CW.Text = CStr(1)              'Rotate CW
        Def_Relays_Role_Number_03_Shutter_1_Open.Text = CStr(4)           'Open Shutter
        Def_Relays_Role_Number_04_Shutter_1_Close.Text = CStr(3)          'Close Shutter
        ' On this card the four power relays run in order, telescope on 5 through fan on 8. The
        ' simulator assigns the same four numbers in reverse.
        Def_Relays_Role_Number_05_Scope_On_Off.Text = CStr(5)             'Telescope on/off
        Def_Relays_Role_Number_06_CCD_On_Off.Text = CStr(6)               'Camera on/off
        Def_Relays_Role_Number_07_Light_On_Off.Text = CStr(7)             'Light on/off
        Def_Relays_Role_Number_08_Fan_On_Off.Text = CStr(8)               'Fan on/off
        Def_Relays_Role_Number_09_REL1.Text = CStr(21)                    'Rel 1
        Def_Relays_Role_Number_10_REL2.Text = CStr(22)                    'Rel 2
        Def_Relays_Role_Number_11_REL3.Text = CStr(23)                    'Rel 3
        Def_Relays_Role_Number_12_REL4.Text = CStr(24)                    'Rel 4
        Def_Relays_Role_Number_13_Shutter2_Open.Text = CStr(25)           'Relay Roles 25 - Open Shutter 2
        Def_Relays_Role_Number_14_Shutter2_Close.Text = CStr(26)          'Relay Roles 26 - Close Shutter 2
        'Default Sensors Role Numbers
        'Changes some sensors names Sensor3 becomes Home position
        Def_Sensor_Role_Number_01_Az_Counter.Text = CStr(1)               'Az Counter
        Def_Sensor_Role_Number_02_Rotate_CCW.Text = CStr(2)               'Rotate CCW
        Def_Sensor_Role_Number_03_Home.Text = CStr(3)                     'At Home
        Def_Sensor_Role_Number_04_Shutter_1_Open.Text = CStr(4)           'Shutter Open
        Def_Sensor_Role_Number_05_Shutter_1_Close.Text = CStr(5)          'Shutter Close
        Def_Sensor_Role_Number_06_Shutter_2_Open.Text = CStr(6)           'Shutter 2 Open
        Def_Sensor_Role_Number_07_Shutter_2_Close.Text = CStr(7)          'Shutter 2 Close
        Def_Sensor_Role_Number_08_Scope_At_Home.Text = CStr(8)            'Telescope At Home
        Def_Sensor_Role_Number_09_Rain_Sensor.Text = CStr(9)              'Rain Snsr
        Def_Sensor_Role_Number_10_Cloud_Sensor.Text = CStr(10)            'Cloud Snsr
        Def_Sensor_Role_Number_11_Observatory_Safe.Text = CStr(11)        'Obs. Safe Snsr
        Def_Sensor_Role_Number_12_Power_Failure.Text = CStr(12)           'Power Failure Snsr
        Def_Sensor_Role_Number_13_Free_Input.Text = CStr(13)              'Free Input
    End Sub
    ''' <summary>
    ''' Version 10 defaults, kept in step with RestoreDefaultsSettings_11. Only the inputs and
    ''' outputs routine called first and the two low battery thresholds differ.
    ''' </summary>
    Private Sub RestoreDefaultsSettings_10()
        RestoreDefaultsSettings_10_InpOut()                                  'Restores the defaults settings of the version 10 card inputs and outputs

        '******** GENERAL **************
        Def_Card_NegHomeSensor.CheckState = CheckState.Checked             'Rotation Home Reversed Logic
        ' Zero thresholds for version 10, where version 11 uses 11. The matching automatic close
        ' switches below stay off.
        Def_Low_Battery_Treshold_Shutter.Text = "0"                        'Low Battery Treshold Shutter
        Def_Low_Battery_Treshold_Dome.Text = "0"                           'Low Battery Treshold Dome

        '******** ROTATION **************
        Def_DomeAzCounter_Min.Text = CStr(-9000)                           'Minimum Azimuth Counter Value
        Def_DomeAzCounter_Max.Text = CStr(9000)                            'Maximum Azimuth Counter Value
        Def_DomeHomePosition.Text = CStr(0)                                'Dome Home Rotaion position
        Def_DomeParkPosition.Text = CStr(0)                                'Dome Park Rotaion position
        Def_DomeRadius.Text = CStr(1500)                                   'Dome Radius

        '******** DEBUG **************
        Def_DomeStopPause.Text = CStr(2000)                                 'Dome Stop pause
        Def_Gem_Axis.Text = CStr(0)                                         'GEM Axis for the at home calculation

        '******** Relays Roles **************
        '******** Default Relays Names **************
        Def_Relays_Name_01.Text = "Rotation CW"                    'Rotate CW
        Def_Relays_Name_02.Text = "Rotation CCW"                   'Rotate CCW
        Def_Relays_Name_03.Text = "Shutter Open"                   'Open Shutter
        Def_Relays_Name_04.Text = "Shutter Close"                  'Close Shutter
        Def_Relays_Name_05.Text = "Telescope On/Off"               'Telescope on/off
        Def_Relays_Name_06.Text = "Camera On/Off"                   'Camera on/off
        Def_Relays_Name_07.Text = "Light On/Off"                   'Light on/off
        Def_Relays_Name_08.Text = "Fan On/Off"                     'Fan on/off
        'Warning The update of roles name used in the Debug Form (Dome.frmEncoder)
        Def_Relays_Name_09.Text = "REL1"                           'Relay Rel1
        Def_Relays_Name_10.Text = "REL2"                           'Relay Rel2
        Def_Relays_Name_11.Text = "REL3"                           'Relay Rel3
        Def_Relays_Name_12.Text = "REL4"                           'Relay Rel4
        Def_Relays_Name_13.Text = "Shutter 2 - Open"               'Roles 25 - Open Shutter 2
        Def_Relays_Name_14.Text = "Shutter 2 - Close"              'Roles 26 - Close Shutter 2

        '******** Scope Position from Dome Center **************
        Def_Scope_X0.Text = CStr(0)                                        'Dome to ScopeCenter X Position
        Def_Scope_Y0.Text = CStr(0)                                        'Dome to ScopeCenter Y Position
        Def_Scope_Z0.Text = CStr(0)                                        'Dome to ScopeCenter Z Position

        '******** Telescope Position Polling ***************
        Def_TelescopePositionScanInterval.Text = CStr(2)                   'Telescope Position Scan Interval

        '******** Side of pier *************************
        Def_SideOfPier_Use.Checked = True


        '******** Default Sensors Names **************
        'Warning The update of sensors name used in the Debug Form (Dome.frmEncoder)
        Def_Sensor_Name_01.Text = "Az Counter"                  'Sensor 01
        Def_Sensor_Name_02.Text = "Rotate CWW"                  'Sensor 02
        Def_Sensor_Name_03.Text = "Dome At Home"                'Sensor 03
        Def_Sensor_Name_04.Text = "Shutter 1 Open"              'Sensor 04
        Def_Sensor_Name_05.Text = "Shutter 1 Close"             'Sensor 05
        Def_Sensor_Name_06.Text = "Shutter 2 Open"              'Sensor 06
        Def_Sensor_Name_07.Text = "Shutter 2 Close"             'Sensor 07
        Def_Sensor_Name_08.Text = "Scope At Home"               'Sensor 08
        Def_Sensor_Name_09.Text = "Rain Sensor"                 'Sensor 09
        Def_Sensor_Name_10.Text = "Cloud Sensor"                'Sensor 10
        Def_Sensor_Name_11.Text = "Observatory Safe"            'Sensor 11
        Def_Sensor_Name_12.Text = "Power Failure"               'Sensor 12
        Def_Sensor_Name_13.Text = "Free Input"                  'Sensor 13
        '******** Debounce **************
        'Debounce Counter Time in Second from the Bounce Filter Form
        Def_DebounceTime_Counter.Text = CStr(2)
        Def_DebounceTime_Sensors.Text = CStr(30)

        '******** Read Loop time ************************
        Def_Card_Read_Loop_Time_in_Miliseconds.Text = CStr(100)

        '******** Geographic Metod 4 ********************
        'Metod 4 Site Location
        Def_Site_Latitude_Direction.Text = "N"
        Def_Site_Latitude_Degrees.Text = CStr(0)
        Def_Site_Latitude_Minutes.Text = CStr(0)
        Def_Site_Latitude_Seconds.Text = CStr(0)
        Def_Site_Longitude_Direction.Text = "E"
        Def_Site_Longitude_Degrees.Text = CStr(0)
        Def_Site_Longitude_Minutes.Text = CStr(0)
        Def_Site_Longitude_Seconds.Text = CStr(0)

        '******** Parking the Telescope before to rotate
        Def_TelescopeAtPark_Alt.Text = CStr(0)                              ' Altitude Position to Rotate the Dome And or for a Safe Park   Telescope 
        Def_TelescopeAtPark_Az.Text = CStr(0)                               ' Azimuth Position to Rotate the Dome And or for a Safe Park   Telescope 
        Def_telescopeWakeUpPause.Text = CStr(2)                                   ' pause when Wake up Telescope in Seconds the Telescope before to Rotate in Seconds

        '******** Telescope *****************************
        'Telescope Type
        Def_Telescope_Type.Text = "ASCOM"
        'Telescope Sync Slave
        Def_Telescope_Sync_Slave.CheckState = CheckState.Checked

        '******** Shutter 1 *****************************
        Def_Shutter_1_SensorDelay.Text = CStr(3000)
        Def_Shutter_1_MaxOpeningTime.Text = CStr(50)
        '******** ScopeToDome ***************************
        Def_RotateMinDelta.Text = CStr(1)
        Def_DomeInertia.Text = CStr(2)
        Def_Rotate_TimeCheck.Text = CStr(5)

        '******** Logs **************
        Def_Log_FileName.Text = myDome.DefaultProgramLogFileName
        Def_Log_FileName_ASCOM.Text = myDome.DefaultProgramLogASCOMFileName

        Def_Log_Enable.Checked = True
        Def_Log_Max_File_Size.Text = CStr(1024)

        '******** WeatherStation ****************************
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
        Def_Thermometers_Delta_Temp.Text = CStr(0)

        '******** Automatic Close Shutter ****************************
        Def_CloseShutter_Automatically_Card_Cloud_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Card_NoPower_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Card_FreeInput_Sensor_Enable.Checked = False
        Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Enable.Checked = False
        Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Enable.Checked = False
        Def_CloseShutter_Automatically_Bad_Weather_Enable.Checked = False
        '******** Derotate ****************************
        Def_MapPoint_UseMapPoint.Checked = False
        ' Same fixed drive C paths as the version 11 defaults. They are filled in while map points
        ' stay off.
        Def_MapPoint_FileName.Text = "c:\MiveVia\MapPoints.txt"
        Def_Rotate_Range_To.Text = CStr(0)
        Def_Rotate_Range_From.Text = CStr(0)
        Def_Max_Derotate_Angle.Text = CStr(180)
        '******** Two Shutters ****************************
        Def_Use_Two_Shutters.Checked = False
        '******** Scripts Directory ****************************
        Def_Script_Directory.Text = "c:\MiveVia\Scripts"

        '******** Updated Def Files ****************************
        zn_DefUpdated = True

    End Sub
    ''' <summary>
    ''' Simulator inputs and outputs. The relay and sensor numbers match
    ''' RestoreDefaultsSettings_10_InpOut except that relays 5 to 8 are in reverse order. This is
    ''' also the only inputs and outputs routine here that sets the card name.
    ''' </summary>
    Private Sub RestoreDefaultsSettings_00_InpOut()

        'Card Name
        Def_Card_Name.Text = "Simulator"
        'Card relay Number
        Def_Relays_Role_Number_01_Rotation_CCW.Text = CStr(2)             'Rotate CCW
        Def_Relays_Role_Number_02_Rotation_CW.Text = CStr(1)              'Rotate CW
        Def_Relays_Role_Number_03_Shutter_1_Open.Text = CStr(4)           'Open Shutter
        Def_Relays_Role_Number_04_Shutter_1_Close.Text = CStr(3)          'Close Shutter
        ' Reversed against the version 10 card: telescope 8, camera 7, light 6, fan 5.
        Def_Relays_Role_Number_05_Scope_On_Off.Text = CStr(8)             'Telescope on/off
        Def_Relays_Role_Number_06_CCD_On_Off.Text = CStr(7)               'Camera on/off
        Def_Relays_Role_Number_07_Light_On_Off.Text = CStr(6)             'Light on/off
        Def_Relays_Role_Number_08_Fan_On_Off.Text = CStr(5)               'Fan on/off
        Def_Relays_Role_Number_09_REL1.Text = CStr(21)                    'Rel 1
        Def_Relays_Role_Number_10_REL2.Text = CStr(22)                    'Rel 2
        Def_Relays_Role_Number_11_REL3.Text = CStr(23)                    'Rel 3
        Def_Relays_Role_Number_12_REL4.Text = CStr(24)                    'Rel 4
        Def_Relays_Role_Number_13_Shutter2_Open.Text = CStr(25)           'Relay Roles 25 - Open Shutter 2
        Def_Relays_Role_Number_14_Shutter2_Close.Text = CStr(26)          'Relay Roles 26 - Close Shutter 2
        'Default Sensors Role Numbers
        'Changes some sensors names Sensor3 becomes Home position
        Def_Sensor_Role_Number_01_Az_Counter.Text = CStr(1)               'Az Counter
        Def_Sensor_Role_Number_02_Rotate_CCW.Text = CStr(2)               'Rotate CCW
        Def_Sensor_Role_Number_03_Home.Text = CStr(3)                     'At Home
        Def_Sensor_Role_Number_04_Shutter_1_Open.Text = CStr(4)           'Shutter Open
        Def_Sensor_Role_Number_05_Shutter_1_Close.Text = CStr(5)          'Shutter Close
        Def_Sensor_Role_Number_06_Shutter_2_Open.Text = CStr(6)           'Shutter 2 Open
        Def_Sensor_Role_Number_07_Shutter_2_Close.Text = CStr(7)          'Shutter 2 Close
        Def_Sensor_Role_Number_08_Scope_At_Home.Text = CStr(8)            'Telescope At Home
        Def_Sensor_Role_Number_09_Rain_Sensor.Text = CStr(9)              'Rain Snsr
        Def_Sensor_Role_Number_10_Cloud_Sensor.Text = CStr(10)            'Cloud Snsr
        Def_Sensor_Role_Number_11_Observatory_Safe.Text = CStr(11)        'Obs. Safe Snsr
        Def_Sensor_Role_Number_12_Power_Failure.Text = CStr(12)           'Power Failure Snsr
        Def_Sensor_Role_Number_13_Free_Input.Text = CStr(13)              'Free Input
    End Sub

#End Region

End Class
