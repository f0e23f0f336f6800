' Stand-in for the ASCOM Platform's ASCOM.DeviceInterfaces assembly (not available here); only the
' members this project calls: the IDomeV2 and ISwitchV2 interfaces that Dome.vb and Switch.vb
' implement, and the PierSide and ShutterState enums with the Platform's numbers.

Namespace ASCOM.DeviceInterface

    ''' <summary>
    ''' Side of the pier the telescope is on. -1 is unknown, as the Platform numbers it.
    ''' </summary>
    Public Enum PierSide
        pierUnknown = -1
        pierEast = 0
        pierWest = 1
    End Enum

    ''' <summary>
    ''' Dome shutter state; Dome.vb casts the driver's number straight to it, so the values matter.
    ''' </summary>
    Public Enum ShutterState
        shutterOpen = 0
        shutterClosed = 1
        shutterOpening = 2
        shutterClosing = 3
        shutterError = 4
    End Enum

    ''' <summary>
    ''' ASCOM Dome interface, version 2: the members Dome.vb implements.
    ''' </summary>
    Public Interface IDomeV2
        Sub AbortSlew()
        ReadOnly Property Altitude() As Double
        ReadOnly Property AtHome() As Boolean
        ReadOnly Property AtPark() As Boolean
        ReadOnly Property Azimuth() As Double
        ReadOnly Property CanFindHome() As Boolean
        ReadOnly Property CanPark() As Boolean
        ReadOnly Property CanSetAltitude() As Boolean
        ReadOnly Property CanSetAzimuth() As Boolean
        ReadOnly Property CanSetPark() As Boolean
        ReadOnly Property CanSetShutter() As Boolean
        ReadOnly Property CanSlave() As Boolean
        ReadOnly Property CanSyncAzimuth() As Boolean
        Sub CommandBlind(ByVal Command As String, Optional ByVal Raw As Boolean = False)
        Function CommandBool(ByVal Command As String, Optional ByVal Raw As Boolean = False) As Boolean
        Function CommandString(ByVal Command As String, Optional ByVal Raw As Boolean = False) As String
        Property Connected() As Boolean
        ReadOnly Property Description() As String
        ReadOnly Property DriverInfo() As String
        ReadOnly Property DriverVersion() As String
        ReadOnly Property InterfaceVersion() As Short
        ReadOnly Property Name() As String
        Sub CloseShutter()
        Sub OpenShutter()
        Sub Park()
        Sub FindHome()
        Sub SetPark()
        Sub SetupDialog()
        ReadOnly Property ShutterStatus() As ShutterState
        Property Slaved() As Boolean
        ReadOnly Property Slewing() As Boolean
        Sub SlewToAltitude(ByVal Altitude As Double)
        Sub SlewToAzimuth(ByVal Azimuth As Double)
        Sub SyncToAzimuth(ByVal Azimuth As Double)
        ReadOnly Property SupportedActions() As ArrayList
        Function Action(ByVal ActionName As String, ByVal ActionParameters As String) As String
        Sub Dispose()
    End Interface

    ''' <summary>
    ''' ASCOM Switch interface, version 2: the members Switch.vb implements.
    ''' </summary>
    Public Interface ISwitchV2
        Sub Dispose()
        Sub SetupDialog()
        Function Action(ByVal ActionName As String, ByVal ActionParameters As String) As String
        Function CanWrite(ByVal id As Short) As Boolean
        Sub CommandBlind(ByVal Command As String, Optional ByVal Raw As Boolean = False)
        Function CommandBool(ByVal Command As String, Optional ByVal Raw As Boolean = False) As Boolean
        Function CommandString(ByVal Command As String, Optional ByVal Raw As Boolean = False) As String
        Property Connected() As Boolean
        ReadOnly Property Description() As String
        ReadOnly Property DriverInfo() As String
        ReadOnly Property DriverVersion() As String
        ReadOnly Property InterfaceVersion() As Short
        ReadOnly Property Name() As String
        ReadOnly Property SupportedActions() As ArrayList
        ReadOnly Property MaxSwitch() As Short
        Function GetSwitchName(ByVal id As Short) As String
        Function GetSwitchDescription(ByVal id As Short) As String
        Function GetSwitch(ByVal id As Short) As Boolean
        Function GetSwitchValue(ByVal id As Short) As Double
        Function MaxSwitchValue(ByVal id As Short) As Double
        Function MinSwitchValue(ByVal id As Short) As Double
        Function SwitchStep(ByVal id As Short) As Double
        Sub SetSwitch(ByVal id As Short, ByVal state As Boolean)
        Sub SetSwitchValue(ByVal id As Short, ByVal value As Double)
        Sub SetSwitchName(ByVal id As Short, ByVal name As String)
    End Interface

End Namespace
