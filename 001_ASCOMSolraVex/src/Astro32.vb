Option Strict Off
Option Explicit On


''' <summary>
''' Angles are in radians unless a name or comment says otherwise; the helpers below convert to
''' degrees or hours only at the boundaries.
''' </summary>
Module Astro32

#Region "Constants"

    ' ----------
    ' Math stuff
    ' ----------

    Public Const PI As Double = 3.141592653589793

#End Region

    ' ---------------------------------
    ' Global objects (imported from VB)
    ' ---------------------------------

    Public ASCOMUtilitiesUtil As New ASCOM.Utilities.Util

#Region "Transform & NOVAS3 code"

#Region "My Objects"

    ''' <summary>
    ''' Both conversion routines share this one Transform; each call sets site and coordinates again
    ''' before reading, so no result depends on an earlier call.
    ''' </summary>
    Dim transform As New ASCOM.Astrometry.Transform.Transform
    Dim AstrometryNOVASNOVAS31 As New ASCOM.Astrometry.NOVAS.NOVAS31

#End Region

#Region "Convert functions"

    ' -----------------------
    ' Unit Conversion Utility
    ' -----------------------

    Public Function degrad(ByVal d As Double) As Double
        ' 180 degrees gives PI; 90 gives PI / 2.
        degrad = d * PI / 180.0#
    End Function

    Public Function raddeg(ByVal r As Double) As Double
        raddeg = r * 180.0# / PI
    End Function

    ''' <summary>
    ''' One hour of angle is 15 degrees, so 6 h gives 90.
    ''' </summary>
    Public Function hrdeg(ByVal h As Double)
        hrdeg = h * 15.0#
    End Function

    Public Function deghr(ByVal d As Double) As Double
        deghr = d / 15.0#
    End Function

    ''' <summary>
    ''' 12 h becomes 180 degrees, then PI.
    ''' </summary>
    Public Function hrrad(ByVal h As Double) As Double
        hrrad = degrad(hrdeg(h))
    End Function

    ''' <summary>
    ''' PI becomes 180 degrees, then 12 h.
    ''' </summary>
    Public Function radhr(ByVal r As Double) As Double
        radhr = deghr(raddeg(r))
    End Function

#End Region

    ' -----------------------------------------------------
    ' Convert a positive number to sexagesimal string.
    ' A sign is prepended to the output when ShowPlus is set
    ' or the number is negative: '+' or '-'
    ' -----------------------------------------------------

    Public Function FmtSexa(ByVal n As Double, ByVal ShowPlus As Boolean)
        On Error Resume Next

        Dim Sign As String = "+"
        Dim i As Integer
        Dim f As Double

        Dim s As String
        Dim m As String
        Dim h As String

        ' The sign is removed before splitting so Fix and Format see only the magnitude; otherwise
        ' minutes and seconds would carry their own minus signs.
        If (n < 0.0#) Then
            n = -n
            Sign = "-"
        End If

        ' Fix truncates toward zero, so seconds are cut rather than rounded: 12.9999 gives
        ' 012°59'59'', and -1.5 gives -001°30'00''.
        i = Fix(n)
        h = Format(i, "000")
        f = (n - i) * 60.0
        i = Fix(f)
        m = Format(i, "00")
        f = (f - i) * 60.0
        i = Fix(f)
        s = Format(i, "00")
        FmtSexa = h & "°" & m & "'" & s & "''"
        If ShowPlus Or (Sign = "-") Then
            FmtSexa = Sign & FmtSexa
        End If
    End Function

    ' -----------------------------------------------------
    ' Convert a positive number to sexagesimal string.
    ' A sign is prepended to the output when ShowPlus is set
    ' or the number is negative: '+' or '-'
    ' -----------------------------------------------------
    Public Function FmtSexaHour(ByVal n As Double, ByVal ShowPlus As Boolean)
        On Error Resume Next

        Dim Sign As String = "+"
        Dim i As Integer
        Dim f As Double

        Dim s As String
        Dim m As String
        Dim h As String

        If (n < 0.0#) Then
            n = -n
            Sign = "-"
        End If

        ' Same split as FmtSexa with two-digit hours: 5.25 gives 05h15m00s, or +05h15m00s when
        ' ShowPlus is set.
        i = Fix(n)
        h = Format(i, "00")
        f = (n - i) * 60.0
        i = Fix(f)
        m = Format(i, "00")
        f = (f - i) * 60.0
        i = Fix(f)
        s = Format(i, "00")
        FmtSexaHour = h & "h" & m & "m" & s & "s"
        If ShowPlus Or (Sign = "-") Then
            FmtSexaHour = Sign & FmtSexaHour
        End If
    End Function

    ' ----------------------------------------------------------------------------------------
    ' RewriteS AA_Horizon_To_Equatorial() & supporting routine using NOVAS routines. 
    '
    ' .The NOVAS code does not precess or correct for Polar motion therefore the precision
    ' .is about 3 arc minutes.
    ' 
    ' Converts Horizon coordinates to Equatorial coordinates. All
    ' angles are given and returned in radians. Tolerates only
    ' one set of three coordinate values at a time (LX200 protocol).
    ' ----------------------------------------------------------------------------------------
    Public Sub aa_AltAz_To_RaDec(ByVal SiteLatitude As Double, _
                             ByVal SiteLongitude As Double, _
                             ByVal SiteElevation As Double, _
                             ByVal TelescopeAltitudeInRadians As Double, _
                             ByVal TelescopeAzimuthInRadians As Double, _
                             ByRef TelescopeHourAngleInRadians As Double, _
                             ByRef TelescopeDecInRadians As Double, _
                             ByRef TelescopeRaInRadians As Double)
        Dim TelescopeRaAsDouble As Double = 0 'Responses From the NOVAS SOFA Routines
        Dim TelescopeDecAsDouble As Double = 0
        Dim GstAsDouble As Double

        ' Transform works in degrees, while site latitude and longitude arrive here in radians.
        transform.SiteLongitude = raddeg(SiteLongitude)
        transform.SiteLatitude = raddeg(SiteLatitude)
        transform.SiteElevation = SiteElevation
        transform.SetAzimuthElevation(raddeg(TelescopeAzimuthInRadians), raddeg(TelescopeAltitudeInRadians))
        TelescopeRaAsDouble = transform.RATopocentric
        TelescopeDecAsDouble = transform.DECTopocentric

        ' Sidereal time is taken for the current UTC Julian date, not for a supplied time. The
        ' whole date goes in the high part with a zero low part, and delta T is zero.
        Dim JulianDateAsDouble As Double = ASCOMUtilitiesUtil.JulianDate

        ' Aa_Sidereal_Time Universal Time = UTC as a JulianDate
        AstrometryNOVASNOVAS31.SiderealTime( _
            JulianDateAsDouble, _
            0, _
            0, _
            ASCOM.Astrometry.GstType.GreenwichApparentSiderealTime, _
            ASCOM.Astrometry.Method.CIOBased, _
            ASCOM.Astrometry.Accuracy.Full, _
            GstAsDouble)

        'Compute HourAngle from ObserverLongitude & GST
        Dim LstAsDouble As Double
        ' Longitude in radians becomes hours and is added to GST, so 30 degrees east adds 2 h.
        LstAsDouble = deghr(raddeg(SiteLongitude)) + GstAsDouble
        ' One wrap each way keeps LST between 0 and 24 h when GST is in that range and longitude
        ' is within plus or minus 12 h.
        If LstAsDouble > 24 Then
            LstAsDouble -= 24
        End If
        If LstAsDouble < 0 Then
            LstAsDouble += 24
        End If
        ' LST and RA are both in hours here; a 2 h difference becomes 30 degrees, then about
        ' 0.5236 rad.
        Dim HourAngleAsDouble As Double = degrad(hrdeg(LstAsDouble - TelescopeRaAsDouble))

        'bring Hour Angle into +/- 12 Hours
        TelescopeHourAngleInRadians = HourAngleAsDouble
        ' The two steps together leave the hour angle in (-PI, PI]: -30 degrees becomes 330, then
        ' -30 again, and 200 degrees becomes -160.
        If TelescopeHourAngleInRadians < 0 Then
            TelescopeHourAngleInRadians += 2.0! * PI
        End If
        If TelescopeHourAngleInRadians > PI Then
            TelescopeHourAngleInRadians -= 2.0! * PI
        End If

        'Convert Dec and RA to Radians
        TelescopeDecInRadians = degrad(TelescopeDecAsDouble)
        TelescopeRaInRadians = degrad(TelescopeRaAsDouble)

    End Sub

    ' ------------------------------------------------------------------------------------
    ' Rewrites  AA_Equatorial_To _Horizon() converting right ascention to the
    ' site's horizon coordinates using NOVAS routines.
    ' 
    ' ..The NOVAS code does not precess or correct for Polar motion therefore the precision
    ' ..is about 3 arc minutes.
    '
    ' ..This routine is not used for slewing a telescope
    ' 
    '  Azimuth is measured East of North
    ' North is 0 degrees, East is 90 degrees, South is 180 degrees West is 270 Degrees
    ' ------------------------------------------------------------------------------------
    Public Sub aa_RaDec_To_AltAz(ByVal SiteLatitude As Double, _
                                 ByVal SiteLongitude As Double, _
                                 ByVal SiteElevation As Double, _
                                 ByRef TelescopeAltitude As Double, _
                                 ByRef TelescopeAzimuth As Double, _
                                 ByVal TelescopeRa As Double, _
                                 ByVal TelescopeDec As Double)

        ' Inputs in radians go to Transform as degrees, and the results are turned back into
        ' radians.
        transform.SiteLongitude = raddeg(SiteLongitude)
        transform.SiteLatitude = raddeg(SiteLatitude)
        transform.SiteElevation = SiteElevation
        transform.SetTopocentric(raddeg(TelescopeRa), raddeg(TelescopeDec))
        TelescopeAzimuth = degrad(transform.AzimuthTopocentric)
        TelescopeAltitude = degrad(transform.ElevationTopocentric)

    End Sub

#End Region

#Region "string conversion"

    ' -----------------------------------------
    '  Parse sexadecimal RA [hh mm ss] to hours
    ' -----------------------------------------

    Public Function HMS_To_Hours(ByVal HMS As String) As Double

        HMS_To_Hours = ASCOMUtilitiesUtil.HMSToHours(HMS)

    End Function

    ' ------------------------------------------------------
    ' Parsing telescope DMS (Declination) [dd mm ss] to Degrees
    ' ------------------------------------------------------

    Public Function DMS_To_Degrees(ByVal DMS As String) As Double

        DMS_To_Degrees = ASCOMUtilitiesUtil.DMSToDegrees(DMS)

    End Function

#End Region

#Region "Degree conversion"

    '----------------------------------------------------------
    'This function will change Deg, Min, Sec and Sign
    'Deg, Min and Sec would be double values
    'Sign can be - or +
    'String input can include:     +15° 17' 51.60"
    '                              -17° 45' 32.40" must have the " at the end
    '----------------------------------------------------------
    Public Sub Degrees_To_DD_MM_SS_Sign(ByVal DegreeMinutesSeconds As String, _
                                        ByRef Degree As Double, _
                                        ByRef Minutes As Double, _
                                        ByRef Seconds As Double, _
                                        ByRef Sign As String)

        ' An empty string throws here, since Chars(0) does not exist.
        If DegreeMinutesSeconds.Chars(0) = "-" Then
            Sign = "-"
            DegreeMinutesSeconds = DegreeMinutesSeconds.Remove(0, 1)
        Else
            Sign = "+"
        End If
        If DegreeMinutesSeconds.Chars(0) = "+" Then
            Sign = "+"
            DegreeMinutesSeconds = DegreeMinutesSeconds.Remove(0, 1)
        End If

        Dim myIndex As Integer = 0
        ' When the degree sign, apostrophe or closing double quote is missing, IndexOf returns -1
        ' and Substring throws, so all three markers are required.
        myIndex = DegreeMinutesSeconds.IndexOf("°")
        Degree = Dome_TopLevel_Command.My_CDbl(DegreeMinutesSeconds.Substring(0, myIndex))
        ' Each field is removed with its marker, so the next search starts in the remainder. For
        ' +15° 17' 51.60" the text passed on is "15", " 17" and " 51.60".
        DegreeMinutesSeconds = DegreeMinutesSeconds.Remove(0, myIndex + 1)

        myIndex = DegreeMinutesSeconds.IndexOf("'")
        Minutes = Dome_TopLevel_Command.My_CDbl(DegreeMinutesSeconds.Substring(0, myIndex))
        DegreeMinutesSeconds = DegreeMinutesSeconds.Remove(0, myIndex + 1)

        myIndex = DegreeMinutesSeconds.IndexOf("""")
        Seconds = Dome_TopLevel_Command.My_CDbl(DegreeMinutesSeconds.Substring(0, myIndex))
        DegreeMinutesSeconds = DegreeMinutesSeconds.Remove(0, myIndex + 1)

    End Sub

#End Region


End Module
