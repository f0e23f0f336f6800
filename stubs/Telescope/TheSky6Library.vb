' Stand-in for TheSky6's scripting objects (the TheSky6 planetarium program and its type library
' TheSky6Library, which these machines lack): the telescope object RASCOMTele, the chart document
' StarChart and ObjectInformation, under TheSky6's ProgIds "TheSky6.RASCOMTele",
' "TheSky6.StarChart" and "TheSky6.ObjectInformation", and the two enums Telescope_TheSkyX uses.
' Only the members Telescope_TheSky6 and Telescope_TheSkyX call; they work on the simulated mount
' of SimulatedMount.vb. TheSkyX's THESKYXADAPTORLib (THESKYXADAPTORLib.vb) is these same objects.
'
' As in TheSky's scripting, flags are numbers: IsConnected 1 = connected, IsTracking 1 = tracking,
' IsSlewComplete 0 = still slewing; Asynchronous 0 (the default) makes SlewToRaDec, SlewToAzAlt,
' Park and FindHome return only when the mount is there. Connect also unparks a parked mount.
' Longitude in StarChart is TheSky's: west positive.

Imports System.Runtime.InteropServices
Imports TelescopeSimulator

Namespace TheSky6Library

    Public Enum SkDocumentProperty
        skDocProp_Latitude = 0
        skDocProp_Longitude = 1
        skDocProp_ElevationInMeters = 2
    End Enum

    Public Enum SkObjectInformationProperty
        skObjInfoProp_NAME1 = 0
    End Enum

    <ProgId("TheSky6.RASCOMTele")>
    Public Class RASCOMTele

        Private ReadOnly m_Mount As SimulatedMount = SimulatedMount.Mount
        Private m_Asynchronous As Integer = 0
        Private m_dRA As Double = 0.0
        Private m_dDec As Double = 0.0
        Private m_dAz As Double = 0.0
        Private m_dAlt As Double = 0.0

        Public Sub Connect()
            m_Mount.Connected = True
            m_Mount.Unpark()
        End Sub

        Public Sub Disconnect()
            m_Mount.Connected = False
        End Sub

        Public ReadOnly Property IsConnected() As Integer
            Get
                Return If(m_Mount.Connected, 1, 0)
            End Get
        End Property

        Public ReadOnly Property IsSlewComplete() As Integer
            Get
                Return If(m_Mount.Slewing, 0, 1)
            End Get
        End Property

        Public ReadOnly Property IsTracking() As Integer
            Get
                Return If(m_Mount.Tracking, 1, 0)
            End Get
        End Property

        ''' <summary>
        ''' Non-zero (-1 as the COM True) makes the slews return at once.
        ''' </summary>
        Public Property Asynchronous() As Integer
            Get
                Return m_Asynchronous
            End Get
            Set(ByVal value As Integer)
                m_Asynchronous = value
            End Set
        End Property

        ''' <summary>
        ''' Reads the position into dRA (hours) and dDec (degrees).
        ''' </summary>
        Public Sub GetRaDec()
            m_dRA = m_Mount.RightAscension
            m_dDec = m_Mount.Declination
        End Sub

        ''' <summary>
        ''' Reads the position into dAz and dAlt (degrees).
        ''' </summary>
        Public Sub GetAzAlt()
            m_dAz = m_Mount.Azimuth
            m_dAlt = m_Mount.Altitude
        End Sub

        Public ReadOnly Property dRA() As Double
            Get
                Return m_dRA
            End Get
        End Property

        Public ReadOnly Property dDec() As Double
            Get
                Return m_dDec
            End Get
        End Property

        Public ReadOnly Property dAz() As Double
            Get
                Return m_dAz
            End Get
        End Property

        Public ReadOnly Property dAlt() As Double
            Get
                Return m_dAlt
            End Get
        End Property

        ''' <summary>
        ''' Command 11 answers the pier side (-1 unknown, 0 east, 1 west); any other command 0.
        ''' The default member, so m_Telescope(11, "") and m_Telescope.DoCommand(11, "") both call it.
        ''' </summary>
        Default Public ReadOnly Property DoCommand(ByVal Command As Integer, ByVal Parameter As String) As Object
            Get
                If Command = 11 Then Return m_Mount.SideOfPier
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' IOn 1 tracks, 0 stops. With IIgnoreRates 0 the rates are set too, both in arcseconds
        ''' per second.
        ''' </summary>
        Public Sub SetTracking(ByVal IOn As Integer, ByVal IIgnoreRates As Integer, ByVal dRaRate As Double, ByVal dDecRate As Double)
            m_Mount.Tracking = (IOn <> 0)
            If IIgnoreRates = 0 Then
                m_Mount.RightAscensionRate = dRaRate / 15.0
                m_Mount.DeclinationRate = dDecRate
            End If
        End Sub

        Public Sub SlewToRaDec(ByVal dRa As Double, ByVal dDec As Double, ByVal strName As String)
            m_Mount.SlewToCoordinates(dRa, dDec, strName)
            If m_Asynchronous = 0 Then m_Mount.WaitForSlew()
        End Sub

        Public Sub SlewToAzAlt(ByVal dAz As Double, ByVal dAlt As Double, ByVal strName As String)
            m_Mount.SlewToAltAz(dAlt, dAz)
            If m_Asynchronous = 0 Then m_Mount.WaitForSlew()
        End Sub

        Public Sub Park()
            m_Mount.Park()
            If m_Asynchronous = 0 Then m_Mount.WaitForSlew()
        End Sub

        Public Sub FindHome()
            m_Mount.FindHome()
            If m_Asynchronous = 0 Then m_Mount.WaitForSlew()
        End Sub

        Public Property UTCDate() As Date
            Get
                Return m_Mount.UTCDate
            End Get
            Set(ByVal value As Date)
                m_Mount.UTCDate = value
            End Set
        End Property

        Public Sub SetupDialog()
            MsgBox("Telescope simulator" & vbNewLine &
                   "Site latitude: " & m_Mount.SiteLatitude & vbNewLine &
                   "Site longitude (east +): " & m_Mount.SiteLongitude & vbNewLine &
                   "Site elevation: " & m_Mount.SiteElevation, MsgBoxStyle.Information, "TheSky Telescope Setup")
        End Sub

    End Class

    <ProgId("TheSky6.StarChart")>
    Public Class StarChart

        Private ReadOnly m_Mount As SimulatedMount = SimulatedMount.Mount

        ''' <summary>
        ''' The chart's site: latitude (degrees, north +), longitude (degrees, west +, as TheSky
        ''' counts it) and elevation (metres); the mount's site is this site.
        ''' </summary>
        Default Public Property DocumentProperty(ByVal Prop As SkDocumentProperty) As Object
            Get
                Select Case Prop
                    Case SkDocumentProperty.skDocProp_Latitude : Return m_Mount.SiteLatitude
                    Case SkDocumentProperty.skDocProp_Longitude : Return -m_Mount.SiteLongitude
                    Case SkDocumentProperty.skDocProp_ElevationInMeters : Return m_Mount.SiteElevation
                End Select
                Return 0
            End Get
            Set(ByVal value As Object)
                Select Case Prop
                    Case SkDocumentProperty.skDocProp_Latitude : m_Mount.SiteLatitude = CDbl(value)
                    Case SkDocumentProperty.skDocProp_Longitude : m_Mount.SiteLongitude = -CDbl(value)
                    Case SkDocumentProperty.skDocProp_ElevationInMeters : m_Mount.SiteElevation = CDbl(value)
                End Select
            End Set
        End Property

    End Class

    <ProgId("TheSky6.ObjectInformation")>
    Public Class ObjectInformation

        Private ReadOnly m_Mount As SimulatedMount = SimulatedMount.Mount

        ''' <summary>
        ''' NAME1 is the name of the object last slewed to (its coordinates when it had none).
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Prop As SkObjectInformationProperty) As Object
            Get
                If Prop = SkObjectInformationProperty.skObjInfoProp_NAME1 Then Return m_Mount.TargetName
                Return ""
            End Get
        End Property

    End Class

End Namespace
