''' <summary>
''' Astro32's conversions and Class_Telescope's RA/Dec to Alt/Az. The Transform of both takes the
''' current time and no other, so the expected values are those that hold at any time: a star at
''' the pole, the meridian and the east point of the horizon. Expected numbers were computed
''' beforehand with the standard spherical-astronomy formulas (sin alt = sin φ sin δ + cos φ cos δ
''' cos H), not with the code under test.
''' </summary>
Public Class AstroTests

    ' Site: 50° N, 20° E, 300 m.
    Private Const Lat As Double = 50.0
    Private Const Lon As Double = 20.0
    Private Const Elev As Double = 300.0

    Private Shared Function Deg(ByVal r As Double) As Double
        Return r * 180.0 / Math.PI
    End Function

    Private Shared Function Rad(ByVal d As Double) As Double
        Return d * Math.PI / 180.0
    End Function

    ''' <summary>Short-way difference of two angles in degrees.</summary>
    Private Shared Function AngleDiff(ByVal a As Double, ByVal b As Double) As Double
        Dim d As Double = Math.Abs(((a - b) Mod 360 + 360) Mod 360)
        Return Math.Min(d, 360 - d)
    End Function

    <Fact>
    Public Sub Sexagesimal_Texts_Format_And_Parse()
        ' Format: truncated seconds, three-digit degrees, sign on negatives or when asked.
        Assert.Equal("012°59'59''", CStr(Astro32.FmtSexa(12.9999, False)))
        Assert.Equal("-001°30'00''", CStr(Astro32.FmtSexa(-1.5, False)))
        Assert.Equal("+045°15'00''", CStr(Astro32.FmtSexa(45.25, True)))
        Assert.Equal("05h15m00s", CStr(Astro32.FmtSexaHour(5.25, False)))
        Assert.Equal("+18h36m56s", CStr(Astro32.FmtSexaHour(18.6156, True)))
        ' Parse: the site texts Config reads from a telescope.
        Dim d, m, s As Double, sign As String = ""
        Astro32.Degrees_To_DD_MM_SS_Sign("+15° 17' 51.60""", d, m, s, sign)
        Assert.Equal(New Double() {15, 17, 51.6}, New Double() {d, m, s})
        Assert.Equal("+", sign)
        Astro32.Degrees_To_DD_MM_SS_Sign("-17° 45' 32.40""", d, m, s, sign)
        Assert.Equal(New Double() {17, 45, 32.4}, New Double() {d, m, s})
        Assert.Equal("-", sign)
        Assert.Equal(18.6156, Astro32.HMS_To_Hours("18 36 56.2"), 3)
    End Sub

    <Fact>
    Public Sub AltAz_To_RaDec_Gives_Declination_And_Hour_Angle_Of_Known_Points()
        Dim ha, dec, raSouth, raEast, raPole As Double
        ' Due south at altitude 90 - 50 = 40: the celestial equator on the meridian (Dec 0, HA 0).
        Astro32.aa_AltAz_To_RaDec(Rad(Lat), Rad(Lon), Elev, Rad(40), Rad(180), ha, dec, raSouth)
        Assert.InRange(Deg(dec), -0.1, 0.1)
        Assert.InRange(Deg(ha), -0.1, 0.1)
        ' East point of the horizon: equator, rising, six hours before the meridian (HA -90°).
        Astro32.aa_AltAz_To_RaDec(Rad(Lat), Rad(Lon), Elev, Rad(0), Rad(90), ha, dec, raEast)
        Assert.InRange(Deg(dec), -0.1, 0.1)
        Assert.InRange(Deg(ha), -90.1, -89.9)
        ' RA as the code carries it: hours through degrad. The east point is 6 h later in RA.
        Dim hoursSouth As Double = Deg(raSouth), hoursEast As Double = Deg(raEast)
        Assert.InRange(((hoursEast - hoursSouth) Mod 24 + 24) Mod 24, 5.99, 6.01)
        ' North at altitude = latitude: the celestial pole.
        Astro32.aa_AltAz_To_RaDec(Rad(Lat), Rad(Lon), Elev, Rad(50), Rad(0), ha, dec, raPole)
        Assert.InRange(Deg(dec), 89.9, 90.0)
    End Sub

    <Fact>
    Public Sub RaDec_To_AltAz_Puts_Polaris_Near_The_Pole_And_Round_Trips()
        ' Polaris RA 2h31m49.09s = 2.53030 h, Dec +89°15'51" = 89.26417°. At 50° N it stays at
        ' altitude 49.26..50.74 and azimuth within 1.15° of north at every hour angle.
        Dim alt, az As Double
        Astro32.aa_RaDec_To_AltAz(Rad(Lat), Rad(Lon), Elev, alt, az, Rad(2.53030), Rad(89.26417))
        Assert.InRange(Deg(alt), 49.2, 50.8)
        Assert.InRange(AngleDiff(Deg(az), 0), 0.0, 1.2)

        Dim scope As New Class_Telescope("")
        scope.RaDec_To_AltAz(Rad(Lat), Rad(Lon), Elev, alt, az, Rad(2.53030), Rad(89.26417))
        Assert.InRange(Deg(alt), 49.2, 50.8)
        Assert.InRange(AngleDiff(Deg(az), 0), 0.0, 1.2)

        ' Vega (18.6156 h, +38.7837°) to Alt/Az and back through both classes.
        Dim ha, dec, ra As Double
        Astro32.aa_RaDec_To_AltAz(Rad(Lat), Rad(Lon), Elev, alt, az, Rad(18.6156), Rad(38.7837))
        Astro32.aa_AltAz_To_RaDec(Rad(Lat), Rad(Lon), Elev, alt, az, ha, dec, ra)
        Assert.InRange(Deg(dec), 38.77, 38.8)
        Assert.InRange(AngleDiff(Deg(ra) * 15, 18.6156 * 15), 0.0, 0.05)
        scope.RaDec_To_AltAz(Rad(Lat), Rad(Lon), Elev, alt, az, Rad(18.6156), Rad(38.7837))
        scope.AltAz_To_RaDec(Rad(Lat), Rad(Lon), Elev, alt, az, ha, dec, ra)
        Assert.InRange(Deg(dec), 38.77, 38.8)
        Assert.InRange(AngleDiff(Deg(ra) * 15, 18.6156 * 15), 0.0, 0.05)
    End Sub

End Class
