' Presents the dome card's relays to ASCOM clients as a COM switch device with 14 on/off switches.
' Switch ids 0 to 13 are mapped to relay enum values by IdToRelay, and every per-switch member
' rejects ids outside that range first. Reads and writes go through Dome_TopLevel_Command's relay
' state calls, with CheckState translated to Boolean or 0/1 values. SetSwitch then polls until the
' relay reports the requested state. Setup, Action and the raw Command calls are passed to a dome
' driver object fetched in the constructor, while the connection flag is kept locally and accesses
' are logged through myDome.log.
Imports System.Runtime.InteropServices

''' <summary>
''' ClassInterfaceType.None makes COM clients reach this class only through the interfaces it
''' implements; the Guid and ProgId are its COM identity.
''' </summary>
<Guid("53dbfb5e-37c7-4dae-a88d-77cfb5348be7"), ClassInterface(ClassInterfaceType.None), ProgId("ASCOM.SolraVex.DomeLS.Switch"), ServedClassName("SolraVex Local Server Switch")> _
Public Class Switch
    Inherits ASCOM.SolraVex.LocalServer.ASCOM.SolraVex.ReferenceCountedObjectBase
    Implements DeviceInterface.ISwitchV2


    ''' <summary>
    ''' Dome driver object that receives every setup, Action and Command call; it is assigned once
    ''' in the constructor.
    ''' </summary>
    Dim Class_Ascom_Dome As Dome
    ''' <summary>
    ''' SupportedActions returns this list instance itself, not a copy.
    ''' </summary>
    Private m_SupportedAction As New ArrayList
    ''' <summary>
    ''' Connection state belongs to this switch object alone: it is set from the card-existence
    ''' check on connect and cleared on disconnect.
    ''' </summary>
    Private mSwitchConnected As Boolean = False
    Private Sub SupportedActions_Set()
    End Sub

    ''' <summary>
    ''' Relay enum value is id + 1, e.g. switch 0 becomes relay 1 and switch 13 becomes relay 14;
    ''' the Short result is converted to the enum implicitly because Option Strict is Off.
    ''' </summary>
    Private Function IdToRelay(ByVal id As Short) As Dome_TopLevel_Command.Relays
        Return id + 1
    End Function

    Public Sub New()
        SupportedActions_Set()
        ' Obtains the dome driver through COM by its ProgId, so the forwarding members below
        ' depend on this call succeeding.
        Class_Ascom_Dome = GetObject("", "ASCOM.SolraVex.DomeLS")
    End Sub

    Public Sub Dispose() Implements DeviceInterface.ISwitchV2.Dispose

    End Sub

    Public Sub SetupDialog() Implements DeviceInterface.ISwitchV2.SetupDialog
        Class_Ascom_Dome.SetupDialog()
    End Sub

    ''' <summary>
    ''' ActionParameters is ignored; only the action name reaches the dome's command processor, and
    ''' no result text comes back.
    ''' </summary>
    Public Function Action(ByVal ActionName As String, ByVal ActionParameters As String) As String Implements DeviceInterface.ISwitchV2.Action
        Class_Ascom_Dome.ASCOM_Command_Procesor(ActionName)
        Return ""
    End Function

    ''' <summary>
    ''' Every valid switch is reported as writable; only the id range decides the outcome.
    ''' </summary>
    Public Function CanWrite(id As Short) As Boolean Implements DeviceInterface.ISwitchV2.CanWrite
        If (id < 0) Or (id > Me.MaxSwitch - 1) Then Throw New InvalidValueException
        Return True
    End Function

    Public Sub CommandBlind(Command As String, Optional Raw As Boolean = False) Implements DeviceInterface.ISwitchV2.CommandBlind
        Class_Ascom_Dome.CommandBlind(Command, Raw)
    End Sub

    Public Function CommandBool(Command As String, Optional Raw As Boolean = False) As Boolean Implements DeviceInterface.ISwitchV2.CommandBool
        Return Class_Ascom_Dome.CommandBool(Command, Raw)
    End Function

    Public Function CommandString(Command As String, Optional Raw As Boolean = False) As String Implements DeviceInterface.ISwitchV2.CommandString
        Return Class_Ascom_Dome.CommandString(Command, Raw)
    End Function

    Public Property Connected() As Boolean Implements DeviceInterface.ISwitchV2.Connected
        Get
            myDome.log.AddToASCOMLog("GET", "Connected", mSwitchConnected.ToString)
            Return mSwitchConnected

        End Get
        Set(ByVal Value As Boolean)
            myDome.log.AddToASCOMLog("SET", "Connected", Value.ToString)
            ' Connecting does nothing when already connected. If the driver profile is not
            ' registered, the setup dialog opens and the switch stays disconnected; otherwise the
            ' connected state becomes whether the card was found.
            If Value Then
                If mSwitchConnected Then Exit Property
                If Not myDome.AscomProfileIsRegistered(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription) Then Call SetupDialog() : Exit Property
                mSwitchConnected = Dome_TopLevel_Command.MiveViaUSB_cardExists_Top(myDome.card)
            End If

            ' Disconnecting clears the flag, after a 500 ms pause, only when the main form object
            ' exists; without it the flag stays True.
            If Not (Value) Then
                If (mSwitchConnected = True) Then
                    If (myDome.MiveViaMainForm IsNot Nothing) Then
                        Dome_TopLevel_Command.Pause_Soft(500)
                        mSwitchConnected = False
                    End If
                End If
            End If
        End Set
    End Property

    Public ReadOnly Property Description As String Implements DeviceInterface.ISwitchV2.Description
        Get
            myDome.log.AddToASCOMLog("GET", "Description", "MiveViaUSBSwitch")
            Return "MiveVia Switch Driver LS"
        End Get
    End Property

    Public ReadOnly Property DriverInfo As String Implements DeviceInterface.ISwitchV2.DriverInfo
        Get
            myDome.log.AddToASCOMLog("GET", "DriverInfo", "MiveViaUSBSwitch")
            Return ("MiveVia USB Card Driver ver:" + myDome.getVersionNumber)
        End Get
    End Property

    Public ReadOnly Property DriverVersion As String Implements DeviceInterface.ISwitchV2.DriverVersion
        Get
            myDome.log.AddToASCOMLog("GET", "DriverVersion", "MiveViaUSBSwitch")
            Return (myDome.getVersionNumber)
        End Get
    End Property

    Public ReadOnly Property InterfaceVersion As Short Implements DeviceInterface.ISwitchV2.InterfaceVersion
        Get
            myDome.log.AddToASCOMLog("GET", "InterfaceVersion=2", "MiveViaUSBSwitch")
            ' The value 2 matches the ISwitchV2 interface this class implements.
            Return 2
        End Get
    End Property

    Public ReadOnly Property Name As String Implements DeviceInterface.ISwitchV2.Name
        Get
            myDome.log.AddToASCOMLog("GET", "Name", "MiveViaUSBSwitch")
            Return "MiveViaUSBSwitch"
        End Get
    End Property

    Public ReadOnly Property SupportedActions As System.Collections.ArrayList Implements DeviceInterface.ISwitchV2.SupportedActions
        Get
            myDome.log.AddToASCOMLog("GET", "SupportedActions", "MiveViaUSBSwitch")
            Return m_SupportedAction
        End Get
    End Property

    Public ReadOnly Property MaxSwitch As Short Implements DeviceInterface.ISwitchV2.MaxSwitch
        Get
            myDome.log.AddToASCOMLog("GET", "MaxSwitch", 14)
            ' Fixes the valid ids at 0 to 13, because every range check in this class compares
            ' against MaxSwitch - 1.
            Return 14

        End Get
    End Property


    Public Function GetSwitchName(id As Short) As String Implements DeviceInterface.ISwitchV2.GetSwitchName
        If (id < 0) Or (id > Me.MaxSwitch - 1) Then Throw New InvalidValueException
        myDome.log.AddToASCOMLog("GET", "GetSwitchName", Dome_TopLevel_Command.Relay_To_Name(IdToRelay(id)))
        Return Dome_TopLevel_Command.Relay_To_Name(IdToRelay(id))
    End Function

    ''' <summary>
    ''' The description is the same relay name that GetSwitchName returns.
    ''' </summary>
    Public Function GetSwitchDescription(id As Short) As String Implements DeviceInterface.ISwitchV2.GetSwitchDescription
        If (id < 0) Or (id > Me.MaxSwitch - 1) Then Throw New InvalidValueException
        myDome.log.AddToASCOMLog("GET", "GetSwitchDescription", Dome_TopLevel_Command.Relay_To_Name(IdToRelay(id)))
        Return Dome_TopLevel_Command.Relay_To_Name(IdToRelay(id))
    End Function

    Public Function GetSwitch(id As Short) As Boolean Implements DeviceInterface.ISwitchV2.GetSwitch
        If (id < 0) Or (id > Me.MaxSwitch - 1) Then Throw New InvalidValueException
        myDome.log.AddToASCOMLog("GET", "GetSwitch", Dome_TopLevel_Command.Relay_To_Name(IdToRelay(id)))
        ' Checked maps to True and Unchecked to False. Indeterminate throws
        ' InvalidOperationException, which also escapes from SetSwitch through the wait loop.
        Select Case Dome_TopLevel_Command.Relay_Get_State(IdToRelay(id))
            Case CheckState.Checked
                Return True
            Case CheckState.Unchecked
                Return False
            Case CheckState.Indeterminate
                Throw New InvalidOperationException
        End Select
    End Function

    Public Function GetSwitchValue(id As Short) As Double Implements DeviceInterface.ISwitchV2.GetSwitchValue
        If (id < 0) Or (id > Me.MaxSwitch - 1) Then Throw New InvalidValueException
        myDome.log.AddToASCOMLog("GET", "GetSwitchValue", Dome_TopLevel_Command.Relay_To_Name(IdToRelay(id)))
        ' Same state mapping as GetSwitch, expressed as 1 or 0 to fit the Min/Max range below.
        Select Case Dome_TopLevel_Command.Relay_Get_State(IdToRelay(id))
            Case CheckState.Checked
                Return 1
            Case CheckState.Unchecked
                Return 0
            Case CheckState.Indeterminate
                Throw New InvalidOperationException
        End Select

    End Function

    Public Function MaxSwitchValue(id As Short) As Double Implements DeviceInterface.ISwitchV2.MaxSwitchValue
        If (id < 0) Or (id > Me.MaxSwitch - 1) Then Throw New InvalidValueException
        ' Switches are binary: with MinSwitchValue 0 and SwitchStep 1, the only legal values are 0
        ' and 1.
        Return 1
    End Function

    Public Function MinSwitchValue(id As Short) As Double Implements DeviceInterface.ISwitchV2.MinSwitchValue
        If (id < 0) Or (id > Me.MaxSwitch - 1) Then Throw New InvalidValueException
        Return 0

    End Function

    Public Function SwitchStep(id As Short) As Double Implements DeviceInterface.ISwitchV2.SwitchStep
        If (id < 0) Or (id > Me.MaxSwitch - 1) Then Throw New InvalidValueException
        Return 1
    End Function

    Public Sub SetSwitch(id As Short, state As Boolean) Implements DeviceInterface.ISwitchV2.SetSwitch
        If (id < 0) Or (id > Me.MaxSwitch - 1) Then Throw New InvalidValueException
        ' The Boolean is turned into the CheckState that Relay_Set_State expects, and the call
        ' then blocks until the relay confirms or the polling gives up.
        Dim myState As Windows.Forms.CheckState = If(state, CheckState.Checked, CheckState.Unchecked)
        Dome_TopLevel_Command.Relay_Set_State(IdToRelay(id), myState, "")
        WaitForSwithState(id, state)
    End Sub

    Public Sub SetSwitchValue(id As Short, value As Double) Implements DeviceInterface.ISwitchV2.SetSwitchValue
        If ((id < 0) Or (id > Me.MaxSwitch - 1)) Then Throw New InvalidValueException("SetSwitchValue - Bad switch id")
        If (value < Me.MinSwitchValue(id)) Or (value > Me.MaxSwitchValue(id)) Then Throw New InvalidValueException("SetSwitchValue - Bad switch value")
        ' The value has already been limited to 0..1 and is rounded here: 0.6 becomes 1 (on) and
        ' 0.4 becomes 0 (off). Math.Round rounds halves to even, so 0.5 gives 0 (off).
        Me.SetSwitch(id, (Math.Round(value) = 1))
    End Sub

    Public Sub SetSwitchName(id As Short, name As String) Implements DeviceInterface.ISwitchV2.SetSwitchName
        If (id < 0) Or (id > Me.MaxSwitch - 1) Then Throw New InvalidValueException
        ' Settings slots are not numbered in switch order: SCOPE writes Name_05, DOME_CW writes
        ' Name_01, and the shutter relays use 03/04 and 13/14. A relay with no matching case
        ' changes nothing, but the settings are still saved.
        Select Case IdToRelay(id)
            Case Dome_TopLevel_Command.Relays.SCOPE
                My.Settings.Def_Relays_Name_05 = name
            Case Dome_TopLevel_Command.Relays.CCD
                My.Settings.Def_Relays_Name_06 = name
            Case Dome_TopLevel_Command.Relays.FAN
                My.Settings.Def_Relays_Name_08 = name
            Case Dome_TopLevel_Command.Relays.LIGHT
                My.Settings.Def_Relays_Name_07 = name
            Case Dome_TopLevel_Command.Relays.REL_1
                My.Settings.Def_Relays_Name_09 = name
            Case Dome_TopLevel_Command.Relays.REL_2
                My.Settings.Def_Relays_Name_10 = name
            Case Dome_TopLevel_Command.Relays.REL_3
                My.Settings.Def_Relays_Name_11 = name
            Case Dome_TopLevel_Command.Relays.REL_4
                My.Settings.Def_Relays_Name_12 = name
            Case Dome_TopLevel_Command.Relays.REL_SHUTTER_1_OPEN
                My.Settings.Def_Relays_Name_03 = name
            Case Dome_TopLevel_Command.Relays.REL_SHUTTER_1_CLOSE
                My.Settings.Def_Relays_Name_04 = name
            Case Dome_TopLevel_Command.Relays.REL_SHUTTER_2_OPEN
                My.Settings.Def_Relays_Name_13 = name
            Case Dome_TopLevel_Command.Relays.REL_SHUTTER_2_CLOSE
                My.Settings.Def_Relays_Name_14 = name
            Case Dome_TopLevel_Command.Relays.DOME_CW
                My.Settings.Def_Relays_Name_01 = name
            Case Dome_TopLevel_Command.Relays.DOME_CCW
                My.Settings.Def_Relays_Name_02 = name
        End Select
        ' Writes the settings to storage right away so the new name outlives this process.
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Polls the relay after a set: one initial read, then up to 5 further reads, each followed by
    ''' a 500 ms pause, for at most about 2.5 s. If the state never matches it returns without
    ''' error, so callers get no sign of a timeout.
    ''' </summary>
    Private Sub WaitForSwithState(ByVal id As Short, ByVal state As Boolean)
        Dim myState As Boolean = Me.GetSwitch(id)
        Dim counts As Integer = 0
        While myState <> state And counts < 5
            counts += 1
            myState = GetSwitch(id)
            Dome_TopLevel_Command.Pause_Soft(500)
        End While
    End Sub
End Class
