' Wraps the TheSkyX telescope adaptor object in properties that a caller can poll for
' capabilities, connection, position, side of pier, slewing, tracking, park state and site data.
' Get_Telescope_Status is the refresh step. It reads the mount into cached fields and, after a
' good read, copies them into the m_Old_* snapshot. When the mount is disconnected or a read
' fails, it restores that snapshot, so the position getters keep returning the last good values.
' Slews switch tracking off through the Tracking setter and back on afterwards. Site data goes
' through a star chart document object, with the longitude sign flipped in both directions.
Option Explicit On
Imports THESKYXADAPTORLib
Imports System.Windows.Forms

Public Class Telescope_TheSkyX

    ' Telescope object
    Private m_Telescope As RASCOMTele


    ' cached telescope properties
    Private m_RightAscension As Double = 0.0
    Private m_Declination As Double = 0.0
    Private m_Altitude As Double = 0.0
    Private m_Azimuth As Double = 0.0
    ''' <summary>
    ''' -1 is ASCOM's pierUnknown, so side of pier reads as unknown until the first status read sets
    ''' it.
    ''' </summary>
    Private m_SideOfPier As ASCOM.DeviceInterface.PierSide = CType(-1, ASCOM.DeviceInterface.PierSide)
    Private m_Slewing As Boolean = False
    Private m_AtPark As Boolean = False
    Private m_site_Elevation As Double = 0.0
    Private m_site_Longitude As Double = 0.0
    Private m_site_Latitude As Double = 0.0
    Private m_Connected As Boolean = False
    Private m_CanGetSideOfPier As Boolean = False
    Private m_CanSlew As Boolean = False
    Private m_CanSlewAsync As Boolean = False
    Private m_CanPark As Boolean = False
    Private m_Tracking As Boolean = False

    ' Old values of telescope properties

    Private m_Old_Ra As Double = 0.0
    ''' <summary>
    ''' Snapshot of the last successful status read. Get_Telescope_Status writes it after a
    ''' connected read and copies it back into the live fields when disconnected or on error.
    ''' </summary>
    Private m_Old_Dec As Double = 0.0
    Private m_Old_Alt As Double = 0.0
    Private m_Old_Az As Double = 0.0
    Private m_Old_AtPark As Boolean = False
    Private m_Old_Slewing As Boolean = False
    Private m_Old_Tracking As Boolean = False
    Private m_Old_SideOfPier As ASCOM.DeviceInterface.PierSide = CType(-1, ASCOM.DeviceInterface.PierSide)
    ''' <summary>
    ''' Reset to noError at the start of every status refresh; only that method's outer catch sets
    ''' UnexpectedError.
    ''' </summary>
    Private m_errorInfo As Class_Telescope.ErrorInfo = Class_Telescope.ErrorInfo.noError
    Public ReadOnly Property ErrorInfo() As Class_Telescope.ErrorInfo
        Get
            Return m_errorInfo
        End Get
    End Property
    ''' <summary>
    ''' If creating the adaptor throws, the first Try swallows it and m_Telescope stays Nothing. The
    ''' second Try then fails on first use and shows the message box, leaving the capability flags
    ''' False.
    ''' </summary>
    Sub New()
        ' Connection to TheSkyX

        Try
            m_Telescope = New RASCOMTele
            ' The Connect getter asks the device; the setter runs only when the device reports not
            ' connected.
            If Connect = False Then
                Connect = True
            End If
        Catch ex As Exception
        End Try
        ' set initial telescope display position
        Try
            ' Connects again unconditionally, then enables capabilities, turns tracking on at the
            ' mount, reads site info and takes the first status snapshot.
            m_Telescope.Connect()
            CanPark = True
            CanSlew = True
            CanSlewAsync = True
            Tracking = True
            CanGetSideOfPier = True
            Site_Info_Get()
            Get_Telescope_Status()
        Catch ex As Exception
            MsgBox("There is the problem with TheSkX object creation" + vbNewLine + ex.Message)
        End Try
    End Sub
    ' Function to compare last position to current one
    Private Function ComparePosition(ByVal Old_Dec, ByVal Old_Ra, ByVal Declination, ByVal RightAscension)
        ' Treats a position as changed only when either coordinate differs after rounding to 4
        ' decimals. For example, 10.12341 vs 10.12344 both round to 10.1234 (unchanged), while
        ' 10.12344 vs 10.12346 give 10.1234 vs 10.1235 (changed).
        Return Math.Round(Old_Dec, 4) <> Math.Round(Declination, 4) Or _
                Math.Round(Old_Ra, 4) <> Math.Round(RightAscension, 4)
    End Function
    Public Sub Get_Telescope_Status()
        ' checking telescope connection status and reading the telescope position
        m_errorInfo = Class_Telescope.ErrorInfo.noError
        Try
            If Connect = True Then
                Try
                    ' Each coordinate is taken after its own GetRaDec call, with Pause_Soft
                    ' between calls. A failure inside these inner Try blocks is swallowed, so the
                    ' affected field keeps its previous value.
                    m_Telescope.GetRaDec()
                    m_RightAscension = m_Telescope.dRA
                    Dome_TopLevel_Command.Pause_Soft(10)
                    m_Telescope.GetRaDec()
                    m_Declination = m_Telescope.dDec
                    Dome_TopLevel_Command.Pause_Soft(10)
                Catch ex As Exception
                End Try
                Try
                    m_Telescope.GetAzAlt()
                    m_Altitude = m_Telescope.dAlt
                    Dome_TopLevel_Command.Pause_Soft(10)
                    m_Telescope.GetAzAlt()
                    m_Azimuth = m_Telescope.dAz
                Catch ex As Exception
                End Try
                m_SideOfPier = CType(-1, ASCOM.DeviceInterface.PierSide)
                ' Reads an indexed value with argument 11 and casts it to PierSide. An exception
                ' here is not caught locally and lands in the outer catch, which restores the
                ' snapshot.
                m_SideOfPier = CType(m_Telescope(11, ""), ASCOM.DeviceInterface.PierSide)
                ' The Slewing getter queries IsSlewComplete. The result is then forced False
                ' whenever the Tracking getter reports the mount is not tracking.
                m_Slewing = Slewing
                If Tracking = False Then
                    m_Slewing = False
                End If
                ' m_AtPark is never read from the device here; only the Park setter changes it, so
                ' the snapshot carries that cached value forward.
                m_Old_Dec = m_Declination
                m_Old_Ra = m_RightAscension
                m_Old_Alt = m_Altitude
                m_Old_Az = m_Azimuth
                m_Old_AtPark = m_AtPark
                m_Old_Slewing = m_Slewing
                m_Old_Tracking = m_Tracking
                m_Old_SideOfPier = m_SideOfPier
            Else
                ' When disconnected, the live fields revert to the last good snapshot rather than
                ' to zeros.
                m_Declination = m_Old_Dec
                m_RightAscension = m_Old_Ra
                m_Altitude = m_Old_Alt
                m_Azimuth = m_Old_Az
                m_AtPark = m_Old_AtPark
                m_Slewing = m_Old_Slewing
                m_Tracking = m_Old_Tracking
                m_SideOfPier = m_Old_SideOfPier
            End If
        Catch ex As Exception
            ' Any unexpected failure marks the cache disconnected, restores the snapshot and flags
            ' the error for the caller.
            m_Connected = False
            m_Declination = m_Old_Dec
            m_RightAscension = m_Old_Ra
            m_Altitude = m_Old_Alt
            m_Azimuth = m_Old_Az
            m_AtPark = m_Old_AtPark
            m_Slewing = m_Old_Slewing
            m_Tracking = m_Old_Tracking
            m_SideOfPier = m_Old_SideOfPier
            m_errorInfo = Class_Telescope.ErrorInfo.UnexpectedError
        End Try
    End Sub
    Public Property CanSlew() As Boolean
        Get
            Return m_CanSlew
        End Get
        Set(value As Boolean)
            m_CanSlew = value
        End Set
    End Property
    Public Property CanSlewAsync() As Boolean
        Get
            Return m_CanSlewAsync
        End Get
        Set(value As Boolean)
            m_CanSlewAsync = value
        End Set
    End Property
    Public Property CanPark() As Boolean
        Get
            Return m_CanPark
        End Get
        Set(value As Boolean)
            m_CanPark = value
        End Set
    End Property
    Public Property CanGetSideOfPier() As Boolean
        Get
            Return m_CanGetSideOfPier
        End Get
        Set(value As Boolean)
            m_CanGetSideOfPier = value
        End Set
    End Property
    Public Property Connect() As Boolean
        Get
            ' check to see if still connected
            Try
                ' An IsConnected value of 0 means disconnected and any other value means
                ' connected. If the call throws, the getter returns False without updating
                ' m_Connected.
                If m_Telescope.IsConnected = 0 Then
                    m_Connected = False
                Else
                    m_Connected = True
                End If
                Return m_Connected
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            ' if not already connected, connect to telescope, cache it's side of pier and get site info
            If value Then
                Try
                    m_Telescope.Connect()
                    ' Re-reads the getter, so the cache reflects what the device reports after
                    ' Connect rather than assuming success.
                    m_Connected = Connect
                Catch ex As Exception
                    m_Connected = False
                    ' The Tracking setter swallows its own device errors, so this cleanup cannot
                    ' throw a second exception.
                    Tracking = False
                End Try

            Else
                Try
                    m_Telescope.Disconnect()
                    m_Connected = False
                    Tracking = False
                Catch ex As Exception
                    m_Connected = False
                    Tracking = False
                    MsgBox("Error")
                End Try
            End If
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
            ' get slewing status
            Try
                ' An IsSlewComplete value of 0 means the mount is still moving. If the query
                ' throws, the previous cached value is kept.
                m_Slewing = (m_Telescope.IsSlewComplete = 0)
            Catch ex As Exception
            End Try
            ' Whatever the device said, a disconnected mount always reports not slewing.
            If Connect = False Then m_Slewing = False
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

            If value Then
                ' Repeat park requests are ignored based on the cached flag, not the mount's
                ' state.
                If m_AtPark Then Exit Property

                ' Tracking is switched off before parking, and m_AtPark is set only after Park
                ' returns.
                Tracking = False
                m_Telescope.Park()
                m_AtPark = True
            End If
            If value = False Then
                m_AtPark = False
                ' Unparking reconnects and resumes tracking. Device exceptions here are not caught
                ' and reach the caller.
                m_Telescope.Connect()
                Tracking = True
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
        ' Uses the cached m_Connected, so it depends on an earlier Connect or status refresh
        ' having set it. When the flag is False or the mount is cached as parked, the call does
        ' nothing.
        If m_Connected Then

            If Sync = True Then
                If AtPark = False Then

                    Tracking = False
                    ' Asynchronous 0 selects the adaptor's synchronous mode, so tracking is
                    ' re-enabled only after SlewToAzAlt returns.
                    m_Telescope.Asynchronous = 0
                    m_Telescope.SlewToAzAlt(Az, Alt, "")
                    Tracking = True

                End If
            Else

                ' In async mode the flag is set even when parked. Tracking is turned back on right
                ' after the slew is started, not after it finishes.
                m_Telescope.Asynchronous = -1   ' Enable async
                If AtPark = False Then
                    Tracking = False
                    m_Telescope.SlewToAzAlt(Az, Alt, "")
                    Tracking = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as Slew_To_AltAz, but with equatorial coordinates passed in Ra, Dec order.
    ''' </summary>
    Public Sub Slew_To_RaDec(ByVal Ra As Double, ByVal Dec As Double, ByVal Sync As Boolean)
        If m_Connected Then
            If Sync = True Then
                If AtPark = False Then

                    Tracking = False
                    m_Telescope.Asynchronous = 0
                    m_Telescope.SlewToRaDec(Ra, Dec, "")
                    Tracking = True

                End If
            Else

                m_Telescope.Asynchronous = -1
                If AtPark = False Then
                    Tracking = False
                    m_Telescope.SlewToRaDec(Ra, Dec, "")
                    Tracking = True
                End If
            End If
        End If
    End Sub
    Public Property Tracking() As Boolean
        Get
            ' The IsTracking is returned False when the mount rate while tracking is at 0
            ' This happens when it lifts off the sideral rate to 0 to set up for a GoTo
            ' GoTo seems to set it back on automatically.
            Try
                ' Any nonzero IsTracking counts as tracking. If the query throws, the previous
                ' cached value is kept.
                m_Tracking = (m_Telescope.IsTracking <> 0)

            Catch ex As Exception
            End Try
            If Connect = False Then
                m_Tracking = False

            End If

            Return m_Tracking

        End Get
        Set(ByVal value As Boolean)
            Try
                ' The cache takes the requested value before the device call, so it holds the
                ' request even if SetTracking throws and the error is swallowed.
                m_Tracking = value
                Dim Trk As Long
                If value Then
                    Trk = 1
                Else
                    Trk = 0
                End If
                m_Telescope.SetTracking(Trk, 1, 0, 0)               ' probably overkill, but behaviour may differ between mount types
            Catch ex As Exception
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Accessed late-bound through CObj, so the member is resolved at run time. Getter errors
    ''' propagate, while setter errors are shown in a message box.
    ''' </summary>
    Public Property UTCDate() As Date
        Get
            Return CObj(m_Telescope).UTCDate
        End Get
        Set(ByVal value As Date)
            Try
                CObj(m_Telescope).UTCDate = value
            Catch ex As Exception
                MsgBox("Set ASCOM Telescope Time Error-UTC: " & value & vbNewLine & ex.Message)
            End Try
        End Set
    End Property
    Public Sub Site_Info_Get()
        Dim sc As New StarChart6
        m_site_Latitude = CDbl(sc(TheSky6Library.SkDocumentProperty.skDocProp_Latitude))
        ' The chart's longitude is stored with its sign flipped. A chart value of 70 becomes -70
        ' here, and Site_Info_Set(-70) writes 70 back, so a round trip preserves the chart value.
        m_site_Longitude = CDbl(-1 * sc(TheSky6Library.SkDocumentProperty.skDocProp_Longitude))
        m_site_Elevation = CDbl(sc(TheSky6Library.SkDocumentProperty.skDocProp_ElevationInMeters))
        sc = Nothing
    End Sub
    ''' <summary>
    ''' Parameters are untyped, so they arrive as Object. Nothing here refreshes the cached site
    ''' fields; Site_Info_Get must be called to see the new values.
    ''' </summary>
    Public Sub Site_Info_Set(ByVal Site_Elevation, ByVal Site_Longitude, ByVal Site_Latitude)
        Dim sc As New StarChart6
        sc(TheSky6Library.SkDocumentProperty.skDocProp_Latitude) = Site_Latitude
        sc(TheSky6Library.SkDocumentProperty.skDocProp_Longitude) = -1 * Site_Longitude
        sc(TheSky6Library.SkDocumentProperty.skDocProp_ElevationInMeters) = Site_Elevation

    End Sub
    ''' <summary>
    ''' The cached Double is returned boxed as Object.
    ''' </summary>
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
        CObj(m_Telescope).SetupDialog()
    End Sub
    Public ReadOnly Property ObjectInfo() As String
        Get
            ' get the target from TheSkyX
            Dim Target As String = ""
            Dim InfoCollection As ObjectInformation6
            ' Returns "" when the object information cannot be created or read, since every
            ' exception is swallowed.
            Try
                InfoCollection = New ObjectInformation6
                If InfoCollection Is Nothing Then
                    Return Target
                End If

                ' Takes the first name property of the current object information as the target
                ' name.
                Target = InfoCollection(TheSky6Library.SkObjectInformationProperty.skObjInfoProp_NAME1).ToString
                InfoCollection = Nothing
                Return Target
            Catch ex As Exception
            End Try
            Return Target
        End Get
    End Property
    Public Sub SetRates(ByVal ra As Double, ByVal dec As Double)
        ' Passes the supplied rates in the last two arguments, whereas the Tracking setter passes
        ' zeros there.
        m_Telescope.SetTracking(1, 0, ra, dec)
    End Sub
End Class
