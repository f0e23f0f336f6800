Option Explicit On
Imports System.Windows.Forms

''' <summary>
''' No telescope: it reports itself not connected, nothing moves and commands do nothing. The site
''' is the one in the settings, so reading the site "from the telescope" changes nothing.
''' </summary>
Public Class Telescope_NoScope

    Public ReadOnly Property ErrorInfo() As Class_Telescope.ErrorInfo
        Get
            ' Get_Telescope_Status reads nothing, so no step can fail and the error state is
            ' always noError.
            Return Class_Telescope.ErrorInfo.noError
        End Get
    End Property
    ''' <summary>
    ''' Empty, because there is no cached state to refresh: every property below returns a constant
    ''' or the settings value on each read, so calls to this may come in any order or not at all.
    ''' </summary>
    Public Sub Get_Telescope_Status()
    End Sub
    Public ReadOnly Property CanSlew() As Boolean
        Get
            Return False
        End Get
    End Property
    Public ReadOnly Property CanPark() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Property Connect() As Boolean
        Get
            ' Always False. The setter ignores its value, so setting True still reads back False.
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    Public ReadOnly Property Position_RightAscension() As Double
        Get
            ' The position properties return 0.0 whatever has been called before.
            Return 0.0
        End Get
    End Property
    Public ReadOnly Property Position_Declination() As Double
        Get
            Return 0.0
        End Get
    End Property
    Public ReadOnly Property Position_Azimuth() As Double
        Get
            Return 0.0
        End Get
    End Property
    Public ReadOnly Property Position_Altitude() As Double
        Get
            Return 0.0
        End Get
    End Property
    Public ReadOnly Property SideOfPier() As ASCOM.DeviceInterface.PierSide
        Get
            Return ASCOM.DeviceInterface.PierSide.pierUnknown
        End Get
    End Property
    Public ReadOnly Property Slewing() As Boolean
        Get
            Return False
        End Get
    End Property
    Public ReadOnly Property AtPark() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Property Park() As Boolean
        Get
            ' Reads the same False as AtPark; the setter ignores its value.
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    Public Sub FindHome()
    End Sub
    ''' <summary>
    ''' Both slews return at once and ignore all arguments, Sync included.
    ''' </summary>
    Public Sub Slew_To_AltAz(ByVal Alt As Double, ByVal Az As Double, ByVal Sync As Boolean)
    End Sub
    Public Sub Slew_To_RaDec(ByVal Ra As Double, ByVal Dec As Double, ByVal Sync As Boolean)
    End Sub
    Public Property Tracking() As Boolean
        Get
            ' Stays False even after the setter is given True.
            Return False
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
    ''' <summary>
    ''' Ignores its arguments; the site properties below keep returning the settings.
    ''' </summary>
    Public Sub Site_Info_Set(ByVal Site_Elevation, ByVal Site_Longitude, ByVal Site_Latitude)
    End Sub
    Public ReadOnly Property Site_Elevation() As Object
        Get
            ' Calls the settings getter on every read instead of caching it in a field, unlike
            ' Telescope_FileSystem, which reads the settings once when its fields are initialised.
            Return Class_Telescope.Get_Site_Elevation_From_Settings()
        End Get
    End Property
    Public ReadOnly Property Site_Latitude() As Object
        Get
            Return Class_Telescope.Get_Site_Latitude_From_Settings()
        End Get
    End Property
    Public ReadOnly Property Site_Longitude() As Object
        Get
            Return Class_Telescope.Get_Site_Longitude_From_Settings()
        End Get
    End Property
    Public Sub SetupDialog()
        MsgBox("There is no telescope to set up: the Scope Type is 'no Scope'")
    End Sub
    Public ReadOnly Property ObjectInfo() As String
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Ignores both rates and does not switch tracking on, so Tracking still reads False.
    ''' </summary>
    Public Sub SetRates(ByVal ra As Double, ByVal dec As Double)
    End Sub
End Class
