' Stand-in for the ASCOM Platform's ASCOM.Astrometry.NOVAS.NOVAS31 and ASCOM.Astrometry.NOVASCOM
' (not available here); only the members this project calls: sidereal time (Astro32.vb,
' Class_Telescope.vb) and the Sun and Moon positions (Dome_TopLevel_Command.vb). Low-precision
' formulas (see Astrometry.vb), good to a few tenths of a degree.

Namespace ASCOM.Astrometry.NOVAS

    Public Class NOVAS31

        ''' <summary>
        ''' Greenwich sidereal time in hours, mean or apparent, for the UT1 Julian date
        ''' JdHigh + JdLow. DeltaT, Method and Accuracy do not change this low-precision result.
        ''' Returns 0 (no error), as NOVAS does.
        ''' </summary>
        Public Function SiderealTime(ByVal JdHigh As Double, ByVal JdLow As Double, ByVal DeltaT As Double, _
                                     ByVal GstType As GstType, ByVal Method As Method, ByVal Accuracy As Accuracy, _
                                     ByRef Gst As Double) As Short
            Gst = SkyMath.GreenwichSiderealTime(JdHigh + JdLow, GstType = GstType.GreenwichApparentSiderealTime)
            Return 0
        End Function

    End Class

End Namespace

Namespace ASCOM.Astrometry.NOVASCOM

    ''' <summary>
    ''' Observing site: Height in metres, Latitude and Longitude in degrees (east positive),
    ''' Pressure in hPa and Temperature in °C (for refraction).
    ''' </summary>
    Public Class Site
        Public Property Height As Double
        Public Property Latitude As Double
        Public Property Longitude As Double
        Public Property Pressure As Double = 1010.0
        Public Property Temperature As Double = 10.0
    End Class

    ''' <summary>
    ''' A computed position: RightAscension in hours, Declination, Azimuth and Elevation in degrees.
    ''' </summary>
    Public Class PositionVector
        Public ReadOnly Property RightAscension As Double
        Public ReadOnly Property Declination As Double
        Public ReadOnly Property Azimuth As Double
        Public ReadOnly Property Elevation As Double

        Public Sub New()
        End Sub

        Friend Sub New(ByVal Ra As Double, ByVal Dec As Double, ByVal Az As Double, ByVal El As Double)
            RightAscension = Ra
            Declination = Dec
            Azimuth = Az
            Elevation = El
        End Sub
    End Class

    ''' <summary>
    ''' A solar-system body; this stand-in computes the Sun (Number 10) and the Moon (11).
    ''' </summary>
    Public Class Planet
        Public Property Name As String = ""
        Public Property Number As Integer
        Public Property Type As ObjectType

        ''' <summary>
        ''' Position seen from the site's place without refraction, at Julian date tjd.
        ''' </summary>
        Public Function GetLocalPosition(ByVal tjd As Double, ByVal Site As Site) As PositionVector
            Return Position(tjd, Site, False)
        End Function

        ''' <summary>
        ''' Topocentric position at Julian date tjd; Refract adds atmospheric refraction to the
        ''' elevation for the site's pressure and temperature.
        ''' </summary>
        Public Function GetTopocentricPosition(ByVal tjd As Double, ByVal Site As Site, ByVal Refract As Boolean) As PositionVector
            Return Position(tjd, Site, Refract)
        End Function

        Private Function Position(ByVal tjd As Double, ByVal Site As Site, ByVal Refract As Boolean) As PositionVector
            Dim Ra, Dec, Distance, Az, El As Double
            SkyMath.BodyPosition(Number, tjd, Ra, Dec, Distance)
            Dim Lst As Double = SkyMath.LocalSiderealTime(tjd, Site.Longitude)
            SkyMath.GeocentricToTopocentric(Ra, Dec, Distance, Site.Latitude, Site.Height, Lst)
            SkyMath.EquatorialToHorizon(Ra, Dec, Site.Latitude, Lst, Az, El)
            If Refract Then El += SkyMath.Refraction(El, Site.Pressure, Site.Temperature)
            Return New PositionVector(Ra, Dec, Az, El)
        End Function
    End Class

End Namespace
