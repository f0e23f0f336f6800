' Stand-in for Cartes du Ciel (the planetarium program, not on these machines) and its TCP server
' with the telescope it drives: Start(port) listens on 127.0.0.1 in a background thread and
' answers Telescope_CdC's commands from the simulated mount of SimulatedMount.vb. The console
' program in CdCServer/ runs one.
'
' Protocol: text lines (ASCII, ending in LF or CR LF); every command line gets exactly one reply
' line. Commands in any letter case, arguments separated by spaces, numbers with a point.
'   CONNECT | DISCONNECT                      -> OK
'   GETCONNECTED | GETSLEWING | GETATPARK | GETTRACKING -> 1 or 0
'   GETRA (hours) | GETDEC | GETALT | GETAZ (degrees)   -> number
'   GETPIERSIDE                               -> E, W
'   GETSITE                                   -> <latitude> <longitude, east +> <elevation m>
'   SETSITE <latitude> <longitude> <elevation> -> OK
'   GETUTCDATE                                -> yyyy-MM-ddTHH:mm:ss (UTC)
'   SETUTCDATE yyyy-MM-ddTHH:mm:ss            -> OK
'   GETOBJECT                                 -> name of the last RA/Dec target (may be empty)
'   TRACKING 1|0                              -> OK
'   SETRATES <RA s/s> <Dec "/s>               -> OK
'   SLEWRADEC <RA hours> <Dec degrees>        -> OK (the slew starts; poll GETSLEWING)
'   SLEWALTAZ <Alt degrees> <Az degrees>      -> OK (likewise)
'   PARK | UNPARK | HOME                      -> OK (park and home start a slew)
' A command that fails or is unknown gets "ERROR <reason>" (e.g. moving while not connected or
' parked).

Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports TelescopeSimulator

Namespace CartesDuCiel

    Public Class CdCServer

        Private ReadOnly m_Mount As SimulatedMount = SimulatedMount.Mount
        Private m_Listener As TcpListener = Nothing

        ''' <summary>
        ''' Listens on 127.0.0.1:Port; returns at once, the clients are served in background threads.
        ''' </summary>
        Public Sub Start(ByVal Port As Integer)
            m_Listener = New TcpListener(IPAddress.Loopback, Port)
            m_Listener.Start()
            Dim Accepting As New Thread(AddressOf AcceptClients)
            Accepting.IsBackground = True
            Accepting.Start()
        End Sub

        Public Sub [Stop]()
            If m_Listener IsNot Nothing Then m_Listener.Stop()
            m_Listener = Nothing
        End Sub

        Private Sub AcceptClients()
            Try
                While m_Listener IsNot Nothing
                    Dim Client As TcpClient = m_Listener.AcceptTcpClient()
                    Dim Serving As New Thread(AddressOf ServeClient)
                    Serving.IsBackground = True
                    Serving.Start(Client)
                End While
            Catch ex As Exception
                ' the listener was stopped
            End Try
        End Sub

        Private Sub ServeClient(ByVal State As Object)
            Dim Client As TcpClient = CType(State, TcpClient)
            Try
                Using Client
                    Dim Stream As NetworkStream = Client.GetStream()
                    Dim Reader As New StreamReader(Stream, Text.Encoding.ASCII)
                    Dim Writer As New StreamWriter(Stream, Text.Encoding.ASCII)
                    Writer.NewLine = vbCrLf
                    Writer.AutoFlush = True
                    Dim Line As String = Reader.ReadLine()
                    While Line IsNot Nothing
                        Writer.WriteLine(Answer(Line))
                        Line = Reader.ReadLine()
                    End While
                End Using
            Catch ex As Exception
                ' the client went away
            End Try
        End Sub

        ''' <summary>
        ''' The reply line to one command line.
        ''' </summary>
        Private Function Answer(ByVal Line As String) As String
            Dim Inv As CultureInfo = CultureInfo.InvariantCulture
            Dim Words() As String = Line.Trim().Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If Words.Length = 0 Then Return "ERROR empty command"
            Try
                Select Case Words(0).ToUpperInvariant()
                    Case "CONNECT" : m_Mount.Connected = True
                    Case "DISCONNECT" : m_Mount.Connected = False
                    Case "GETCONNECTED" : Return Flag(m_Mount.Connected)
                    Case "GETSLEWING" : Return Flag(m_Mount.Slewing)
                    Case "GETATPARK" : Return Flag(m_Mount.AtPark)
                    Case "GETTRACKING" : Return Flag(m_Mount.Tracking)
                    Case "GETRA" : Return m_Mount.RightAscension.ToString("0.000000", Inv)
                    Case "GETDEC" : Return m_Mount.Declination.ToString("0.00000", Inv)
                    Case "GETALT" : Return m_Mount.Altitude.ToString("0.00000", Inv)
                    Case "GETAZ" : Return m_Mount.Azimuth.ToString("0.00000", Inv)
                    Case "GETPIERSIDE" : Return If(m_Mount.SideOfPier = 0, "E", "W")
                    Case "GETSITE"
                        Return m_Mount.SiteLatitude.ToString(Inv) & " " & m_Mount.SiteLongitude.ToString(Inv) & " " & m_Mount.SiteElevation.ToString(Inv)
                    Case "SETSITE"
                        m_Mount.SiteLatitude = Number(Words, 1)
                        m_Mount.SiteLongitude = Number(Words, 2)
                        m_Mount.SiteElevation = Number(Words, 3)
                    Case "GETUTCDATE" : Return m_Mount.UTCDate.ToString("yyyy-MM-ddTHH:mm:ss", Inv)
                    Case "SETUTCDATE"
                        m_Mount.UTCDate = DateTime.SpecifyKind(DateTime.ParseExact(Words(1), "yyyy-MM-ddTHH:mm:ss", Inv), DateTimeKind.Utc)
                    Case "GETOBJECT" : Return m_Mount.TargetName
                    Case "TRACKING" : m_Mount.Tracking = (Number(Words, 1) <> 0)
                    Case "SETRATES"
                        m_Mount.RightAscensionRate = Number(Words, 1)
                        m_Mount.DeclinationRate = Number(Words, 2)
                    Case "SLEWRADEC" : m_Mount.SlewToCoordinates(Number(Words, 1), Number(Words, 2))
                    Case "SLEWALTAZ" : m_Mount.SlewToAltAz(Number(Words, 1), Number(Words, 2))
                    Case "PARK" : m_Mount.Park()
                    Case "UNPARK" : m_Mount.Unpark()
                    Case "HOME" : m_Mount.FindHome()
                    Case Else : Return "ERROR unknown command " & Words(0)
                End Select
                Return "OK"
            Catch ex As Exception
                Return "ERROR " & ex.Message
            End Try
        End Function

        Private Shared Function Flag(ByVal Value As Boolean) As String
            Return If(Value, "1", "0")
        End Function

        Private Shared Function Number(ByVal Words() As String, ByVal Index As Integer) As Double
            If Index >= Words.Length Then Throw New ArgumentException("missing argument " & Index)
            Return Double.Parse(Words(Index), CultureInfo.InvariantCulture)
        End Function

    End Class

End Namespace
