Imports ASCOM
Imports ASCOM.DeviceInterface
Imports System.Runtime.InteropServices

Imports ASCOM.SolraVex.LocalServer
Imports System.Windows.Forms


''' <summary>
''' COM registration uses the Guid and ProgId, and ASCOM clients store the ProgId to find the
''' driver. Changing either breaks existing registrations and saved client choices.
''' </summary>
<Guid("440e9c21-590c-4838-93ee-427a49d95689"), ClassInterface(ClassInterfaceType.None), ProgId("ASCOM.SolraVex.DomeLS"), ServedClassName("SolraVex Local Server")>
Public Class Dome
    Inherits LocalServer.ASCOM.SolraVex.ReferenceCountedObjectBase
    Implements IDomeV2

    ''' <summary>
    ''' These shared values are copied from myDome when the type is first used.
    ''' </summary>
    Shared s_csDriverID As String = myDome.csDriverID
    Shared s_csDriverDescription As String = myDome.csDriverDescription
    Dim mDomeConnected As Boolean = False
    Dim m_slaved As Boolean = False
    Dim m_Dome_Altitude = 0
    Dim m_SupportedAction As New ArrayList : 'this is filled in by the function SupportedActions_Set
    ''' <summary>
    ''' Initializes a new instance of the <see cref="Dome"/> class.
    ''' Must be public for COM registration.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Fills m_SupportedAction, which SupportedActions returns.
        SupportedActions_Set() 'Fills in all the names a user can pass to the action routine

        ' GenerateProgIdForType returns the ProgId attribute value. Because the field is
        ' shared, every new instance overwrites the value copied from myDome.
        s_csDriverID = Marshal.GenerateProgIdForType(Me.GetType())

    End Sub

    ''' <summary>
    ''' Immediately stops any and all movement of the dome.
    ''' </summary>
    Public Sub AbortSlew() Implements IDomeV2.AbortSlew

        myDome.log.AddToASCOMLog("Sub", "AbortSlew", "None")
        ' When azimuth control is disabled, only the slaved flag is cleared and no stop is
        ' sent to the dome.
        If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_Azimuth = False Then
            ' With no main form nothing is stopped.
            If Not MiveViaMainForm Is Nothing Then
                ' Sync modes are switched off before the stop command is issued.
                Dome_TopLevel_Command.Disable_Sync_Modes_Top()
                myDome.Mode = CardIo.TAction.Dome_Ascom_Abort_Slew
                Dome_TopLevel_Command.Ascom_Dome_Stop_Top()
                Dome_TopLevel_Command.Wait_For_Dome_Stop()
                Wait_For_Stop_Slewing()
                ' Assigning through the Slaved property rather than the field runs its stop
                ' sequence, which waits again for slewing to end.
                Slaved = False
                myDome.Mode = CardIo.TAction.DomeDoNothing
                Dome_TopLevel_Command.Pause_Soft(500)
            End If
        Else
            m_slaved = False
        End If
    End Sub

    ''' <summary>
    ''' The dome's current altitude (degrees, horizon zero and increasing positive to 90 zenith).
    ''' </summary>
    Public ReadOnly Property Altitude() As Double Implements IDomeV2.Altitude

        Get
            myDome.log.AddToASCOMLog("GET", "Altitude", "None")
            ' Raises when altitude control is disabled. CanSetAltitude reports the same
            ' setting.
            If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_ALt = True Then
                Throw New PropertyNotImplementedException("Can't get Altitude")
            Else
                ' Altitude is shutter 1's position in degrees, re-read on every get.
                m_Dome_Altitude = myDome.card.Shutter_1_Degrees_Position
                Altitude = m_Dome_Altitude
            End If

        End Get
    End Property

    ''' <summary>
    ''' True if the dome is in the home position.
    ''' </summary>
    Public ReadOnly Property AtHome() As Boolean Implements IDomeV2.AtHome
        Get
            myDome.log.AddToASCOMLog("GET", "AtHome", myDome.GetDomeAtHome.ToString)

            Return myDome.GetDomeAtHome

        End Get
    End Property

    ''' <summary>
    ''' True if the dome is in the programmed park position.
    ''' </summary>
    Public ReadOnly Property AtPark() As Boolean Implements IDomeV2.AtPark
        Get
            myDome.log.AddToASCOMLog("GET", "GetDomeAtpark", myDome.GetDomeAtpark.ToString)
            Return myDome.GetDomeAtpark
        End Get
    End Property


    ''' <summary>
    ''' The dome's current azimuth, 0 to 359.99 degrees, with 0 due North and increasing positive to the East.
    ''' </summary>
    Public ReadOnly Property Azimuth() As Double Implements IDomeV2.Azimuth
        Get
            myDome.log.AddToASCOMLog("GET", "Azimuth", myDome.GetDomeAzPosition(myDome.DomeAzCounter).ToString)
            ' The azimuth is derived from the raw DomeAzCounter by GetDomeAzPosition.
            Return myDome.GetDomeAzPosition(myDome.DomeAzCounter)
        End Get
    End Property

    ''' <summary>
    ''' True if the dome can attempt to find the home position, else false (dome cannot attempt to find the home position).
    ''' </summary>
    Public ReadOnly Property CanFindHome() As Boolean Implements IDomeV2.CanFindHome
        Get
            myDome.log.AddToASCOMLog("GET", "CanFindHome", True.ToString)
            ' Replace the next line with True if your dome can find home with FindHome, else False
            If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_Azimuth Then Return False Else Return True
        End Get
    End Property

    ''' <summary>
    ''' True if the dome can attempt to park, else false (dome cannot attempt to park).
    ''' </summary>
    Public ReadOnly Property CanPark() As Boolean Implements IDomeV2.CanPark
        Get
            myDome.log.AddToASCOMLog("GET", "CanPark", True.ToString)
            ' Replace the next line with True if your dome can park with the Park method, else False
            If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_Azimuth Then Return False Else Return True
        End Get
    End Property

    ''' <summary>
    ''' True if the dome altitude can be set.
    ''' </summary>
    Public ReadOnly Property CanSetAltitude() As Boolean Implements IDomeV2.CanSetAltitude
        Get
            myDome.log.AddToASCOMLog("GET", "CanSetAltitude", False.ToString)
            ' Replace the next line with True if your dome can altitude can be set.
            If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_ALt Then Return False Else Return True
        End Get
    End Property

    ''' <summary>
    ''' True if the dome azimuth can be set.
    ''' </summary>
    Public ReadOnly Property CanSetAzimuth() As Boolean Implements IDomeV2.CanSetAzimuth
        Get
            myDome.log.AddToASCOMLog("GET", "CanSetAzimuth", True.ToString)
            ' Replace the next line with True if your dome can azimuth can be set.
            If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_Azimuth Then Return False Else Return True
        End Get
    End Property

    ''' <summary>
    ''' True if driver is capable of programming the current park postion, false if the PARK button should be disabled.
    ''' </summary>
    Public ReadOnly Property CanSetPark() As Boolean Implements IDomeV2.CanSetPark
        Get
            myDome.log.AddToASCOMLog("GET", "CanSetPark", True.ToString)
            ' Replace the next line with True if your dome can set the park position, else False
            If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_Azimuth Then Return False Else Return True
        End Get
    End Property

    ''' <summary>
    ''' True if the dome can open and close the shutters, else false (shutters cannot be operated).
    ''' </summary>
    Public ReadOnly Property CanSetShutter() As Boolean Implements IDomeV2.CanSetShutter
        Get
            myDome.log.AddToASCOMLog("GET", "CanSetShutter", True.ToString)
            ' Replace the next line with True if your dome can set the shutter status.
            Return True
        End Get
    End Property

    ''' <summary>
    ''' True if the dome is capable of operating automatically when linked to a telescope or other device.
    ''' When slaved the dome will be free wheeling with no user control.
    ''' 
    ''' </summary>
    Public ReadOnly Property CanSlave() As Boolean Implements IDomeV2.CanSlave
        Get
            myDome.log.AddToASCOMLog("GET", "CanSlave", True.ToString)
            ' Replace the next line with True if your dome can automatically follow a telescope, else False
            If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_Azimuth Then Return False Else Return True
        End Get
    End Property

    ''' <summary>
    ''' True if the driver supports the SyncToAzimuth method, False otherwise.
    ''' </summary>
    Public ReadOnly Property CanSyncAzimuth() As Boolean Implements IDomeV2.CanSyncAzimuth
        Get
            myDome.log.AddToASCOMLog("GET", "CanSyncAzimuth", True.ToString)
            ' Replace the next line with True if your dome can sync your dome's azimuth
            If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_Azimuth Then Return False Else Return True
        End Get
    End Property

    ''' <summary>
    ''' Transmits an arbitrary string to the device and does not wait for a response.
    ''' Optionally, protocol framing characters may be added to the string before transmission.
    ''' Otherwise, the string is transmitted 
    ''' </summary>
    ''' <param name="Command">The literal command string to be transmitted.</param>
    ''' <param name="Raw">
    ''' if set to <c>true</c> the string is transmitted 'as-is'.
    ''' If set to <c>false</c>, then protocol framing characters may be added prior to transmission.
    ''' </param>
    Public Sub CommandBlind(ByVal Command As String, Optional ByVal Raw As Boolean = False) Implements IDomeV2.CommandBlind
        Try
            myDome.log.AddToASCOMLog("Sub", "CommandBlind", Command)
            ASCOM_Command_Procesor(Command)
        Catch ex As Exception
            ' Any failure inside the processor is reported as ArgumentOutOfRangeException
            ' naming the command. The original exception is not attached.
            Throw New ArgumentOutOfRangeException("CommandBlind", Command, "")
        End Try
    End Sub

    ''' <summary>
    ''' Transmits an arbitrary string to the device and waits for a boolean response.
    ''' Optionally, protocol framing characters may be added to the string before transmission.
    ''' </summary>
    ''' <param name="Command">The literal command string to be transmitted.</param>
    ''' <param name="Raw">
    ''' if set to <c>true</c> the string is transmitted 'as-is'.
    ''' If set to <c>false</c>, then protocol framing characters may be added prior to transmission.
    ''' </param>
    ''' <returns>
    ''' Returns the interpreted boolean response received from the device.
    ''' </returns>
    Public Function CommandBool(ByVal Command As String, Optional ByVal Raw As Boolean = False) As Boolean Implements IDomeV2.CommandBool
        Try
            myDome.log.AddToASCOMLog("Func", "CommandBool", Command)
            ' The string answer is converted to Boolean inside the Try. An answer that does
            ' not convert also ends as ArgumentOutOfRangeException.
            Return ASCOM_Command_Procesor(Command)
        Catch ex As Exception
            Throw New ArgumentOutOfRangeException("CommandBool", Command, "")
        End Try
    End Function

    ''' <summary>
    ''' Transmits an arbitrary string to the device and waits for a string response.
    ''' Optionally, protocol framing characters may be added to the string before transmission.
    ''' </summary>
    ''' <param name="Command">The literal command string to be transmitted.</param>
    ''' <param name="Raw">
    ''' if set to <c>true</c> the string is transmitted 'as-is'.
    ''' If set to <c>false</c>, then protocol framing characters may be added prior to transmission.
    ''' </param>
    ''' <returns>
    ''' Returns the string response received from the device.
    ''' </returns>
    Public Function CommandString(ByVal Command As String, Optional ByVal Raw As Boolean = False) As String Implements IDomeV2.CommandString
        Dim myReturnString As String = ""
        Try
            myDome.log.AddToASCOMLog("Func", "CommandString", Command)
            myReturnString = ASCOM_Command_Procesor(Command)
            myDome.log.AddToASCOMLog("Func", "CommandString", Command & " | return: " & myReturnString)
        Catch ex As Exception
            ' Any failure, including one from the device, surfaces as
            ' ArgumentOutOfRangeException carrying the command text.
            Throw New ArgumentOutOfRangeException("CommandString", Command, "")
        End Try
        Return myReturnString
    End Function

    ''' <summary>
    ''' Gets or sets the main form of the driver.
    ''' </summary>
    Public Property Form() As System.Windows.Forms.Form
        Get
            Form = MiveViaMainForm
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            MiveViaMainForm = value
        End Set
    End Property

    ''' <summary>
    ''' Returns true if the device is connected, false if not.
    ''' Set True Or False to Connect or Disconnect the device.  
    ''' </summary>
    Public Property Connected() As Boolean Implements IDomeV2.Connected
        Get
            myDome.log.AddToASCOMLog("GET", "Connected", mDomeConnected.ToString)
            Return mDomeConnected
        End Get
        Set(ByVal value As Boolean)
            myDome.log.AddToASCOMLog("SET", "Connected", value.ToString)
            If (value = True) Then
                If Not mDomeConnected Then
                    ' With no registered profile the setup dialog opens instead of connecting.
                    ' SetupDialog ends by shutting down the local server.
                    If Not myDome.AscomProfileIsRegistered(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription) Then
                        SetupDialog()
                        Exit Property
                    End If
                    'Do command connector
                    If Dome_TopLevel_Command.MiveViaUSB_cardExists_Top(myDome.card) Then
                        mDomeConnected = True
                    End If


                End If
            Else
                If mDomeConnected Then
                    ' The pause runs only while the main form exists. The flag is always
                    ' cleared.
                    If Not myDome.MiveViaMainForm Is Nothing Then
                        Dome_TopLevel_Command.Pause_Soft(500)
                    End If
                    mDomeConnected = False
                End If

            End If
        End Set
    End Property

    ''' <summary>
    ''' A description of  the driver, such as manufacturer and model number.  Any ASCII characters may be used.
    ''' </summary>
    Public ReadOnly Property Description() As String Implements IDomeV2.Description
        Get
            myDome.log.AddToASCOMLog("GET", "Description", "MiveVia Dome Driver")
            ' this pattern seems to be needed to allow a public property to return a private field
            Dim d As String = "MiveVia Dome Driver LS"
            Return d
        End Get
    End Property

    ''' <summary>
    ''' Descriptive and version information about this ASCOM driver.
    ''' </summary>
    Public ReadOnly Property DriverInfo() As String Implements IDomeV2.DriverInfo
        Get
            myDome.log.AddToASCOMLog("GET", "DriverInfo", "")

            Return "MiveVia USB Card Driver ver:" + myDome.getVersionNumber


        End Get
    End Property

    ''' <summary>
    ''' A string containing only the major and minor version of the driver.
    ''' </summary>
    Public ReadOnly Property DriverVersion() As String Implements IDomeV2.DriverVersion
        Get
            myDome.log.AddToASCOMLog("GET", "DriverVersion", "")
            ' Get our own assembly and report its version number
            Return myDome.getVersionNumber
        End Get
    End Property

    ''' <summary>
    ''' The interface version number that this device supports. 
    ''' </summary>
    Public ReadOnly Property InterfaceVersion() As Short Implements IDomeV2.InterfaceVersion
        Get
            myDome.log.AddToASCOMLog("GET", "InterfaceVersion", "2")
            ' Reports version 2 of the IDomeV2 interface.
            Return 2
        End Get
    End Property

    ''' <summary>
    ''' The short name of the driver, for display purposes
    ''' </summary>
    Public ReadOnly Property Name As String Implements IDomeV2.Name
        Get
            myDome.log.AddToASCOMLog("GET", "Name", "SolraVex")
            Dim s As String = "SolraVex"
            Return s
        End Get
    End Property

    ''' <summary>
    ''' Close shutter
    ''' </summary>
    Public Sub CloseShutter() Implements IDomeV2.CloseShutter
        myDome.log.AddToASCOMLog("Sub", "CloseShutter", "None")
        Dome_TopLevel_Command.DomeAction_List_Add_Command(CardIo.TAction.Shutter_Ascom_Close, 0, 0, "")
        ' Queues the command, pauses one second, then blocks until no shutter command is in
        ' progress or the dome action is idle.
        Dome_TopLevel_Command.Pause_Soft(1000)
        Wait_For_Not_Shutter_Command_In_Progres()

    End Sub

    Public Sub OpenShutter() Implements IDomeV2.OpenShutter
        myDome.log.AddToASCOMLog("Sub", "OpenShutter", "None")
        Dome_TopLevel_Command.DomeAction_List_Add_Command(CardIo.TAction.Shutter_Ascom_Open, 0, 0, "")
        ' Blocks the same way as CloseShutter.
        Dome_TopLevel_Command.Pause_Soft(1000)
        Wait_For_Not_Shutter_Command_In_Progres()
    End Sub


    Public Sub Park() Implements IDomeV2.Park
        myDome.log.AddToASCOMLog("Sub", "Park", "None")
        ' Raises MethodNotImplementedException when disabled. With no main form the call
        ' returns without parking.
        If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_Azimuth Then Throw New MethodNotImplementedException("Park is disabled by the Config")
        If Not MiveViaMainForm Is Nothing Then

            myDome.Mode = CardIo.TAction.Dome_GoToParkPosition
            Dome_TopLevel_Command.DomeAction_List_Add_Command(CardIo.TAction.Dome_GoToParkPosition, 0, 0, "")
            ' Waits for slewing to end and then for the park check before returning.
            Dome_TopLevel_Command.Pause_Soft(1500)
            Wait_For_Stop_Slewing()
            Wait_For_At_Park()
        End If

    End Sub

    Public Sub FindHome() Implements IDomeV2.FindHome
        myDome.log.AddToASCOMLog("Sub", "FindHome", "None")
        If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_Azimuth Then Throw New MethodNotImplementedException("Find Home is disabled by the Config")
        If Not MiveViaMainForm Is Nothing Then
            myDome.Mode = CardIo.TAction.Dome_GoToHomePosition
            Dome_TopLevel_Command.DomeAction_List_Add_Command(CardIo.TAction.Dome_GoToHomePosition, 0, 0, "")
            ' Waits for slewing to end and then for the home check before returning.
            Dome_TopLevel_Command.Pause_Soft(1500)
            Wait_For_Stop_Slewing()
            Wait_For_At_Home()
        End If
    End Sub

    Public Sub SetPark() Implements IDomeV2.SetPark
        myDome.log.AddToASCOMLog("Sub", "SetPark", "None")
        If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_Azimuth Then Throw New MethodNotImplementedException("SetPark is disabled by the Config")
        myDome.setPark()

    End Sub

    Public Sub SetupDialog() Implements IDomeV2.SetupDialog
        myDome.log.AddToASCOMLog("Sub", "SetupDialog", "None")
        ' Checks once a second until the main form has finished loading, with no time limit.
        While (MiveViaMainForm.loaded = False)
            Dome_TopLevel_Command.Pause_Soft(1000)
        End While

        ' Any earlier config form is hidden and replaced by a new one.
        If Not myDome.ConfigForm Is Nothing Then myDome.ConfigForm.Hide()
        myDome.ConfigForm = New Config

        myDome.ConfigForm.TopMost = True

        ' ShowDialog blocks until the user closes setup.
        myDome.ConfigForm.ShowDialog()

        ' After setup the local server is shut down, so the client's connection ends and the
        ' application must start the driver again.
        MsgBox("Setup has ended, this execution of the driver will finish." & Environment.NewLine & Environment.NewLine & "Please restart your application.")

        ' kill the server
        LocalServer.ASCOM.SolraVex.Server.KillServer()
    End Sub

    Public ReadOnly Property ShutterStatus() As ASCOM.DeviceInterface.ShutterState Implements IDomeV2.ShutterStatus
        Get
            myDome.log.AddToASCOMLog("GET", "ShutterStatus", myDome.GetShutterStatus.ToString)
            ' The value is cast to ShutterState by number, so myDome's status codes must match
            ' the ASCOM enumeration.
            Return CType(myDome.GetShutterStatus(), ASCOM.DeviceInterface.ShutterState)
        End Get
    End Property

    Public Property Slaved() As Boolean Implements IDomeV2.Slaved
        Get
            myDome.log.AddToASCOMLog("GET", "Slaved", m_slaved.ToString)
            Return m_slaved
        End Get
        Set(ByVal value As Boolean)
            myDome.log.AddToASCOMLog("SET", "Slaved", value.ToString)
            If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_Azimuth Then Throw New PropertyNotImplementedException("Slaved is disabled by Dome Config")
            m_slaved = value
            ' Turning slaving on sets Mode and queues the sync command, then pauses 2000
            ' before returning. Turning it off writes ScopeSync = 0 and DomeStop = 1 directly
            ' to the card and waits for the dome to stop.
            If value Then
                myDome.Mode = CardIo.TAction.Dome_SyncWithScope_On
                Dome_TopLevel_Command.DomeAction_List_Add_Command(CardIo.TAction.Dome_SyncWithScope_On, 0, 0, "")
                m_slaved = True

                Dome_TopLevel_Command.Pause_Soft(2000)
            Else
                myDome.Mode = CardIo.TAction.DomeDoNothing
                myDome.card.ScopeSync = 0
                myDome.card.DomeStop = 1
                myDome.Mode = CardIo.TAction.DomeDoNothing
                Wait_For_Stop_Slewing()
                m_slaved = False


            End If
        End Set
    End Property

    Public ReadOnly Property Slewing() As Boolean Implements IDomeV2.Slewing
        Get
            myDome.log.AddToASCOMLog("GET", "Slewing", myDome.Slewing.ToString)
            Return myDome.Slewing_ASCOM
        End Get
    End Property

    Public Sub SlewToAltitude(ByVal Altitude As Double) Implements IDomeV2.SlewToAltitude
        myDome.log.AddToASCOMLog("Sub", "SlewToAltitude", Altitude.ToString)
        If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_ALt Then Throw New MethodNotImplementedException("SlewToAltitude is disabled by Dome Config")
        Altitude = My_CDbl(Altitude)
        ' Accepts 0 to 99 inclusive. An out-of-range value raises ArgumentOutOfRangeException,
        ' whereas the azimuth methods raise InvalidValueException.
        If Altitude < 0 Or Altitude > 99 Then Throw New ArgumentOutOfRangeException("SlewToAltitude", CStr(Altitude), "Range is 0-99")
        ' The target is stored before queuing because the queued command carries
        ' Shutter_1_GoTo_Angle as its value.
        myDome.Shutter_1_GoTo_Angle = My_CDbl(Altitude)
        Dome_TopLevel_Command.DomeAction_List_Add_Command(CardIo.TAction.Shutter_1_GoToAlt, myDome.Shutter_1_GoTo_Angle, 0, "")
        myDome.Mode = CardIo.TAction.Shutter_1_GoToAlt
        Wait_For_Not_Shutter_Command_In_Progres()
        ' After the wait, the cached altitude is refreshed from shutter 1's position.
        m_Dome_Altitude = myDome.card.Shutter_1_Degrees_Position
    End Sub

    Public Sub SlewToAzimuth(ByVal Azimuth As Double) Implements IDomeV2.SlewToAzimuth
        myDome.log.AddToASCOMLog("Sub", "SlewToAzimuth", Azimuth.ToString)
        If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_Azimuth = True Then Throw New MethodNotImplementedException("SlewToAzimuth is disabled by Dome Config")

        Azimuth = My_CDbl(Azimuth)
        ' Both ends are accepted, so 0 and 360 are both valid targets.
        If Azimuth < 0 Or Azimuth > 360 Then Throw New ASCOM.InvalidValueException("SlewToAzimuth", Azimuth, "Range is 0-360")
        If Not MiveViaMainForm Is Nothing Then
            myDome.DomeGoToAz = My_CDbl(Azimuth)
            myDome.Mode = CardIo.TAction.Dome_Ascom_SlewTo
            Dome_TopLevel_Command.DomeAction_List_Add_Command(CardIo.TAction.Dome_GoToAzPosition, myDome.DomeGoToAz, 0, "")
            ' When Def_ASCOM_Use_Async_SlewToAzimuth is set, the call returns right after
            ' queuing and the client must poll Slewing.
            If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Use_Async_SlewToAzimuth = False Then
                Wait_For_Stop_Slewing()
            End If
        End If
    End Sub

    Public Sub SyncToAzimuth(ByVal Azimuth As Double) Implements IDomeV2.SyncToAzimuth
        myDome.log.AddToASCOMLog("Sub", "SyncToAzimuth", Azimuth.ToString)
        If Global.ASCOM.SolraVex.My.Settings.Def_ASCOM_Disable_SlewTo_Azimuth = True Then Throw New MethodNotImplementedException("SyncToAzimuth is disabled by Dome Config")

        Azimuth = My_CDbl(Azimuth)
        If Azimuth < 0 Or Azimuth > 360 Then Throw New ASCOM.InvalidValueException("SyncToAzimuth", Azimuth, "Range is 0-360")
        If Not MiveViaMainForm Is Nothing Then
            myDome.DomeGoToAz = My_CDbl(Azimuth)
            myDome.Mode = CardIo.TAction.Dome_Ascom_SyncTo
            ' Sync queues the same Dome_GoToAzPosition command as SlewToAzimuth, and only Mode
            ' (Dome_Ascom_SyncTo) tells them apart. Unlike the slew, this call always waits.
            Dome_TopLevel_Command.DomeAction_List_Add_Command(CardIo.TAction.Dome_GoToAzPosition, myDome.DomeGoToAz, 0, "")
            Wait_For_Stop_Slewing()
        End If

    End Sub
    ''' <summary>
    ''' The constructor fills the list once, and every call returns that same instance.
    ''' </summary>
    Public ReadOnly Property SupportedActions() As ArrayList Implements IDomeV2.SupportedActions
        'Device Specific - Returns an empty arraylist if not used.
        Get
            Return m_SupportedAction
        End Get

    End Property
    Public Function Action(ByVal ActionName As String, ByVal ActionParameters As String) As String Implements IDomeV2.Action
        'Called by the Client application to perform a device specific action.
        Dim Command As String = ""
        Command = ASCOM_Command_Procesor(ActionName & " " & ActionParameters)
        Return Command

    End Function

    '        This Dispose() method is critically important.

    '        Ensure that this method disposes off of all objects created by your driver. Of particular importance are any fonts, brushes or pens that your driver has created, 
    'since these hold Window resources which, if not released/disposed, prevent a complete tidy-up of resources when the driver is released. 
    'Failure to do this may result in an eventual resource-related crash of the VB6 host application. 
    '(This problem has been seen in the past and can be hard to work out!).

    'a If you use using arrangements to dispose of GDI objects as soon as they are no longer required, then you don't need to do so in the dispose method..
    'b If your driver implements the form or setupform then you must close it in this method
    'c If your objects may not have been created then you must check for NULL references/objects in this method
    'd If your objects may not have been disposed of then you must check for NULL references/objects in this method.
    'e If you are implementing one or more additional interfaces in addition to the base interface, then you should release all external hardware connections in each object that inherits from ReferenceCountedObjectBase as
    'well as the main driver object.
    Public Sub Dispose() Implements IDomeV2.Dispose
        ' After this, calls that test MiveViaMainForm Is Nothing do nothing: AbortSlew, Park,
        ' FindHome, SlewToAzimuth and SyncToAzimuth.
        If Not MiveViaMainForm Is Nothing Then MiveViaMainForm.Close()
        MiveViaMainForm = Nothing

    End Sub

    Private Sub Wait_For_Stop_Slewing()
        Dim blOld As Integer = 0
        Dim blNew As Integer = 1
        ' Waits Def_DomeStopPause before the first check.
        Dome_TopLevel_Command.Pause_Soft(Global.ASCOM.SolraVex.My.Settings.Def_DomeStopPause)
        ' The loop always runs at least once because blOld and blNew start different. It keeps
        ' waiting while the dome reports slewing or while the azimuth counter moved during the
        ' last one-second sample. For example, readings of 1200 then 1210 keep it waiting, and
        ' 1210 then 1210 with slewing false end it.
        While Slewing_ASCOM() = True Or blOld <> blNew
            ' An idle dome action (DomeDoNothing) returns at once and skips the closing 150
            ' pause, even if the counter is still changing.
            If myDome.DomeAction = CardIo.TAction.DomeDoNothing Then Exit Sub
            blOld = myDome.DomeAzCounter
            Dome_TopLevel_Command.Pause_Soft(1000)
            blNew = myDome.DomeAzCounter
        End While
        Dome_TopLevel_Command.Pause_Soft(150)
    End Sub

    Private Sub Wait_For_Not_Shutter_Command_In_Progres()
        Dome_TopLevel_Command.Pause_Soft(150)
        ' Checks once a second while any of the four shutter in-progress flags is set. An idle
        ' dome action (DomeDoNothing) leaves the loop even with a flag still set.
        While st_Ascom_Shutter_Close_InProgress = True Or _
        st_Ascom_Shutter_Open_InProgress = True Or _
        st_Ascom_Shutter_Stop_InProgress = True Or _
        st_Ascom_Shutter_SlewToAlt_InProgress = True
            If myDome.DomeAction = CardIo.TAction.DomeDoNothing Then Exit While
            Dome_TopLevel_Command.Pause_Soft(1000)
        End While
    End Sub

    Private Sub Wait_For_At_Park()
        Dim counter As Integer = 0
        While AtPark() = False And counter <= 5
            Dome_TopLevel_Command.Pause_Soft(1000)
            counter += 1
            If myDome.DomeAction = CardIo.TAction.DomeDoNothing Then Exit While
        End While
        Dome_TopLevel_Command.Pause_Soft(1000)
    End Sub
    Private Sub Wait_For_At_Home()
        Dim counter As Integer = 0
        While AtHome() = False And counter <= 5
            Dome_TopLevel_Command.Pause_Soft(1000)
            counter += 1
            If myDome.DomeAction = CardIo.TAction.DomeDoNothing Then Exit While
        End While
        Dome_TopLevel_Command.Pause_Soft(1000)
    End Sub

#Region "Support code"

    ''' <summary>
    ''' Gets or sets the scope relay.
    ''' </summary>
    ''' <value>
    ''' The scope relay value <c>True</c> is the scope relay is On; <c>False</c> Then not.
    ''' </value>
    Public Property Scope() As Boolean
        Get
            ' The card field is converted to Boolean on return: 0 gives False and any other
            ' value gives True.
            Return myDome.card.TelescopeOnOff
        End Get
        Set(ByVal cmdValue As Boolean)
            ' The setter writes only 0 or 1 to the card.
            Select Case cmdValue
                Case False : myDome.card.TelescopeOnOff = 0
                Case True : myDome.card.TelescopeOnOff = 1
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the CCD relay.
    ''' </summary>
    ''' <value>
    ''' The CCD relay value <c>True</c> is the CCD relay is On; <c>False</c> Then not.
    ''' </value>
    Public Property CCD() As Boolean
        Get
            Return myDome.card.CCDOnOff
        End Get
        Set(ByVal cmdValue As Boolean)
            Select Case cmdValue
                Case False : myDome.card.CCDOnOff = 0
                Case True : myDome.card.CCDOnOff = 1
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Light.
    ''' </summary>
    ''' <value>
    ''' The Light value <c>True</c> is On; <c>False</c> Then not.
    ''' </value>
    Public Property Light() As Boolean
        Get
            Return myDome.card.LightOnOff
        End Get
        Set(ByVal cmdValue As Boolean)
            Select Case cmdValue
                Case False : myDome.card.LightOnOff = 0
                Case True : myDome.card.LightOnOff = 1
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the fan.
    ''' </summary>
    ''' <value>
    ''' The fan value <c>True</c> is On; <c>False</c> Then not.
    ''' </value>
    Public Property Fan() As Boolean
        Get
            Return myDome.card.FanOnOff
        End Get
        Set(ByVal cmdValue As Boolean)
            Select Case cmdValue
                Case False : myDome.card.FanOnOff = 0
                Case True : myDome.card.FanOnOff = 1
            End Select
        End Set
    End Property


    ''' <summary>
    ''' Gets or sets the power to all device
    ''' </summary>
    ''' <value>
    '''   If all devices have power then True, else False.
    ''' </value>
    Public Property Switch_All() As Boolean
        Get
            ' Only 0 and 1 are mapped. Any other value returns False, the default of the
            ' property's return variable.
            Select Case myDome.card.OnOffAllState
                Case 0 : Switch_All = False
                Case 1 : Switch_All = True
            End Select
        End Get
        Set(ByVal cmdValue As Boolean)
            Select Case cmdValue
                Case False : myDome.card.OnOffAllState = 0
                Case True : myDome.card.OnOffAllState = 1
            End Select
            ' Each relay property receives the integer state converted to Boolean: 0 gives
            ' False and 1 gives True.
            Light = myDome.card.OnOffAllState
            Fan = myDome.card.OnOffAllState
            CCD = myDome.card.OnOffAllState
            Scope = myDome.card.OnOffAllState

        End Set
    End Property


    ''' <summary>
    ''' Returns True only so the dispatcher gets a value, which it ignores.
    ''' </summary>
    Private Function Switch_All_On()
        Switch_All = True
        Return True
    End Function

    Private Function Switch_All_Off()
        Switch_All = False
        Return True
    End Function
    ''' <summary>
    ''' Instruct the dome to find home in a blind matter (not taking in consideratio azimuth encoders
    ''' HomeSensorPosition=0, Azimuth0.
    ''' </summary>
    ''' <returns>Boolean 'true'</returns>
    Function Dome_Find_Home() As Object
        ' Unlike FindHome, this only queues the home command and returns at once. It also does
        ' not check Def_ASCOM_Disable_SlewTo_Azimuth.
        myDome.Mode = CardIo.TAction.Dome_GoToHomePosition
        Dome_TopLevel_Command.DomeAction_List_Add_Command(CardIo.TAction.Dome_GoToHomePosition, 0, 0, "")
        Return True

    End Function

    Function Dome_Derotate() As Object
        ' Queues the derotate command and returns without waiting.
        myDome.Mode = CardIo.TAction.Dome_Derotate
        Dome_TopLevel_Command.DomeAction_List_Add_Command(CardIo.TAction.Dome_Derotate, 0, 0, "")
        Return True
    End Function

    Public Sub Dome_Wait()
        Dome_TopLevel_Command.Pause_Soft(1000)
    End Sub

    Public Function Dome_Error() As Integer
        ' Returns the card's last error number.
        Dome_Error = myDome.CardError.ErrorNum
    End Function

    ''' <summary>
    ''' Written Azimuth Position on RAM
    ''' </summary>
    Public Sub Dome_Calibrate_Az_Encoder()
        ' Queues the calibration and returns without waiting for it to finish.
        myDome.Mode = CardIo.TAction.Dome_Calibrate
        Dome_TopLevel_Command.DomeAction_List_Add_Command(CardIo.TAction.Dome_Calibrate, 0, 0, "")
    End Sub

    Public Sub Dome_Calibrate_Inertia()
        myDome.Mode = CardIo.TAction.Dome_Calibrate_Motor_Inertia
        Dome_TopLevel_Command.DomeAction_List_Add_Command(CardIo.TAction.Dome_Calibrate_Motor_Inertia, 0, 0, "")
    End Sub

    Public Sub Restore_Default()
        ' With no config form open, one is created and shown non-modally before the defaults
        ' are restored.
        If Not myDome.ConfigForm Is Nothing Then
            myDome.ConfigForm.RestoreDefaultsSettings(Dome_TopLevel_Command.GetCardTypeFromSettings_Top)
        Else
            myDome.ConfigForm = New Config
            myDome.ConfigForm.Show()
            myDome.ConfigForm.RestoreDefaultsSettings(Dome_TopLevel_Command.GetCardTypeFromSettings_Top)
        End If
    End Sub

    Public Sub SyncWithScope()
        Dome_TopLevel_Command.myDome_Sync_Scope_Top(CheckState.Checked)
    End Sub

    Public Function Dome_Scope_Connect() As Boolean
        ' No value is assigned, so the function always returns False. The two commands are
        ' only added to the telescope action list here.
        Dome_TopLevel_Command.Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Connect, 0, 0, 0, 0, "ASCOM_Interface")
        Dome_TopLevel_Command.Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Wait_For_Connect, 0, 0, 0, 0, "ASCOM_Interface")
    End Function

    Public Function Dome_Scope_DisConnect() As Boolean
        Dome_TopLevel_Command.Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Disconnect, 0, 0, 0, 0, "ASCOM_Interface")
        Dome_TopLevel_Command.Telescope_Action_List_Add_Command(myDome.Telescope_Cmd.Wait_For_DisConnect, 0, 0, 0, 0, "ASCOM_Interface")
    End Function


    Public Function Dome_ScopeIsConnected() As Boolean
        Dome_ScopeIsConnected = False
        ' Each telescope getter answers 0, or False, when no telescope object exists.
        If Not Global_Telescope Is Nothing Then
            Dome_ScopeIsConnected = Global_Telescope.Connect
        End If
    End Function

    Public Function Dome_ScopeRa() As Double
        Dome_ScopeRa = 0
        If Not Global_Telescope Is Nothing Then
            Dome_ScopeRa = Global_Telescope.Ra
        End If
    End Function


    Public Function Dome_ScopeDec() As Double
        Dome_ScopeDec = 0
        If Not Global_Telescope Is Nothing Then
            Dome_ScopeDec = Global_Telescope.Dec
        End If
    End Function

    Public Function Dome_ScopeHourAngle() As Double
        Dome_ScopeHourAngle = 0
        If Not Global_Telescope Is Nothing Then
            Dome_ScopeHourAngle = Global_Telescope.HourAngle
        End If
    End Function


    Public Function Dome_ScopeAlt() As Double
        Dome_ScopeAlt = 0
        If Not Global_Telescope Is Nothing Then
            Dome_ScopeAlt = Global_Telescope.Alt
        End If
    End Function

    Public Function Dome_ScopeAz() As Double
        Dome_ScopeAz = 0
        If Not Global_Telescope Is Nothing Then
            Dome_ScopeAz = Global_Telescope.Az
        End If
    End Function


    Public Function Get_TelescopeToDomePosition() As Double
        Get_TelescopeToDomePosition = 0
        If Not Global_Telescope Is Nothing Then
            ' Answers 0 unless a telescope exists and reports connected. The geometry result
            ' is passed through raddeg.
            If Global_Telescope.Connect = True Then
                Get_TelescopeToDomePosition = raddeg(myDome.TelescopeToDomePosition(Global_Telescope.Alt, Global_Telescope.Az, Global_Telescope.HourAngle, Global_Telescope.Dec, Global_Telescope.SideOfPier, Global_Telescope.PartOfTheSky))

            End If
        End If
    End Function

    Private Sub SupportedActions_Set()
        ' Every name here must match a Case label in ASCOM_Command_Procesor after lowercasing,
        ' including the spelling "Roatate". Renaming only one side makes the action return an
        ' empty answer.
        m_SupportedAction.Add("Rel_Scope_On")
        m_SupportedAction.Add("Rel_Scope_Off")

        m_SupportedAction.Add("Rel_CCD_On")
        m_SupportedAction.Add("Rel_CCD_Off")
        m_SupportedAction.Add("Rel_Light_On")
        m_SupportedAction.Add("Rel_Light_Off")
        m_SupportedAction.Add("Rel_Fan_On")
        m_SupportedAction.Add("Rel_Fan_Off")
        m_SupportedAction.Add("Rel_1_On")
        m_SupportedAction.Add("Rel_1_Off")
        m_SupportedAction.Add("Rel_2_On")
        m_SupportedAction.Add("Rel_2_Off")
        m_SupportedAction.Add("Rel_3_On")
        m_SupportedAction.Add("Rel_3_Off")
        m_SupportedAction.Add("Rel_4_On")
        m_SupportedAction.Add("Rel_4_Off")
        m_SupportedAction.Add("Dome_Find_Home")
        m_SupportedAction.Add("Switch_All_On")
        m_SupportedAction.Add("Switch_All_Off")
        m_SupportedAction.Add("Dome_Derotate")
        m_SupportedAction.Add("Dome_Error")
        m_SupportedAction.Add("Dome_Wait_1000ms")

        m_SupportedAction.Add("Dome_Scope_Connect")
        m_SupportedAction.Add("Dome_Scope_DisConnect")
        m_SupportedAction.Add("Dome_Scope_Is_Connected")

        m_SupportedAction.Add("Dome_Scope_Ra")
        m_SupportedAction.Add("Dome_Scope_Dec")
        m_SupportedAction.Add("Dome_Scope_Az")
        m_SupportedAction.Add("Dome_Scope_Alt")
        m_SupportedAction.Add("Get_TelescopeToDomePosition")


        m_SupportedAction.Add("Shutter_1_Open")
        m_SupportedAction.Add("Shutter_1_Close")
        m_SupportedAction.Add("Shutter_2_Open")
        m_SupportedAction.Add("Shutter_2_Close")
        m_SupportedAction.Add("Calibrate_Dome_Az_Encoder")
        m_SupportedAction.Add("Calibrate_Dome_Inertia")
        m_SupportedAction.Add("Reset_Dome_Az_Encoder")
        m_SupportedAction.Add("Reset_Dome_Rotate_Encoder")
        m_SupportedAction.Add("Restore_Default")
        m_SupportedAction.Add("Temperature_In_Dome")
        m_SupportedAction.Add("Temperature_Outside_Dome")
        m_SupportedAction.Add("Temperature_Humidity_Sensor")
        m_SupportedAction.Add("Humidity_Humidity_Sensor")
        m_SupportedAction.Add("Pressure")
        m_SupportedAction.Add("Dew_Point")
        m_SupportedAction.Add("Wind_Speed")
        m_SupportedAction.Add("Wind_Direction")
        m_SupportedAction.Add("Temperature_In_From_Weather_Station")
        m_SupportedAction.Add("Temperature_Out_From_Weather_Station")
        m_SupportedAction.Add("Cloud_Sensor_Day_Night")
        m_SupportedAction.Add("Cloud_Sensor_Clear_Cloudy")
        m_SupportedAction.Add("Cloud_Sensor_Rain")
        m_SupportedAction.Add("Shutter_Link_Strength")
        m_SupportedAction.Add("Analog_Input_Shutter")
        m_SupportedAction.Add("Analog_Input_Main")
        m_SupportedAction.Add("Internal_Sensor_Observatory_Safe")
        m_SupportedAction.Add("Internal_Sensor_Clouds")
        m_SupportedAction.Add("Internal_Sensor_Rain")
        m_SupportedAction.Add("Internal_Sensor_Power_Failure")
        m_SupportedAction.Add("Internal_Sensor_Free_Input")
        m_SupportedAction.Add("Internal_Sensor_Scope_At_Home")
        m_SupportedAction.Add("Internal_Sensor_Dome_At_Home")
        m_SupportedAction.Add("Internal_Sensor_Dome_Encoder_Counter")
        m_SupportedAction.Add("Internal_Sensor_Dome_Roatate_Counter")
        m_SupportedAction.Add("Scope_Sync")
        m_SupportedAction.Add("Wind_Sync")
        m_SupportedAction.Add("Sky_Sync")
        m_SupportedAction.Add("Weather_Protect")
        m_SupportedAction.Add("GoTo")
        m_SupportedAction.Add("Enc_GoTo")
        m_SupportedAction.Add("Stop")
        m_SupportedAction.Add("Rel_Scope_Get_State")
        m_SupportedAction.Add("Rel_CCD_Get_State")
        m_SupportedAction.Add("Rel_Light_Get_State")
        m_SupportedAction.Add("Rel_Fan_Get_State")
        m_SupportedAction.Add("Rel_REL_1_Get_State")
        m_SupportedAction.Add("Rel_REL_2_Get_State")
        m_SupportedAction.Add("Rel_REL_3_Get_State")
        m_SupportedAction.Add("Rel_REL_4_Get_State")
        m_SupportedAction.Add("Rel_Shutter_1_Open_Get_State")
        m_SupportedAction.Add("Rel_Shutter_1_Close_Get_State")
        m_SupportedAction.Add("Rel_Shutter_2_Open_Get_State")
        m_SupportedAction.Add("Rel_Shutter_2_Close_Get_State")
        m_SupportedAction.Add("Rel_Dome_CW_Get_State")
        m_SupportedAction.Add("Rel_Dome_CCW_Get_State")
        m_SupportedAction.Add("Card_Power_Off")
        m_SupportedAction.Add("Card_Power_On")
        m_SupportedAction.Add("Card_Power_Get_State")
        m_SupportedAction.Add("Dome_Relative_Rotate") ' Param : "Degrees"

    End Sub

#End Region

#Region "ASCOM Commands Function"

    Function ASCOM_Command_Procesor(ByVal Command As String) As String
        ' Leading and trailing blanks are removed before splitting.
        Command = Command.Trim
        Dim str_return As String = ""
        Dim tmpCommand As String = ""
        Dim tmpParam1 As String = ""
        Dim tmpParam2 As String = ""


        ' Splits on single spaces and drops empty entries. For example, "  GoTo   180 " gives
        ' the command "goto" with parameter "180".
        Dim words As String() = Command.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        ' An index past the end of words is swallowed and leaves that field empty. So "Stop"
        ' has no parameter, and a blank command matches no Case.
        Try
            tmpCommand = words(0)
        Catch ex As Exception
        End Try
        Try
            tmpParam1 = words(1)
        Catch ex As Exception
        End Try

        Try
            tmpParam2 = words(2)
        Catch ex As Exception
        End Try

        Command = tmpCommand

        ' Only the first word is lowercased and matched, so command names are case-insensitive
        ' while parameters keep their case. A name that matches no Case returns an empty
        ' answer and raises nothing.
        Select Case Command.ToLower

            Case "rel_scope_on"
                Relay_Set_State(Relays.SCOPE, CheckState.Checked, "")

            Case "rel_scope_off"
                Relay_Set_State(Relays.SCOPE, CheckState.Unchecked, "")

            Case "rel_ccd_on"
                Relay_Set_State(Relays.CCD, CheckState.Checked, "")

            Case "rel_ccd_off"
                Relay_Set_State(Relays.CCD, CheckState.Unchecked, "")

            Case "rel_light_on"
                Relay_Set_State(Relays.LIGHT, CheckState.Checked, "")

            Case "rel_light_off"
                Relay_Set_State(Relays.LIGHT, CheckState.Unchecked, "")

            Case "rel_fan_on"
                Relay_Set_State(Relays.FAN, CheckState.Checked, "")

            Case "rel_fan_off"
                Relay_Set_State(Relays.FAN, CheckState.Unchecked, "")

            Case "rel_1_on"
                Relay_Set_State(Relays.REL_1, CheckState.Checked, "")

            Case "rel_1_off"
                Relay_Set_State(Relays.REL_1, CheckState.Unchecked, "")

            Case "rel_2_on"
                Relay_Set_State(Relays.REL_2, CheckState.Checked, "")

            Case "rel_2_off"
                Relay_Set_State(Relays.REL_2, CheckState.Unchecked, "")

            Case "rel_3_on"
                Relay_Set_State(Relays.REL_3, CheckState.Checked, "")

            Case "rel_3_off"
                Relay_Set_State(Relays.REL_3, CheckState.Unchecked, "")

            Case "rel_4_on"
                Relay_Set_State(Relays.REL_4, CheckState.Checked, "")

            Case "rel_4_off"
                Relay_Set_State(Relays.REL_4, CheckState.Unchecked, "")

            Case "switch_all_on"
                Switch_All_On()

            Case "switch_all_off"
                Switch_All_Off()

            Case "dome_find_home"
                Dome_Find_Home()

            Case "dome_derotate"
                Dome_Derotate()

            Case "dome_error"
                ' Numeric and Boolean results become text by implicit conversion when assigned
                ' to str_return.
                str_return = Dome_Error()

            Case "dome_wait_1000ms"
                Dome_Wait()


            Case "dome_scope_connect"
                Dome_Scope_Connect()

            Case "dome_scope_disconnect"
                Dome_Scope_DisConnect()


            Case "dome_scope_is_connected"
                str_return = Dome_ScopeIsConnected()

            Case "dome_scope_ra"
                str_return = Dome_ScopeRa()

            Case "dome_scope_dec"
                str_return = Dome_ScopeDec()

            Case "dome_scope_az"
                str_return = Dome_ScopeAz()

            Case "dome_scope_alt"
                str_return = Dome_ScopeAlt()

            Case "get_telescopetodomeposition"
                str_return = Get_TelescopeToDomePosition()

            Case "shutter_1_open"
                DomeAction_List_Add_Command(CardIo.TAction.Shutter_1_Open, 0, 0, "")

            Case "shutter_1_close"
                DomeAction_List_Add_Command(CardIo.TAction.Shutter_1_Close, 0, 0, "")

            Case "shutter_2_open"
                DomeAction_List_Add_Command(CardIo.TAction.Shutter_2_Open, 0, 0, "")

            Case "shutter_2_close"
                DomeAction_List_Add_Command(CardIo.TAction.Shutter_2_Close, 0, 0, "")

            Case "calibrate_dome_az_encoder"
                Dome_Calibrate_Az_Encoder()

            Case "calibrate_dome_inertia"
                Dome_Calibrate_Inertia()

            Case "reset_dome_az_encoder"
                Reset_DomeCounter_Top()

            Case "reset_dome_rotate_encoder"
                Reset_DerotateCounter_Top()

            Case "restore_default"
                Restore_Default()

            Case "temperature_in_dome"
                str_return = MiveViaMainForm.GetLastPoint_Y(MiveViaMainForm.List_TemperatureInDome)

            Case "temperature_outside_dome"
                str_return = MiveViaMainForm.GetLastPoint_Y(MiveViaMainForm.List_TemperatureOutSideDome)

            Case "temperature_humidity_sensor"
                str_return = MiveViaMainForm.GetLastPoint_Y(MiveViaMainForm.List_TemperatureHumSensor)

            Case "humidity_humidity_sensor"
                str_return = MiveViaMainForm.GetLastPoint_Y(MiveViaMainForm.List_Humidity)

            Case "pressure"
                str_return = MiveViaMainForm.GetLastPoint_Y(MiveViaMainForm.List_Preassure)

            Case "dew_point"
                ' Dew point is computed from the latest outside-dome temperature and the
                ' latest humidity-sensor humidity.
                str_return = myDome.m_Weather.Dew_Point(MiveViaMainForm.GetLastPoint_Y(MiveViaMainForm.List_TemperatureOutSideDome), MiveViaMainForm.GetLastPoint_Y(MiveViaMainForm.List_Humidity))

            Case "wind_speed"
                str_return = MiveViaMainForm.GetLastPoint_Y(MiveViaMainForm.List_Weather_Station_Wind_Speed)

            Case "wind_direction"
                str_return = MiveViaMainForm.GetLastPoint_Y(MiveViaMainForm.List_Weather_Station_Wind_Direction)

            Case "temperature_in_from_weather_station"
                str_return = MiveViaMainForm.GetLastPoint_Y(MiveViaMainForm.List_Weather_Station_Temp_In)

            Case "temperature_out_from_weather_station"
                str_return = MiveViaMainForm.GetLastPoint_Y(MiveViaMainForm.List_Weather_Station_Temp_Out)

            Case "cloud_sensor_day_night"
                str_return = MiveViaMainForm.GetLastPoint_Y(MiveViaMainForm.List_Cloud_Sensor_Day_Night)

            Case "cloud_sensor_clear_cloudy"
                str_return = MiveViaMainForm.GetLastPoint_Y(MiveViaMainForm.List_Cloud_Sensor_Clouds)

            Case "cloud_sensor_rain"
                ' The rain sensor answers with status text, not a number.
                str_return = myDome.m_Weather.RainSensorStatusTxt

            Case "shutter_link_strength"
                If Not myDome.card Is Nothing Then
                    str_return = myDome.card.Multimeter_LinkStrength_Get()
                Else
                    str_return = 0
                End If

            Case "analog_input_shutter"
                If Not myDome.card Is Nothing Then
                    str_return = myDome.card.Multimeter_PowerSource12V_Battery_Shutter_Get
                Else
                    str_return = 0
                End If

            Case "analog_input_main"
                If Not myDome.card Is Nothing Then
                    str_return = myDome.card.Multimeter_PowerSource12V_Battery_Main_Get
                Else
                    str_return = 0
                End If

            ' Digital inputs answer 1 when the input is Checked, 0 when it is not, and -1 when
            ' there is no card. The analog readings above answer 0 instead when there is no
            ' card.
            Case "internal_sensor_observatory_safe"
                If Not myDome.card Is Nothing Then
                    If myDome.card.Input_ObservatorySafe_Get = CheckState.Checked Then str_return = 1 Else str_return = 0
                Else
                    str_return = -1
                End If

            Case "internal_sensor_clouds"
                If Not myDome.card Is Nothing Then
                    If myDome.card.Input_CloudSensor_Get = CheckState.Checked Then str_return = 1 Else str_return = 0
                Else
                    str_return = -1
                End If


            Case "internal_sensor_rain"
                If Not myDome.card Is Nothing Then
                    If myDome.card.Input_RainSensor_Get = CheckState.Checked Then str_return = 1 Else str_return = 0
                Else
                    str_return = -1
                End If

            Case "internal_sensor_power_failure"
                If Not myDome.card Is Nothing Then
                    If myDome.card.Input_PowerFailure_Get = CheckState.Checked Then str_return = 1 Else str_return = 0
                Else
                    str_return = -1
                End If

            Case "internal_sensor_free_input"
                If Not myDome.card Is Nothing Then
                    If myDome.card.Input_FreeInputSensor_Get = CheckState.Checked Then str_return = 1 Else str_return = 0
                Else
                    str_return = -1
                End If

            Case "internal_sensor_scope_at_home"
                If Not myDome.card Is Nothing Then
                    If myDome.card.Input_ScopeAtHomeSensor_Get = CheckState.Checked Then str_return = 1 Else str_return = 0
                Else
                    str_return = -1
                End If

            ' Labels written with .ToLower() are compared in lower case too, so their
            ' mixed-case spelling only has to match the letters of the action name.
            Case "Internal_Sensor_Dome_At_Home".ToLower()
                If Not myDome.card Is Nothing Then
                    If myDome.card(CardIo.TInpRole.AtHome) = CheckState.Checked Then str_return = 1 Else str_return = 0
                Else
                    str_return = -1
                End If

            ' With no card this answer is left empty rather than -1 or 0.
            Case "Internal_Sensor_Dome_Encoder_Counter".ToLower()
                If Not myDome.card Is Nothing Then
                    str_return = myDome.card.CounterAz
                End If

            Case "Internal_Sensor_Dome_Roatate_Counter".ToLower()
                If Not myDome.card Is Nothing Then
                    str_return = myDome.card.CardRotateCounter_Get
                End If

            Case "scope_sync"
                ' The second word of the command is passed on as text. It is empty when the
                ' command had only one word.
                MiveViaMainForm.MyDome_ScopeSync_Click(tmpParam1)

            Case "wind_sync"
                MiveViaMainForm.myDome_WindSync_Click(tmpParam1)

            Case "sky_sync"
                MiveViaMainForm.myDome_TrackSky_Click(tmpParam1)

            Case "weather_protect"
                MiveViaMainForm.myDome_Weather_Protect_Click(tmpParam1)

            Case "goto"
                MiveViaMainForm.MyDome_GoTo(tmpParam1)

            Case "enc_goto"
                MiveViaMainForm.MyDome_ENC_GoTo_Click(tmpParam1)

            Case "stop"
                MiveViaMainForm.myDome_Stop_Click()

            Case "Rel_Scope_Get_State".ToLower()
                str_return = Relay_Get_State(Relays.SCOPE)

            Case "Rel_CCD_Get_State".ToLower()
                str_return = Relay_Get_State(Relays.CCD)

            Case "Rel_Light_Get_State".ToLower()
                str_return = Relay_Get_State(Relays.LIGHT)

            Case "Rel_Fan_Get_State".ToLower()
                str_return = Relay_Get_State(Relays.FAN)

            Case "Rel_REL_1_Get_State".ToLower()
                str_return = Relay_Get_State(Relays.REL_1)

            Case "Rel_REL_2_Get_State".ToLower()
                str_return = Relay_Get_State(Relays.REL_2)

            Case "Rel_REL_3_Get_State".ToLower()
                str_return = Relay_Get_State(Relays.REL_3)

            Case "Rel_REL_4_Get_State".ToLower()
                str_return = Relay_Get_State(Relays.REL_4)

            ' The Shutter_… and Rel_Shutter_… spellings reach the same relay. Only the Rel_
            ' forms are listed in SupportedActions.
            Case "Shutter_1_Open_Get_State".ToLower(), "Rel_Shutter_1_Open_Get_State".ToLower()
                str_return = Relay_Get_State(Relays.REL_SHUTTER_1_OPEN)

            Case "Shutter_1_Close_Get_State".ToLower(), "Rel_Shutter_1_Close_Get_State".ToLower()
                str_return = Relay_Get_State(Relays.REL_SHUTTER_1_CLOSE)

            Case "Shutter_2_Open_Get_State".ToLower(), "Rel_Shutter_2_Open_Get_State".ToLower()
                str_return = Relay_Get_State(Relays.REL_SHUTTER_2_OPEN)

            Case "Shutter_2_Close_Get_State".ToLower(), "Rel_Shutter_2_Close_Get_State".ToLower()
                str_return = Relay_Get_State(Relays.REL_SHUTTER_2_CLOSE)

            Case "Rel_Dome_CW_Get_State".ToLower()
                str_return = Relay_Get_State(Relays.DOME_CW)

            Case "Rel_Dome_CCW_Get_State".ToLower()
                str_return = Relay_Get_State(Relays.DOME_CCW)

            Case "card_power_off"
                myDome.card.Power_OnOff_Set(CheckState.Unchecked)
            Case "card_power_on"
                myDome.card.Power_OnOff_Set(CheckState.Checked)
            Case "card_power_get_state"
                str_return = myDome.card.Power_OnOff_Get()

            Case "dome_relative_rotate" ' Param : "Degrees"
                ' The target is the current DomeAz plus the parameter in degrees, e.g. 350 +
                ' 20 gives 370. The sum is passed to MyDome_GoTo as is.
                MiveViaMainForm.MyDome_GoTo(myDome.DomeAz + My_CDbl(tmpParam1))
            ' "mode" and "domeaction" are answered here but are not listed in
            ' SupportedActions.
            Case "mode"
                str_return = myDome.Mode
            Case "domeaction"
                str_return = myDome.DomeAction
        End Select
        Return str_return
    End Function

#End Region

End Class
