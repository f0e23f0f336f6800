' Stand-in for the ASCOM Platform's ASCOM.Astrometry enums (not available here); only the members
' this project calls, with the Platform's numbers. Also holds the low-precision formulas (about
' 0.01 degree for the Sun, a few tenths for the Moon) that Transform, NOVAS31, NOVASCOM and
' AstroUtils in this folder share; they are Friend, none of the Platform's API.

Namespace ASCOM.Astrometry

    Public Enum Body
        Sun = 10
        Moon = 11
    End Enum

    Public Enum ObjectType
        MajorPlanetSunOrMoon = 0
    End Enum

    Public Enum EventType
        SunRiseSunset = 0
        MoonRiseMoonSet = 1
    End Enum

    Public Enum GstType
        GreenwichMeanSiderealTime = 0
        GreenwichApparentSiderealTime = 1
    End Enum

    Public Enum Method
        CIOBased = 0
    End Enum

    Public Enum Accuracy
        Full = 0
    End Enum

    ''' <summary>
    ''' Angles in degrees, RA and sidereal time in hours, longitude east positive, azimuth from
    ''' North through East. Times are Julian dates; UT and TT are not told apart (about a minute).
    ''' </summary>
    Friend Module SkyMath

        Friend Const J2000 As Double = 2451545.0
        Private Const DegToRad As Double = Math.PI / 180.0

        Friend Function Sind(ByVal d As Double) As Double
            Return Math.Sin(d * DegToRad)
        End Function

        Friend Function Cosd(ByVal d As Double) As Double
            Return Math.Cos(d * DegToRad)
        End Function

        Friend Function Asind(ByVal x As Double) As Double
            Return Math.Asin(Math.Max(-1.0, Math.Min(1.0, x))) / DegToRad
        End Function

        Friend Function Atan2d(ByVal y As Double, ByVal x As Double) As Double
            Return Math.Atan2(y, x) / DegToRad
        End Function

        ''' <summary>
        ''' Value wrapped into 0 (included) .. Range (excluded).
        ''' </summary>
        Friend Function Wrap(ByVal Value As Double, ByVal Range As Double) As Double
            Dim Result As Double = Value Mod Range
            If Result < 0 Then Result += Range
            Return Result
        End Function

        ''' <summary>
        ''' Greenwich sidereal time in hours; apparent adds the equation of the equinoxes (nutation
        ''' in longitude from its two largest terms).
        ''' </summary>
        Friend Function GreenwichSiderealTime(ByVal JD As Double, ByVal Apparent As Boolean) As Double
            Dim D As Double = JD - J2000
            Dim Gst As Double = 18.697374558 + 24.06570982441908 * D
            If Apparent Then
                Dim Omega As Double = 125.04 - 0.052954 * D
                Dim L As Double = 280.47 + 0.98565 * D
                Dim Epsilon As Double = 23.4393 - 0.0000004 * D
                Dim DeltaPsiHours As Double = -0.000319 * Sind(Omega) - 0.000024 * Sind(2 * L)
                Gst += DeltaPsiHours * Cosd(Epsilon)
            End If
            Return Wrap(Gst, 24.0)
        End Function

        Friend Function LocalSiderealTime(ByVal JD As Double, ByVal LongitudeEast As Double) As Double
            Return Wrap(GreenwichSiderealTime(JD, True) + LongitudeEast / 15.0, 24.0)
        End Function

        ''' <summary>
        ''' RA (hours) and Dec to azimuth and elevation for a site at local sidereal time Lst.
        ''' </summary>
        Friend Sub EquatorialToHorizon(ByVal Ra As Double, ByVal Dec As Double, ByVal Latitude As Double, ByVal Lst As Double, _
                                       ByRef Azimuth As Double, ByRef Elevation As Double)
            Dim HourAngle As Double = (Lst - Ra) * 15.0
            Elevation = Asind(Sind(Latitude) * Sind(Dec) + Cosd(Latitude) * Cosd(Dec) * Cosd(HourAngle))
            Azimuth = Wrap(Atan2d(-Cosd(Dec) * Sind(HourAngle), _
                                  Sind(Dec) * Cosd(Latitude) - Cosd(Dec) * Sind(Latitude) * Cosd(HourAngle)), 360.0)
        End Sub

        ''' <summary>
        ''' Azimuth and elevation to RA (hours) and Dec for a site at local sidereal time Lst.
        ''' </summary>
        Friend Sub HorizonToEquatorial(ByVal Azimuth As Double, ByVal Elevation As Double, ByVal Latitude As Double, ByVal Lst As Double, _
                                       ByRef Ra As Double, ByRef Dec As Double)
            Dec = Asind(Sind(Latitude) * Sind(Elevation) + Cosd(Latitude) * Cosd(Elevation) * Cosd(Azimuth))
            Dim HourAngle As Double = Atan2d(-Sind(Azimuth) * Cosd(Elevation), _
                                             Sind(Elevation) * Cosd(Latitude) - Cosd(Elevation) * Sind(Latitude) * Cosd(Azimuth))
            Ra = Wrap(Lst - HourAngle / 15.0, 24.0)
        End Sub

        ''' <summary>
        ''' Geocentric Sun of date: RA (hours), Dec, distance in Earth radii.
        ''' </summary>
        Friend Sub SunPosition(ByVal JD As Double, ByRef Ra As Double, ByRef Dec As Double, ByRef Distance As Double)
            Dim n As Double = JD - J2000
            Dim L As Double = 280.46 + 0.9856474 * n
            Dim g As Double = 357.528 + 0.9856003 * n
            Dim Lambda As Double = L + 1.915 * Sind(g) + 0.02 * Sind(2 * g)
            Dim Epsilon As Double = 23.439 - 0.0000004 * n
            Ra = Wrap(Atan2d(Cosd(Epsilon) * Sind(Lambda), Cosd(Lambda)), 360.0) / 15.0
            Dec = Asind(Sind(Epsilon) * Sind(Lambda))
            Distance = (1.00014 - 0.01671 * Cosd(g) - 0.00014 * Cosd(2 * g)) * 23454.8
        End Sub

        ''' <summary>
        ''' Geocentric Moon of date from the main periodic terms: RA (hours), Dec, distance in Earth
        ''' radii.
        ''' </summary>
        Friend Sub MoonPosition(ByVal JD As Double, ByRef Ra As Double, ByRef Dec As Double, ByRef Distance As Double)
            Dim T As Double = (JD - J2000) / 36525.0
            Dim Lambda As Double = 218.32 + 481267.881 * T _
                + 6.29 * Sind(135.0 + 477198.87 * T) - 1.27 * Sind(259.3 - 413335.36 * T) _
                + 0.66 * Sind(235.7 + 890534.22 * T) + 0.21 * Sind(269.9 + 954397.74 * T) _
                - 0.19 * Sind(357.5 + 35999.05 * T) - 0.11 * Sind(186.5 + 966404.03 * T)
            Dim Beta As Double = 5.13 * Sind(93.3 + 483202.02 * T) + 0.28 * Sind(228.2 + 960400.89 * T) _
                - 0.28 * Sind(318.3 + 6003.15 * T) - 0.17 * Sind(217.6 - 407332.21 * T)
            Dim Parallax As Double = 0.9508 + 0.0518 * Cosd(135.0 + 477198.87 * T) _
                + 0.0095 * Cosd(259.3 - 413335.36 * T) + 0.0078 * Cosd(235.7 + 890534.22 * T) _
                + 0.0028 * Cosd(269.9 + 954397.74 * T)
            Dim Epsilon As Double = 23.439 - 0.013 * T
            Dim x As Double = Cosd(Beta) * Cosd(Lambda)
            Dim y As Double = Cosd(Epsilon) * Cosd(Beta) * Sind(Lambda) - Sind(Epsilon) * Sind(Beta)
            Dim z As Double = Sind(Epsilon) * Cosd(Beta) * Sind(Lambda) + Cosd(Epsilon) * Sind(Beta)
            Ra = Wrap(Atan2d(y, x), 360.0) / 15.0
            Dec = Asind(z)
            Distance = 1.0 / Sind(Parallax)
        End Sub

        ''' <summary>
        ''' Geocentric position of the Sun (Number 10) or Moon (11).
        ''' </summary>
        Friend Sub BodyPosition(ByVal Number As Integer, ByVal JD As Double, ByRef Ra As Double, ByRef Dec As Double, ByRef Distance As Double)
            Select Case Number
                Case Body.Sun
                    SunPosition(JD, Ra, Dec, Distance)
                Case Body.Moon
                    MoonPosition(JD, Ra, Dec, Distance)
                Case Else
                    Throw New ArgumentException("Only the Sun (10) and the Moon (11) are computed here, not body " & Number)
            End Select
        End Sub

        ''' <summary>
        ''' Shifts a geocentric RA (hours), Dec and distance (Earth radii) to the observer on a
        ''' spherical Earth (radius 6378.14 km plus Height metres): the Moon moves by up to about a
        ''' degree, the Sun by 9 arcseconds.
        ''' </summary>
        Friend Sub GeocentricToTopocentric(ByRef Ra As Double, ByRef Dec As Double, ByVal Distance As Double, _
                                           ByVal Latitude As Double, ByVal Height As Double, ByVal Lst As Double)
            Dim Rho As Double = 1.0 + Height / 6378140.0
            Dim x As Double = Distance * Cosd(Dec) * Cosd(Ra * 15.0) - Rho * Cosd(Latitude) * Cosd(Lst * 15.0)
            Dim y As Double = Distance * Cosd(Dec) * Sind(Ra * 15.0) - Rho * Cosd(Latitude) * Sind(Lst * 15.0)
            Dim z As Double = Distance * Sind(Dec) - Rho * Sind(Latitude)
            Ra = Wrap(Atan2d(y, x), 360.0) / 15.0
            Dec = Atan2d(z, Math.Sqrt(x * x + y * y))
        End Sub

        ''' <summary>
        ''' Atmospheric refraction in degrees for an unrefracted elevation (Saemundsson), scaled for
        ''' pressure (hPa) and temperature (°C); none below -1 degree. About 0.48 at the horizon.
        ''' </summary>
        Friend Function Refraction(ByVal Elevation As Double, ByVal Pressure As Double, ByVal Temperature As Double) As Double
            If Elevation < -1.0 Then Return 0
            Dim Minutes As Double = 1.02 / Math.Tan((Elevation + 10.3 / (Elevation + 5.11)) * DegToRad)
            Return Minutes / 60.0 * (Pressure / 1010.0) * (283.0 / (273.0 + Temperature))
        End Function

    End Module

End Namespace
