Option Explicit On
Imports System.Globalization
Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' Telescope whose state another program writes into a status file (Def_TelescopeStatusFileName).
''' The file holds one Name=Value line per value (names in any letter case, numbers with a point,
''' other lines ignored):
'''   RA=5.5              right ascension, hours
'''   Dec=22.1            declination, degrees
'''   Alt=45.2            altitude, degrees
'''   Az=180.3            azimuth, degrees
'''   SideOfPier=E        E or W (anything else: unknown)
'''   Slewing=False       True/False or 1/0, likewise AtPark, Tracking, Connected
'''   AtPark=False
'''   Tracking=True
'''   Connected=True      optional; the telescope counts as connected while the file exists
'''   Latitude=50.0       site, degrees north +; Longitude degrees east +; Elevation metres
'''   Object=M 42         name of the target
''' A value missing from the file keeps its last value; without Alt or Az, Class_Telescope works
''' Alt/Az out from RA/Dec. The file is only read: commands (slews, park, tracking, site, time)
''' do nothing.
''' </summary>
Public Class Telescope_FileSystem

    Private m_FileName As String = ""

    ' telescope properties as last read from the file
    Private m_RightAscension As Double = 0.0
    Private m_Declination As Double = 0.0
    Private m_Altitude As Double = 0.0
    Private m_Azimuth As Double = 0.0
    Private m_SideOfPier As ASCOM.DeviceInterface.PierSide = ASCOM.DeviceInterface.PierSide.pierUnknown
    Private m_Slewing As Boolean = False
    Private m_AtPark As Boolean = False
    Private m_Tracking As Boolean = False
    Private m_Connected As Boolean = False
    Private m_site_Elevation As Double = Class_Telescope.Get_Site_Elevation_From_Settings()
    Private m_site_Longitude As Double = Class_Telescope.Get_Site_Longitude_From_Settings()
    Private m_site_Latitude As Double = Class_Telescope.Get_Site_Latitude_From_Settings()
    Private m_Object As String = ""

    ''' <summary>
    ''' BadAltAz when the file has no Alt or Az; UnexpectedError when it cannot be read.
    ''' </summary>
    Private m_errorInfo As Class_Telescope.ErrorInfo = Class_Telescope.ErrorInfo.noError
    Public ReadOnly Property ErrorInfo() As Class_Telescope.ErrorInfo
        Get
            Return m_errorInfo
        End Get
    End Property

    Sub New(ByVal FileName As String)
        m_FileName = FileName
        Get_Telescope_Status()
    End Sub

    Public Sub Get_Telescope_Status()
        m_errorInfo = Class_Telescope.ErrorInfo.noError
        If Not File.Exists(m_FileName) Then
            m_Connected = False
            Exit Sub
        End If
        Try
            Dim HasAlt As Boolean = False
            Dim HasAz As Boolean = False
            m_Connected = True
            For Each Line As String In File.ReadAllLines(m_FileName)
                Dim i As Integer = Line.IndexOf("="c)
                If i <= 0 Then Continue For
                Dim Value As String = Line.Substring(i + 1).Trim()
                Select Case Line.Substring(0, i).Trim().ToUpperInvariant()
                    Case "RA" : m_RightAscension = Number(Value)
                    Case "DEC" : m_Declination = Number(Value)
                    Case "ALT" : m_Altitude = Number(Value) : HasAlt = True
                    Case "AZ" : m_Azimuth = Number(Value) : HasAz = True
                    Case "SIDEOFPIER"
                        Select Case Value.ToUpperInvariant()
                            Case "E" : m_SideOfPier = ASCOM.DeviceInterface.PierSide.pierEast
                            Case "W" : m_SideOfPier = ASCOM.DeviceInterface.PierSide.pierWest
                            Case Else : m_SideOfPier = ASCOM.DeviceInterface.PierSide.pierUnknown
                        End Select
                    Case "SLEWING" : m_Slewing = Flag(Value)
                    Case "ATPARK" : m_AtPark = Flag(Value)
                    Case "TRACKING" : m_Tracking = Flag(Value)
                    Case "CONNECTED" : m_Connected = Flag(Value)
                    Case "LATITUDE" : m_site_Latitude = Number(Value)
                    Case "LONGITUDE" : m_site_Longitude = Number(Value)
                    Case "ELEVATION" : m_site_Elevation = Number(Value)
                    Case "OBJECT" : m_Object = Value
                End Select
            Next
            If Not (HasAlt And HasAz) Then m_errorInfo = Class_Telescope.ErrorInfo.BadAltAz
        Catch ex As Exception
            ' The previous values stay.
            m_errorInfo = Class_Telescope.ErrorInfo.UnexpectedError
        End Try
    End Sub

    Private Shared Function Number(ByVal Value As String) As Double
        Return Double.Parse(Value, CultureInfo.InvariantCulture)
    End Function

    Private Shared Function Flag(ByVal Value As String) As Boolean
        Return Value = "1" Or String.Equals(Value, "True", StringComparison.OrdinalIgnoreCase)
    End Function

    Public ReadOnly Property CanSlew() As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' True so that Class_Telescope reads AtPark from the file; parking itself does nothing.
    ''' </summary>
    Public ReadOnly Property CanPark() As Boolean
        Get
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Whether the file says so; setting it does nothing.
    ''' </summary>
    Public Property Connect() As Boolean
        Get
            Return m_Connected
        End Get
        Set(ByVal value As Boolean)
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
            Return m_Slewing
        End Get
    End Property
    Public ReadOnly Property AtPark() As Boolean
        Get
            Return m_AtPark
        End Get
    End Property
    Public Property Park() As Boolean
        Get
            Return m_AtPark
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    Public Sub FindHome()
    End Sub
    Public Sub Slew_To_AltAz(ByVal Alt As Double, ByVal Az As Double, ByVal Sync As Boolean)
    End Sub
    Public Sub Slew_To_RaDec(ByVal Ra As Double, ByVal Dec As Double, ByVal Sync As Boolean)
    End Sub
    Public Property Tracking() As Boolean
        Get
            Return m_Tracking
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    ''' <summary>
    ''' The computer's clock; setting it does nothing.
    ''' </summary>
    Public Property UTCDate() As Date
        Get
            Return Date.UtcNow
        End Get
        Set(ByVal value As Date)
        End Set
    End Property
    Public Sub Site_Info_Set(ByVal Site_Elevation, ByVal Site_Longitude, ByVal Site_Latitude)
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
        MsgBox("The telescope state is read from the file" & vbNewLine & m_FileName)
    End Sub
    Public ReadOnly Property ObjectInfo() As String
        Get
            Return m_Object
        End Get
    End Property
    Public Sub SetRates(ByVal ra As Double, ByVal dec As Double)
    End Sub
End Class
