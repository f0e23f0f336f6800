' Moves configuration values between the form's input controls, the application settings store, a
' sectioned text file and the built-in defaults. Every control routine walks the same tree: each
' page in ConfigTabs, each GroupBox directly on it, and each TextBox, MaskedTextBox, ComboBox or
' CheckBox directly inside that box. The control's Name is used as the key, so control names must
' match setting names or file keys. SaveSettings converts control text and persists it, then has
' myDome write its profile. LoadSettings and Settings_Load_From_File fill the controls back, and
' RestoreDefaultsSettings resets the store, reloads the controls and then dispatches to a per-card
' routine.
#Region "imports"
Imports ASCOM.Utilities

Imports System.IO
#End Region


Partial Public Class Config
    Inherits System.Windows.Forms.Form
#Region "Save Settings"
    ''' <summary>
    ''' Each recognised control needs a setting of the same name, because the My.Settings indexer is
    ''' read to pick a conversion. Controls placed directly on a tab page, or nested deeper than one
    ''' GroupBox, are never visited and so never saved.
    ''' </summary>
    Public Sub SaveSettings()
        For Each c1 As Control In ConfigTabs.Controls
            For Each c2 As Control In c1.Controls
                If TypeOf (c2) Is GroupBox Then
                    For Each c3 As Control In c2.Controls
                        Dim isTextBox As Boolean = TypeOf (c3) Is TextBox
                        Dim isMaskedTextBox As Boolean = TypeOf (c3) Is MaskedTextBox
                        Dim isComboBox As Boolean = TypeOf (c3) Is ComboBox
                        Dim isCheckBox As Boolean = TypeOf (c3) Is CheckBox
                        Dim nameOfControl As String = c3.Name

                        If isTextBox Or isMaskedTextBox Or isComboBox Then
                            Dim tb As Control = CType(c3, Control)

                            Dim value As Object = Nothing
                            ' The conversion follows the runtime type of the value currently
                            ' stored. Numeric text goes through My_CDbl first and is then
                            ' narrowed, so "3.6" saved into an Int32 setting becomes 4.
                            Select Case My.Settings(nameOfControl).GetType.FullName
                                Case "System.String"
                                    value = tb.Text
                                Case "System.Integer"
                                    value = CInt(Dome_TopLevel_Command.My_CDbl(tb.Text))
                                Case "System.Int32"
                                    value = CInt(Dome_TopLevel_Command.My_CDbl(tb.Text))
                                Case "System.Int64"
                                    value = CLng(Dome_TopLevel_Command.My_CDbl(tb.Text))
                                Case "System.Long"
                                    value = CLng(Dome_TopLevel_Command.My_CDbl(tb.Text))
                                Case "System.Double"
                                    value = Dome_TopLevel_Command.My_CDbl(tb.Text)
                                Case "System.Date"
                                    value = CDate(tb.Text)
                                Case "System.Boolean"
                                    ' Any nonzero number counts as True here, so "0" gives False
                                    ' while "1" or "2" give True.
                                    value = (Dome_TopLevel_Command.My_CDbl(tb.Text) <> 0)
                                Case "System.Byte"
                                    value = CByte(Dome_TopLevel_Command.My_CDbl(tb.Text))
                                ' After the message box nothing is converted, so value is still
                                ' Nothing when it is assigned below.
                                Case Else
                                    MsgBox("Save Settings - Unhandlet settings type")
                            End Select
                            My.Settings(nameOfControl) = value
                        End If

                        If isCheckBox Then
                            ' CheckBoxes skip the type switch and store their Checked state
                            ' directly as a Boolean.
                            Dim tb As CheckBox = CType(c3, CheckBox)
                            My.Settings(nameOfControl) = tb.Checked
                        End If

                    Next
                End If
            Next
        Next
        ' The card property is only set when a card object exists, which avoids touching a null
        ' card before the settings are persisted.
        If Not (myDome.card Is Nothing) Then
            myDome.card.Shutter_AutoClose_Events = 1
        End If
        ' The user settings are saved first, then myDome writes its profile with the selSave
        ' selector, so both stores end up holding the same edited values.
        My.Settings.Save()
        myDome.Config_Read_Write_to_Registry(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription, myDome.TReadWriteSelector.selSave)
    End Sub


#End Region
#Region "Save / Load to file"
    ''' <summary>
    ''' Writes an INI-style file with a [header] section and an [SC] section. The [SC] section has
    ''' one line per control in the form name = "value", and a CheckBox writes CStr of its Checked
    ''' state, "True" or "False". Only the controls are read, not My.Settings, so unsaved edits on
    ''' the form go into the file.
    ''' </summary>
    Public Sub Settings_Save_To_File(ByVal FileName As String)
        '
        ' This routine saves the settings in a text file
        '
        Dim txt As New List(Of String)
        Dim s As String = ""
        Dim isTextBox As Boolean
        Dim isMaskedTextBox As Boolean
        Dim isComboBox As Boolean
        Dim isCheckBox As Boolean
        Dim nameOfControl As String
        Dim valueOfControl As String
        For Each c1 As Control In ConfigTabs.Controls
            For Each c2 As Control In c1.Controls
                If TypeOf (c2) Is GroupBox Then
                    For Each c3 As Control In c2.Controls
                        isTextBox = TypeOf (c3) Is TextBox
                        isMaskedTextBox = TypeOf (c3) Is MaskedTextBox
                        isComboBox = TypeOf (c3) Is ComboBox
                        isCheckBox = TypeOf (c3) Is CheckBox
                        nameOfControl = c3.Name
                        valueOfControl = ""
                        If isTextBox Or isMaskedTextBox Or isComboBox Then
                            valueOfControl = c3.Text
                        End If
                        If isCheckBox Then
                            valueOfControl = CStr(CType(c3, CheckBox).Checked)
                        End If

                        If isTextBox Or isMaskedTextBox Or isComboBox Or isCheckBox Then
                            ' For example, a control named Def_DomeRadius holding 1500 produces
                            ' the line Def_DomeRadius = "1500" followed by CRLF.
                            s = nameOfControl & " = " & Chr(34) & valueOfControl & Chr(34) & vbCrLf
                            txt.Add(s)
                        End If
                    Next
                End If
            Next
        Next
        ' Each line begins with the control name, so sorting whole lines orders the [SC] entries
        ' by name.
        txt.Sort()

        ' Passing False as the append flag on this first write creates or truncates the file.
        ' Every later write appends, so the header always comes before the [SC] lines.
        My.Computer.FileSystem.WriteAllText(FileName, "[header]" & vbCrLf, False)
        My.Computer.FileSystem.WriteAllText(FileName, "programm_name = " & Chr(34) & "MiveVia Driver" & Chr(34) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(FileName, "programm_version = " & Chr(34) & myDome.getVersionNumber & Chr(34) & vbCrLf, True)
        ' The path exactly as passed in is recorded inside the file itself.
        My.Computer.FileSystem.WriteAllText(FileName, "file_name = " & Chr(34) & FileName & Chr(34) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(FileName, "file_format_version = " & Chr(34) & "ver. 1.0" & Chr(34) & vbCrLf & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(FileName, "[SC]" & vbCrLf, True)
        For Each s In txt
            My.Computer.FileSystem.WriteAllText(FileName, s, True)
        Next

    End Sub

    ''' <summary>
    ''' Reads back files in the format written by Settings_Save_To_File, looking up each control's
    ''' name in the [SC] section through myDome.m_Weather.ReadINI. Only the controls change;
    ''' My.Settings keeps its old values until SaveSettings is called.
    ''' </summary>
    Public Sub Settings_Load_From_File(ByVal FileName As String)
        ' This routine reads the settings If an Entry In File
        '

        Dim txt As New List(Of String)
        Dim ControlValue As String

        For Each c1 As Control In ConfigTabs.Controls
            For Each c2 As Control In c1.Controls
                If TypeOf (c2) Is GroupBox Then
                    For Each c3 As Control In c2.Controls

                        Dim isTextBox As Boolean = TypeOf (c3) Is TextBox
                        Dim isMaskedTextBox As Boolean = TypeOf (c3) Is MaskedTextBox
                        Dim isComboBox As Boolean = TypeOf (c3) Is ComboBox
                        Dim isCheckBox As Boolean = TypeOf (c3) Is CheckBox
                        Dim nameOfControl As String = c3.Name
                        ControlValue = ""
                        If isTextBox Or isMaskedTextBox Or isComboBox Or isCheckBox Then
                            ControlValue = myDome.m_Weather.ReadINI("SC", nameOfControl, FileName)
                            ' ReadINI returning "None" is treated as a missing key, and that
                            ' control keeps its current value.
                            If Not (ControlValue = "None") Then
                                ' If Entry In File found then load
                                '
                                If isTextBox Or isMaskedTextBox Or isComboBox Then
                                    c3.Text = ControlValue
                                End If
                                If isCheckBox Then
                                    Dim tb As CheckBox = CType(c3, CheckBox)
                                    ' Only an exact "True" checks the box; any other stored text
                                    ' unchecks it.
                                    tb.Checked = (ControlValue = "True")
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        Next


    End Sub

#End Region
#Region "Load Settings"
    ''' <summary>
    ''' Fills every recognised control from the setting of the same name, using CStr for text
    ''' controls and CBool for CheckBoxes. A control with no matching setting makes the indexer
    ''' fail.
    ''' </summary>
    Public Sub LoadSettings()
        For Each c1 As Control In ConfigTabs.Controls
            For Each c2 As Control In c1.Controls
                If TypeOf (c2) Is GroupBox Then
                    For Each c3 As Control In c2.Controls
                        Dim isTextBox As Boolean = TypeOf (c3) Is TextBox
                        Dim isMaskedTextBox As Boolean = TypeOf (c3) Is MaskedTextBox
                        Dim isComboBox As Boolean = TypeOf (c3) Is ComboBox
                        Dim isCheckBox As Boolean = TypeOf (c3) Is CheckBox
                        Dim nameOfControl As String = c3.Name
                        If isTextBox Or isMaskedTextBox Or isComboBox Then
                            c3.Text = CStr(My.Settings(nameOfControl))
                        End If
                        If isCheckBox Then
                            Dim tb As CheckBox = CType(c3, CheckBox)
                            tb.Checked = CBool(My.Settings(nameOfControl))
                        End If
                    Next
                End If
            Next
        Next
        ' This must run after the loop, because it reads the just-loaded counts per full turn. The
        ' value shown is counts travelled divided by counts per 360 degrees, rounded to one
        ' decimal: 6560 counts with a setting of 3280 shows 2.
        DomeWay_Counter.Text = CStr(Math.Round(myDome.DomeAzCounter_DomeWay / CInt(Def_DomeAzCounterFor360.Text), 1))
        ' The controls now mirror the stored settings, so zn_DefUpdated is cleared at this point.
        zn_DefUpdated = False
    End Sub

#End Region
#Region "Restore Default Settings"
    '
    ' This is the code section for the Restore Default Settings
    '
    Public Sub Restore_Defaults_From_App_Settings()
        '
        ' All Default values will be store in the Visual studio 20XX Settings file
        ' This routine loads them all, and saves all values
        '
        For Each p As Object In My.Settings.Properties
            ' Each settings property's DefaultValue is converted using the runtime type of its
            ' current value, written back, and saved once after the loop. Unlike
            ' RestoreDefaultsSettings, this leaves the form controls and the card-specific values
            ' untouched.
            Dim nameOfSettings As Object = p.Name
            Dim valueOfSettings As Object = Nothing
            Select Case My.Settings(CStr(nameOfSettings)).GetType.FullName
                Case "System.String"
                    valueOfSettings = p.DefaultValue.ToString
                Case "System.Integer"
                    valueOfSettings = CInt(p.DefaultValue.ToString)
                Case "System.Int32"
                    valueOfSettings = CInt(p.DefaultValue.ToString)
                Case "System.Int64"
                    valueOfSettings = CLng(p.DefaultValue.ToString)
                Case "System.Long"
                    valueOfSettings = CLng(p.DefaultValue.ToString)
                Case "System.Double"
                    ' DefaultValue goes to CDbl directly instead of through ToString as in the
                    ' other cases, so its conversion depends on the object's actual type.
                    valueOfSettings = CDbl(p.DefaultValue)
                Case "System.Date"
                    valueOfSettings = CDate(p.DefaultValue.ToString)
                Case "System.Boolean"
                    valueOfSettings = CBool(p.DefaultValue.ToString)
                Case "System.Byte"
                    valueOfSettings = CByte(p.DefaultValue.ToString)
                Case Else
                    MsgBox("Save Settings - Unhandlet settings type")
            End Select
            My.Settings(CStr(nameOfSettings)) = valueOfSettings
        Next
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' v09 and v10 share one routine, and v201 uses the _30 variant. There is no Case Else, so any
    ''' card type not listed leaves the input/output roles unchanged.
    ''' </summary>
    Private Sub RestoreDefaultSettings_InpOut(ByVal CardType As CardIo.TCardTypes)
        Select Case CardType
            Case CardIo.TCardTypes.stMiveViaUSBCard_Simulator
                RestoreDefaultsSettings_00_InpOut()
            Case CardIo.TCardTypes.stMiveViaUSBCard_v09
                RestoreDefaultsSettings_10_InpOut()
            Case CardIo.TCardTypes.stMiveViaUSBCard_v10
                RestoreDefaultsSettings_10_InpOut()
            Case CardIo.TCardTypes.stMiveViaUSBCard_v11
                RestoreDefaultsSettings_11_InpOut()
            Case CardIo.TCardTypes.stMiveViaUSBCard_v12
                RestoreDefaultsSettings_12_InpOut()
            Case CardIo.TCardTypes.stMiveViaUSBCard_v20
                RestoreDefaultsSettings_20_InpOut()
            Case CardIo.TCardTypes.stMiveViaUSBCard_v201
                RestoreDefaultsSettings_30_InpOut()
            Case CardIo.TCardTypes.stMiveViaUSBCard_v21
                RestoreDefaultsSettings_21_InpOut()
        End Select
    End Sub
    ''' <summary>
    ''' The card name and dome radius are captured before Reset and LoadSettings overwrite the
    ''' controls with defaults, then put back afterwards. All changes stay in the controls until
    ''' SaveSettings is called.
    ''' </summary>
    Public Sub RestoreDefaultsSettings(ByVal CardType As CardIo.TCardTypes)
        Dim CardName As String
        Dim t_DomeRadius As String
        CardName = Dome_TopLevel_Command.CardType_To_Txt(CardType)
        t_DomeRadius = Def_DomeRadius.Text
        My.Settings.Reset()
        LoadSettings()

        Def_Card_Name.Text = CardName
        Def_DomeRadius.Text = t_DomeRadius
        ' The match is on exact text: "1500" gives 3280 counts, but "1500.0" or an empty radius
        ' falls to Case Else and also gives 3280.
        Select Case (Def_DomeRadius.Text)
            Case CStr(1000) : Def_DomeAzCounterFor360.Text = CStr(2186)
            Case CStr(1500) : Def_DomeAzCounterFor360.Text = CStr(3280)
            Case CStr(2000) : Def_DomeAzCounterFor360.Text = CStr(4627)
            Case CStr(2750) : Def_DomeAzCounterFor360.Text = CStr(6381)
            Case Else
                Def_DomeAzCounterFor360.Text = CStr(3280)
        End Select
        Select Case CardType
            Case CardIo.TCardTypes.stMiveViaUSBCard_Simulator
                RestoreDefaultsSettings_00()
            Case CardIo.TCardTypes.stMiveViaUSBCard_v09
                RestoreDefaultsSettings_10()
            Case CardIo.TCardTypes.stMiveViaUSBCard_v10
                RestoreDefaultsSettings_10()
            Case CardIo.TCardTypes.stMiveViaUSBCard_v11
                RestoreDefaultsSettings_11()
            Case CardIo.TCardTypes.stMiveViaUSBCard_v12
                RestoreDefaultsSettings_12()
            Case CardIo.TCardTypes.stMiveViaUSBCard_v20
                RestoreDefaultsSettings_20()
            Case CardIo.TCardTypes.stMiveViaUSBCard_v201
                RestoreDefaultsSettings_30()
            ' Here v21 shares the _30 routine with v201, while RestoreDefaultSettings_InpOut sends
            ' v21 to its own _21_InpOut routine.
            Case CardIo.TCardTypes.stMiveViaUSBCard_v21
                RestoreDefaultsSettings_30()
            Case Else
                RestoreDefaultsSettings_00()
        End Select

    End Sub
    ''' <summary>
    ''' Writes the default relay and sensor role numbers as text. The literals 01 to 09 are plain
    ''' integers, so CStr yields "1" rather than "01".
    ''' </summary>
    Private Sub RestoreDefaultsSettings_21_InpOut()
        Def_Relays_Role_Number_01_Rotation_CCW.Text = CStr(01)
        Def_Relays_Role_Number_02_Rotation_CW.Text = CStr(02)
        Def_Relays_Role_Number_03_Shutter_1_Open.Text = CStr(03)
        Def_Relays_Role_Number_04_Shutter_1_Close.Text = CStr(04)
        ' Relay numbers 5 to 8 run in reverse role order: Scope 8, CCD 7, Light 6, Fan 5. The
        ' spare relays and the second shutter then take 21 to 26.
        Def_Relays_Role_Number_05_Scope_On_Off.Text = CStr(08)
        Def_Relays_Role_Number_06_CCD_On_Off.Text = CStr(07)
        Def_Relays_Role_Number_07_Light_On_Off.Text = CStr(06)
        Def_Relays_Role_Number_08_Fan_On_Off.Text = CStr(05)
        Def_Relays_Role_Number_09_REL1.Text = CStr(21)
        Def_Relays_Role_Number_10_REL2.Text = CStr(22)
        Def_Relays_Role_Number_11_REL3.Text = CStr(23)
        Def_Relays_Role_Number_12_REL4.Text = CStr(24)
        Def_Relays_Role_Number_13_Shutter2_Open.Text = CStr(25)
        Def_Relays_Role_Number_14_Shutter2_Close.Text = CStr(26)

        ' Sensor role numbers follow the role order one to one, 1 through 13.
        Def_Sensor_Role_Number_01_Az_Counter.Text = CStr(01)
        Def_Sensor_Role_Number_02_Rotate_CCW.Text = CStr(02)
        Def_Sensor_Role_Number_03_Home.Text = CStr(03)
        Def_Sensor_Role_Number_04_Shutter_1_Open.Text = CStr(04)
        Def_Sensor_Role_Number_05_Shutter_1_Close.Text = CStr(05)
        Def_Sensor_Role_Number_06_Shutter_2_Open.Text = CStr(06)
        Def_Sensor_Role_Number_07_Shutter_2_Close.Text = CStr(07)
        Def_Sensor_Role_Number_08_Scope_At_Home.Text = CStr(08)
        Def_Sensor_Role_Number_09_Rain_Sensor.Text = CStr(09)
        Def_Sensor_Role_Number_10_Cloud_Sensor.Text = CStr(10)
        Def_Sensor_Role_Number_11_Observatory_Safe.Text = CStr(11)
        Def_Sensor_Role_Number_12_Power_Failure.Text = CStr(12)
        Def_Sensor_Role_Number_13_Free_Input.Text = CStr(13)
    End Sub

#End Region

End Class
