Imports ASCOM.SolraVex.MiveViaMain

Partial Public Class Config
    Inherits System.Windows.Forms.Form

    ReadOnly Property SelectedCardType() As CardIo.TCardTypes
        Get
            SelectedCardType = GetCardTypeFromSettings_Top()
        End Get
    End Property

    Private Sub Config_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Set by Config_Load when it closes the form because the dome is not in normal mode.
        ' Closing then skips writing limits, the save prompt and the window location. The flag is
        ' cleared so the next close runs in full.
        If st_emergency_exit = True Then
            st_emergency_exit = False
            Exit Sub
        End If

        Validate_Limits()

        If myDome.card IsNot Nothing Then
            ' These values reach the card even when the save prompt below is cancelled. Only the
            ' saved settings depend on the user's answer.
            myDome.card.Rotate_Range_From = My_CDbl(Def_Rotate_Range_From.Text)
            myDome.card.Rotate_Range_To = My_CDbl(Def_Rotate_Range_To.Text)
            myDome.card.Max_Derotate_Angle = My_CDbl(Def_Max_Derotate_Angle.Text)
        End If

        ' Set by DefUpdated and by corrections in Validate_Limits. Without it, closing saves
        ' nothing.
        If (zn_DefUpdated = True) Then
            If (MsgBox("Save Settings?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok) Then
                SaveSettings()
            End If
        End If

        If myDome.MiveViaMainForm IsNot Nothing Then
            Dome_TopLevel_Command.Form_Location_Point_Save(myDome.MiveViaMainForm, FormNameId.MiveViaMain)
        End If

        'Save Location and size of Config windows
        Form_Location_Point_Save(Me, Dome_TopLevel_Command.FormNameId.MiveViaConfig)

        myDome.ConfigForm = Nothing

    End Sub

    Private Sub Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Fill Card Name combo 
        For Each Card As CardTypes In ListOfCardTypes
            Def_Card_Name.Items.Add(CardType_To_Txt(Card))
        Next

        'Form is shown in special mode ?
        If myDome.Mode <> MiveViaMainForm.OperationMode.omNormal Then
            MsgBox("Stop all dome operations before open Config window", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            ' Makes Config_FormClosing return at once, because LoadSettings has not run yet.
            st_emergency_exit = True
            Me.Close()
            Exit Sub
        End If

        'Save/restore Location and size of Config windows
        Form_Location_Point_Set(Me, Dome_TopLevel_Command.FormNameId.MiveViaConfig)

        'Bind help file to part of program
        HelpProvider1.HelpNamespace = myDome.HelpFileName

        'Set Default values for new users
        If myDome.AscomProfileIsRegistered(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription) = False Then
            ' First run with no registered profile: defaults go to My.Settings and then to the
            ' ASCOM profile. LoadSettings is not called on this path.
            myDome.RestoreMyDefaultsSettings()

            My.Settings.Save()
            myDome.Config_Read_Write_to_Registry(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription, myDome.TReadWriteSelector.selSave)
        Else
            ' Profile values are read into the driver first, then copied into the fields by
            ' LoadSettings.
            myDome.Config_Read_Write_to_Registry(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription, myDome.TReadWriteSelector.selLoad)
            LoadSettings()
        End If

        ' A zero count per 360 degrees is replaced so that the later 360 / count scale stays
        ' finite.
        If CDbl(Def_DomeAzCounterFor360.Text) = 0 Then Def_DomeAzCounterFor360.Text = 360

        If (myDome.card IsNot Nothing) Then
            If (myDome.card.CardExists) Then
                'Stop Safe communication with dome card
                myDome.card.SafeCommunication_Stop()
                ' Relay and sensor role groups are enabled only for these USB card versions. For
                ' other cards or no card they keep their designer state.
                If (myDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v11) Or (myDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v12) Or (myDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v20) Or (myDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v21) Or (myDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v201) Then
                    'Unlock GroupBox_RelaysRole and GroupBox_SensorRole
                    GroupBox_RelaysRole.Enabled = True
                    GroupBox_SensorRole.Enabled = True
                End If
            End If
        End If

        ' Telescope settings stay locked while a telescope is connected.
        If (myDome.Global_Telescope IsNot Nothing) AndAlso myDome.Global_Telescope.Connect Then
            ' disabled Buttons in config form
            Def_Telescope_Type.Enabled = False
            Def_TelescopeParkSensorType.Enabled = False
            Def_TelescopeParkMethod.Enabled = False
            ButtonSelectScope.Enabled = False
        End If

        'Find All fields and assign event handler 
        For Each ConfigTab As Control In ConfigTabs.Controls
            For Each ConfigTabControl As Control In ConfigTab.Controls
                '1 + Check for Controls (General)
                Dim IsTextBox As Boolean = TypeOf ConfigTabControl Is TextBox
                Dim IsMaskedTextBox As Boolean = TypeOf ConfigTabControl Is MaskedTextBox
                Dim IsComboBox As Boolean = TypeOf ConfigTabControl Is ComboBox
                Dim IsGroupBox As Boolean = TypeOf ConfigTabControl Is GroupBox

                ' ModifiedChanged follows user edits of the text box rather than every text
                ' change.
                If (IsTextBox) Then AddHandler CType(ConfigTabControl, TextBox).ModifiedChanged, AddressOf DefUpdated
                If (IsMaskedTextBox) Then AddHandler CType(ConfigTabControl, MaskedTextBox).TextChanged, AddressOf DefUpdated
                If (IsComboBox) Then AddHandler CType(ConfigTabControl, ComboBox).TextChanged, AddressOf DefUpdated

                '2. Go inside Groupbox check for fields
                If IsGroupBox Then
                    For Each GroupBoxElement As Control In ConfigTabControl.Controls
                        Dim IsTextBox_in_GroupBox As Boolean = TypeOf GroupBoxElement Is TextBox
                        Dim IsMaskedTextBox_in_GroupBox As Boolean = TypeOf GroupBoxElement Is MaskedTextBox
                        Dim IsComboBox_in_GroupBox As Boolean = TypeOf GroupBoxElement Is ComboBox
                        Dim IsCheckBox_in_GroupBox As Boolean = TypeOf GroupBoxElement Is CheckBox

                        If (IsTextBox_in_GroupBox) Then AddHandler CType(GroupBoxElement, TextBox).ModifiedChanged, AddressOf DefUpdated
                        If (IsMaskedTextBox_in_GroupBox) Then AddHandler CType(GroupBoxElement, MaskedTextBox).TextChanged, AddressOf DefUpdated
                        If (IsComboBox_in_GroupBox) Then AddHandler CType(GroupBoxElement, ComboBox).TextChanged, AddressOf DefUpdated
                        If (IsCheckBox_in_GroupBox) Then AddHandler CType(GroupBoxElement, CheckBox).CheckedChanged, AddressOf DefUpdated
                    Next
                End If
            Next
        Next

        Daily_Script_Display_Planet_Value() 'Show Planet value in MoonPhaseMon Relay  

    End Sub

    ''' <summary>
    ''' Shared change handler for all tracked fields. The flag is only ever set here.
    ''' </summary>
    Private Sub DefUpdated(ByVal sender As System.Object, ByVal e As System.EventArgs)

        zn_DefUpdated = True

    End Sub

    Private Sub Validate_Limits()
        'Assign values from textboxes to variables
        Dim v_rotate_from As Integer = Def_Rotate_Range_From.Text
        Dim v_rotate_to As Integer = Def_Rotate_Range_To.Text
        Dim v_derotate_angle_max As Integer = Def_Max_Derotate_Angle.Text
        Dim v_home_sensor_position As Integer = Def_DomeHomePosition.Text
        Dim v_park_pos As Integer = Def_DomeParkPosition.Text  'Park position - in radar this position is dsiplayed as red box in the North 
        Dim or_width As Integer = 0 'Out of Range Width
        Dim or_txt As String = "" 'Acitve window report

        If My_CDbl(Def_DomeAzCounterFor360.Text) = 0 Then
            MsgBox("Bad Dome Az Counter for 360 degree value." + ChrW(13) + ChrW(10) + "This number must be positiv and diferent then 0." +
                   ChrW(13) + ChrW(10) + "I changed the value to 360.")
            Def_DomeAzCounterFor360.Text = 360
            zn_DefUpdated = True
        End If

        'Not allow to 'From and To Limit' and 'Max Derotate Angle' to have a negative value.
        If v_rotate_from < 0 Or v_rotate_to < 0 Or v_derotate_angle_max < 0 Then
            v_rotate_from = 0
            v_rotate_to = 0
            v_derotate_angle_max = 0
            zn_DefUpdated = True
            MsgBox("Rotate limits value must be positive (>0)",)
        End If

        'Now shutter and rotator dont remember current position is not possible to use From To limiteted span and Max Rotate. 
        If v_rotate_from <> 0 Or v_rotate_to <> 0 Then
            If (v_derotate_angle_max <> 0) Then
                v_rotate_from = 0
                v_rotate_to = 0
                v_derotate_angle_max = 0
                zn_DefUpdated = True
                MsgBox("Do not use From-To limits with Max Rotate Angle at the same time",)
            End If
        End If

        'Dome rotate out of range To < From
        If v_rotate_from > v_rotate_to Then
            or_width = v_rotate_from - v_rotate_to
            or_txt = "From=" & v_rotate_from & " To=" & v_rotate_to & " Out Of Limits Width=" & or_width
            ' Correct order From - To
            If myDome.InRange(270, 360, v_rotate_from) And myDome.InRange(0, 90, v_rotate_to) Then
                Dim zn_temp As Integer
                zn_temp = v_rotate_from
                v_rotate_from = v_rotate_to
                v_rotate_to = zn_temp
                zn_DefUpdated = True
                MsgBox("I change order for From-To limits",)
            End If
        End If

        'Home Sensor position value must be positive (>=0 or less then 360)
        If v_home_sensor_position < 0 Or v_home_sensor_position >= 360 Then
            v_home_sensor_position = 0
            zn_DefUpdated = True
            MsgBox("HomeSensor position value must be positive (>=0 or <360)",)
        End If
        'Park Position position value must be positive (>=0 or less then 360)
        If v_park_pos < 0 Or v_park_pos >= 360 Then
            v_park_pos = 0
            zn_DefUpdated = True
            MsgBox("Park position value must be positive (>=0 or <360)",)
        End If

        'If From<To range - NOT Allow to 'Home Sensor position' value be out of From-To range.
        If v_rotate_from < v_rotate_to Then
            ' Width of the excluded arc. Example: From=30, To=300 gives 360 - 270 = 90.
            or_width = 360 - (v_rotate_to - v_rotate_from)
            or_txt = "From=" & v_rotate_from & " To=" & v_rotate_to & " Out Of Limits Width=" & or_width
            ' If Home lies outside the allowed arc, the range, Max Rotate Angle and Home are all
            ' reset to 0.
            If Not myDome.InRange(v_rotate_from, v_rotate_to, v_home_sensor_position) Then
                v_rotate_from = 0
                v_rotate_to = 0
                v_derotate_angle_max = 0
                v_home_sensor_position = 0
                zn_DefUpdated = True
                MsgBox("HomeSensor position value must be in From-To Range",)
            End If
        End If

        'If From>To range ok
        If v_rotate_from > v_rotate_to Then
            ' For a wrapping range, Home must lie in 0..To or in From..360.
            If Not (myDome.InRange(0, v_rotate_to, v_home_sensor_position) Or myDome.InRange(v_rotate_from, 360, v_home_sensor_position)) Then
                v_rotate_from = 0
                v_rotate_to = 0
                v_derotate_angle_max = 0
                v_home_sensor_position = 0
                zn_DefUpdated = True
                MsgBox("HomeSensor position value must be in From-To Range",)
            End If
        End If

        'Out of range width must be many times bigger then dome counter scale (for 360) 
        If or_width <> 0 Then
            ' The scale comes from the saved setting, not the text box. Example: 720 counts per
            ' 360 gives 0.5 degree per count, so the minimum width is 5 degrees.
            If or_width < 10 * (360 / My.Settings.Def_DomeAzCounterFor360) Then
                v_rotate_from = 0
                v_rotate_to = 0
                zn_DefUpdated = True
                MsgBox("Value of out of limits width must be bigger than 10 x 'Az Counter Scale'" + ChrW(13) + ChrW(10) + "Now You have: " + or_txt,)
            End If
        End If

        'Do not allow to set Max Rotate Angle to be < actual derotate angle calculated by Unilimited Dome Radar 
        If v_derotate_angle_max > 0 Then
            ' Accumulated rotation in degrees. Example: counter -900 with 720 counts per 360 gives
            ' 450 degrees, which is more than a maximum of 400, so the maximum is cleared.
            If Math.Abs(myDome.DomeRotateCounter * (360 / My.Settings.Def_DomeAzCounterFor360)) > v_derotate_angle_max Then
                v_derotate_angle_max = 0
                zn_DefUpdated = True
                MsgBox("Max Rotate Angle value must be smaler then 'Derotate Angle' - look at Dome Radar." &
                       ChrW(13) & ChrW(10) & "Please derotate dome first or press 'Reset Dome Derotate Counter' button.",)
            End If
        End If

        'Write all limits values in textboxes again. 
        Def_Rotate_Range_From.Text = v_rotate_from
        Def_Rotate_Range_To.Text = v_rotate_to
        Def_Max_Derotate_Angle.Text = v_derotate_angle_max
        Def_DomeHomePosition.Text = v_home_sensor_position
        Def_DomeParkPosition.Text = v_park_pos

    End Sub
End Class
