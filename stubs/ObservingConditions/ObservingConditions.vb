' Stands in for the ASCOM ObservingConditions hub/simulator driver (ASCOM.Simulator.ObservingConditions,
' Weather.vb "ASCOM Observing Condition Hub"), which needs the ASCOM Platform: the readings come
' from the text file <ApplicationData>/ASCOM/ObservingConditions.txt (~/.config/ASCOM/ under
' Mono), one "Name=Value" line per reading, e.g. "WindSpeed=3.5" (a point as decimal separator;
' names as the properties below, any letter case). The file is read on every property access, so
' a user or a test sets the weather it reports.
Imports System.IO

Namespace ASCOM.Simulator

    Public Class ObservingConditions

        Private Shared ReadOnly Property FileName As String
            Get
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "ASCOM", "ObservingConditions.txt")
            End Get
        End Property

        ''' <summary>
        ''' Only remembered; the readings do not depend on it.
        ''' </summary>
        Public Property Connected As Boolean

        ''' <summary>
        ''' Throws when the file is missing or has no line for the reading, as a driver throws for a
        ''' sensor it lacks.
        ''' </summary>
        Private Function Reading(ByVal Name As String) As Double
            For Each Line As String In File.ReadAllLines(FileName)
                Dim i As Integer = Line.IndexOf("=")
                If i > 0 AndAlso String.Equals(Line.Substring(0, i).Trim(), Name, StringComparison.OrdinalIgnoreCase) Then
                    Return Double.Parse(Line.Substring(i + 1).Trim(), System.Globalization.CultureInfo.InvariantCulture)
                End If
            Next
            Throw New InvalidOperationException(Name & " is not set in " & FileName)
        End Function

        ''' <summary>
        ''' Percent, 0-100.
        ''' </summary>
        Public ReadOnly Property CloudCover As Double
            Get
                Return Reading("CloudCover")
            End Get
        End Property

        ''' <summary>
        ''' °C.
        ''' </summary>
        Public ReadOnly Property DewPoint As Double
            Get
                Return Reading("DewPoint")
            End Get
        End Property

        ''' <summary>
        ''' Percent.
        ''' </summary>
        Public ReadOnly Property Humidity As Double
            Get
                Return Reading("Humidity")
            End Get
        End Property

        ''' <summary>
        ''' hPa.
        ''' </summary>
        Public ReadOnly Property Pressure As Double
            Get
                Return Reading("Pressure")
            End Get
        End Property

        ''' <summary>
        ''' mm/h.
        ''' </summary>
        Public ReadOnly Property RainRate As Double
            Get
                Return Reading("RainRate")
            End Get
        End Property

        ''' <summary>
        ''' Lux; 50 or less counts as night.
        ''' </summary>
        Public ReadOnly Property SkyBrightness As Double
            Get
                Return Reading("SkyBrightness")
            End Get
        End Property

        ''' <summary>
        ''' Magnitudes per square arc second.
        ''' </summary>
        Public ReadOnly Property SkyQuality As Double
            Get
                Return Reading("SkyQuality")
            End Get
        End Property

        ''' <summary>
        ''' °C.
        ''' </summary>
        Public ReadOnly Property Temperature As Double
            Get
                Return Reading("Temperature")
            End Get
        End Property

        ''' <summary>
        ''' Degrees.
        ''' </summary>
        Public ReadOnly Property WindDirection As Double
            Get
                Return Reading("WindDirection")
            End Get
        End Property

        ''' <summary>
        ''' m/s.
        ''' </summary>
        Public ReadOnly Property WindSpeed As Double
            Get
                Return Reading("WindSpeed")
            End Get
        End Property

    End Class

End Namespace
