Option Explicit On
Imports System.Windows.Forms

''' <summary>
''' Telescope reached through TheSky6's scripting objects: the telescope "TheSky6.RASCOMTele", the
''' chart "TheSky6.StarChart" (site) and "TheSky6.ObjectInformation" (target name), made with
''' CreateObject and called late-bound with the same members as Telescope_TheSkyX uses.
''' </summary>
Public Class Telescope_TheSky6

    ' Telescope object
    Private m_Telescope As Object = Nothing

    ' cached telescope properties
    Private m_RightAscension As Double = 0.0
    Private m_Declination As Double = 0.0
    Private m_Altitude As Double = 0.0
    Private m_Azimuth As Double = 0.0
    Private m_SideOfPier As ASCOM.DeviceInterface.PierSide = ASCOM.DeviceInterface.PierSide.pierUnknown
    Private m_Slewing As Boolean = False
    Private m_AtPark As Boolean = False
    Private m_Tracking As Boolean = False
    Private m_Connected As Boolean = False
    Private m_site_Elevation As Double = 0.0
    Private m_site_Longitude As Double = 0.0
    Private m_site_Latitude As Double = 0.0

    ''' <summary>
    ''' Reset to noError at the start of every Get_Telescope_Status call; UnexpectedError when
    ''' TheSky6 could not be asked there.
    ''' </summary>
    Private m_errorInfo As Class_Telescope.ErrorInfo = Class_Telescope.ErrorInfo.noError
    Public ReadOnly Property ErrorInfo() As Class_Telescope.ErrorInfo
        Get
            Return m_errorInfo
        End Get
    End Property

    Sub New()
        ' Connection to TheSky6
        Try
            m_Telescope = CreateObject("TheSky6.RASCOMTele")
            Connect = True
            Tracking = True
            Site_Info_Get()
            Get_Telescope_Status()
        Catch ex As Exception
            MsgBox("There is the problem with TheSky6 object creation" + vbNewLine + ex.Message)
        End Try
    End Sub

    Public Sub Get_Telescope_Status()
        ' checking telescope connection status and reading the telescope position
        m_errorInfo = Class_Telescope.ErrorInfo.noError
        If Connect = False Then Exit Sub
        Try
            m_Telescope.GetRaDec()
            m_RightAscension = m_Telescope.dRA
            m_Declination = m_Telescope.dDec
            m_Telescope.GetAzAlt()
            m_Altitude = m_Telescope.dAlt
            m_Azimuth = m_Telescope.dAz
            ' command 11 answers the pier side number
            m_SideOfPier = CType(m_Telescope.DoCommand(11, ""), ASCOM.DeviceInterface.PierSide)
            m_Slewing = Slewing
            m_Tracking = Tracking
        Catch ex As Exception
            ' The previous cached values stay.
            m_errorInfo = Class_Telescope.ErrorInfo.UnexpectedError
        End Try
    End Sub
    Public ReadOnly Property CanSlew() As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property CanPark() As Boolean
        Get
            Return True
        End Get
    End Property
    Public Property Connect() As Boolean
        Get
            ' Any nonzero IsConnected value counts as connected.
            Try
                m_Connected = (m_Telescope.IsConnected <> 0)
            Catch ex As Exception
                m_Connected = False
            End Try
            Return m_Connected
        End Get
        Set(ByVal value As Boolean)
            Try
                If value Then
                    m_Telescope.Connect()
                Else
                    m_Telescope.Disconnect()
                End If
            Catch ex As Exception
            End Try
            m_Connected = Connect
        End Set
    End Property
    Public ReadOnly Property Position_RightAscension() As Double
        Get
            Return m_RightAscension
        End Get
    End Property
    Public ReadOnly Property Position_Declination() As Double
        Get
            Return m_Declination
        End Get
    End Property
    Public ReadOnly Property Position_Azimuth() As Double
        Get
            Return m_Azimuth
        End Get
    End Property
    Public ReadOnly Property Position_Altitude() As Double
        Get
            Return m_Altitude
        End Get
    End Property
    Public ReadOnly Property SideOfPier() As ASCOM.DeviceInterface.PierSide
        Get
            Return m_SideOfPier
        End Get
    End Property
    Public ReadOnly Property Slewing() As Boolean
        Get
            ' IsSlewComplete is 0 while the mount slews; a failed query keeps the previous value.
            Try
                m_Slewing = (m_Telescope.IsSlewComplete = 0)
            Catch ex As Exception
            End Try
            Return m_Slewing
        End Get
    End Property
    Public ReadOnly Property AtPark() As Boolean
        Get
            ' TheSky6 does not report a park state: this is the last value written through Park.
            Return m_AtPark
        End Get
    End Property
    Public Property Park() As Boolean
        Get
            Return m_AtPark
        End Get
        Set(ByVal value As Boolean)
            If value Then
                If m_AtPark Then Exit Property
                Tracking = False
                ' returns when the mount is parked
                m_Telescope.Asynchronous = 0
                m_Telescope.Park()
                m_AtPark = True
            Else
                ' Connecting again unparks the mount.
                m_Telescope.Connect()
                m_AtPark = False
                Tracking = True
            End If
        End Set
    End Property
    Public Sub FindHome()
        Try
            ' returns at once; Slewing is True until the mount is home
            m_Telescope.Asynchronous = -1
            m_Telescope.FindHome()
        Catch ex As Exception
            MsgBox("There is the problem with TheSky6 Find Home function" + vbNewLine + ex.Message)
        End Try
    End Sub
    Public Sub Slew_To_AltAz(ByVal Alt As Double, ByVal Az As Double, ByVal Sync As Boolean)
        If Connect And Not m_AtPark Then
            ' Sync waits for the end of the slew; -1 is the COM Boolean True.
            m_Telescope.Asynchronous = If(Sync, 0, -1)
            Tracking = False
            ' TheSky takes azimuth first, then altitude.
            m_Telescope.SlewToAzAlt(Az, Alt, "")
            Tracking = True
        End If
    End Sub
    Public Sub Slew_To_RaDec(ByVal Ra As Double, ByVal Dec As Double, ByVal Sync As Boolean)
        If Connect And Not m_AtPark Then
            m_Telescope.Asynchronous = If(Sync, 0, -1)
            Tracking = True
            m_Telescope.SlewToRaDec(Ra, Dec, "")
        End If
    End Sub
    Public Property Tracking() As Boolean
        Get
            ' IsTracking is nonzero while the mount tracks.
            Try
                m_Tracking = (m_Telescope.IsTracking <> 0)
            Catch ex As Exception
            End Try
            If m_Connected = False Then m_Tracking = False
            Return m_Tracking
        End Get
        Set(ByVal value As Boolean)
            Try
                m_Tracking = value
                m_Telescope.SetTracking(If(value, 1, 0), 1, 0, 0)
            Catch ex As Exception
            End Try
        End Set
    End Property
    Public Property UTCDate() As Date
        Get
            Return m_Telescope.UTCDate
        End Get
        Set(ByVal value As Date)
            Try
                m_Telescope.UTCDate = value
            Catch ex As Exception
                MsgBox("Set TheSky6 Telescope Time Error-UTC: " & value & vbNewLine & ex.Message)
            End Try
        End Set
    End Property
    Public Sub Site_Info_Get()
        Dim sc As Object = CreateObject("TheSky6.StarChart")
        m_site_Latitude = CDbl(sc(TheSky6Library.SkDocumentProperty.skDocProp_Latitude))
        ' TheSky counts longitude west positive.
        m_site_Longitude = -CDbl(sc(TheSky6Library.SkDocumentProperty.skDocProp_Longitude))
        m_site_Elevation = CDbl(sc(TheSky6Library.SkDocumentProperty.skDocProp_ElevationInMeters))
    End Sub
    Public Sub Site_Info_Set(ByVal Site_Elevation, ByVal Site_Longitude, ByVal Site_Latitude)
        Dim sc As Object = CreateObject("TheSky6.StarChart")
        sc(TheSky6Library.SkDocumentProperty.skDocProp_Latitude) = Site_Latitude
        sc(TheSky6Library.SkDocumentProperty.skDocProp_Longitude) = -1 * Site_Longitude
        sc(TheSky6Library.SkDocumentProperty.skDocProp_ElevationInMeters) = Site_Elevation
        Site_Info_Get()
    End Sub
    Public ReadOnly Property Site_Elevation() As Object
        Get
            Return m_site_Elevation
        End Get
    End Property
    Public ReadOnly Property Site_Latitude() As Object
        Get
            Return m_site_Latitude
        End Get
    End Property
    Public ReadOnly Property Site_Longitude() As Object
        Get
            Return m_site_Longitude
        End Get
    End Property
    Public Sub SetupDialog()
        m_Telescope.SetupDialog()
    End Sub
    Public ReadOnly Property ObjectInfo() As String
        Get
            ' the target from TheSky6; any failure gives ""
            Try
                Dim InfoCollection As Object = CreateObject("TheSky6.ObjectInformation")
                Return InfoCollection(TheSky6Library.SkObjectInformationProperty.skObjInfoProp_NAME1).ToString
            Catch ex As Exception
            End Try
            Return ""
        End Get
    End Property
    Public Sub SetRates(ByVal ra As Double, ByVal dec As Double)
        ' This always switches tracking on.
        m_Telescope.SetTracking(1, 0, ra, dec)
        m_Tracking = True
    End Sub
End Class
