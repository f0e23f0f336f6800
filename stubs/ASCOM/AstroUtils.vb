' Stand-in for the ASCOM Platform's ASCOM.Astrometry.AstroUtils.AstroUtils (not available here);
' only EventTimes, which Dome_TopLevel_Command.vb calls for Sun and Moon rise and set. The day is
' scanned hour by hour with a parabola through each three hourly altitudes (the method of
' Montenbruck and Pfleger), using the low-precision positions in Astrometry.vb.

Namespace ASCOM.Astrometry.AstroUtils

    Public Class AstroUtils

        ''' <summary>
        ''' Rises and sets on the local date Day/Month/Year at a site (degrees, longitude east
        ''' positive; TimeZone in hours east of Greenwich, e.g. +1 for CET). The list holds, as the
        ''' Platform lays it out:
        '''   (0) Boolean: the body is above the event altitude at local midnight starting the day;
        '''   (1) Integer: number of rises; (2) Integer: number of sets;
        '''   then each rise time, then each set time, as Double local hours 0-24.
        ''' Event altitude: -50' for the Sun (upper limb with refraction), +8' for the geocentric
        ''' Moon (parallax, semi-diameter and refraction). A day with one rise and one set gives
        ''' items (3) rise and (4) set.
        ''' </summary>
        Public Function EventTimes(ByVal TypeofEvent As EventType, ByVal Day As Integer, ByVal Month As Integer, ByVal Year As Integer, _
                                   ByVal SiteLatitude As Double, ByVal SiteLongitude As Double, ByVal SiteTimeZone As Double) As ArrayList
            Dim BodyNumber As Integer
            Dim EventAltitude As Double
            Select Case TypeofEvent
                Case EventType.SunRiseSunset
                    BodyNumber = Body.Sun
                    EventAltitude = -50.0 / 60.0
                Case EventType.MoonRiseMoonSet
                    BodyNumber = Body.Moon
                    EventAltitude = 8.0 / 60.0
                Case Else
                    Throw New ArgumentException("Only Sun and Moon rise and set are computed here")
            End Select

            ' Julian date of local midnight starting the day.
            Dim MidnightJD As Double = New DateTime(Year, Month, Day).ToOADate() + 2415018.5 - SiteTimeZone / 24.0

            Dim Rises As New List(Of Double)
            Dim Sets As New List(Of Double)
            Dim AboveAtMidnight As Boolean = AltitudeAboveEvent(BodyNumber, MidnightJD, SiteLatitude, SiteLongitude, EventAltitude) > 0
            Dim Hour As Integer = 1
            Dim yMinus As Double = AltitudeAboveEvent(BodyNumber, MidnightJD, SiteLatitude, SiteLongitude, EventAltitude)
            While Hour <= 23
                Dim y0 As Double = AltitudeAboveEvent(BodyNumber, MidnightJD + Hour / 24.0, SiteLatitude, SiteLongitude, EventAltitude)
                Dim yPlus As Double = AltitudeAboveEvent(BodyNumber, MidnightJD + (Hour + 1) / 24.0, SiteLatitude, SiteLongitude, EventAltitude)

                ' Parabola through (-1, yMinus), (0, y0), (1, yPlus); its roots in -1..1 are events.
                Dim a As Double = 0.5 * (yMinus + yPlus) - y0
                Dim b As Double = 0.5 * (yPlus - yMinus)
                Dim c As Double = y0
                Dim Roots As New List(Of Double)
                If Math.Abs(a) < 0.0000000001 Then
                    If b <> 0 AndAlso Math.Abs(-c / b) <= 1 Then Roots.Add(-c / b)
                Else
                    Dim Discriminant As Double = b * b - 4 * a * c
                    If Discriminant >= 0 Then
                        Dim dx As Double = 0.5 * Math.Sqrt(Discriminant) / Math.Abs(a)
                        Dim xe As Double = -b / (2 * a)
                        If Math.Abs(xe - dx) <= 1 Then Roots.Add(xe - dx)
                        If Math.Abs(xe + dx) <= 1 Then Roots.Add(xe + dx)
                    End If
                End If
                For Each x As Double In Roots
                    ' Rising where the parabola climbs through zero.
                    If 2 * a * x + b > 0 Then
                        Rises.Add(Hour + x)
                    Else
                        Sets.Add(Hour + x)
                    End If
                Next

                yMinus = yPlus
                Hour += 2
            End While

            Dim Result As New ArrayList
            Result.Add(AboveAtMidnight)
            Result.Add(Rises.Count)
            Result.Add(Sets.Count)
            For Each t As Double In Rises
                Result.Add(t)
            Next
            For Each t As Double In Sets
                Result.Add(t)
            Next
            Return Result
        End Function

        ''' <summary>
        ''' Sine of the geocentric altitude minus sine of the event altitude at Julian date JD.
        ''' </summary>
        Private Shared Function AltitudeAboveEvent(ByVal BodyNumber As Integer, ByVal JD As Double, ByVal Latitude As Double, _
                                                   ByVal Longitude As Double, ByVal EventAltitude As Double) As Double
            Dim Ra, Dec, Distance, Az, El As Double
            SkyMath.BodyPosition(BodyNumber, JD, Ra, Dec, Distance)
            SkyMath.EquatorialToHorizon(Ra, Dec, Latitude, SkyMath.LocalSiderealTime(JD, Longitude), Az, El)
            Return SkyMath.Sind(El) - SkyMath.Sind(EventAltitude)
        End Function

    End Class

End Namespace
