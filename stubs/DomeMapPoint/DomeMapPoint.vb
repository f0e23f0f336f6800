' Stands in for the DomeMapPoint_Org library (a native "DomeMapPoint" DLL with a .NET wrapper) used by
' Class_DomeMapPoints.vb: a table of calibration points (telescope az/alt -> dome az/alt) per pier
' side, and the dome position for a telescope position interpolated from the nearest points.

Namespace DomeMapPoint_Org

    ''' <summary>
    ''' Numbers as written to the map points file.
    ''' </summary>
    Public Enum TPointStatus
        NewPoint = 0
        CalibratedPoint = 1
    End Enum

    ''' <summary>
    ''' One map point: telescope and dome azimuth/altitude in degrees.
    ''' </summary>
    Public Class Point
        Public T_az As Double
        Public T_alt As Double
        Public D_az As Double
        Public D_alt As Double
        Public PierFlip As Boolean
        Public status As TPointStatus
    End Class

    Public Class DomeMapPoint_Dll
        Dim m_Points As New List(Of Point)

        ''' <summary>
        ''' The (up to) three points the last calculate used, nearest first; Nothing where fewer were
        ''' found.
        ''' </summary>
        Public T1, T2, T3 As Point

        ''' <summary>
        ''' Starts an empty table; the counts per pier side are only a size hint.
        ''' </summary>
        Public Sub init(ByVal nNormal As Integer, ByVal nOpposite As Integer)
            m_Points = New List(Of Point)(Math.Max(0, nNormal) + Math.Max(0, nOpposite))
        End Sub

        Public Sub addPoint(ByVal pierFlip As Boolean, ByVal T_az As Double, ByVal T_alt As Double, ByVal D_az As Double, ByVal D_alt As Double)
            m_Points.Add(New Point With {.PierFlip = pierFlip, .T_az = T_az, .T_alt = T_alt, .D_az = D_az, .D_alt = D_alt, .status = TPointStatus.CalibratedPoint})
        End Sub

        ''' <summary>
        ''' Empties the table.
        ''' </summary>
        Public Sub [exit]()
            m_Points.Clear()
            T1 = Nothing : T2 = Nothing : T3 = Nothing
        End Sub

        ''' <summary>
        ''' Angle on the sky between two az/alt directions, degrees.
        ''' </summary>
        Private Shared Function SkyDistance(ByVal az1 As Double, ByVal alt1 As Double, ByVal az2 As Double, ByVal alt2 As Double) As Double
            Dim r As Double = Math.PI / 180
            Dim c As Double = Math.Sin(alt1 * r) * Math.Sin(alt2 * r) + Math.Cos(alt1 * r) * Math.Cos(alt2 * r) * Math.Cos((az1 - az2) * r)
            Return Math.Acos(Math.Max(-1.0, Math.Min(1.0, c))) / r
        End Function

        ''' <summary>
        ''' Difference a - b wrapped into -180..180.
        ''' </summary>
        Private Shared Function AngleDiff(ByVal a As Double, ByVal b As Double) As Double
            Dim d As Double = (a - b) Mod 360.0
            If d > 180 Then d -= 360
            If d <= -180 Then d += 360
            Return d
        End Function

        ''' <summary>
        ''' Dome position for the telescope at T_az/T_alt (degrees) on the given pier side, from the
        ''' three nearest points of that side within radius (degrees on the sky): each point's offset
        ''' dome - telescope is weighted by 1/distance², and the weighted offset is added to the
        ''' telescope position (azimuth 0..360). A point within accuracy (degrees) gives its own
        ''' offset. D_az = D_alt = -1 when no point is within radius.
        ''' </summary>
        Public Function calculate(ByVal pierFlip As Boolean, ByVal T_az As Double, ByVal T_alt As Double, ByVal accuracy As Double, ByVal radius As Double) As Point
            Dim Nearest = m_Points.Where(Function(p) p.PierFlip = pierFlip) _
                                  .Select(Function(p) New With {.P = p, .Dist = SkyDistance(T_az, T_alt, p.T_az, p.T_alt)}) _
                                  .Where(Function(x) x.Dist <= radius) _
                                  .OrderBy(Function(x) x.Dist).Take(3).ToList()
            T1 = If(Nearest.Count > 0, Nearest(0).P, Nothing)
            T2 = If(Nearest.Count > 1, Nearest(1).P, Nothing)
            T3 = If(Nearest.Count > 2, Nearest(2).P, Nothing)

            Dim Result As New Point With {.T_az = T_az, .T_alt = T_alt, .PierFlip = pierFlip, .D_az = -1, .D_alt = -1, .status = TPointStatus.NewPoint}
            If Nearest.Count = 0 Then Return Result

            Dim SumW, SumAz, SumAlt As Double
            For Each x In Nearest
                If x.Dist <= accuracy Then
                    ' A point at the telescope position (within accuracy) decides alone.
                    SumW = 1 : SumAz = AngleDiff(x.P.D_az, x.P.T_az) : SumAlt = x.P.D_alt - x.P.T_alt
                    Exit For
                End If
                Dim w As Double = 1 / (x.Dist * x.Dist)
                SumW += w
                SumAz += w * AngleDiff(x.P.D_az, x.P.T_az)
                SumAlt += w * (x.P.D_alt - x.P.T_alt)
            Next
            Dim az As Double = (T_az + SumAz / SumW) Mod 360.0
            If az < 0 Then az += 360
            Result.D_az = az
            Result.D_alt = T_alt + SumAlt / SumW
            Result.status = TPointStatus.CalibratedPoint
            Return Result
        End Function

    End Class

End Namespace
