' Stand-in for the ASCOM Platform's ASCOM.Utilities.Util (not available here); only the members
' this project calls: the wait behind every Pause_Soft, the Julian date and time zone, and the
' sexagesimal text conversions.

Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Windows.Forms

Namespace ASCOM.Utilities

    Public Class Util

        ''' <summary>
        ''' Julian date of 1899-12-30 00:00, the zero of DateTime.ToOADate.
        ''' </summary>
        Private Const OADateZeroJulian As Double = 2415018.5

        ''' <summary>
        ''' Waits about Milliseconds. On a WinForms thread the events keep running meanwhile, as the
        ''' Platform's pumps its messages; on any other thread it only sleeps.
        ''' The Platform's wait runs on Windows' system timer, which ticks every 15.6 ms by default:
        ''' a wait of 1 to 15 ms lasts a whole tick there, and so it does here (a card loop time of
        ''' 1 ms then reads the card about 64 times a second, not a thousand).
        ''' </summary>
        Public Sub WaitForMilliseconds(ByVal Milliseconds As Integer)
            Dim Watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
            If Milliseconds > 0 Then Milliseconds = Math.Max(Milliseconds, 16)
            Dim IsUiThread As Boolean = TypeOf SynchronizationContext.Current Is WindowsFormsSynchronizationContext
            Do
                Dim Remaining As Long = Milliseconds - Watch.ElapsedMilliseconds
                If Remaining <= 0 Then Exit Do
                If IsUiThread Then Application.DoEvents()
                Thread.Sleep(CInt(Math.Min(Remaining, 10)))
            Loop
        End Sub

        ''' <summary>
        ''' Julian date of the current UTC instant, e.g. 2451545.0 at 2000-01-01 12:00 UTC.
        ''' </summary>
        Public ReadOnly Property JulianDate() As Double
            Get
                Return DateTime.UtcNow.ToOADate() + OADateZeroJulian
            End Get
        End Property

        ''' <summary>
        ''' Julian date (UTC) of a local date and time.
        ''' </summary>
        Public Function DateLocalToJulian(ByVal LocalDate As Date) As Double
            Return DateTime.SpecifyKind(LocalDate, DateTimeKind.Local).ToUniversalTime().ToOADate() + OADateZeroJulian
        End Function

        ''' <summary>
        ''' UTC minus local time in hours, daylight saving included: -1 for CET in winter, +5 for EST.
        ''' </summary>
        Public ReadOnly Property TimeZoneOffset() As Double
            Get
                Return -TimeZone.CurrentTimeZone.GetUtcOffset(Now).TotalHours
            End Get
        End Property

        ''' <summary>
        ''' Sexagesimal degrees to degrees: "+52:30:36", "-52 30 36", "52° 30' 36""" or "52:30" all
        ''' read as numbers separated by anything else; a leading "-" makes the result negative.
        ''' Example: "-75:30:0" gives -75.5.
        ''' </summary>
        Public Function DMSToDegrees(ByVal DMS As String) As Double
            Return SexagesimalToDouble(DMS)
        End Function

        ''' <summary>
        ''' Sexagesimal hours to hours: "18 36 56.2" gives 18.6156.
        ''' </summary>
        Public Function HMSToHours(ByVal HMS As String) As Double
            Return SexagesimalToDouble(HMS)
        End Function

        ''' <summary>
        ''' Degrees to text as the Platform lays it out: 52.51 gives "52° 30' 36""" with the default
        ''' delimiters, -17.759 gives "-17° 45' 32""". Seconds are rounded to SecDecimalDigits and
        ''' carried into minutes and degrees when they reach 60.
        ''' </summary>
        Public Function DegreesToDMS(ByVal Degrees As Double, _
                                     Optional ByVal DegDelim As String = "° ", _
                                     Optional ByVal MinDelim As String = "' ", _
                                     Optional ByVal SecDelim As String = """", _
                                     Optional ByVal SecDecimalDigits As Integer = 0) As String
            Dim Sign As String = ""
            If Degrees < 0 Then Sign = "-"
            Dim Value As Double = Math.Abs(Degrees)
            Dim Deg As Double = Math.Floor(Value)
            Dim Min As Double = Math.Floor((Value - Deg) * 60.0)
            Dim Sec As Double = Math.Round(((Value - Deg) * 60.0 - Min) * 60.0, SecDecimalDigits)
            If Sec >= 60.0 Then
                Sec -= 60.0
                Min += 1
            End If
            If Min >= 60.0 Then
                Min -= 60.0
                Deg += 1
            End If
            Dim SecFormat As String = "00"
            If SecDecimalDigits > 0 Then SecFormat &= "." & New String("0"c, SecDecimalDigits)
            Return Sign & Deg.ToString("00", CultureInfo.InvariantCulture) & DegDelim _
                        & Min.ToString("00", CultureInfo.InvariantCulture) & MinDelim _
                        & Sec.ToString(SecFormat, CultureInfo.InvariantCulture) & SecDelim
        End Function

        ''' <summary>
        ''' Reads up to three numbers (whole part, minutes, seconds) out of the text; a comma counts
        ''' as a decimal point, so "51,6" from a Polish setting reads as 51.6.
        ''' </summary>
        Private Shared Function SexagesimalToDouble(ByVal Text As String) As Double
            Dim Trimmed As String = Text.Trim()
            Dim Negative As Boolean = Trimmed.StartsWith("-")
            Dim Parts As MatchCollection = Regex.Matches(Trimmed.Replace(","c, "."c), "[0-9]+(\.[0-9]*)?|\.[0-9]+")
            Dim Result As Double = 0
            Dim Scale As Double = 1
            For i As Integer = 0 To Math.Min(Parts.Count, 3) - 1
                Result += Double.Parse(Parts(i).Value, CultureInfo.InvariantCulture) / Scale
                Scale *= 60.0
            Next
            If Negative Then Result = -Result
            Return Result
        End Function

    End Class

End Namespace
