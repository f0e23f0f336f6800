Option Explicit On
Imports System.Windows.Forms

''' <summary>
''' Telescope reached through the ASCOM telescope driver chosen in SetupDialog (ASCOM Chooser). The
''' driver's ProgId is kept in the ASCOM Profile of this dome driver (device type "Dome", value
''' "Telescope Driver"); the driver is made with CreateObject and called late-bound with the
''' ITelescopeV3 members. With no driver chosen yet there is no driver object and the telescope
''' reports itself not connected.
''' </summary>
Public Class Telescope_ASCOM

    ' Telescope object
    Private m_Telescope As Object = Nothing
    Private m_DriverId As String = ""

    ' where the chosen driver is remembered
    Private Const Profile_DriverID As String = "ASCOM.SolraVex.DomeLS"
    Private Const Profile_DriverDescription As String = "SolraVex Local Server"
    Private Const Profile_ValueName As String = "Telescope Driver"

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
    ''' Reset to noError at the start of every Get_Telescope_Status call; the last reading that
    ''' failed there names the error.
    ''' </summary>
    Private m_errorInfo As Class_Telescope.ErrorInfo = Class_Telescope.ErrorInfo.noError
    Public ReadOnly Property ErrorInfo() As Class_Telescope.ErrorInfo
        Get
            Return m_errorInfo
        End Get
    End Property

    Sub New()
        ' Make the driver chosen before; it is connected by the Connect property.
        m_DriverId = Driver_Id_Get()
        If m_DriverId <> "" Then
            Try
                m_Telescope = CreateObject(m_DriverId)
            Catch ex As Exception
                m_Telescope = Nothing
                MsgBox("There is the problem with ASCOM telescope driver " & m_DriverId & " creation" + vbNewLine + ex.Message)
            End Try
        End If
    End Sub

    ' The chosen driver's ProgId, "" when none was chosen
    Private Function Driver_Id_Get() As String
        Try
            Dim Profile As New ASCOM.Utilities.Profile
            Profile.DeviceType = "Dome"
            If Profile.IsRegistered(Profile_DriverID) Then Return Profile.GetValue(Profile_DriverID, Profile_ValueName)
        Catch ex As Exception
        End Try
        Return ""
    End Function

    Private Sub Driver_Id_Set(ByVal DriverId As String)
        Dim Profile As New ASCOM.Utilities.Profile
        Profile.DeviceType = "Dome"
        If Not Profile.IsRegistered(Profile_DriverID) Then Profile.Register(Profile_DriverID, Profile_DriverDescription)
        Profile.WriteValue(Profile_DriverID, Profile_ValueName, DriverId)
    End Sub

    Public Sub Get_Telescope_Status()
        ' checking telescope connection status and reading the telescope position
        m_errorInfo = Class_Telescope.ErrorInfo.noError
        If Connect = False Then Exit Sub
        ' A failed reading keeps the previous cached value and names the error.
        Try
            m_RightAscension = m_Telescope.RightAscension
            m_Declination = m_Telescope.Declination
        Catch ex As Exception
            m_errorInfo = Class_Telescope.ErrorInfo.BadRaDec
        End Try
        Try
            m_Altitude = m_Telescope.Altitude
            m_Azimuth = m_Telescope.Azimuth
        Catch ex As Exception
            ' Class_Telescope then computes Alt/Az from RA/Dec itself.
            m_errorInfo = Class_Telescope.ErrorInfo.BadAltAz
        End Try
        Try
            m_SideOfPier = m_Telescope.SideOfPier
        Catch ex As Exception
            m_SideOfPier = ASCOM.DeviceInterface.PierSide.pierUnknown
        End Try
        m_Slewing = Slewing
        m_AtPark = AtPark
        m_Tracking = Tracking
    End Sub

    Public ReadOnly Property CanSlew() As Boolean
        Get
            Try
                Return m_Telescope.CanSlew
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property
    Public ReadOnly Property CanPark() As Boolean
        Get
            Try
                Return m_Telescope.CanPark
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property
    Public Property Connect() As Boolean
        Get
            Try
                m_Connected = m_Telescope.Connected
            Catch ex As Exception
                m_Connected = False
            End Try
            Return m_Connected
        End Get
        Set(ByVal value As Boolean)
            ' Without a chosen driver there is nothing to connect.
            If m_Telescope Is Nothing Then
                m_Connected = False
                Exit Property
            End If
            m_Telescope.Connected = value
            m_Connected = Connect
            If m_Connected Then Site_Info_Get()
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
            ' If the driver cannot be asked, the previous value is kept.
            Try
                m_Slewing = m_Telescope.Slewing
            Catch ex As Exception
            End Try
            Return m_Slewing
        End Get
    End Property
    Public ReadOnly Property AtPark() As Boolean
        Get
            Try
                m_AtPark = m_Telescope.AtPark
            Catch ex As Exception
            End Try
            Return m_AtPark
        End Get
    End Property
    Public Property Park() As Boolean
        Get
            Return AtPark
        End Get
        Set(ByVal value As Boolean)
            ' The driver starts the move; AtPark turns True when the mount gets there.
            If value Then
                m_Telescope.Park()
            Else
                m_Telescope.Unpark()
            End If
        End Set
    End Property
    Public Sub FindHome()
        Try
            m_Telescope.FindHome()
        Catch ex As Exception
            MsgBox("There is the problem with telescope driver Find Home function" + vbNewLine + ex.Message)
        End Try
    End Sub
    Public Sub Slew_To_AltAz(ByVal Alt As Double, ByVal Az As Double, ByVal Sync As Boolean)
        If Connect And Not AtPark Then
            ' An ASCOM driver slews to Alt/Az only while not tracking; tracking is turned on again
            ' after, as the other telescope types do.
            Tracking = False
            If Sync Then
                m_Telescope.SlewToAltAz(Az, Alt)
            Else
                m_Telescope.SlewToAltAzAsync(Az, Alt)
            End If
            Tracking = True
        End If
    End Sub
    Public Sub Slew_To_RaDec(ByVal Ra As Double, ByVal Dec As Double, ByVal Sync As Boolean)
        If Connect And Not AtPark Then
            ' An ASCOM driver slews to RA/Dec only while tracking.
            Tracking = True
            If Sync Then
                m_Telescope.SlewToCoordinates(Ra, Dec)
            Else
                m_Telescope.SlewToCoordinatesAsync(Ra, Dec)
            End If
        End If
    End Sub
    Public Property Tracking() As Boolean
        Get
            Try
                m_Tracking = m_Telescope.Tracking
            Catch ex As Exception
            End Try
            If m_Connected = False Then m_Tracking = False
            Return m_Tracking
        End Get
        Set(ByVal value As Boolean)
            Try
                m_Telescope.Tracking = value
                m_Tracking = value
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
                MsgBox("Set ASCOM Telescope Time Error-UTC: " & value & vbNewLine & ex.Message)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Reads the site from the driver; a failure keeps the cached values.
    ''' </summary>
    Public Sub Site_Info_Get()
        Try
            m_site_Latitude = m_Telescope.SiteLatitude
            m_site_Longitude = m_Telescope.SiteLongitude
            m_site_Elevation = m_Telescope.SiteElevation
        Catch ex As Exception
        End Try
    End Sub
    Public Sub Site_Info_Set(ByVal Site_Elevation, ByVal Site_Longitude, ByVal Site_Latitude)
        m_Telescope.SiteLatitude = Site_Latitude
        m_Telescope.SiteLongitude = Site_Longitude
        m_Telescope.SiteElevation = Site_Elevation
        Site_Info_Get()
    End Sub
    Public ReadOnly Property Site_Elevation() As Object
        Get
            Site_Info_Get()
            Return m_site_Elevation
        End Get
    End Property
    Public ReadOnly Property Site_Latitude() As Object
        Get
            Site_Info_Get()
            Return m_site_Latitude
        End Get
    End Property
    Public ReadOnly Property Site_Longitude() As Object
        Get
            Site_Info_Get()
            Return m_site_Longitude
        End Get
    End Property
    ''' <summary>
    ''' Lets the user choose the ASCOM telescope driver; the choice is remembered and used from
    ''' now on.
    ''' </summary>
    Public Sub SetupDialog()
        Dim Chooser As New ASCOM.Utilities.Chooser
        Chooser.DeviceType = "Telescope"
        Dim DriverId As String = Chooser.Choose(m_DriverId)
        If DriverId = "" Or DriverId = m_DriverId Then Exit Sub
        m_Telescope = CreateObject(DriverId)
        m_DriverId = DriverId
        Driver_Id_Set(DriverId)
    End Sub
    ''' <summary>
    ''' An ASCOM telescope knows no target name.
    ''' </summary>
    Public ReadOnly Property ObjectInfo() As String
        Get
            Return ""
        End Get
    End Property
    Public Sub SetRates(ByVal ra As Double, ByVal dec As Double)
        ' Rates apply while tracking, so tracking is switched on (as the other telescope types do).
        Tracking = True
        m_Telescope.RightAscensionRate = ra
        m_Telescope.DeclinationRate = dec
    End Sub
End Class
