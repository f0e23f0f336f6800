' Stand-in for the ASCOM Platform's ASCOM.Astrometry.Transform.Transform (not available here);
' only the members this project calls (Astro32.vb, Class_Telescope.vb). Topocentric coordinates
' are those of date, at the current time, without refraction, as the Platform's are when nobody
' sets a date or Refraction: a rotation by local sidereal time, good to about a minute of arc.

Namespace ASCOM.Astrometry.Transform

    Public Class Transform

        Private m_Ra As Double
        Private m_Dec As Double
        Private m_Azimuth As Double
        Private m_Elevation As Double
        ''' <summary>
        ''' True after SetTopocentric (alt/az are computed on reading), False after
        ''' SetAzimuthElevation (RA/Dec are computed on reading).
        ''' </summary>
        Private m_FromRaDec As Boolean = True

        ''' <summary>
        ''' Site latitude in degrees, north positive.
        ''' </summary>
        Public Property SiteLatitude As Double

        ''' <summary>
        ''' Site longitude in degrees, east positive.
        ''' </summary>
        Public Property SiteLongitude As Double

        ''' <summary>
        ''' Site elevation in metres (no effect on these conversions).
        ''' </summary>
        Public Property SiteElevation As Double

        ''' <summary>
        ''' Topocentric RA in hours and Dec in degrees.
        ''' </summary>
        Public Sub SetTopocentric(ByVal RA As Double, ByVal DEC As Double)
            m_Ra = RA
            m_Dec = DEC
            m_FromRaDec = True
        End Sub

        ''' <summary>
        ''' Azimuth (from North through East) and elevation in degrees.
        ''' </summary>
        Public Sub SetAzimuthElevation(ByVal Azimuth As Double, ByVal Elevation As Double)
            m_Azimuth = Azimuth
            m_Elevation = Elevation
            m_FromRaDec = False
        End Sub

        Public ReadOnly Property RATopocentric() As Double
            Get
                Recalculate()
                Return m_Ra
            End Get
        End Property

        Public ReadOnly Property DECTopocentric() As Double
            Get
                Recalculate()
                Return m_Dec
            End Get
        End Property

        Public ReadOnly Property AzimuthTopocentric() As Double
            Get
                Recalculate()
                Return m_Azimuth
            End Get
        End Property

        Public ReadOnly Property ElevationTopocentric() As Double
            Get
                Recalculate()
                Return m_Elevation
            End Get
        End Property

        ''' <summary>
        ''' Fills the side that was not set, for the site and the current UTC time.
        ''' </summary>
        Private Sub Recalculate()
            Dim Lst As Double = SkyMath.LocalSiderealTime(DateTime.UtcNow.ToOADate() + 2415018.5, SiteLongitude)
            If m_FromRaDec Then
                SkyMath.EquatorialToHorizon(m_Ra, m_Dec, SiteLatitude, Lst, m_Azimuth, m_Elevation)
            Else
                SkyMath.HorizonToEquatorial(m_Azimuth, m_Elevation, SiteLatitude, Lst, m_Ra, m_Dec)
            End If
        End Sub

    End Class

End Namespace
