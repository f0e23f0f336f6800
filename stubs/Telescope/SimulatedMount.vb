' Stand-in for the telescope mount itself (no mount is attached to these machines): one simulated
' German equatorial mount that every telescope stand-in in this folder moves - the ASCOM telescope
' driver (ASCOM.Simulator.Telescope), TheSky6 and TheSkyX scripting objects and the Cartes du Ciel
' server. Slews take time (4 degrees a second on each axis, at least 1 s), park and home move the
' mount and change its state, tracking keeps RA/Dec while Alt/Az follow the sky, and without
' tracking Alt/Az stay while RA runs with the sidereal time. The pier side follows from the hour
' angle (ASCOM numbers: 0 east, pointing west of the meridian; 1 west). Alt/Az come from the
' plain spherical formulas below (no refraction, no precession).
'
' It also writes the status file that the "FileSystem" telescope type reads (WriteStatusFile).

Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace TelescopeSimulator

    Public Class SimulatedMount

        ''' <summary>
        ''' The one mount of this process; every stand-in object talks to it.
        ''' </summary>
        Public Shared ReadOnly Mount As New SimulatedMount

        ''' <summary>
        ''' Degrees a second on each axis.
        ''' </summary>
        Public Const SlewRate As Double = 4.0

        Private ReadOnly m_Lock As New Object
        Private m_Connected As Boolean = False
        Private m_Latitude As Double = 50.0         ' degrees, north +
        Private m_Longitude As Double = 15.0        ' degrees, east +
        Private m_Elevation As Double = 300.0       ' metres
        Private m_UtcOffset As TimeSpan = TimeSpan.Zero

        ' Position: m_Ra/m_Dec at the mount time m_RefTime. Tracking keeps the RA (plus the rates),
        ' without tracking the hour angle stays.
        Private m_Ra As Double
        Private m_Dec As Double
        Private m_RefTime As Date
        Private m_Tracking As Boolean = False
        Private m_RaRate As Double = 0.0            ' seconds of RA per second
        Private m_DecRate As Double = 0.0           ' arcseconds per second

        ' Slew in hour angle and declination (the mount's axes)
        Private m_Slewing As Boolean = False
        Private m_SlewStart As Date
        Private m_SlewEnd As Date
        Private m_SlewFromHa As Double
        Private m_SlewFromDec As Double
        Private m_SlewToHa As Double
        Private m_SlewToDec As Double
        Private m_SlewEndsParked As Boolean = False

        Private m_AtPark As Boolean = False
        Private m_TargetName As String = ""

        Public Sub New()
            ' Starts at home (the celestial pole), not parked, not tracking.
            Dim Now As Date = UTCDate
            Dim Ha As Double = 0.0
            Dim Dec As Double = 0.0
            HomeHaDec(Ha, Dec)
            m_Ra = Norm24(Lst(Now) - Ha)
            m_Dec = Dec
            m_RefTime = Now
        End Sub

#Region "Site, time and connection"

        Public Property Connected() As Boolean
            Get
                SyncLock m_Lock
                    Return m_Connected
                End SyncLock
            End Get
            Set(ByVal value As Boolean)
                SyncLock m_Lock
                    m_Connected = value
                End SyncLock
            End Set
        End Property

        Public Property SiteLatitude() As Double
            Get
                SyncLock m_Lock
                    Return m_Latitude
                End SyncLock
            End Get
            Set(ByVal value As Double)
                SyncLock m_Lock
                    Rebase()
                    m_Latitude = value
                End SyncLock
            End Set
        End Property

        ''' <summary>
        ''' Degrees, east positive.
        ''' </summary>
        Public Property SiteLongitude() As Double
            Get
                SyncLock m_Lock
                    Return m_Longitude
                End SyncLock
            End Get
            Set(ByVal value As Double)
                SyncLock m_Lock
                    Rebase()
                    m_Longitude = value
                End SyncLock
            End Set
        End Property

        Public Property SiteElevation() As Double
            Get
                SyncLock m_Lock
                    Return m_Elevation
                End SyncLock
            End Get
            Set(ByVal value As Double)
                SyncLock m_Lock
                    m_Elevation = value
                End SyncLock
            End Set
        End Property

        ''' <summary>
        ''' The mount's clock: the computer's UTC plus whatever offset a set left. Setting it does
        ''' not move the mount: the axes (hour angle, Dec) stay where they are.
        ''' </summary>
        Public Property UTCDate() As Date
            Get
                Return Date.UtcNow + m_UtcOffset
            End Get
            Set(ByVal value As Date)
                SyncLock m_Lock
                    Rebase()
                    If value.Kind = DateTimeKind.Local Then value = value.ToUniversalTime()
                    Dim Delta As TimeSpan = (value - Date.UtcNow) - m_UtcOffset
                    m_UtcOffset = m_UtcOffset + Delta
                    If Not m_Slewing And Not m_Tracking Then m_Ra = Norm24(m_Ra + Lst(m_RefTime + Delta) - Lst(m_RefTime))
                    m_RefTime = m_RefTime + Delta
                    If m_Slewing Then
                        m_SlewStart = m_SlewStart + Delta
                        m_SlewEnd = m_SlewEnd + Delta
                    End If
                End SyncLock
            End Set
        End Property

#End Region

#Region "Position"

        Public ReadOnly Property RightAscension() As Double
            Get
                Dim Ra As Double, Dec As Double
                RaDecNow(Ra, Dec)
                Return Ra
            End Get
        End Property

        Public ReadOnly Property Declination() As Double
            Get
                Dim Ra As Double, Dec As Double
                RaDecNow(Ra, Dec)
                Return Dec
            End Get
        End Property

        Public ReadOnly Property Altitude() As Double
            Get
                Dim Alt As Double, Az As Double
                AltAzNow(Alt, Az)
                Return Alt
            End Get
        End Property

        Public ReadOnly Property Azimuth() As Double
            Get
                Dim Alt As Double, Az As Double
                AltAzNow(Alt, Az)
                Return Az
            End Get
        End Property

        ''' <summary>
        ''' ASCOM PierSide numbers: 0 (east) while the hour angle is 0..12 h, 1 (west) while it is
        ''' -12..0 h.
        ''' </summary>
        Public ReadOnly Property SideOfPier() As Integer
            Get
                SyncLock m_Lock
                    Dim Now As Date = UTCDate
                    Dim Ra As Double, Dec As Double
                    RaDecAt(Now, Ra, Dec)
                    If Wrap12(Lst(Now) - Ra) >= 0 Then Return 0
                    Return 1
                End SyncLock
            End Get
        End Property

        Public ReadOnly Property Slewing() As Boolean
            Get
                SyncLock m_Lock
                    Arrive(UTCDate)
                    Return m_Slewing
                End SyncLock
            End Get
        End Property

        Public ReadOnly Property AtPark() As Boolean
            Get
                SyncLock m_Lock
                    Arrive(UTCDate)
                    Return m_AtPark
                End SyncLock
            End Get
        End Property

        ''' <summary>
        ''' Turning tracking on while parked or parking is ignored (it stays off).
        ''' </summary>
        Public Property Tracking() As Boolean
            Get
                SyncLock m_Lock
                    Return m_Tracking
                End SyncLock
            End Get
            Set(ByVal value As Boolean)
                SyncLock m_Lock
                    CheckConnected()
                    Rebase()
                    m_Tracking = value And Not (m_AtPark Or m_SlewEndsParked)
                End SyncLock
            End Set
        End Property

        ''' <summary>
        ''' Seconds of RA per second, added to the sidereal rate while tracking.
        ''' </summary>
        Public Property RightAscensionRate() As Double
            Get
                SyncLock m_Lock
                    Return m_RaRate
                End SyncLock
            End Get
            Set(ByVal value As Double)
                SyncLock m_Lock
                    Rebase()
                    m_RaRate = value
                End SyncLock
            End Set
        End Property

        ''' <summary>
        ''' Arcseconds per second, while tracking.
        ''' </summary>
        Public Property DeclinationRate() As Double
            Get
                SyncLock m_Lock
                    Return m_DecRate
                End SyncLock
            End Get
            Set(ByVal value As Double)
                SyncLock m_Lock
                    Rebase()
                    m_DecRate = value
                End SyncLock
            End Set
        End Property

        ''' <summary>
        ''' Name of the last RA/Dec target: the name the slew gave, else its coordinates.
        ''' </summary>
        Public ReadOnly Property TargetName() As String
            Get
                SyncLock m_Lock
                    Return m_TargetName
                End SyncLock
            End Get
        End Property

#End Region

#Region "Commands"

        ''' <summary>
        ''' Starts a slew to RA (hours) / Dec (degrees) and returns at once.
        ''' </summary>
        Public Sub SlewToCoordinates(ByVal Ra As Double, ByVal Dec As Double, Optional ByVal Name As String = "")
            SyncLock m_Lock
                CheckCanMove()
                Dim Now As Date = UTCDate
                Dim FromHa As Double, FromDec As Double
                HaDecAt(Now, FromHa, FromDec)
                ' the hour angle the target will have when the slew ends
                Dim Seconds As Double = SlewSeconds(FromHa, FromDec, Lst(Now) - Ra, Dec)
                Dim ToHa As Double = Lst(Now.AddSeconds(Seconds)) - Ra
                StartSlew(Now, FromHa, FromDec, ToHa, Dec)
                If Name <> "" Then
                    m_TargetName = Name
                Else
                    m_TargetName = String.Format(CultureInfo.InvariantCulture, "RA {0:0.0000}h Dec {1:+0.000;-0.000}", Norm24(Ra), Dec)
                End If
            End SyncLock
        End Sub

        ''' <summary>
        ''' Starts a slew to Alt / Az (degrees) and returns at once.
        ''' </summary>
        Public Sub SlewToAltAz(ByVal Alt As Double, ByVal Az As Double)
            SyncLock m_Lock
                CheckCanMove()
                Dim Ha As Double, Dec As Double
                AltAzToHaDec(Alt, Az, Ha, Dec)
                SlewToHaDec(Ha, Dec)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Blocks until the running slew (if any) has ended.
        ''' </summary>
        Public Sub WaitForSlew()
            While Slewing
                Threading.Thread.Sleep(50)
            End While
        End Sub

        ''' <summary>
        ''' Stops tracking and slews to the park position (the zenith); AtPark turns True when the
        ''' mount gets there.
        ''' </summary>
        Public Sub Park()
            SyncLock m_Lock
                CheckConnected()
                If m_AtPark Then Exit Sub
                Rebase()
                m_Tracking = False
                Dim Ha As Double, Dec As Double
                AltAzToHaDec(90.0, 0.0, Ha, Dec)
                SlewToHaDec(Ha, Dec)
                m_SlewEndsParked = True
            End SyncLock
        End Sub

        Public Sub Unpark()
            SyncLock m_Lock
                CheckConnected()
                Arrive(UTCDate)
                If m_Slewing And m_SlewEndsParked Then m_SlewEndsParked = False
                m_AtPark = False
            End SyncLock
        End Sub

        ''' <summary>
        ''' Slews to the home position (the celestial pole) and returns at once.
        ''' </summary>
        Public Sub FindHome()
            SyncLock m_Lock
                CheckCanMove()
                Dim Ha As Double, Dec As Double
                HomeHaDec(Ha, Dec)
                SlewToHaDec(Ha, Dec)
            End SyncLock
        End Sub

        Public Sub AbortSlew()
            SyncLock m_Lock
                Dim Now As Date = UTCDate
                If Not m_Slewing Then Exit Sub
                Dim Ra As Double, Dec As Double
                RaDecAt(Now, Ra, Dec)
                m_Slewing = False
                m_SlewEndsParked = False
                m_Ra = Ra
                m_Dec = Dec
                m_RefTime = Now
            End SyncLock
        End Sub

        ''' <summary>
        ''' Writes the mount's state as the "FileSystem" telescope type reads it: one Name=Value
        ''' line each, numbers with a point, RA in hours, angles in degrees (Longitude east +),
        ''' SideOfPier E or W, flags True or False.
        ''' </summary>
        Public Sub WriteStatusFile(ByVal FileName As String)
            Dim Ra As Double, Dec As Double, Alt As Double, Az As Double
            Dim Text As New StringBuilder
            SyncLock m_Lock
                Dim Now As Date = UTCDate
                RaDecAt(Now, Ra, Dec)
                RaDecToAltAz(Now, Ra, Dec, Alt, Az)
                Dim Inv As CultureInfo = CultureInfo.InvariantCulture
                Text.AppendLine("RA=" & Ra.ToString("0.000000", Inv))
                Text.AppendLine("Dec=" & Dec.ToString("0.00000", Inv))
                Text.AppendLine("Alt=" & Alt.ToString("0.00000", Inv))
                Text.AppendLine("Az=" & Az.ToString("0.00000", Inv))
                Text.AppendLine("SideOfPier=" & If(Wrap12(Lst(Now) - Ra) >= 0, "E", "W"))
                Text.AppendLine("Slewing=" & m_Slewing.ToString())
                Text.AppendLine("AtPark=" & m_AtPark.ToString())
                Text.AppendLine("Tracking=" & m_Tracking.ToString())
                Text.AppendLine("Connected=" & m_Connected.ToString())
                Text.AppendLine("Latitude=" & m_Latitude.ToString("0.000000", Inv))
                Text.AppendLine("Longitude=" & m_Longitude.ToString("0.000000", Inv))
                Text.AppendLine("Elevation=" & m_Elevation.ToString("0.0", Inv))
                Text.AppendLine("Object=" & m_TargetName)
            End SyncLock
            ' written beside and moved over, so a reader never sees half a file
            Dim TempName As String = FileName & ".tmp"
            File.WriteAllText(TempName, Text.ToString())
            If File.Exists(FileName) Then File.Delete(FileName)
            File.Move(TempName, FileName)
        End Sub

#End Region

#Region "Motion model"

        Private Sub CheckConnected()
            If Not m_Connected Then Throw New InvalidOperationException("The telescope is not connected")
        End Sub

        Private Sub CheckCanMove()
            CheckConnected()
            Arrive(UTCDate)
            If m_AtPark Then Throw New InvalidOperationException("The telescope is parked")
        End Sub

        Private Sub SlewToHaDec(ByVal Ha As Double, ByVal Dec As Double)
            Dim Now As Date = UTCDate
            Dim FromHa As Double, FromDec As Double
            HaDecAt(Now, FromHa, FromDec)
            StartSlew(Now, FromHa, FromDec, Ha, Dec)
        End Sub

        Private Sub StartSlew(ByVal Now As Date, ByVal FromHa As Double, ByVal FromDec As Double, ByVal ToHa As Double, ByVal ToDec As Double)
            m_SlewStart = Now
            m_SlewEnd = Now.AddSeconds(SlewSeconds(FromHa, FromDec, ToHa, ToDec))
            m_SlewFromHa = FromHa
            m_SlewFromDec = FromDec
            m_SlewToHa = FromHa + Wrap12(ToHa - FromHa)
            m_SlewToDec = ToDec
            m_SlewEndsParked = False
            m_Slewing = True
        End Sub

        Private Shared Function SlewSeconds(ByVal FromHa As Double, ByVal FromDec As Double, ByVal ToHa As Double, ByVal ToDec As Double) As Double
            Dim Degrees As Double = Math.Max(Math.Abs(Wrap12(ToHa - FromHa)) * 15.0, Math.Abs(ToDec - FromDec))
            Return Math.Max(1.0, Degrees / SlewRate)
        End Function

        ''' <summary>
        ''' Ends a slew whose time is up: the mount stands at the target from the slew's end on.
        ''' </summary>
        Private Sub Arrive(ByVal Now As Date)
            If m_Slewing AndAlso Now >= m_SlewEnd Then
                m_Slewing = False
                m_Ra = Norm24(Lst(m_SlewEnd) - m_SlewToHa)
                m_Dec = m_SlewToDec
                m_RefTime = m_SlewEnd
                If m_SlewEndsParked Then
                    m_AtPark = True
                    m_Tracking = False
                End If
                m_SlewEndsParked = False
            End If
        End Sub

        ''' <summary>
        ''' Takes the present position as the new reference, before tracking, rates or site change.
        ''' </summary>
        Private Sub Rebase()
            Dim Now As Date = UTCDate
            Arrive(Now)
            If m_Slewing Then Exit Sub
            Dim Ra As Double, Dec As Double
            RaDecAt(Now, Ra, Dec)
            m_Ra = Ra
            m_Dec = Dec
            m_RefTime = Now
        End Sub

        Private Sub RaDecAt(ByVal Now As Date, ByRef Ra As Double, ByRef Dec As Double)
            Arrive(Now)
            If m_Slewing Then
                Dim f As Double = (Now - m_SlewStart).TotalSeconds / (m_SlewEnd - m_SlewStart).TotalSeconds
                Dim Ha As Double = m_SlewFromHa + f * (m_SlewToHa - m_SlewFromHa)
                Ra = Norm24(Lst(Now) - Ha)
                Dec = m_SlewFromDec + f * (m_SlewToDec - m_SlewFromDec)
                Exit Sub
            End If
            Dim Seconds As Double = (Now - m_RefTime).TotalSeconds
            If m_Tracking Then
                Ra = Norm24(m_Ra + m_RaRate * Seconds / 3600.0)
                Dec = Math.Max(-90.0, Math.Min(90.0, m_Dec + m_DecRate * Seconds / 3600.0))
            Else
                Ra = Norm24(m_Ra + Lst(Now) - Lst(m_RefTime))
                Dec = m_Dec
            End If
        End Sub

        Private Sub HaDecAt(ByVal Now As Date, ByRef Ha As Double, ByRef Dec As Double)
            Dim Ra As Double
            RaDecAt(Now, Ra, Dec)
            Ha = Wrap12(Lst(Now) - Ra)
        End Sub

        Private Sub RaDecNow(ByRef Ra As Double, ByRef Dec As Double)
            SyncLock m_Lock
                RaDecAt(UTCDate, Ra, Dec)
            End SyncLock
        End Sub

        Private Sub AltAzNow(ByRef Alt As Double, ByRef Az As Double)
            SyncLock m_Lock
                Dim Now As Date = UTCDate
                Dim Ra As Double, Dec As Double
                RaDecAt(Now, Ra, Dec)
                RaDecToAltAz(Now, Ra, Dec, Alt, Az)
            End SyncLock
        End Sub

        Private Sub HomeHaDec(ByRef Ha As Double, ByRef Dec As Double)
            Ha = 0.0
            Dec = If(m_Latitude >= 0, 90.0, -90.0)
        End Sub

#End Region

#Region "Formulas"

        ''' <summary>
        ''' Local mean sidereal time, hours.
        ''' </summary>
        Private Function Lst(ByVal Utc As Date) As Double
            Dim JulianDay As Double = Utc.ToOADate() + 2415018.5
            Return Norm24(18.697374558 + 24.06570982441908 * (JulianDay - 2451545.0) + m_Longitude / 15.0)
        End Function

        Private Sub RaDecToAltAz(ByVal Now As Date, ByVal Ra As Double, ByVal Dec As Double, ByRef Alt As Double, ByRef Az As Double)
            Dim h As Double = Wrap12(Lst(Now) - Ra) * 15.0 * Math.PI / 180.0
            Dim d As Double = Dec * Math.PI / 180.0
            Dim phi As Double = m_Latitude * Math.PI / 180.0
            Dim SinAlt As Double = Math.Sin(d) * Math.Sin(phi) + Math.Cos(d) * Math.Cos(phi) * Math.Cos(h)
            Alt = Math.Asin(Math.Max(-1.0, Math.Min(1.0, SinAlt))) * 180.0 / Math.PI
            Dim y As Double = -Math.Sin(h) * Math.Cos(d)
            Dim x As Double = Math.Sin(d) * Math.Cos(phi) - Math.Cos(d) * Math.Sin(phi) * Math.Cos(h)
            Az = Math.Atan2(y, x) * 180.0 / Math.PI
            If Az < 0 Then Az += 360.0
            If Az >= 360.0 Then Az -= 360.0
        End Sub

        Private Sub AltAzToHaDec(ByVal Alt As Double, ByVal Az As Double, ByRef Ha As Double, ByRef Dec As Double)
            Dim a As Double = Alt * Math.PI / 180.0
            Dim z As Double = Az * Math.PI / 180.0
            Dim phi As Double = m_Latitude * Math.PI / 180.0
            Dim SinDec As Double = Math.Sin(a) * Math.Sin(phi) + Math.Cos(a) * Math.Cos(phi) * Math.Cos(z)
            Dec = Math.Asin(Math.Max(-1.0, Math.Min(1.0, SinDec))) * 180.0 / Math.PI
            Dim y As Double = -Math.Sin(z) * Math.Cos(a)
            Dim x As Double = Math.Sin(a) * Math.Cos(phi) - Math.Cos(a) * Math.Sin(phi) * Math.Cos(z)
            Ha = Math.Atan2(y, x) * 12.0 / Math.PI
        End Sub

        Private Shared Function Norm24(ByVal Hours As Double) As Double
            Hours = Hours Mod 24.0
            If Hours < 0 Then Hours += 24.0
            Return Hours
        End Function

        ''' <summary>
        ''' Hours brought into -12..+12.
        ''' </summary>
        Private Shared Function Wrap12(ByVal Hours As Double) As Double
            Hours = Norm24(Hours)
            If Hours >= 12.0 Then Hours -= 24.0
            Return Hours
        End Function

#End Region

    End Class

End Namespace
