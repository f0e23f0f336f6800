Imports ASCOM.Utilities
Imports ASCOM.Astrometry
Imports ASCOM.Astrometry.AstroUtils
Imports ASCOM.DeviceInterface
Imports System.Timers

Partial Class MiveViaMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_PowerFailure As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label_TemperatureOutsideDome As System.Windows.Forms.Label
    Friend WithEvents Label_TemperatureInDome As System.Windows.Forms.Label
    Friend WithEvents Label_CardBatteryPower As System.Windows.Forms.Label
    Friend WithEvents Label_CardInternalPower As System.Windows.Forms.Label
    Friend WithEvents Label_ShutterBatteryPower As System.Windows.Forms.Label
    Friend WithEvents Label_ShutterInternalPower As System.Windows.Forms.Label
    Friend WithEvents Label_ShutterLinkStrength As System.Windows.Forms.Label
    Friend WithEvents Label_Preassure As System.Windows.Forms.Label
    Friend WithEvents Label_Humidity As System.Windows.Forms.Label
    Friend WithEvents Label_TemperatureHumSensor As System.Windows.Forms.Label
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_RainSensor As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_CloudSensor As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_FreeInput As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_ObservSafe As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_ScopeAtHome As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage_Graph As System.Windows.Forms.TabPage
    Friend WithEvents Zgc As ZedGraph.ZedGraphControl
    Friend WithEvents TabPage_Graph_Select As System.Windows.Forms.TabPage
    Friend WithEvents CheckedListBox_Sel_Graph As System.Windows.Forms.CheckedListBox
    Friend WithEvents PictureBox_Rain As System.Windows.Forms.PictureBox
    Friend WithEvents Button_REL4 As System.Windows.Forms.Button
    Friend WithEvents Button_REL3 As System.Windows.Forms.Button
    Friend WithEvents Button_REL2 As System.Windows.Forms.Button
    Friend WithEvents Button_REL1 As System.Windows.Forms.Button
    Friend WithEvents TabPage_Relays As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Relay10 As System.Windows.Forms.Label
    Friend WithEvents Label_Relay9 As System.Windows.Forms.Label
    Friend WithEvents Relay_Rel_2 As System.Windows.Forms.CheckBox
    Friend WithEvents Relay_Rel_1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Relay_Scope As System.Windows.Forms.CheckBox
    Friend WithEvents Relay_CCD As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Relay8 As System.Windows.Forms.Label
    Friend WithEvents Relay_Light As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Relay7 As System.Windows.Forms.Label
    Friend WithEvents Label_Relay6 As System.Windows.Forms.Label
    Friend WithEvents Label_Relay5 As System.Windows.Forms.Label
    Friend WithEvents Relay_Fan As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Relay2 As System.Windows.Forms.Label
    Friend WithEvents Label_Relay3 As System.Windows.Forms.Label
    Friend WithEvents Relay_Dome_CCW As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Relay4 As System.Windows.Forms.Label
    Friend WithEvents Relay_Dome_CW As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Relay1 As System.Windows.Forms.Label
    Friend WithEvents Relay3 As System.Windows.Forms.CheckBox
    Friend WithEvents Relay4 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Relay_Rel_4 As System.Windows.Forms.CheckBox
    Friend WithEvents Relay_Rel_3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Relay11 As System.Windows.Forms.Label
    Friend WithEvents Label_Relay12 As System.Windows.Forms.Label
    Friend WithEvents Relay14 As System.Windows.Forms.CheckBox
    Friend WithEvents Relay13 As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Relay13 As System.Windows.Forms.Label
End Class
