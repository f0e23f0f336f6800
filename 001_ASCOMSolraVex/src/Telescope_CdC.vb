Option Explicit On
Imports System.Globalization
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Windows.Forms

''' <summary>
''' Telescope driven by Cartes du Ciel, reached through its TCP server on this computer
''' (127.0.0.1, port Def_Telescope_IP_Port_For_CdC). Plain text: one command line out, one reply
''' line back; numbers with a point; "ERROR reason" for a failed command.
'''   CONNECT, DISCONNECT, PARK, UNPARK, HOME, TRACKING 1|0, SETRATES ra dec,
'''   SLEWRADEC ra dec, SLEWALTAZ alt az, SETSITE lat long elev, SETUTCDATE yyyy-MM-ddTHH:mm:ss -> OK
'''   GETCONNECTED, GETSLEWING, GETATPARK, GETTRACKING -> 1 or 0
'''   GETRA (hours), GETDEC, GETALT, GETAZ (degrees) -> number; GETPIERSIDE -> E or W
'''   GETSITE -> lat long elev (long east +); GETUTCDATE -> yyyy-MM-ddTHH:mm:ss; GETOBJECT -> name
''' Slews, park and home start the move and return; Slewing and AtPark follow it.
''' </summary>
Public Class Telescope_CdC

    ' link to Cartes du Ciel, opened by the first command
    Private m_Client As TcpClient = Nothing
    Private m_Reader As StreamReader = Nothing
    Private m_Writer As StreamWriter = Nothing
    Private ReadOnly m_Link_Lock As New Object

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

    ''' <summary>
    ''' Sends one command line and returns the reply line. An "ERROR" reply throws; a broken link
    ''' is closed, throws, and is opened again by the next command.
    ''' </summary>
    Private Function Command(ByVal Text As String) As String
        Dim Reply As String
        SyncLock m_Link_Lock
            Try
                If m_Client Is Nothing Then
                    m_Client = New TcpClient("127.0.0.1", CInt(My.Settings.Def_Telescope_IP_Port_For_CdC))
                    m_Client.ReceiveTimeout = 5000
                    m_Reader = New StreamReader(m_Client.GetStream(), Encoding.ASCII)
                    m_Writer = New StreamWriter(m_Client.GetStream(), Encoding.ASCII)
                    m_Writer.NewLine = vbCrLf
                    m_Writer.AutoFlush = True
                End If
                m_Writer.WriteLine(Text)
                Reply = m_Reader.ReadLine()
                If Reply Is Nothing Then Throw New IOException("Cartes du Ciel closed the connection")
            Catch ex As Exception
                If m_Client IsNot Nothing Then m_Client.Close()
                m_Client = Nothing
                Throw
            End Try
        End SyncLock
        If Reply.StartsWith("ERROR") Then Throw New InvalidOperationException("Cartes du Ciel: " & Reply.Substring(5).Trim())
        Return Reply
    End Function

    Private Function Command_Number(ByVal Text As String) As Double
        Return Double.Parse(Command(Text), CultureInfo.InvariantCulture)
    End Function

    Private Function Command_Flag(ByVal Text As String) As Boolean
        Return Command(Text) = "1"
    End Function

    Private Shared Function Number_Text(ByVal Value As Double) As String
        Return Value.ToString(CultureInfo.InvariantCulture)
    End Function

    Public Sub Get_Telescope_Status()
        ' checking telescope connection status and reading the telescope position
        m_errorInfo = Class_Telescope.ErrorInfo.noError
        If Connect = False Then Exit Sub
        ' A failed reading keeps the previous cached value and names the error.
        Try
            m_RightAscension = Command_Number("GETRA")
            m_Declination = Command_Number("GETDEC")
        Catch ex As Exception
            m_errorInfo = Class_Telescope.ErrorInfo.BadRaDec
        End Try
        Try
            m_Altitude = Command_Number("GETALT")
            m_Azimuth = Command_Number("GETAZ")
        Catch ex As Exception
            m_errorInfo = Class_Telescope.ErrorInfo.BadAltAz
        End Try
        Try
            Select Case Command("GETPIERSIDE")
                Case "E" : m_SideOfPier = ASCOM.DeviceInterface.PierSide.pierEast
                Case "W" : m_SideOfPier = ASCOM.DeviceInterface.PierSide.pierWest
                Case Else : m_SideOfPier = ASCOM.DeviceInterface.PierSide.pierUnknown
            End Select
        Catch ex As Exception
            m_SideOfPier = ASCOM.DeviceInterface.PierSide.pierUnknown
        End Try
        m_Slewing = Slewing
        m_AtPark = AtPark
        m_Tracking = Tracking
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
            Try
                m_Connected = Command_Flag("GETCONNECTED")
            Catch ex As Exception
                m_Connected = False
            End Try
            Return m_Connected
        End Get
        Set(ByVal value As Boolean)
            ' A missing Cartes du Ciel server throws to the caller.
            If value Then
                Command("CONNECT")
                Site_Info_Get()
            Else
                Command("DISCONNECT")
                SyncLock m_Link_Lock
                    If m_Client IsNot Nothing Then m_Client.Close()
                    m_Client = Nothing
                End SyncLock
            End If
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
            ' If Cartes du Ciel cannot be asked, the previous value is kept.
            Try
                m_Slewing = Command_Flag("GETSLEWING")
            Catch ex As Exception
            End Try
            Return m_Slewing
        End Get
    End Property
    Public ReadOnly Property AtPark() As Boolean
        Get
            Try
                m_AtPark = Command_Flag("GETATPARK")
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
            ' Parking starts the move; AtPark turns True when the mount gets there.
            If value Then
                Command("PARK")
            Else
                Command("UNPARK")
            End If
        End Set
    End Property
    Public Sub FindHome()
        Try
            Command("HOME")
        Catch ex As Exception
            MsgBox("There is the problem with Cartes du Ciel Find Home function" + vbNewLine + ex.Message)
        End Try
    End Sub
    ' With Sync the call returns when the slew has ended.
    Private Sub Wait_For_Slew(ByVal Sync As Boolean)
        If Sync Then
            While Slewing
                Dome_TopLevel_Command.Pause_Soft(100)
            End While
        End If
    End Sub
    Public Sub Slew_To_AltAz(ByVal Alt As Double, ByVal Az As Double, ByVal Sync As Boolean)
        If Connect And Not AtPark Then
            Tracking = False
            Command("SLEWALTAZ " & Number_Text(Alt) & " " & Number_Text(Az))
            Wait_For_Slew(Sync)
            Tracking = True
        End If
    End Sub
    Public Sub Slew_To_RaDec(ByVal Ra As Double, ByVal Dec As Double, ByVal Sync As Boolean)
        If Connect And Not AtPark Then
            Tracking = True
            Command("SLEWRADEC " & Number_Text(Ra) & " " & Number_Text(Dec))
            Wait_For_Slew(Sync)
        End If
    End Sub
    Public Property Tracking() As Boolean
        Get
            Try
                m_Tracking = Command_Flag("GETTRACKING")
            Catch ex As Exception
            End Try
            If m_Connected = False Then m_Tracking = False
            Return m_Tracking
        End Get
        Set(ByVal value As Boolean)
            Try
                Command("TRACKING " & If(value, "1", "0"))
                m_Tracking = value
            Catch ex As Exception
            End Try
        End Set
    End Property
    Public Property UTCDate() As Date
        Get
            Return DateTime.SpecifyKind(DateTime.ParseExact(Command("GETUTCDATE"), "yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture), DateTimeKind.Utc)
        End Get
        Set(ByVal value As Date)
            Try
                Command("SETUTCDATE " & value.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture))
            Catch ex As Exception
                MsgBox("Set Cartes du Ciel Telescope Time Error-UTC: " & value & vbNewLine & ex.Message)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Reads the site from Cartes du Ciel; a failure keeps the cached values.
    ''' </summary>
    Public Sub Site_Info_Get()
        Try
            Dim Site() As String = Command("GETSITE").Split(" "c)
            m_site_Latitude = Double.Parse(Site(0), CultureInfo.InvariantCulture)
            m_site_Longitude = Double.Parse(Site(1), CultureInfo.InvariantCulture)
            m_site_Elevation = Double.Parse(Site(2), CultureInfo.InvariantCulture)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub Site_Info_Set(ByVal Site_Elevation, ByVal Site_Longitude, ByVal Site_Latitude)
        Command("SETSITE " & Number_Text(Site_Latitude) & " " & Number_Text(Site_Longitude) & " " & Number_Text(Site_Elevation))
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
    Public Sub SetupDialog()
        MsgBox("Cartes du Ciel is reached at 127.0.0.1 port " & My.Settings.Def_Telescope_IP_Port_For_CdC & vbNewLine &
               "Set the telescope up in Cartes du Ciel")
    End Sub
    Public ReadOnly Property ObjectInfo() As String
        Get
            Try
                Return Command("GETOBJECT")
            Catch ex As Exception
            End Try
            Return ""
        End Get
    End Property
    Public Sub SetRates(ByVal ra As Double, ByVal dec As Double)
        ' Rates apply while tracking, so tracking is switched on (as the other telescope types do).
        Tracking = True
        Command("SETRATES " & Number_Text(ra) & " " & Number_Text(dec))
    End Sub
End Class
