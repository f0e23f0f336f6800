Option Strict Off
Option Explicit On

Imports System
Imports ASCOM.Utilities
Imports ASCOM.DeviceInterface
Imports ASCOM.Astrometry.AstroUtils

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Config
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as Nothing, like every field of reference type, until something assigns it. Code that
    ''' reads it has to allow for that.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Under Option Strict Off, assigning this TextBox's Text directly to a numeric variable
    ''' compiles and is converted at run time, so text such as "abc" raises InvalidCastException at
    ''' that point instead of failing at compile time.
    ''' </summary>
    Friend WithEvents Def_TelescopePositionScanInterval As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' WithEvents makes any Handles clause in this class follow whatever object the field currently
    ''' holds; assigning a different Button here moves those handlers to it, and setting the field
    ''' to Nothing detaches them.
    ''' </summary>
    Friend WithEvents ButtonSelectScope As System.Windows.Forms.Button
    Friend WithEvents Def_DomeAzCounter_Max As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button_SetTime As System.Windows.Forms.Button
    Friend WithEvents Button_ResetDerotateCounter As System.Windows.Forms.Button
    ''' <summary>
    ''' A GroupBox is a container: controls placed in it belong to its own Controls collection. A
    ''' loop over the form's Controls alone will not reach them unless it also descends into each
    ''' container.
    ''' </summary>
    Friend WithEvents GroupBox_MovmentDelays As System.Windows.Forms.GroupBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Def_Shutter_1_SensorDelay As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Def_Shutter_1_MaxOpeningTime As System.Windows.Forms.TextBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Def_RotateMinDelta As System.Windows.Forms.TextBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Def_DomeInertia As System.Windows.Forms.TextBox
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Def_Rotate_TimeCheck As System.Windows.Forms.TextBox
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_DomeRotate As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_LogFiles As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Unless ThreeState is turned on (it is off by default), CheckState is only Checked or
    ''' Unchecked, so the Boolean Checked property fully describes this box.
    ''' </summary>
    Friend WithEvents Def_Log_Enable As System.Windows.Forms.CheckBox
    Friend WithEvents Def_Log_FileName As System.Windows.Forms.TextBox
    Friend WithEvents Button_ViewLog As System.Windows.Forms.Button
    ''' <summary>
    ''' Weather is another TabPage field whose name shadows same-named imported types within this
    ''' class.
    ''' </summary>
    Friend WithEvents Weather As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A plain TextBox does no address-format check, so whatever is typed, including partial or
    ''' malformed text, reaches the code that reads it unchanged.
    ''' </summary>
    Friend WithEvents Def_Weather_AllSky_Camera_Ip_Address As System.Windows.Forms.TextBox
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Def_Weather_Current_Sky_Condition_Log_Filename As System.Windows.Forms.TextBox
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Def_Weather_CurrentData_FileName As System.Windows.Forms.TextBox
    Friend WithEvents Label92 As System.Windows.Forms.Label
    ''' <summary>
    ''' While no entry is chosen, a ComboBox reports SelectedIndex as -1 and SelectedItem as
    ''' Nothing. With the default DropDown style, Text can also hold typed text that matches no list
    ''' item.
    ''' </summary>
    Friend WithEvents Def_Weather_StationType As System.Windows.Forms.ComboBox
    Friend WithEvents Label93 As System.Windows.Forms.Label
    ''' <summary>
    ''' OpenFileDialog1 and FolderBrowserDialog1 are components rather than controls, so they are
    ''' not part of the Controls collection either.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Button_Select_Current_Wether_FileName As System.Windows.Forms.Button
    Friend WithEvents Button_Select_CloudSensor_Status_FileName As System.Windows.Forms.Button
    Friend WithEvents Button_Select_Boltwood_Log_Directory As System.Windows.Forms.Button
    Friend WithEvents Def_Weather_Boltwood_CloudSensor_Log_Directory As System.Windows.Forms.TextBox
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_WeatherStation As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_CloudSensor As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The same SelectedIndex -1 and free-typed Text cases apply here, and this selection is
    ''' independent of the station type box above.
    ''' </summary>
    Friend WithEvents Def_Weather_CloudSensor_Type As System.Windows.Forms.ComboBox
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    ''' <summary>
    ''' A MaskedTextBox's Text can include literal and prompt characters, depending on its
    ''' TextMaskFormat. A value read from this field or any other MaskedTextBox here may need them
    ''' removed before it is parsed as a number.
    ''' </summary>
    Friend WithEvents Def_WeatherScanInterval As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    ''' <summary>
    ''' MaskFull reports whether every required position of the mask has been filled, which lets a
    ''' partly typed wind speed be told apart from a complete one before it is converted.
    ''' </summary>
    Friend WithEvents Def_WeatherMidWindSpeed As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Def_WeatherHiWindSpeed As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Button_Select_Log_FileName As System.Windows.Forms.Button
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is a plain TextBox, not a MaskedTextBox, so any characters can be entered. The reader
    ''' must parse the text and check its range.
    ''' </summary>
    Friend WithEvents Def_Log_Max_File_Size As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_ASCOMLogFiles As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Select_Log_FileName_ASCOM As System.Windows.Forms.Button
    Friend WithEvents Button_ViewLog_ASCOM As System.Windows.Forms.Button
    Friend WithEvents Def_Log_FileName_ASCOM As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each shutter-closing condition's Period and CMax values sit in separate TextBoxes, so each
    ''' must be read and converted on its own, and a bad entry in one does not stop the other from
    ''' parsing.
    ''' </summary>
    Friend WithEvents Def_CloseShutter_Automatically_Card_Cloud_Sensor_Period As System.Windows.Forms.TextBox
    Friend WithEvents Def_CloseShutter_Automatically_Bad_Weather_Period As System.Windows.Forms.TextBox
    Friend WithEvents Label243 As System.Windows.Forms.Label
    Friend WithEvents Label242 As System.Windows.Forms.Label
    Friend WithEvents Label241 As System.Windows.Forms.Label
    Friend WithEvents Label239 As System.Windows.Forms.Label
    Friend WithEvents Label237 As System.Windows.Forms.Label
    Friend WithEvents Label235 As System.Windows.Forms.Label
    Friend WithEvents Label240 As System.Windows.Forms.Label
    Friend WithEvents Label238 As System.Windows.Forms.Label
    Friend WithEvents Label236 As System.Windows.Forms.Label
    Friend WithEvents Label234 As System.Windows.Forms.Label
    Friend WithEvents Def_CloseShutter_Automatically_On_Lost_Internet_Connection_CMax As System.Windows.Forms.TextBox
    Friend WithEvents Def_CloseShutter_Automatically_Bad_Weather_CMax As System.Windows.Forms.TextBox
    Friend WithEvents Def_CloseShutter_Automatically_Card_PCLink_Sensor_CMax As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Declaration order differs from pair to pair: this Period field follows its CMax field, while
    ''' the first two Period fields come before any CMax field. Match the fields by name, not by
    ''' position.
    ''' </summary>
    Friend WithEvents Def_CloseShutter_Automatically_Card_PCLink_Sensor_Period As System.Windows.Forms.TextBox
    Friend WithEvents Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_CMax As System.Windows.Forms.TextBox
    Friend WithEvents Def_CloseShutter_Automatically_Low_Shutter_Battery_Treshold_Period As System.Windows.Forms.TextBox
    Friend WithEvents Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_CMax As System.Windows.Forms.TextBox
    Friend WithEvents Def_CloseShutter_Automatically_Low_Dome_Battery_Treshold_Period As System.Windows.Forms.TextBox
    Friend WithEvents Def_CloseShutter_Automatically_Card_NoPower_Sensor_CMax As System.Windows.Forms.TextBox
    Friend WithEvents Def_CloseShutter_Automatically_Card_NoPower_Sensor_Period As System.Windows.Forms.TextBox
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_CMax As System.Windows.Forms.TextBox
    Friend WithEvents Def_CloseShutter_Automatically_On_CloudSensorLog_Unsafe_Period As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Controls on a TabPage are shown only while its tab is selected. They still exist while the
    ''' tab is hidden, and their property values can be read then.
    ''' </summary>
    Friend WithEvents Shutter As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A plain TextBox does not limit entries to an hour range, so a value such as 25 or -1 is
    ''' passed on unchanged.
    ''' </summary>
    Friend WithEvents Def_CloseShutter_Automatically_Time_In_Hours_HH As System.Windows.Forms.TextBox
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These three CheckBoxes are independent of one another, so any combination can be set at the
    ''' same time, from none checked to all three.
    ''' </summary>
    Friend WithEvents Def_Shutter_Open_Only_If_No_Cloud_Sensor As System.Windows.Forms.CheckBox
    Friend WithEvents Def_Shutter_Open_Only_If_No_Rain_Sensor As System.Windows.Forms.CheckBox
    Friend WithEvents Def_Shutter_Open_Only_If_No_Bad_Weather As System.Windows.Forms.CheckBox

End Class
