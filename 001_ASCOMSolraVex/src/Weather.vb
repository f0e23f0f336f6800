' Collects weather, sky and sky-quality readings from the station, cloud sensor and meter types
' named in the settings, and turns them into display strings, numeric values and status enums. It
' gets them by parsing log or data files, by querying an ASCOM ObservingConditions object, or by
' downloading a file. GetWeatherStationStatus and GetCloudSensorStatus are the two polling entry
' points; each has its own in-progress flag and writes into the shared s_ fields, and both can
' overwrite the same rain, switch and wind fields. Wind speed and direction pass through 20-slot
' rolling averages. GetWeatherCondition combines cloud, rain, averaged wind and switch state with
' a counter that Increment_GoToBadWeatherCounter must advance before Bad is reported.
Imports System.IO
Imports System.Windows.Forms

Public Class Weather

    ''' <summary>
    ''' s_timer and s_refreshInterval are only stored and handed back through TimeCounter and
    ''' RefreshInterval; nothing in this class compares them with the clock, so no poll here is
    ''' scheduled from them.
    ''' </summary>
    Dim s_timer As DateTime = Now
    Dim s_refreshInterval As Integer = My.Settings.Def_WeatherScanInterval
    ''' <summary>
    ''' Upper index of both wind ring buffers: arrays declared with it hold indices 0 to 19, so
    ''' every average covers 20 readings and divides by MaxCounter + 1.
    ''' </summary>
    Dim MaxCounter As Byte = 19
    Dim s_useSQM = (My.Settings.Def_Weather_SQM_Status_FileName <> "")
    ''' <summary>
    ''' Text of the last sky-quality reading; Get_Sqm_Status stores "0" here on every failure path,
    ''' and SQM_Val converts this text to a number on each read.
    ''' </summary>
    Dim s_sqmVal As String = "Not Set"
    Dim s_CloudSensor_Date As String = "Not Set"
    Dim s_ClearCloudy As String = "Not Set"
    Dim s_rain As String = "Not Set"
    Dim s_DayNight As String = "Not Set"
    ''' <summary>
    ''' Raw cloud-sensor temperature; CloudSensor_Tempereture_Value subtracts the configured offset
    ''' from it on each read.
    ''' </summary>
    Dim s_CloudSensor_Tempereture_Value As Double = 0.0

#Region "Weather Public Status variables"

    ''' <summary>
    ''' Last computed sky status. Only the final mapping in GetCloudSensorStatus writes it, and that
    ''' mapping has no fallback case, so sky text it does not recognise leaves the previous status
    ''' in place.
    ''' </summary>
    Dim s_CloudSensorStatus As TCloudSensorStatus = TCloudSensorStatus.stUnknown

    ''' <summary>
    ''' Declared As Byte with stUnknown first, so stUnknown is 0 and equals the Nothing that
    ''' GetCloudSensorStatus returns when it exits early.
    ''' </summary>
    Enum TCloudSensorStatus As Byte
        stUnknown
        stClear
        stPartialCloudy
        stCloudy
    End Enum

#End Region

    'Form variables
    Dim s_UseWeatherProtect = My.Settings.Def_CloseShutter_Automatically_Bad_Weather_Enable
    ''' <summary>
    ''' Switch text written by both polling functions and by the card-independent ASCOM branch;
    ''' GetWeatherCondition treats exactly the text "Closed" as unsafe, and "Not Set" means no
    ''' source has reported a switch yet.
    ''' </summary>
    Dim s_Switch_Status As String = "Not Set"

    'Weahter in Home Form Variable
    Public s_WindSensorStatus As String = "Not Set"
    Dim s_OutDorHumidity As String = "Not Set"
    Dim s_InDorHumidity As String = "Not Set"
    Dim s_OutdorTemperature As String = "Not Set"
    Dim s_IndorTemperature As String = "Not Set"
    Dim s_WindSpeed As String = "Not Set"
    Dim s_WindSpeed_Value As Double = -1
    Dim s_WindDirection As String = "Not Set"
    Dim s_WindDirection_Value As Double = 0
    Dim s_PressureAbsolute As String
    Dim s_DevPoint As String = "Not Set"
    ''' <summary>
    ''' A counter of -1 marks an empty buffer: the first call to the averaging routine fills every
    ''' slot with the current reading, so the first average equals that reading instead of being
    ''' pulled toward the array's zeros.
    ''' </summary>
    Dim s_Average_Wind_Direction_Counter As Integer = -1
    Dim s_Average_Wind_Speed_Counter As Integer = -1
    ''' <summary>
    ''' Ring buffers for the rolling averages; the matching counter points at the slot written most
    ''' recently.
    ''' </summary>
    Dim s_WindDirection_Average_List(MaxCounter) As Double
    Dim s_WindSpeed_Average_List(MaxCounter) As Double
    Dim s_WindDirection_Average As Double
    ''' <summary>
    ''' Starts at -1, so WindSpeed reports -1 until the first reading. That is below any
    ''' non-negative wind threshold, so GetWeatherCondition does not report wind and
    ''' WindSensorStatus keeps its text-based result.
    ''' </summary>
    Dim s_WindSpeed_Average As Double = -1
    Dim s_Rain_mm_Value As Double = -1
    Dim s_Rain_mm As String = "Not Set"

    'Weather
    Dim s_WeatherStation_Temperature_In_Value As Double = 0
    Dim s_WeatherStation_Temperature_Out_Value As Double = 0
    Dim s_WeatherStation_Date As String = "not set"
    Dim s_Ambient_Temperature As String = "not set"
    Dim s_Rain_Value As String = "not set"
    Dim s_Wind_Value As String = "not set"

    'More Weahter
    Dim s_WeatherStatusReadInProgress = False
    ''' <summary>
    ''' Re-entry guards: each polling function returns at once while its own flag is set and clears
    ''' it only on its last step. Its On Error Resume Next lets execution reach that step even when
    ''' a parsing line fails.
    ''' </summary>
    Dim s_CloudSensorStatusReadingInProgress = False

    ''' <summary>
    ''' Counts bad evaluations for the GoToBad delay; only Increment_GoToBadWeatherCounter raises
    ''' it, and any GetWeatherCondition read whose raw result is not Bad puts it back to 0.
    ''' </summary>
    Dim m_GoToBadWeatherCounter = 0
    Dim m_WeatherCondition As TWeatherCondition
    ''' <summary>
    ''' Number of increments needed before GetWeatherCondition reports Bad instead of GoToBad; read
    ''' from the settings once when the object is created, then changeable through
    ''' GoToBadWeatherCounter_Max.
    ''' </summary>
    Dim m_GoToBadWeatherCounter_Max = My.Settings.Def_CloseShutter_Automatically_Bad_Weather_CMax

#Region "Get Log files value"

    ''' <summary>
    ''' Thin pass-through to the Windows profile API so ReadINI can read key values from INI-style
    ''' files.
    ''' </summary>
    Private Function GetPrivateProfileStringA _
     (ByVal lpApplicationName As String, ByVal lpKeyName As String, _
     ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, _
     ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Return Kernel32.PrivateProfile.GetPrivateProfileStringA(lpApplicationName, lpKeyName, lpDefault, lpReturnedString, nSize, lpFileName)
    End Function

    ''' <summary>
    ''' Returns the value of Key in [Section] of File as text. ReadINI is the only reader for the
    ''' Heavy Weather station types, which call it once per value.
    ''' </summary>
    Public Function ReadINI(ByVal Section As String, ByVal Key As String, ByVal File As String) As String
        Dim sTemp As New System.Text.StringBuilder(256)
        Dim Default_val As String = "None"
        Dim i As Integer
        ' "None" is passed as the default value, so under the Windows profile API a missing
        ' section or key comes back as "None", and the callers then append their unit text to it.
        ' The 256-character buffer caps the value length, and the returned character count in i is
        ' not used.
        i = GetPrivateProfileStringA(Section, Key, Default_val, sTemp, sTemp.Capacity, File)
        ReadINI = sTemp.ToString()
    End Function


#End Region

#Region "Average Wind"
    ''' <summary>
    ''' Keeps a 20-reading rolling mean of wind direction. Example: a first reading of 10 fills all
    ''' slots with 10 and gives 10; a next reading of 30 replaces one slot, so the total is 19*10 +
    ''' 30 = 220 and the mean is 220 / 20 = 11.
    ''' </summary>
    Private Sub Average_WindDirection()
        If s_Average_Wind_Direction_Counter = -1 Then
            'on init load last value
            For i = 0 To MaxCounter
                s_WindDirection_Average_List(i) = s_WindDirection_Value
            Next
        End If
        ' Advance first, then write: the counter always points at the newest slot, and after index
        ' 19 it wraps to 0, so the oldest reading is replaced.
        s_Average_Wind_Direction_Counter = s_Average_Wind_Direction_Counter + 1
        If s_Average_Wind_Direction_Counter > MaxCounter Then
            s_Average_Wind_Direction_Counter = 0
        End If
        s_WindDirection_Average_List(s_Average_Wind_Direction_Counter) = s_WindDirection_Value
        Dim total = 0.0
        For i = 0 To MaxCounter
            total = total + s_WindDirection_Average_List(i)
        Next
        ' The divisor is the full slot count rather than the number of readings seen, which is why
        ' the empty-buffer pre-fill above is needed.
        s_WindDirection_Average = total / (MaxCounter + 1)
    End Sub

    ''' <summary>
    ''' Same rolling mean as for direction, over s_WindSpeed_Value. Its result in
    ''' s_WindSpeed_Average is what WindSpeed returns and what the wind thresholds in
    ''' GetWeatherCondition and WindSensorStatus compare against.
    ''' </summary>
    Private Sub Average_WindSpeed()
        If s_Average_Wind_Speed_Counter = -1 Then
            'on init load last value
            For i = 0 To MaxCounter
                s_WindSpeed_Average_List(i) = s_WindSpeed_Value
            Next
        End If
        s_Average_Wind_Speed_Counter = s_Average_Wind_Speed_Counter + 1
        If s_Average_Wind_Speed_Counter > MaxCounter Then
            s_Average_Wind_Speed_Counter = 0
        End If
        s_WindSpeed_Average_List(s_Average_Wind_Speed_Counter) = s_WindSpeed_Value
        Dim total = 0.0
        For i = 0 To MaxCounter
            total = total + s_WindSpeed_Average_List(i)
        Next
        s_WindSpeed_Average = total / (MaxCounter + 1)
    End Sub


#End Region

#Region "Get Boltwod Cloud Sensor Log Last Line"

    ''' <summary>
    ''' Reads the tail of today's Boltwood log, named after today's date as yyyy-MM-dd.txt in the
    ''' configured directory, and returns it as ASCII text. Callers pick values out of this text at
    ''' fixed character positions, so those positions depend on the byte count read here and on the
    ''' log's line layout.
    ''' </summary>
    Function GetBoltwoodLogLastLine() As String
        Dim LogLine As String = ""
        ' Display
        Dim LogfileName As String
        Dim sDate As String = Format(Now, "yyyy-MM-dd")
        LogfileName = My.Settings.Def_Weather_Boltwood_CloudSensor_Log_Directory & "\" & sDate & ".txt"
        Dim FileLen As Long
        FileLen = My.Computer.FileSystem.GetFileInfo(LogfileName).Length
        ' FileShare.ReadWrite lets the file be opened while the sensor software still has it open
        ' for writing.
        Dim fs As FileStream = New FileStream(LogfileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim Taille As Integer = 195 'way to much carac but can be safe :-) (165 is the size)
        Dim byData(Taille) As Byte
        ' Starts 195 bytes before the end. A file shorter than that gives a negative position,
        ' which FileStream rejects with an exception; the polling callers then continue under
        ' their On Error Resume Next.
        fs.Position = FileLen - Taille
        fs.Read(byData, 0, Taille)
        fs.Dispose()
        ' The buffer has 196 slots and only 195 are filled, so the returned text ends with one
        ' zero character.
        LogLine = System.Text.Encoding.ASCII.GetString(byData)
        GetBoltwoodLogLastLine = LogLine
    End Function


    ''' <summary>
    ''' Returns the newest line of the configured AAG log, trimmed, or an empty string when that
    ''' line does not contain today's date. Reading every line means an empty file makes the index
    ''' -1, and the exception goes to the caller.
    ''' </summary>
    Public Function GetAAGCloudSensorLogLastLine() As String
        Dim LogLine As String = ""
        ' Display
        Dim LogfileName As String
        Dim Sdate As String = Format(Now, "yyyy-MM-dd")
        LogfileName = My.Settings.Def_Weather_Current_Sky_Condition_Log_Filename
        Dim LastLine As String = ""
        Dim A() As String = IO.File.ReadAllLines(LogfileName)
        Dim index As Integer
        index = (A.Length - 1)
        LastLine = A(index)
        'last line does not contains the current date then refres is to late
        If LastLine.IndexOf(Sdate, 1) > 0 Then
            LogLine = LastLine.Trim
        End If
        GetAAGCloudSensorLogLastLine = LogLine
    End Function

    ''' <summary>
    ''' Returns the header row; FindIndexOf looks up column names in it so the data fields can be
    ''' found by name instead of by fixed position.
    ''' </summary>
    Public Function GetAAGCloudSensorLogFirstLine() As String
        Dim LogLine As String = ""
        ' Display
        Dim LogfileName As String
        Dim Sdate As String = Format(Now, "yyyy-MM-dd")
        LogfileName = My.Settings.Def_Weather_Current_Sky_Condition_Log_Filename
        Dim A() As String = IO.File.ReadAllLines(LogfileName)
        Dim index As Integer
        index = 0
        LogLine = A(index)
        GetAAGCloudSensorLogFirstLine = LogLine
    End Function

#End Region

#Region "Read Next CSV Log Value also manage Log value with "" value inside"
    Private Function ReadNextAAGLogValue(ByRef log As String) As String
        Dim AAGList As String = ""
        Try

            If log <> "" Then
                Dim first As Integer = log.IndexOf("""")
                Dim last As Integer = log.IndexOf("""", 1)
                If first = 0 And last = 2 Then
                    AAGList = ""
                    log = log.Substring(last + 1, log.Length - last - 1)
                Else
                    AAGList = log.Substring(0, last)
                    'remove first item from data list but keep datalist content
                    log = log.Substring(last + 3, log.Length - last - 3)
                End If
            End If


        Catch ex As Exception

        End Try

        ReadNextAAGLogValue = AAGList
    End Function
    ''' <summary>
    ''' Splits off the first comma field and shortens s in place, so repeated calls walk along a
    ''' line. Example: "12,34,56" returns "12" and leaves "34,56".
    ''' </summary>
    Function ReadNextCommaValue(ByRef s As String) As String
        ' Get value up to the next comma, or the whole string if there is none
        Dim index As Integer
        Dim item As String

        index = s.IndexOf(",")
        ' Only a comma after position 0 counts; with no comma, or one in the first position, the
        ' whole string is returned and s is not shortened, so further calls keep returning the
        ' same text.
        If index > 0 Then
            item = s.Substring(0, index)
            s = s.Substring(index + 1, Len(s) - index - 1)
            ReadNextCommaValue = item
        Else
            ReadNextCommaValue = s
        End If
    End Function
    Function ReadNextSemiColonValue(ByRef s As String) As String
        ' Get value up to the next semicolon, or the whole string if there is none
        Dim index As Integer
        Dim item As String

        index = s.IndexOf(";")
        If index > 0 Then
            item = s.Substring(0, index)
            s = s.Substring(index + 1, Len(s) - index - 1)
            ReadNextSemiColonValue = item
        Else
            ReadNextSemiColonValue = s
        End If
    End Function
#End Region

#Region "Get EMA Log file name according "

    ''' <summary>
    ''' Swaps the configured file name for the current period's file in the same directory. Names
    ''' starting "EMA_" become EMA_ plus a two-digit month, an underscore and a four-digit year;
    ''' names starting "5sg_" become a daily name with day, month and year; any other name is
    ''' returned unchanged.
    ''' </summary>
    Private Function Get_EMA_Log_FileName(ByVal FileName As String) As String
        Dim Path As String = ""
        Try
            Dim directoryName As String
            Dim FName As String
            directoryName = My.Computer.FileSystem.GetParentPath(FileName)
            FName = My.Computer.FileSystem.GetName(FileName)
            ' A file name shorter than four characters makes Substring throw, and the empty Catch
            ' then leaves the function returning an empty path.
            FName = FName.Substring(0, 4)
            Select Case FName
                Case "EMA_"
                    FileName = directoryName & "\" & "EMA_" & Format(Now.Month, "00") & "_" & Format(Now.Year, "0000") & ".txt"
                Case "5sg_"
                    FileName = directoryName & "\" & "5sg_" & Format(Now.Day, "00") & "_" & Format(Now.Month, "00") & "_" & Format(Now.Year, "0000") & ".txt"
                Case Else
            End Select
            Path = FileName
        Catch ex As Exception

        End Try
        Return Path
    End Function

#End Region

    ''' <summary>
    ''' Returns the text after the key's "=" up to the next carriage return. The key search takes
    ''' the first occurrence anywhere in s, so a key that also appears earlier, for example inside a
    ''' longer key, matches that earlier place.
    ''' </summary>
    Private Function ReadKeyValue(ByVal s As String, ByVal Key As String)
        ' Get value after the key's "=" up to the next CR
        Dim index As Integer
        index = s.IndexOf(Key)
        ' The +2 skips the "=" and the one character after it. Example: "Humidity= 55" followed by
        ' CR gives "55". A missing key makes IndexOf return -1, and searching for "=" from -1
        ' throws.
        Dim indexStart As Integer = s.IndexOf("=", index) + 2
        Dim indexEnd As Integer = s.IndexOf(ControlChars.Cr, indexStart)

        ReadKeyValue = s.Substring(indexStart, indexEnd - indexStart)
    End Function

#Region "Calculate Dew Point based on Temperature and Humidity"

    ''' <summary>
    ''' Computes a dew point in °C from temperature and relative humidity in percent. It returns the
    ''' number and also, as a side effect, writes the rounded text to s_DevPoint.
    ''' </summary>
    Public Function Dew_Point(ByVal Temperature, ByVal Humidity) As Double
        Dim T As Double = CDbl(Temperature)
        Dim U As Double = CDbl(Humidity)

        Dim A As Double = 0.061121
        Dim M As Double = 17.67
        Dim TN As Double = 243.5
        Dim L As Double = 440.8
        Dim GT As Double = 19.48

        ' The same logarithm term appears in both numerator and denominator. Worked: T = 20 and U
        ' = 50 give M*T/(T+TN) = 1.3412, exp of that = 3.823, times A and U = 11.68, ln = 2.458;
        ' then (243.5*2.458 - 440.8) / (19.48 - 2.458) = 157.8 / 17.02 ≈ 9.27.
        Dim TR As Double = (TN * Math.Log(A * Math.Exp(M * T / (T + TN)) * U) - L) / (GT - Math.Log(A * Math.Exp(M * T / (T + TN)) * U))

        Dew_Point = TR

        ' Rounds to two decimals by scaling: 9.2718 * 100 = 927.18, rounded to 927, then /100
        ' gives "9.27 °C".
        s_DevPoint = (Math.Round(TR * 100) / 100).ToString & " °C"
    End Function

#End Region
    ''' <summary>
    ''' Returns the zero-based position of Value_Name among the header fields.
    ''' AAG_Cloud_Watcher_Log_Translate uses it as an index into its own split of the data line, so
    ''' both splits must yield the same field order.
    ''' </summary>
    Private Function FindIndexOf(ByVal logLine As String, ByVal Value_Name As String, ByVal separator As Char) As Integer
        'find Log Ari value according Value_Name
        Dim index As Integer

        Try
            Dim sep(1) As Char
            sep(0) = separator
            sep(1) = """"c
            Dim Content() As String
            ' Splitting on both the separator and the double quote, with empty entries dropped,
            ' strips quoting. Example: "Date","Time","Cloud Condition" gives Date, Time and Cloud
            ' Condition, so "Time" is at index 1. Spaces inside names survive, because they are
            ' not split characters.
            Content = logLine.Split(sep, StringSplitOptions.RemoveEmptyEntries)
            index = -1

            For index = 0 To Content.Length - 1
                If Content(index) = Value_Name Then
                    FindIndexOf = index
                    ' Leaves the loop as soon as an exact, case-sensitive match is found. With no
                    ' match the function's value stays at the Integer default of 0.
                    Exit Try
                End If
            Next
        Catch ex As Exception
            MyMessageWindow("Can't finde value: " + Value_Name, "3", "AAG Log Read Error")
        End Try
    End Function


    ''' <summary>
    ''' Clears the dome's reference to this weather object; no file or hub handle is held between
    ''' calls, so there is nothing else to release.
    ''' </summary>
    Public Sub Dispose()
        MyDome.m_Weather = Nothing
    End Sub

    ''' <summary>
    ''' Reads the current sky-quality value for the configured meter type, stores it in s_sqmVal and
    ''' returns it as text. Each type has its own file layout or source, and every failure path
    ''' stores and returns "0".
    ''' </summary>
    Function Get_Sqm_Status() As String
        Dim a As String = 0

        If My.Settings.Def_Weather_SQM_Type = "SQM" Then
            ' Resets to "0" before reading, so a missing daily log below leaves "0" rather than
            ' the previous reading.
            s_sqmVal = 0
            a = s_sqmVal
            If My.Settings.Def_Weather_SQM_Status_FileName = "" Then
                s_sqmVal = 0
                a = s_sqmVal
                Return a
            End If
            Dim sqmFile = My.Settings.Def_Weather_SQM_Status_FileName
            Dim p As String = My.Computer.FileSystem.GetParentPath(sqmFile)

            ' The SQM reader writes one log per day named yyyyMMdd.log, found in the directory of
            ' the configured file rather than at that file itself.
            Dim q As String = p & "\" & Format(Now.Year, "0000") & Format(Now.Month, "00") & Format(Now.Day, "00") & ".log"

            If My.Computer.FileSystem.FileExists(q) Then
                Try
                    Dim LogLine As String = ""
                    Dim LogLines() As String = IO.File.ReadAllLines(q)
                    Dim index As Integer
                    index = LogLines.Length - 1
                    LogLine = LogLines(index)

                    Dim sep(3) As Char
                    sep(0) = " "c
                    sep(1) = ";"c
                    sep(2) = vbTab
                    sep(3) = ","c
                    Dim Content() As String
                    ' On the newest line, fields are split on space, semicolon, tab or comma; the
                    ' value is the second field with its final character removed.
                    Content = LogLine.Split(sep, StringSplitOptions.RemoveEmptyEntries)
                    s_sqmVal = Content(1)
                    s_sqmVal = s_sqmVal.Remove(s_sqmVal.Length - 1)
                    a = s_sqmVal
                Catch
                    s_sqmVal = 0
                    a = s_sqmVal
                    Return a
                End Try
            End If
        End If
        If My.Settings.Def_Weather_SQM_Type = "EMA" Then
            Try
                ' EMA and "SQM Reader 2" both resolve the current period's file name through
                ' Get_EMA_Log_FileName and differ only in separators and field index.
                Dim BoltwoodFile = Get_EMA_Log_FileName(My.Settings.Def_Weather_SQM_Status_FileName)
                Dim LogLine As String = ""
                Dim LogLines() As String = IO.File.ReadAllLines(BoltwoodFile)
                Dim index As Integer
                index = LogLines.Length - 1
                LogLine = LogLines(index)

                Dim sep(2) As Char
                sep(0) = " "c
                sep(1) = ";"c
                sep(2) = vbTab
                Dim Content() As String
                Content = LogLine.Split(sep, StringSplitOptions.RemoveEmptyEntries)
                ' EMA lines are split on space, semicolon or tab, and the tenth field holds the
                ' value.
                s_sqmVal = Content(9)
                a = s_sqmVal
            Catch
                s_sqmVal = 0
                a = s_sqmVal
                Return a
            End Try
        End If
        If My.Settings.Def_Weather_SQM_Type = "SQM Reader 2" Then
            Try
                Dim BoltwoodFile = Get_EMA_Log_FileName(My.Settings.Def_Weather_SQM_Status_FileName)
                Dim LogLine As String = ""
                Dim LogLines() As String = IO.File.ReadAllLines(BoltwoodFile)
                Dim index As Integer
                index = LogLines.Length - 1
                LogLine = LogLines(index)

                Dim sep(3) As Char
                sep(0) = " "c
                sep(1) = ","c
                sep(2) = ";"c
                sep(3) = vbTab
                Dim Content() As String
                Content = LogLine.Split(sep, StringSplitOptions.RemoveEmptyEntries)
                ' With comma also a separator, the value here is the third field.
                s_sqmVal = Content(2)
                a = s_sqmVal
            Catch
                s_sqmVal = 0
                a = s_sqmVal
                Return a
            End Try
        End If

        If My.Settings.Def_Weather_SQM_Type = "ASCOM Observing Condition Hub" Then
            Try
                ' A new hub object is created and connected on every call; nothing keeps the
                ' connection between polls.
                Dim ocHubSQM As New ASCOM.Simulator.ObservingConditions
                ocHubSQM.Connected = True
                s_sqmVal = ocHubSQM.SkyQuality
                a = s_sqmVal
            Catch
                s_sqmVal = 0
                a = s_sqmVal
                ' Replacing the type setting means no branch matches on later calls, which then
                ' return "0" without touching the hub, as long as the setting holds this text.
                My.Settings.Def_Weather_SQM_Type = "ERROR - ASCOM Observing Condition Hub"
            End Try
        End If

        Return a
    End Function

    ''' <summary>
    ''' Polls the configured weather station and updates the s_ display strings and numeric fields.
    ''' It returns 1 after a full pass and 0 when it exits early because another read is running or
    ''' the station type is "None". Each station type has its own branch, and shared steps at the
    ''' end rebuild the wind text, update the averages and normalise the switch text.
    ''' </summary>
    Function GetWeatherStationStatus() As Integer
        If s_WeatherStatusReadInProgress Then
            Exit Function
        End If
        ' Exits before the in-progress flag is set, so a "None" station never blocks later calls.
        If My.Settings.Def_Weather_StationType = "None" Then Exit Function
        s_WeatherStatusReadInProgress = True

        ' From here on, a failing statement is skipped and execution goes on with the next one.
        ' Fields a failed branch did not reach keep their previous values, and the flag reset at
        ' the end still runs.
        On Error Resume Next

        GetWeatherStationStatus = 0

        ' Heavy Weather writes an INI-style file with one section per measurement; every value is
        ' read as text for display, and the numeric ones are read again and converted for
        ' averaging and thresholds.
        If My.Settings.Def_Weather_StationType = "Heavy Weather" Then
            Dim HeavyWeatherFile As String = My.Settings.Def_Weather_CurrentData_FileName
            s_WeatherStation_Date = ReadINI("time", "last_actualisation_date_string", HeavyWeatherFile)
            s_OutDorHumidity = ReadINI("outdoor_humidity", "percent", HeavyWeatherFile) & " %"
            s_InDorHumidity = ReadINI("indoor_humidity", "percent", HeavyWeatherFile) & " %"
            s_DevPoint = ReadINI("dewpoint", "deg_C", HeavyWeatherFile) & " °C"
            s_OutdorTemperature = ReadINI("outdoor_temperature", "deg_C", HeavyWeatherFile) & " °C"
            s_IndorTemperature = ReadINI("indoor_temperature", "deg_C", HeavyWeatherFile) & " °C"
            s_WindSpeed = ReadINI("wind_speed", "kmh", HeavyWeatherFile) & " km/h"
            s_WindDirection = ReadINI("wind_direction", "deg", HeavyWeatherFile) & " °"
            s_PressureAbsolute = ReadINI("pressure_absolute", "hpa", HeavyWeatherFile) & " hpa"
            s_Rain_mm = ReadINI("rain_1h", "mm", HeavyWeatherFile) & " mm"
            s_WindDirection_Value = My_CDbl(ReadINI("wind_direction", "deg", HeavyWeatherFile))
            s_WindSpeed_Value = My_CDbl(ReadINI("wind_speed", "kmh", HeavyWeatherFile))
            s_Rain_mm_Value = My_CDbl(ReadINI("rain_1h", "mm", HeavyWeatherFile))
            s_WeatherStation_Temperature_Out_Value = My_CDbl(ReadINI("outdoor_temperature", "deg_C", HeavyWeatherFile))
            s_WeatherStation_Temperature_In_Value = My_CDbl(ReadINI("indoor_temperature", "deg_C", HeavyWeatherFile))
            Average_WindDirection()
            Average_WindSpeed()
        End If

        ' Same layout as Heavy Weather, except the timestamp is the poll time instead of a value
        ' from the file, and pressure comes from the relative-pressure section.
        If My.Settings.Def_Weather_StationType = "HeavyWeather PRO WS 2800" Then
            Dim HeavyWeatherFile As String = My.Settings.Def_Weather_CurrentData_FileName
            s_WeatherStation_Date = Format(Now, "yyyy/MM/dd hh:mm:ss")
            s_OutDorHumidity = ReadINI("outdoor_humidity", "percent", HeavyWeatherFile) & " %"
            s_InDorHumidity = ReadINI("indoor_humidity", "percent", HeavyWeatherFile) & " %"
            s_DevPoint = ReadINI("dewpoint", "deg_C", HeavyWeatherFile) & " °C"
            s_OutdorTemperature = ReadINI("outdoor_temperature", "deg_C", HeavyWeatherFile) & " °C"
            s_IndorTemperature = ReadINI("indoor_temperature", "deg_C", HeavyWeatherFile) & " °C"
            s_WindSpeed = ReadINI("wind_speed", "kmh", HeavyWeatherFile) & " km/h"
            s_WindDirection = ReadINI("wind_direction", "deg", HeavyWeatherFile) & " °"
            s_PressureAbsolute = ReadINI("pressure_relative", "hpa", HeavyWeatherFile) & " hpa"
            s_Rain_mm = ReadINI("rain_1h", "mm", HeavyWeatherFile) & " mm"
            s_WindDirection_Value = My_CDbl(ReadINI("wind_direction", "deg", HeavyWeatherFile))
            s_WindSpeed_Value = My_CDbl(ReadINI("wind_speed", "kmh", HeavyWeatherFile))
            s_Rain_mm_Value = My_CDbl(ReadINI("rain_1h", "mm", HeavyWeatherFile))
            s_WeatherStation_Temperature_Out_Value = My_CDbl(ReadINI("outdoor_temperature", "deg_C", HeavyWeatherFile))
            s_WeatherStation_Temperature_In_Value = My_CDbl(ReadINI("indoor_temperature", "deg_C", HeavyWeatherFile))
            Average_WindDirection()
            Average_WindSpeed()
        End If

        ' The Boltwood tail is read at fixed character positions: temperature at 47, wind at 53,
        ' humidity at 63, dew point at 67 and rain at 35, counted from the start of the returned
        ' tail.
        If My.Settings.Def_Weather_StationType = "Boltwood Cloud Sensor" Then
            Dim BoltwoodData As String = GetBoltwoodLogLastLine()
            Dim zone As String = BoltwoodData.Substring(23, 5)
            ' Only tails carrying this exact five-character marker at position 23 are parsed;
            ' otherwise the branch leaves every field unchanged.
            If zone = "M  ~D" Then
                s_WeatherStation_Date = Format(Now, "yyyy/MM/dd hh:mm:ss")
                s_OutDorHumidity = BoltwoodData.Substring(63, 5).Trim & " %"
                s_DevPoint = BoltwoodData.Substring(67, 6).Trim & " °C"
                s_OutdorTemperature = BoltwoodData.Substring(47, 6).Trim & " °C"
                ' Removing the last three characters strips the " °C" suffix added above. Example:
                ' "12.3 °C" becomes "12.3". The indoor value is also taken from the outdoor
                ' reading, because this source supplies only one temperature.
                s_WeatherStation_Temperature_Out_Value = My_CDbl(s_OutdorTemperature.Substring(0, s_OutdorTemperature.Length - 3))
                s_WeatherStation_Temperature_In_Value = My_CDbl(s_OutdorTemperature.Substring(0, s_OutdorTemperature.Length - 3))
                s_WindSpeed = BoltwoodData.Substring(53, 6).Trim
                s_WindSpeed_Value = My_CDbl(s_WindSpeed)
                ' Negative speeds are sensor codes, so the text shows the condition instead of a
                ' speed; the numeric value stays negative.
                Select Case s_WindSpeed
                    Case "-1.0"
                        s_WindSpeed = "still heating up"
                    Case "-2.0"
                        s_WindSpeed = "wet sensor"
                    Case "-3.0"
                        s_WindSpeed = "not used value"
                    Case "-4.0"
                        s_WindSpeed = "probe is not heating"
                    Case "-5.0"
                        s_WindSpeed = "A/D from the wind probe is low"
                    Case "-6.0"
                        s_WindSpeed = "A/D from the wind probe is high"
                    Case Else
                        s_WindSpeed = s_WindSpeed & " km/h"
                End Select
                Average_WindSpeed()

                'rain
                s_rain = BoltwoodData.Substring(35, 1)
                ' Rain is one digit from 0 to 3; any other character stays as the raw text, which
                ' RainSensorStatus reports as Unknown.
                Select Case s_rain
                    Case "0"
                        s_rain = "Unknown"
                    Case "1"
                        s_rain = "No Rain"
                    Case "2"
                        s_rain = "Wet"
                    Case "3"
                        s_rain = "Raining"
                End Select
            End If
        End If

        ' Values come from AAG_Cloud_Watcher_Log_Translate, which parses only when the
        ' cloud-sensor type is also "AAG CloudWatcher"; otherwise the fields below are built from
        ' whatever earlier polls left.
        If My.Settings.Def_Weather_StationType = "AAG CloudWatcher" Then
            AAG_Cloud_Watcher_Log_Translate()
            s_WeatherStation_Date = s_CloudSensor_Date
            s_OutdorTemperature = s_Ambient_Temperature & " °C"
            s_Rain_mm_Value = My_CDbl(s_Rain_Value)
            s_Rain_mm = s_Rain_Value & " mm/h"
            s_WindSpeed_Value = My_CDbl(s_Wind_Value)
            s_WindSpeed = s_WindSpeed_Value & " km/h"
        End If

        ' Davis writes one comma-separated record after a fixed 198-character preamble, and the
        ' values are taken in order with ReadNextCommaValue, so the order of the calls below is
        ' the field order and must not change.
        If My.Settings.Def_Weather_StationType = "Davis Vantage Pro" Then
            Dim DavisFile As String = My.Settings.Def_Weather_CurrentData_FileName
            Dim FileLen As Long = My.Computer.FileSystem.GetFileInfo(DavisFile).Length
            Dim fs As FileStream = New FileStream(DavisFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            ' The buffer is one byte larger than the file, so the read fits and the final byte
            ' stays zero.
            Dim byData(CInt(FileLen)) As Byte
            fs.Read(byData, 0, CInt(FileLen + 1))
            fs.Dispose()
            Dim DavisData As String = System.Text.Encoding.ASCII.GetString(byData) & " "
            DavisData = DavisData.Substring(198)
            ' The first six fields form the timestamp, joined with "/", a space and ":" in the
            ' order they appear in the record.
            s_WeatherStation_Date = ReadNextCommaValue(DavisData) & "/" & ReadNextCommaValue(DavisData) & "/" & ReadNextCommaValue(DavisData) & " " & ReadNextCommaValue(DavisData) & ":" & ReadNextCommaValue(DavisData) & ":" & ReadNextCommaValue(DavisData)
            s_WindSpeed_Value = My_CDbl(ReadNextCommaValue(DavisData))
            ' The field after wind speed is read only to advance past it; its value is dropped.
            My_CDbl(ReadNextCommaValue(DavisData))
            s_WindDirection_Value = My_CDbl(ReadNextCommaValue(DavisData))
            s_InDorHumidity = ReadNextCommaValue(DavisData) & " %"
            s_OutDorHumidity = ReadNextCommaValue(DavisData) & " %"
            s_IndorTemperature = ReadNextCommaValue(DavisData) & " °C"
            s_OutdorTemperature = ReadNextCommaValue(DavisData) & " °C"
            s_DevPoint = ReadNextCommaValue(DavisData) & " °C"
            'skip unused temperature values
            ReadNextCommaValue(DavisData)
            ReadNextCommaValue(DavisData)
            s_PressureAbsolute = ReadNextCommaValue(DavisData) & " hpa"
            'skip unused rain values
            ReadNextCommaValue(DavisData)
            ReadNextCommaValue(DavisData)
            ReadNextCommaValue(DavisData)
            ReadNextCommaValue(DavisData)
            ReadNextCommaValue(DavisData)
            ReadNextCommaValue(DavisData)
            ReadNextCommaValue(DavisData)
            s_WeatherStation_Temperature_Out_Value = My_CDbl(s_OutdorTemperature.Substring(0, s_OutdorTemperature.Length - 3))
            s_WeatherStation_Temperature_In_Value = My_CDbl(s_IndorTemperature.Substring(0, s_IndorTemperature.Length - 3))
        End If

        ' For Sirene the configured file name is used as a URL; the download is saved as
        ' weather_data.dat in the application directory and then parsed from there.
        If My.Settings.Def_Weather_StationType = "Sirene" Then
            On Error Resume Next
            Dim SireneUrl As String = My.Settings.Def_Weather_CurrentData_FileName
            Dim SireneFile As String = My.Application.Info.DirectoryPath & "\weather_data.dat"
            Dim Client As New System.Net.WebClient
            Client.DownloadFile(SireneUrl, SireneFile)
            Dim FileLen As Long = My.Computer.FileSystem.GetFileInfo(SireneFile).Length
            Dim sr As New StreamReader(SireneFile)
            Dim LastLine As String = ""
            ' Reads to the end so that LastLine holds the newest record; an empty download leaves
            ' it empty and the index reads below fail.
            While sr.Peek <> -1
                LastLine = sr.ReadLine
            End While
            sr.Close()
            Dim sep(2) As Char
            sep(0) = " "c
            sep(1) = ";"c
            sep(2) = vbTab
            Dim Content() As String
            Content = LastLine.Split(sep, StringSplitOptions.RemoveEmptyEntries)
            s_WeatherStation_Date = Content(0) & " " & Content(1)
            s_IndorTemperature = Content(2) & " °C"
            s_OutdorTemperature = Content(2) & " °C"
            s_OutDorHumidity = Content(3) & " %"
            s_PressureAbsolute = Content(4) & " hpa"
            s_WindSpeed_Value = My_CDbl(Content(5))
            s_WindSpeed = Content(5) & " km/h"
            s_WindDirection_Value = My_CDbl(Content(6))
            s_Rain_mm = Content(7) & " mm"
            ' Sirene reports one humidity and one temperature, so the indoor values copy the
            ' outdoor ones.
            s_InDorHumidity = s_OutDorHumidity
            s_DevPoint = Dew_Point(My_CDbl(Content(2)), My_CDbl(Content(3))) + " °C"
            s_WeatherStation_Temperature_Out_Value = My_CDbl(s_OutdorTemperature.Substring(0, s_OutdorTemperature.Length - 3))
            s_WeatherStation_Temperature_In_Value = My_CDbl(s_IndorTemperature.Substring(0, s_IndorTemperature.Length - 3))
        End If

        ' The whole Virtual Weather Station file is split into one list on space, semicolon, tab
        ' or comma; values are taken by position in that list, with the timestamp at positions 1
        ' to 6.
        If My.Settings.Def_Weather_StationType = "Virtual Weather Station" Then
            Dim VwsFile As String = My.Settings.Def_Weather_CurrentData_FileName
            Dim FileLen As Long = My.Computer.FileSystem.GetFileInfo(VwsFile).Length
            Dim fs As FileStream = New FileStream(VwsFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim byData(CInt(FileLen)) As Byte
            fs.Read(byData, 0, CInt(FileLen + 1))
            fs.Dispose()
            Dim VwsData As String = System.Text.Encoding.ASCII.GetString(byData)
            Dim sep(3) As Char
            sep(0) = " "c
            sep(1) = ";"c
            sep(2) = vbTab
            sep(3) = ","c
            Dim Content() As String
            Content = VwsData.Split(sep, StringSplitOptions.RemoveEmptyEntries)
            s_WeatherStation_Date = Content(1) & "/" & Content(2) & "/" & Content(3) & " " & Content(4) & ":" & Content(5) & ":" & Content(6)
            s_WindSpeed_Value = My_CDbl(Content(7))
            s_WindDirection_Value = My_CDbl(Content(9))
            s_WindSpeed = s_WindSpeed_Value + " km/h"
            s_InDorHumidity = Content(10) & " %"
            s_OutDorHumidity = Content(11) & " %"
            s_IndorTemperature = Content(12) & " °C"
            s_OutdorTemperature = Content(13) & " °C"
            s_PressureAbsolute = Content(14) & " hpa"
            s_DevPoint = Content(31) & " °C"
            s_Rain_mm = Content(17) & " mm/h"
            s_WeatherStation_Temperature_Out_Value = My_CDbl(s_OutdorTemperature.Substring(0, s_OutdorTemperature.Length - 3))
            s_WeatherStation_Temperature_In_Value = My_CDbl(s_IndorTemperature.Substring(0, s_IndorTemperature.Length - 3))
            s_Switch_Status = Content(18)
            ' Field 17 holds the rain rate; any value that rounds to a nonzero integer counts as
            ' raining.
            If CInt(My_CDbl(Content(17))) = 0 Then
                s_rain = "No Rain"
            Else
                s_rain = "Raining"
            End If
        End If

        ' Sentinel writes key=value lines; each value is found by key through ReadKeyValue, whose
        ' first-match search means the key texts here must be unique enough not to match earlier
        ' keys.
        If My.Settings.Def_Weather_StationType = "Sentinel Weather Station" Then
            On Error Resume Next
            Dim SentinelFile As String = My.Settings.Def_Weather_CurrentData_FileName
            Dim FileLen As Long = My.Computer.FileSystem.GetFileInfo(SentinelFile).Length
            Dim fs As FileStream = New FileStream(SentinelFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim byData(CInt(FileLen)) As Byte
            fs.Read(byData, 0, CInt(FileLen + 1))
            fs.Dispose()
            Dim SentinelData As String = System.Text.Encoding.ASCII.GetString(byData)
            s_WeatherStation_Date = ReadKeyValue(SentinelData, "DateYear") + "/" + ReadKeyValue(SentinelData, "DateMonth") + "/" + ReadKeyValue(SentinelData, "DateDay") + " " + ReadKeyValue(SentinelData, "DateHour") + ":" + ReadKeyValue(SentinelData, "DateMin") + ":" + ReadKeyValue(SentinelData, "DateSec")
            s_WindDirection_Value = My_CDbl(ReadKeyValue(SentinelData, "WinDirection"))
            s_WindSpeed_Value = My_CDbl(ReadKeyValue(SentinelData, "WindSpeedGust"))
            s_WindSpeed = s_WindSpeed_Value + " km/h"
            s_InDorHumidity = ReadKeyValue(SentinelData, "Humidity") + " %"
            ' Sentinel provides one humidity and one temperature, so indoor and outdoor share
            ' them, while pressure and rain rate are shown as unknown.
            s_OutDorHumidity = s_InDorHumidity
            s_IndorTemperature = ReadKeyValue(SentinelData, "TempExt") + " °C"
            s_OutdorTemperature = s_IndorTemperature
            s_PressureAbsolute = "Unknown hpa"
            s_DevPoint = ReadKeyValue(SentinelData, "DewPoint") + " °C"
            s_Rain_mm = "Unknown mm/h"
            s_rain = ReadKeyValue(SentinelData, "RainFall")
            s_WeatherStation_Temperature_Out_Value = My_CDbl(s_OutdorTemperature.Substring(0, s_OutdorTemperature.Length - 3))
            s_WeatherStation_Temperature_In_Value = My_CDbl(s_IndorTemperature.Substring(0, s_IndorTemperature.Length - 3))
            ' RainFall is "Yes" or "No"; anything else, including a failed lookup that left the
            ' previous text, maps to Unknown.
            Select Case s_rain
                Case "No"
                    s_rain = "No Rain"
                Case "Yes"
                    s_rain = "Raining"
                Case Else
                    s_rain = "Unknown"
            End Select
        End If

        ' Cumulus data is split as one list on space, semicolon, tab or comma; indoor values sit
        ' at positions 22 and 23, far from the outdoor ones at 2 and 3.
        If My.Settings.Def_Weather_StationType = "Cumulus" Then
            Dim CumulusFile As String = My.Settings.Def_Weather_CurrentData_FileName
            Dim FileLen As Long = My.Computer.FileSystem.GetFileInfo(CumulusFile).Length
            Dim fs As FileStream = New FileStream(CumulusFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim byData(CInt(FileLen)) As Byte
            fs.Read(byData, 0, CInt(FileLen + 1))
            fs.Dispose()
            Dim CumulusData As String = System.Text.Encoding.ASCII.GetString(byData)
            Dim sep(3) As Char
            sep(0) = " "c
            sep(1) = ";"c
            sep(2) = vbTab
            sep(3) = ","c
            Dim Content() As String
            Content = CumulusData.Split(sep, StringSplitOptions.RemoveEmptyEntries)
            s_WeatherStation_Date = Content(0) & " " & Content(1)
            s_WindSpeed_Value = My_CDbl(Content(5))
            s_WindDirection_Value = My_CDbl(Content(7))
            s_WindSpeed = s_WindSpeed_Value + " km/h"
            s_InDorHumidity = Content(23) & " %"
            s_OutDorHumidity = Content(3) & " %"
            s_IndorTemperature = Content(22) & " °C"
            s_OutdorTemperature = Content(2) & " °C"
            s_PressureAbsolute = Content(10) & " hpa"
            s_DevPoint = Content(4) & " °C"
            s_Rain_mm = Content(8) & " mm/h"
            s_WeatherStation_Temperature_Out_Value = My_CDbl(s_OutdorTemperature.Substring(0, s_OutdorTemperature.Length - 3))
            s_WeatherStation_Temperature_In_Value = My_CDbl(s_IndorTemperature.Substring(0, s_IndorTemperature.Length - 3))
            If CInt(My_CDbl(Content(17))) = 0 Then
                s_rain = "No Rain"
            Else
                s_rain = "Raining"
            End If
        End If

        ' Weather Display keeps outdoor values in the configured log and indoor values in a second
        ' log in the same directory; only the last line of each is used.
        If My.Settings.Def_Weather_StationType = "Weather Display" Then
            Dim WeatherDisplayFile As String = My.Settings.Def_Weather_CurrentData_FileName
            Dim LogLine As String = ""
            Dim A() As String = IO.File.ReadAllLines(WeatherDisplayFile)
            Dim index As Integer
            index = A.Length - 1
            LogLine = A(index)
            Dim sep(3) As Char
            sep(0) = " "c
            sep(1) = ";"c
            sep(2) = vbTab
            sep(3) = ","c
            Dim Content() As String
            Content = LogLine.Split(sep, StringSplitOptions.RemoveEmptyEntries)
            ' The date parts are stored in reverse order in the line, so positions 2, 1 and 0 are
            ' joined to build the timestamp.
            s_WeatherStation_Date = Content(2) & "/" & Content(1) & "/" & Content(0) & " " & Content(3) & ":" & Content(4)
            ' The speed is scaled by 1.609344 and rounded to two places. Example: 10 becomes
            ' 16.09.
            s_WindSpeed_Value = Math.Round(My_CDbl(Content(9)) * 1.609344, 2)
            s_WindDirection_Value = My_CDbl(Content(11))
            s_WindSpeed = s_WindSpeed_Value + " km/h"
            s_OutDorHumidity = Content(6) & " %"
            s_OutdorTemperature = Content(5) & " °C"
            s_PressureAbsolute = Content(8) & " hpa"
            s_DevPoint = Content(7) & " °C"
            s_Rain_mm = Content(12) & " mm/h"
            'indoor values are in a second log file
            Dim WeatherDisplayDirectory As String = My.Computer.FileSystem.GetParentPath(WeatherDisplayFile)
            ' Content is replaced with the indoor line here, so the rain flag below comes from
            ' position 17 of the indoor log, not the outdoor one.
            WeatherDisplayFile = WeatherDisplayDirectory & "\indoorlogcsv.csv"
            A = IO.File.ReadAllLines(WeatherDisplayFile)
            index = A.Length - 1
            LogLine = A(index)
            Content = LogLine.Split(sep, StringSplitOptions.RemoveEmptyEntries)
            s_InDorHumidity = Content(6) & " %"
            s_IndorTemperature = Content(5) & " °C"
            s_WeatherStation_Temperature_Out_Value = My_CDbl(s_OutdorTemperature.Substring(0, s_OutdorTemperature.Length - 3))
            s_WeatherStation_Temperature_In_Value = My_CDbl(s_IndorTemperature.Substring(0, s_IndorTemperature.Length - 3))
            If CInt(My_CDbl(Content(17))) = 0 Then
                s_rain = "No Rain"
            Else
                s_rain = "Raining"
            End If
        End If

        ' The EMA station file is the current period's file from Get_EMA_Log_FileName; fields are
        ' split on space, semicolon or tab, and rain is shown as a drop count, not a rate.
        If My.Settings.Def_Weather_StationType = "EMA" Then
            Dim EmaFile = Get_EMA_Log_FileName(My.Settings.Def_Weather_CurrentData_FileName)
            Dim LogLine As String = ""
            Dim A() As String = IO.File.ReadAllLines(EmaFile)
            Dim index As Integer
            index = A.Length - 1
            LogLine = A(index)
            Dim sep(2) As Char
            sep(0) = " "c
            sep(1) = ";"c
            sep(2) = vbTab
            Dim Content() As String
            Content = LogLine.Split(sep, StringSplitOptions.RemoveEmptyEntries)
            s_WeatherStation_Date = Content(0) & " " & Content(1)
            s_WindSpeed_Value = Math.Round(My_CDbl(Content(14)))
            s_WindDirection_Value = My_CDbl(Content(16))
            s_WindSpeed = s_WindSpeed_Value + " km/h"
            s_OutDorHumidity = Content(11) & " %"
            s_OutdorTemperature = Content(10) & " °C"
            s_PressureAbsolute = Content(4) & " hpa"
            s_DevPoint = Content(12) & " °C"
            s_Rain_mm = Content(2) & " drops"
            s_WeatherStation_Temperature_Out_Value = My_CDbl(s_OutdorTemperature.Substring(0, s_OutdorTemperature.Length - 3))
        End If

        ' WeatherLink gives wind direction as compass text, which is translated to degrees below;
        ' humidity, temperatures and pressure come from fixed positions in the last line.
        If My.Settings.Def_Weather_StationType = "Davis Ventage Vue (WeatherLink)" Then
            Dim WeatherLinkFile As String = My.Settings.Def_Weather_CurrentData_FileName
            Dim LogLine As String = ""
            Dim A() As String = IO.File.ReadAllLines(WeatherLinkFile)
            Dim index As Integer
            index = A.Length - 1
            LogLine = A(index)
            Dim sep(2) As Char
            sep(0) = " "c
            sep(1) = ";"c
            sep(2) = vbTab
            Dim Content() As String
            Content = LogLine.Split(sep, StringSplitOptions.RemoveEmptyEntries)
            s_WeatherStation_Date = Content(0) & " " & Content(1)
            s_WindSpeed_Value = My_CDbl(Content(7))
            ' Text not in this list, such as an empty field, leaves s_WindDirection_Value at its
            ' previous value. Example: "SSW" gives 202.5.
            Select Case Content(8).ToString.Trim
                Case "N"
                    s_WindDirection_Value = 0
                Case "NNE"
                    s_WindDirection_Value = 22.5
                Case "NE"
                    s_WindDirection_Value = 45
                Case "NW"
                    s_WindDirection_Value = 315
                Case "NNW"
                    s_WindDirection_Value = 337.5
                Case "E"
                    s_WindDirection_Value = 90
                Case "EEN"
                    s_WindDirection_Value = 67.5
                Case "EN"
                    s_WindDirection_Value = 45
                Case "EES"
                    s_WindDirection_Value = 112.5
                Case "ES"
                    s_WindDirection_Value = 135
                Case "S"
                    s_WindDirection_Value = 180
                Case "SSE"
                    s_WindDirection_Value = 157.5
                Case "SE"
                    s_WindDirection_Value = 135
                Case "SSW"
                    s_WindDirection_Value = 202.5
                Case "SW"
                    s_WindDirection_Value = 225
                Case "W"
                    s_WindDirection_Value = 270
                Case "WWS"
                    s_WindDirection_Value = 247.5
                Case "WS"
                    s_WindDirection_Value = 225
                Case "WWN"
                    s_WindDirection_Value = 292.5
                Case "WN"
                    s_WindDirection_Value = 315
            End Select
            s_WindSpeed = s_WindSpeed_Value + " km/h"
            s_InDorHumidity = Content(21) & " %"
            s_OutDorHumidity = Content(5) & " %"
            s_IndorTemperature = Content(20) & " °C"
            s_OutdorTemperature = Content(2) & " °C"
            s_PressureAbsolute = Content(15) & " hpa"
            s_DevPoint = Content(6) & " °C"
            s_Rain_mm = Content(16) & " mm/h"
            s_WeatherStation_Temperature_Out_Value = My_CDbl(s_OutdorTemperature.Substring(0, s_OutdorTemperature.Length - 3))
            s_WeatherStation_Temperature_In_Value = My_CDbl(s_IndorTemperature.Substring(0, s_IndorTemperature.Length - 3))
            s_Switch_Status = Content(18)
            If CInt(My_CDbl(Content(17))) = 0 Then
                s_rain = "No Rain"
            Else
                s_rain = "Raining"
            End If
        End If

        ' EasyWeather reports direction as a sector number, with the timestamp at positions 3 and
        ' 4.
        If My.Settings.Def_Weather_StationType = "EasyWeather v6.2" Then
            Dim EasyWeatherFile As String = My.Settings.Def_Weather_CurrentData_FileName
            Dim LogLine As String = ""
            Dim A() As String = IO.File.ReadAllLines(EasyWeatherFile)
            Dim index As Integer
            index = A.Length - 1
            LogLine = A(index)
            Dim sep(3) As Char
            sep(0) = " "c
            sep(1) = ";"c
            sep(2) = ","c
            sep(3) = vbTab
            Dim Content() As String
            Content = LogLine.Split(sep, StringSplitOptions.RemoveEmptyEntries)
            s_WeatherStation_Date = Content(3) & " " & Content(4)
            s_WindSpeed_Value = Math.Round(My_CDbl(Content(16)))
            ' Sector times 22.5 gives degrees across 16 sectors. Example: sector 4 gives 90.
            s_WindDirection_Value = My_CDbl(Content(18)) * 22.5
            s_WindSpeed = s_WindSpeed_Value & " m/s"
            s_OutDorHumidity = Content(8) & " %"
            s_OutdorTemperature = Content(9) & " °C"
            s_IndorTemperature = Content(7) & " °C"
            s_InDorHumidity = Content(6) & " %"
            s_PressureAbsolute = Content(12) & " hpa"
            s_DevPoint = Content(10) & " °C"
            s_Rain_mm = Content(27) & " drops"
            s_WeatherStation_Temperature_Out_Value = My_CDbl(Content(9))
        End If

        ' Reads every value from a freshly connected hub object and rounds each one to two
        ' decimals.
        If My.Settings.Def_Weather_StationType = "ASCOM Observing Condition Hub" Then
            Dim ocHub As New ASCOM.Simulator.ObservingConditions
            ocHub.Connected = True
            ' Now is converted to text with the current culture, so the timestamp format differs
            ' from the file-based branches.
            s_WeatherStation_Date = Now
            s_WindSpeed_Value = Math.Round(ocHub.WindSpeed, 2)
            s_WindDirection_Value = Math.Round(ocHub.WindDirection, 2)
            s_WindSpeed = Math.Round(s_WindSpeed_Value, 2) & " m/s"
            s_OutDorHumidity = Math.Round(ocHub.Humidity, 2) & " %"
            s_OutdorTemperature = Math.Round(ocHub.Temperature, 2) & " °C"
            s_IndorTemperature = Math.Round(ocHub.Temperature, 2) & " °C"
            s_InDorHumidity = Math.Round(ocHub.Humidity, 2) & " %"
            s_PressureAbsolute = Math.Round(ocHub.Pressure, 2) & " hpa"
            s_DevPoint = Math.Round(ocHub.DewPoint, 2) & " °C"
            s_Rain_mm = Math.Round(ocHub.RainRate, 2) & " mm/h"
            s_WeatherStation_Temperature_Out_Value = Math.Round(ocHub.Temperature, 2)
        End If

        ' For every station type the wind texts are rebuilt from the numeric values, replacing any
        ' text a branch wrote above, such as the Boltwood sensor codes.
        s_WindSpeed = s_WindSpeed_Value & " km/h"
        s_WindDirection = s_WindDirection_Value & " °"
        ' Averages are updated on every successful pass, even when a branch failed and the values
        ' are left over from an earlier poll.
        Average_WindDirection()
        Average_WindSpeed()

        ' The text "0" maps to Opened, and an Opened already translated stays Opened; "Not Set"
        ' (a station with no switch) stays as it is. Any other value becomes Closed, which
        ' GetWeatherCondition treats as bad.
        Select Case s_Switch_Status
            Case "0", "Opened"
                s_Switch_Status = "Opened"
            Case "Not Set"
            Case Else
                s_Switch_Status = "Closed"
        End Select

        ' Clearing the flag is the last step, so the guard at the top blocks overlapping calls for
        ' the whole parse.
        s_WeatherStatusReadInProgress = False
        GetWeatherStationStatus = 1
    End Function

    ''' <summary>
    ''' Parses the newest AAG CloudWatcher log line into sky, rain, brightness, wind and switch
    ''' fields, finding each column by name in the header line. It does nothing unless the
    ''' cloud-sensor type is "AAG CloudWatcher".
    ''' </summary>
    Private Sub AAG_Cloud_Watcher_Log_Translate()
        If My.Settings.Def_Weather_CloudSensor_Type = "AAG CloudWatcher" Then
            Dim LogLine As String = ""
            Dim CsvHeader As String = ""
            CsvHeader = GetAAGCloudSensorLogFirstLine()
            LogLine = GetAAGCloudSensorLogLastLine()
            ' The replacements turn quoted CSV into fields that survive the split. Example:
            ' "a","","b" becomes 'a','','b', then 'a';'';'b', then 'a';'-';'b', which splits into
            ' a, -, b, so empty fields keep their place. Removing spaces first also turns "Very
            ' Light" into "VeryLight".
            LogLine = LogLine.Replace(" ", "")
            LogLine = LogLine.Replace("""", "'")
            LogLine = LogLine.Replace("','", "';'")
            LogLine = LogLine.Replace("''", "'-'")

            Dim sep(1) As Char
            sep(0) = ";"c
            sep(1) = "'"c
            Dim Content() As String
            ' A stale last line returns an empty string, so the first Content lookup fails; the
            ' caller's On Error Resume Next then goes on after the call, and fields not yet
            ' reached keep their old values.
            Content = LogLine.Split(sep, StringSplitOptions.RemoveEmptyEntries)

            ' Each value is looked up by header name, so a reordered log still works as long as
            ' its header and data lines have the same fields.
            Dim s_sqmVal As String = Content(FindIndexOf(CsvHeader, "Date", ","))
            Dim s_CloudsensorTime As String = Content(FindIndexOf(CsvHeader, "Time", ","))
            s_CloudSensor_Date = s_sqmVal & " " & s_CloudsensorTime

            s_ClearCloudy = Content(FindIndexOf(CsvHeader, "Cloud Condition", ","))

            s_rain = Content(FindIndexOf(CsvHeader, "Rain Condition", ","))

            Dim sDay_night As String = Content(FindIndexOf(CsvHeader, "Brightness Condition", ","))

            Dim s_CloudSensorValue = My_CDbl(Content(FindIndexOf(CsvHeader, "Cloud Value", ",")))
            s_Ambient_Temperature = My_CDbl(Content(FindIndexOf(CsvHeader, "Ambient Temperature", ",")))

            s_Rain_Value = My_CDbl(Content(FindIndexOf(CsvHeader, "Rain Value", ",")))

            Dim s_CloudSensortemp As Double = My_CDbl(Content(FindIndexOf(CsvHeader, "Cloud Sensor Temperature", ",")))
            Dim s_RainSensortemp As Double = My_CDbl(Content(FindIndexOf(CsvHeader, "Rain Sensor Temperature", ",")))
            Dim s_RainHeating_Percentage = Content(FindIndexOf(CsvHeader, "Rain Heating Percentage", ","))
            Dim s_Brightness As Double = My_CDbl(Content(FindIndexOf(CsvHeader, "Brightness Value", ",")))
            Dim s_Heating_Status = Content(FindIndexOf(CsvHeader, "Heating Status", ","))

            s_Switch_Status = Content(FindIndexOf(CsvHeader, "Switch Status", ","))

            Dim s_Read_Cycle As Double = My_CDbl(Content(FindIndexOf(CsvHeader, "Read Cycle", ",")))
            Dim s_Timeout_Read_Errors As Double = My_CDbl(Content(FindIndexOf(CsvHeader, "Timeout Errors", ",")))
            Dim s_Safe_Status = Content(FindIndexOf(CsvHeader, "Safe Status", ","))

            s_WindSensorStatus = Content(FindIndexOf(CsvHeader, "Wind Condition", ","))
            s_Wind_Value = My_CDbl(Content(FindIndexOf(CsvHeader, "Wind Value", ",")))

            ' Both "Very Light" and "VeryLight" are accepted, because spaces were removed from the
            ' data line above.
            Select Case sDay_night
                Case "Dark"
                    s_DayNight = "Night"
                Case "Light"
                    s_DayNight = "Day"
                Case "Very Light", "VeryLight"
                    s_DayNight = "Day"
                Case Else
                    s_DayNight = ("Unknown")
            End Select

            ' Rain text is normalised, and s_Rain_Value is replaced with 0 or 1, so the station
            ' branch's rain number becomes a flag rather than the raw sensor value.
            Select Case s_rain
                Case "Dry"
                    s_rain = "No Rain"
                    s_Rain_Value = 0
                Case "Wet"
                    s_rain = "Wet"
                    s_Rain_Value = 0
                Case "Raining"
                    s_rain = "Raining"
                    s_Rain_Value = 1
                Case "Rain"
                    s_rain = "Raining"
                    s_Rain_Value = 1
                Case Else
                    s_rain = "Unknown"
                    s_Rain_Value = 0
            End Select

            ' s_Ambient_Temperature holds text, so it is converted back to a number for the
            ' cloud-sensor temperature.
            s_CloudSensor_Tempereture_Value = CDbl(s_Ambient_Temperature)

        End If
    End Sub

    ''' <summary>
    ''' Polls the configured cloud sensor, fills the sky, day/night, rain, wind and switch texts,
    ''' maps the sky text to s_CloudSensorStatus and returns that status. Early exits return
    ''' stUnknown, not the last status.
    ''' </summary>
    Function GetCloudSensorStatus() As TCloudSensorStatus
        GetCloudSensorStatus = Nothing
        If s_CloudSensorStatusReadingInProgress = True Then
            Exit Function
        End If
        ' As in the station poll, a "None" type exits before setting the flag, so it never blocks
        ' later calls.
        If My.Settings.Def_Weather_CloudSensor_Type = "None" Then Exit Function
        s_CloudSensorStatusReadingInProgress = True

        On Error Resume Next

        GetCloudSensorStatus = TCloudSensorStatus.stUnknown

        'Initialize Status text fields
        s_CloudSensor_Date = "Unknown"


        ' These fields are reset at the start of each poll, together with the date above, so a
        ' branch that fails part-way leaves "Unknown" instead of the previous poll's text.
        s_ClearCloudy = "Unknown"


        s_rain = "Unknown"

        s_DayNight = "Unknown"

        s_Switch_Status = "Unknown"


        'Boltwood Cloud Sensor is only compatible with 2 model: 2Rain 2Temp 2Freq 1Temp ... other is not supported or not compatible !!!

        'Check Cloud sensor type
        If My.Settings.Def_Weather_CloudSensor_Type = "Boltwood Cloud Sensor" Then
            ' Cloud-sensor values are read from the same Boltwood log tail at fixed positions:
            ' date at 0, sky at 31, wind at 33, rain at 35, temperature at 47, wind speed at 53
            ' and daylight at 175.
            Dim BoltwoodData As String = GetBoltwoodLogLastLine()
            Dim zone As String = BoltwoodData.Substring(23, 5)
            ' A tail without the expected marker shows a modal message box on every poll and
            ' leaves the reset texts as "Unknown".
            If zone = "M  ~D" Then
                'is a 2Temp Version
                'Date
                s_CloudSensor_Date = BoltwoodData.Substring(0, 19)
                'sky condition = ClearCloudy
                s_ClearCloudy = BoltwoodData.Substring(31, 1)
                Select Case s_ClearCloudy
                    Case "0"
                        s_ClearCloudy = ("Unknown")
                    Case "1"
                        s_ClearCloudy = ("Clear")
                    Case "2"
                        s_ClearCloudy = ("Partial Cloudy")
                    Case "3"
                        s_ClearCloudy = "Cloudy"
                End Select

                'day or night
                s_DayNight = BoltwoodData.Substring(175, 1)
                ' Daylight digits 2 and 3 both mean day; unlisted digits stay as raw text, which
                ' DayNight_SensorStatus reports as -1.
                Select Case s_DayNight
                    Case "0"
                        s_DayNight = ("Unknown")
                    Case "1"
                        s_DayNight = ("Night")
                    Case "2"
                        s_DayNight = ("Day")
                    Case "3"
                        s_DayNight = "Day"
                End Select

                'rain
                s_rain = BoltwoodData.Substring(35, 1)
                Select Case s_rain
                    Case "1"
                        s_rain = ("No Rain")
                    Case "2"
                        s_rain = ("Wet")
                    Case "3"
                        s_rain = "Raining"
                    Case Else
                        s_rain = "Unknown"
                End Select

                'Wind
                s_WindSensorStatus = BoltwoodData.Substring(33, 1)
                ' A wind digit outside 1 to 3 gives "Unknown", but WindSensorStatus replaces this
                ' text with the averaged speed once a reading of 0 or more exists.
                Select Case s_WindSensorStatus
                    Case "1"
                        s_WindSensorStatus = ("Calm")
                    Case "2"
                        s_WindSensorStatus = ("Windy")
                    Case "3"
                        s_WindSensorStatus = ("Very Windy")
                    Case Else
                        s_WindSensorStatus = ("Unknown")
                End Select

                s_WindSpeed = BoltwoodData.Substring(53, 6)
                s_CloudSensor_Tempereture_Value = My_CDbl(BoltwoodData.Substring(47, 6).Trim)

                'Get Switch Value
                s_Switch_Status = BoltwoodData.Substring(31, 1)
                ' Digits not listed stay as raw text. The station poll then turns any text other
                ' than "Opened", "0" and "Not Set" into "Closed".
                Select Case s_Switch_Status
                    Case "0"
                        s_Switch_Status = ("Opened")
                    Case "1"
                        s_Switch_Status = "Closed"
                    Case "3" 'The switch has no function. (Value is unknown)
                        s_Switch_Status = ("Unknown")
                End Select

            Else
                'add here your boltwood model 3RainXTemp, 2RainXTemp, YYYTemp,YYYFreq,YYYy .... Y=useless value X= value you need
                MsgBox("Boltwood model " + zone + " not compatible with this application")
            End If

        End If
        If My.Settings.Def_Weather_CloudSensor_Type = "AAG CloudWatcher" Then
            AAG_Cloud_Watcher_Log_Translate()
        End If

        ' EMA cloud data comes from the current period's log; rain is at position 2, cloud at 3,
        ' slope at 8, temperature at 10, wind at 14 and switch at 18 of the newest line.
        If My.Settings.Def_Weather_CloudSensor_Type = "EMA" Then

            Dim BoltwoodFile = Get_EMA_Log_FileName(My.Settings.Def_Weather_Current_Sky_Condition_Log_Filename)
            Dim LogLine As String = ""
            Dim A() As String = IO.File.ReadAllLines(BoltwoodFile)
            Dim index As Integer
            index = A.Length - 1
            LogLine = A(index)

            Dim sep(2) As Char
            sep(0) = " "c
            sep(1) = ";"c
            sep(2) = vbTab
            Dim Content() As String
            Content = LogLine.Split(sep, StringSplitOptions.RemoveEmptyEntries)

            'Replace Boltwood variable with EMA variable because i am lazy
            s_CloudSensor_Date = Content(0) & " " & Content(1)
            ' Numbers are stored in the text fields first and mapped to words by the range checks
            ' below.
            s_ClearCloudy = My_CDbl(Content(3))
            s_rain = My_CDbl(Content(2))
            'no day or night info here compute from shadow value or slope value
            Dim sDay_night As Double = My_CDbl(Content(3))
            Dim s_CloudSensor_Value As Double = My_CDbl(Content(10)) 'temperature
            Dim s_Rain_Value As Double = My_CDbl(Content(2)) 'buzzer & inverse rain value - the higher value then rain value - 0-99 no rain
            Dim s_CloudSensorSlope As Double = My_CDbl(Content(8)) ' Compute day or Night
            s_Switch_Status = My_CDbl(Content(18))  '0=off 1=on
            Dim s_Wind_Value As Double = My_CDbl(Content(14))

            ' A slope of exactly 0 means night, any positive slope means day, and a negative one
            ' gives Unknown.
            Select Case s_CloudSensorSlope
                Case 0
                    s_DayNight = "Night"
                Case Is > 0
                    s_DayNight = "Day"
                Case Else
                    s_DayNight = "Unknown"
            End Select

            'rain
            Select Case CDbl(s_rain)
                ' Ranges are inclusive and non-overlapping, so fractional values between them fall
                ' through. Example: 0 is No Rain, 15 is Wet, 50 is Raining, but 0.5 or 19.5 gives
                ' Unknown.
                Case 0
                    s_rain = "No Rain"
                Case 1 To 19
                    s_rain = "Wet"
                Case 20 To 99
                    s_rain = "Raining"
                Case Else
                    s_rain = "Unknown"
            End Select

            'sky condition
            Select Case CDbl(s_ClearCloudy)
                ' The same inclusive ranges apply: 25 is Clear, 30 is Cloudy, and 29.5 gives
                ' Unknown.
                Case 0 To 29
                    s_ClearCloudy = "Clear"

                Case 30 To 99
                    s_ClearCloudy = "Cloudy"

                Case Else
                    s_ClearCloudy = "Unknown"
            End Select

            ' s_WindSensorStatus s_WindValue
            Select Case s_Wind_Value
                ' The first matching case wins, so a speed equal to the mid setting counts as
                ' Calm. Example with mid 20 and hi 40: 20 is Calm, 30 and 40 are Windy, 41 is Very
                ' Windy, and a negative value is Unknown.
                Case 0 To My.Settings.Def_WeatherMidWindSpeed
                    s_WindSensorStatus = ("Calm")
                Case My.Settings.Def_WeatherMidWindSpeed To My.Settings.Def_WeatherHiWindSpeed
                    s_WindSensorStatus = ("Windy")
                Case Is > My.Settings.Def_WeatherHiWindSpeed
                    s_WindSensorStatus = ("Very Windy")
                Case Else
                    s_WindSensorStatus = ("Unknown")
            End Select

            ' The switch is mapped from the number again, so the text written above is replaced by
            ' Opened, Closed or Unknown.
            Dim s_Switch_Val = My_CDbl(Content(18))
            'Get Switch Value
            Select Case s_Switch_Val
                Case 0
                    s_Switch_Status = ("Opened")
                Case 1
                    s_Switch_Status = ("Closed")
                Case Else 'The switch has no function. (Value is unknown)
                    s_Switch_Status = ("Unknown")
            End Select
            s_CloudSensor_Tempereture_Value = s_CloudSensor_Value
        End If

        'test ACOM Observing Condition Hub
        If My.Settings.Def_Weather_CloudSensor_Type = "ASCOM Observing Condition Hub" Then
            'load observing condition tru ascom protocol
            Dim ocHub As New ASCOM.Simulator.ObservingConditions
            ' The hub branch fills the station fields as well as the cloud fields, so it changes
            ' the wind and temperature values whatever station type is configured.
            ocHub.Connected = True

            'Get and test Power, Internet, Wind values
            s_WindSpeed_Value = Math.Round(ocHub.WindSpeed, 2)
            s_WindDirection_Value = Math.Round(ocHub.WindDirection, 2)
            s_WindSpeed = Math.Round(s_WindSpeed_Value, 2) & " m/s"
            s_OutDorHumidity = Math.Round(ocHub.Humidity, 2) & " %"
            s_OutdorTemperature = Math.Round(ocHub.Temperature, 2) & " °C"
            s_IndorTemperature = Math.Round(ocHub.Temperature, 2) & " °C"
            s_InDorHumidity = Math.Round(ocHub.Humidity, 2) & " %"
            s_PressureAbsolute = Math.Round(ocHub.Pressure, 2) & " hpa"
            s_DevPoint = Math.Round(ocHub.DewPoint, 2) & " °C"
            s_Rain_mm = Math.Round(ocHub.RainRate, 2) & " mm/h"
            s_WeatherStation_Temperature_Out_Value = Math.Round(ocHub.Temperature, 2)

            'Get and test Cloud Sensor   
            s_CloudSensor_Date = Now
            s_ClearCloudy = Math.Round(ocHub.CloudCover, 2) 'CloudCover(0-1)
            Dim sDayNight = Math.Round(ocHub.SkyBrightness, 2) 'Lux needed for day night from 0(night) to 60000 lux(day)

            Dim s_Condition = Math.Round(ocHub.CloudCover, 2)
            s_Ambient_Temperature = Math.Round(ocHub.Temperature, 2)
            s_CloudSensor_Tempereture_Value = s_Ambient_Temperature
            s_Rain_Value = Math.Round(ocHub.RainRate, 2)
            s_Wind_Value = s_WindSpeed_Value
            Dim s_Brightnesso = Math.Round(ocHub.SkyBrightness, 2)

            ' Sky brightness at or below 50 counts as night, and anything brighter counts as day.
            Select Case sDayNight
                Case Is <= 50
                    s_DayNight = "Night"
                Case Else
                    s_DayNight = "Day"
            End Select

            ' Here Calm is strictly below the mid setting. Example with mid 20 and hi 40: 19.9 is
            ' Calm, 20 and 40 are Windy, and 40.01 is Very Windy.
            Select Case Math.Round(ocHub.WindSpeed, 2)
                Case Is < My.Settings.Def_WeatherMidWindSpeed
                    s_WindSensorStatus = "Calm"
                Case My.Settings.Def_WeatherMidWindSpeed To My.Settings.Def_WeatherHiWindSpeed 'Windy
                    s_WindSensorStatus = "Windy"
                Case Is > My.Settings.Def_WeatherHiWindSpeed
                    s_WindSensorStatus = "Very Windy"
                Case Else
                    s_WindSensorStatus = "Unknown"
            End Select

            ' Any nonzero rain rate counts as raining; there is no Wet state for the hub.
            Select Case s_Rain_Value
                Case 0
                    s_rain = "No Rain"
                Case Else 'Rain
                    s_rain = "Raining"
            End Select


            ' Cloud cover below 50 is Clear, and 50 or more is Cloudy.
            Select Case Math.Round(ocHub.CloudCover, 2)
                Case Is < 50 'clear
                    s_ClearCloudy = "Clear"

                Case Is >= 50  'Cloudy
                    s_ClearCloudy = "Cloudy"

                Case Else
                    s_ClearCloudy = "Unknown"
            End Select

            ' With a hub, the switch is derived: Opened unless the wind is Windy or Very Windy or
            ' it is raining, in which case it is Closed.
            s_Switch_Status = "Opened"
            If s_WindSensorStatus = "Windy" Then s_Switch_Status = "Closed"
            If s_WindSensorStatus = "Very Windy" Then s_Switch_Status = "Closed"
            If s_rain = "Raining" Then s_Switch_Status = "Closed"

        End If

        'Cloud sensor input of the card
        If MyDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v20 Or _
            MyDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v201 Or _
            MyDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v21 Then
            ' On these card types a checked cloud input forces Cloudy, whatever the sensor
            ' reported.
            If MyDome.card.Input_CloudSensor_Get = CheckState.Checked Then
                s_ClearCloudy = "Cloudy"
            End If
        End If

        ' "Overcast" is treated as cloudy; any text not listed leaves the previous status
        ' unchanged.
        Select Case s_ClearCloudy
            Case "Unknown"
                s_CloudSensorStatus = TCloudSensorStatus.stUnknown
            Case "Clear"
                s_CloudSensorStatus = TCloudSensorStatus.stClear
            Case "Cloudy"
                s_CloudSensorStatus = TCloudSensorStatus.stCloudy
            Case "Overcast"
                s_CloudSensorStatus = TCloudSensorStatus.stCloudy
            Case "Partial Cloudy"
                s_CloudSensorStatus = TCloudSensorStatus.stPartialCloudy
        End Select

        GetCloudSensorStatus = s_CloudSensorStatus
        s_CloudSensorStatusReadingInProgress = False
    End Function

    ''' <summary>
    ''' Returns the status from the last GetCloudSensorStatus call without polling again.
    ''' </summary>
    Public ReadOnly Property CloudSensorStatus
        Get
            CloudSensorStatus = s_CloudSensorStatus
        End Get
    End Property

#Region "Refresh weather conditions"
    ''' <summary>
    ''' Stored and returned only; nothing in this class reads it to schedule polls.
    ''' </summary>
    Public Property RefreshInterval() As Integer

        Get
            RefreshInterval = s_refreshInterval
        End Get
        Set(ByVal value As Integer)
            s_refreshInterval = value
        End Set

    End Property

    Public Property TimeCounter() As DateTime

        Get
            TimeCounter = s_timer
        End Get
        Set(ByVal value As DateTime)
            s_timer = value
        End Set

    End Property

#End Region

#Region "Cloud sensor Status Variable"


    Public Property CloudSensorData_Txt() As String

        Get
            CloudSensorData_Txt = s_CloudSensor_Date
        End Get
        Set(ByVal value As String)
            s_CloudSensor_Date = value
        End Set
    End Property

    Public Property WeatherStationData_Txt() As String
        Get
            WeatherStationData_Txt = s_WeatherStation_Date
        End Get
        Set(ByVal value As String)
            s_WeatherStation_Date = value
        End Set
    End Property

    ''' <summary>
    ''' Writing this text changes only what is displayed; the next GetCloudSensorStatus resets it
    ''' and recomputes the status enum.
    ''' </summary>
    Public Property CloudSensorClearCloudy_Txt()

        Get
            CloudSensorClearCloudy_Txt = s_ClearCloudy
        End Get
        Set(ByVal value)
            s_ClearCloudy = value
        End Set
    End Property


    Public Property CloudSensorDayNight_Txt() As String
        Get
            CloudSensorDayNight_Txt = s_DayNight
        End Get

        Set(ByVal value As String)
            s_DayNight = value
        End Set
    End Property

    ''' <summary>
    ''' Two-line summary: the date on the first line, sky and day/night text on the second, or a
    ''' fixed message when no cloud sensor is selected.
    ''' </summary>
    Function Cloud_Short_Info_Txt() As String
        If My.Settings.Def_Weather_CloudSensor_Type = "None" Then
            Cloud_Short_Info_Txt = "No cloud sensor " & vbCrLf & "selected"
        Else
            Cloud_Short_Info_Txt = s_CloudSensor_Date & vbCrLf & s_ClearCloudy & " " & s_DayNight
        End If
    End Function
#End Region

#Region "Weather Condition"

    ''' <summary>
    ''' GetWeatherCondition builds these values in order, and its later checks override the earlier
    ''' ones.
    ''' </summary>
    Enum TWeatherCondition
        stUnknown
        stGood
        stBad
        stWindy
        stRaining
        stGoToBad
        stUnsafe
    End Enum


    ''' <summary>
    ''' Each read evaluates GetWeatherCondition, which can reset the GoToBad counter as a side
    ''' effect.
    ''' </summary>
    Public ReadOnly Property WeatherConditionTxt() As String

        Get
            WeatherConditionTxt = "Weather Unknown"
            Select Case GetWeatherCondition
                Case TWeatherCondition.stBad
                    WeatherConditionTxt = "Bad Weather " & vbCrLf & "do not open the shutter"
                Case TWeatherCondition.stGood
                    WeatherConditionTxt = "Good Weather " & vbCrLf & "you can open shutter"
                Case TWeatherCondition.stWindy
                    WeatherConditionTxt = "Too Windy " & vbCrLf & "do not open the shutter"
                Case TWeatherCondition.stRaining
                    WeatherConditionTxt = "Raining " & vbCrLf & "do not open the shutter"
                Case TWeatherCondition.stGoToBad
                    WeatherConditionTxt = "GoTo Bad Weather" & vbCrLf & "do not open the shutter"
                Case TWeatherCondition.stUnsafe
                    WeatherConditionTxt = "Bad Weather" & vbCrLf & "base on AAG/Boltwood switch status"
            End Select
        End Get

    End Property

    ''' <summary>
    ''' Recomputed from the current sensor state on every read, with no cached result. Later checks
    ''' override earlier ones: clear sky or no rain gives Good, then rain, averaged wind, a closed
    ''' switch, cloud and finally the delay counter are applied.
    ''' </summary>
    Public Property GetWeatherCondition() As TWeatherCondition
        Get
            Dim WindyLimit As Integer = My.Settings.Def_WeatherHiWindSpeed
            m_WeatherCondition = TWeatherCondition.stUnknown

            ' Neither clear sky nor no rain means the result stays Unknown unless a bad condition
            ' below applies.
            If CloudSensorStatus = TCloudSensorStatus.stClear Then
                m_WeatherCondition = TWeatherCondition.stGood
            End If

            If RainSensorStatus = TRainSensorStatus.stNoRain Then
                m_WeatherCondition = TWeatherCondition.stGood
            End If

            If RainSensorStatus = TRainSensorStatus.stRaining Then
                m_WeatherCondition = TWeatherCondition.stRaining
            End If


            ' Compares the 20-reading average, not the latest value, so a single gust does not
            ' trip this check at once.
            If WindSpeed >= WindyLimit Then
                m_WeatherCondition = TWeatherCondition.stWindy
            End If

            If s_Switch_Status = "Closed" Then
                m_WeatherCondition = TWeatherCondition.stUnsafe
            End If

            ' Rain, cloud, a closed switch or wind each make the raw result Bad.
            If RainSensorStatus = TRainSensorStatus.stRaining Or _
                CloudSensorStatus = TCloudSensorStatus.stCloudy Or _
                s_Switch_Status = "Closed" Or _
                m_WeatherCondition = TWeatherCondition.stWindy Then
                m_WeatherCondition = TWeatherCondition.stBad
            End If

            ' Any read whose raw result is not Bad restarts the delay, so bad readings must be
            ' consecutive before Bad is reported.
            If m_WeatherCondition <> TWeatherCondition.stBad Then
                m_GoToBadWeatherCounter = 0
            End If

            ' Example with a maximum of 3: while the weather is bad, reads return GoToBad at
            ' counts 0, 1 and 2, and Bad once three increments have raised the count to 3. A
            ' maximum of 0 reports Bad at once.
            If m_WeatherCondition = TWeatherCondition.stBad And m_GoToBadWeatherCounter < m_GoToBadWeatherCounter_Max Then
                m_WeatherCondition = TWeatherCondition.stGoToBad
            End If

            Return m_WeatherCondition
        End Get
        Set(ByVal value As TWeatherCondition)
            ' The stored value is overwritten by the next read, so setting it has no lasting
            ' effect on what the getter returns.
            m_WeatherCondition = value
        End Set
    End Property

    ''' <summary>
    ''' Changing the maximum takes effect on the next GetWeatherCondition read; counts already at or
    ''' above the new value report Bad immediately.
    ''' </summary>
    Property GoToBadWeatherCounter_Max As Integer
        Get
            Return m_GoToBadWeatherCounter_Max
        End Get
        Set(ByVal value As Integer)
            m_GoToBadWeatherCounter_Max = value
        End Set
    End Property


    ReadOnly Property GoToBadWeatherCounter
        Get
            Return m_GoToBadWeatherCounter
        End Get
    End Property


    ''' <summary>
    ''' Advances the delay counter by one when the current condition is Bad or GoToBad, stopping at
    ''' the maximum. Each call evaluates GetWeatherCondition, which itself resets the counter if the
    ''' weather is no longer bad.
    ''' </summary>
    Sub Increment_GoToBadWeatherCounter()

        If GetWeatherCondition = TWeatherCondition.stBad Or _
              GetWeatherCondition = TWeatherCondition.stGoToBad Then
            If m_GoToBadWeatherCounter < m_GoToBadWeatherCounter_Max Then
                m_GoToBadWeatherCounter = m_GoToBadWeatherCounter + 1
            End If
        End If

    End Sub


#End Region

#Region "Rain"
    ''' <summary>
    ''' Byte-backed status order used by RainSensorStatus; stUnknown is the default.
    ''' </summary>
    Enum TRainSensorStatus As Byte
        stUnknown
        stNoRain
        stWet
        stRaining
    End Enum
    ''' <summary>
    ''' On the listed card types the card's rain input overrides the sensor: reading this property
    ''' overwrites s_rain with "Raining" or "No Rain", which HW_Rain and later reads then see.
    ''' </summary>
    ReadOnly Property RainSensorStatus As TRainSensorStatus
        Get
            RainSensorStatus = TRainSensorStatus.stUnknown
            'Try to use first rain status of the card
            If MyDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v20 Or _
                MyDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v201 Or _
                MyDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v21 Then
                If MyDome.card.Input_RainSensor_Get = CheckState.Checked Then
                    s_rain = "Raining"

                Else
                    s_rain = "No Rain"
                End If
            End If

            ' Text not listed, including "Unknown" and "Not Set", keeps the stUnknown result set
            ' at the top of the getter.
            Select Case s_rain
                Case "No Rain"
                    RainSensorStatus = TRainSensorStatus.stNoRain
                Case "Wet"
                    RainSensorStatus = TRainSensorStatus.stWet
                Case "Raining"
                    RainSensorStatus = TRainSensorStatus.stRaining
            End Select
        End Get
    End Property

    ReadOnly Property RainSensorStatusTxt() As String
        Get


            Select Case RainSensorStatus

                Case TRainSensorStatus.stNoRain
                    RainSensorStatusTxt = "No Rain"
                Case TRainSensorStatus.stRaining
                    RainSensorStatusTxt = "Raining"
                Case TRainSensorStatus.stWet
                    RainSensorStatusTxt = "Wet"
                Case Else
                    RainSensorStatusTxt = "Unknown"
            End Select

        End Get

    End Property

#End Region

#Region "Day Night"
    ''' <summary>
    ''' Returns 1 for day, 0 for night and -1 for any other text, including the initial "Not Set".
    ''' </summary>
    ReadOnly Property DayNight_SensorStatus As Integer
        Get


            Select Case s_DayNight
                Case "Day"
                    Return 1
                Case "Night"
                    Return 0
                Case Else
                    Return -1
            End Select

        End Get

    End Property


#End Region

#Region "Wind"
    Enum TWindSensorStatus
        stUnknown
        stNoWind
        stWindy
        stHiWind
    End Enum
    ''' <summary>
    ''' Starts from the sensor's wind text, then lets the averaged speed override it. Example with
    ''' mid 20 and hi 40: an average of 25 gives stWindy even if the text says Calm. Before any
    ''' reading the average is -1, so only the text applies.
    ''' </summary>
    ReadOnly Property WindSensorStatus As TWindSensorStatus
        Get
            Dim Windy As Integer = My.Settings.Def_WeatherHiWindSpeed
            Dim MidWindy As Integer = My.Settings.Def_WeatherMidWindSpeed

            WindSensorStatus = TWindSensorStatus.stUnknown

            Select Case s_WindSensorStatus
                Case "Calm"
                    WindSensorStatus = TWindSensorStatus.stNoWind
                Case "Windy"
                    WindSensorStatus = TWindSensorStatus.stWindy
                Case "Very Windy"
                    WindSensorStatus = TWindSensorStatus.stHiWind
            End Select

            ' The three speed ranges do not overlap, so at most one of these lines changes the
            ' result.
            If WindSpeed >= 0 And WindSpeed < MidWindy Then WindSensorStatus = TWindSensorStatus.stNoWind
            If WindSpeed >= MidWindy And WindSpeed < Windy Then WindSensorStatus = TWindSensorStatus.stWindy
            If WindSpeed >= Windy Then WindSensorStatus = TWindSensorStatus.stHiWind

        End Get
    End Property

    ReadOnly Property WindSensorStatusTxt() As String
        Get

            Select Case WindSensorStatus

                Case TWindSensorStatus.stNoWind
                    WindSensorStatusTxt = "No wind"
                Case TWindSensorStatus.stWindy
                    WindSensorStatusTxt = "Windy"
                Case TWindSensorStatus.stHiWind
                    WindSensorStatusTxt = "Hi Wind"
                Case Else
                    WindSensorStatusTxt = "Unknown"
            End Select
        End Get
    End Property


#End Region

#Region "Switch"
    ''' <summary>
    ''' Opening is allowed when weather protection is off on the card or the condition is Good;
    ''' without a card it is never allowed. The Or evaluates GetWeatherCondition in both cases, so
    ''' the counter may be reset even when protection is off.
    ''' </summary>
    ReadOnly Property AllowOpenShutter() As Boolean
        Get
            If MyDome.card IsNot Nothing Then
                'WeatherProtect is a property to avoid user to open the shutter in case of bad weather
                AllowOpenShutter = (MyDome.card.WeatherProtect = CheckState.Unchecked Or GetWeatherCondition = TWeatherCondition.stGood)
            Else
                AllowOpenShutter = False
            End If

        End Get
    End Property

    ''' <summary>
    ''' Raw switch text as left by the last poll, for example Opened, Closed, Unknown or Not Set.
    ''' </summary>
    ReadOnly Property SwitchStatusTxt() As String
        Get
            Return s_Switch_Status
        End Get
    End Property

#End Region

#Region "Weather Station Value"
    ''' <summary>
    ''' The HW_ properties return the display strings, with units, from the last station or cloud
    ''' poll without reading any source.
    ''' </summary>
    ReadOnly Property HW_OutDorHumidity()
        Get
            HW_OutDorHumidity = s_OutDorHumidity
        End Get
    End Property

    ReadOnly Property HW_InDorHumidity()
        Get
            HW_InDorHumidity = s_InDorHumidity
        End Get
    End Property


    ReadOnly Property HW_DevPoint()
        Get
            HW_DevPoint = s_DevPoint
        End Get
    End Property


    ReadOnly Property HW_OutdorTemperature()
        Get
            HW_OutdorTemperature = s_OutdorTemperature
        End Get
    End Property


    ReadOnly Property HW_IndorTemperature()
        Get
            HW_IndorTemperature = s_IndorTemperature
        End Get
    End Property

    ReadOnly Property HW_WindSpeed()
        Get
            HW_WindSpeed = s_WindSpeed
        End Get
    End Property

    ReadOnly Property HW_WindDirection()
        Get
            HW_WindDirection = s_WindDirection
        End Get
    End Property


    ReadOnly Property HW_PressureAbsolute()
        Get
            HW_PressureAbsolute = s_PressureAbsolute
        End Get
    End Property

    ReadOnly Property HW_Rain()
        Get
            HW_Rain = s_rain
        End Get
    End Property
#End Region

#Region "Wind value"
    ''' <summary>
    ''' Returns the rolling average, not the latest reading; -1 until the first station poll.
    ''' </summary>
    ReadOnly Property WindSpeed()
        Get
            WindSpeed = s_WindSpeed_Average
        End Get
    End Property

    ''' <summary>
    ''' Rolling arithmetic mean of the last 20 direction readings.
    ''' </summary>
    ReadOnly Property WindDirection()
        Get
            WindDirection = s_WindDirection_Average
        End Get
    End Property
#End Region

#Region "Rain Fall"
    ''' <summary>
    ''' Numeric rain value from the last poll, -1 until a source sets it; for AAG it is the 0/1 rain
    ''' flag.
    ''' </summary>
    ReadOnly Property Hw_Rain_mm_Value() As Double
        Get
            Return s_Rain_mm_Value

        End Get
    End Property

    ReadOnly Property Hw_Rain_mm() As String
        Get
            Return s_Rain_mm
        End Get
    End Property
#End Region

#Region "Get SQM Value"

    ''' <summary>
    ''' Text shown beside the sky-quality value; an empty string only when the type setting is
    ''' exactly "none".
    ''' </summary>
    Public ReadOnly Property SQM_Val_Txt()
        Get
            If My.Settings.Def_Weather_SQM_Type = "none" Then
                SQM_Val_Txt = ""
            Else
                SQM_Val_Txt = "SQM: " & s_sqmVal & "m"
            End If
        End Get

    End Property

    ''' <summary>
    ''' Converts the stored text on each read, so it reflects the last Get_Sqm_Status result,
    ''' including "0" after a failure.
    ''' </summary>
    Public ReadOnly Property SQM_Val()

        Get
            SQM_Val = My_CDbl(s_sqmVal)
        End Get
    End Property
#End Region

#Region " Temperature Value"
    ''' <summary>
    ''' Subtracts the configured calibration offset from the raw reading on each read. Example: a
    ''' raw 12.5 with an offset of 0.5 returns 12.0.
    ''' </summary>
    ReadOnly Property CloudSensor_Tempereture_Value() As Double
        Get
            Return (s_CloudSensor_Tempereture_Value - My.Settings.Def_Temp_Offset_CloudSensor)
        End Get


    End Property

    ''' <summary>
    ''' Same offset rule, with the indoor offset applied to the station's indoor value.
    ''' </summary>
    ReadOnly Property WeatherStation_Temperature_In() As Double
        Get
            Return s_WeatherStation_Temperature_In_Value - My.Settings.Def_Temp_Offset_Weather_In
        End Get

    End Property

    ''' <summary>
    ''' Same offset rule, with the outdoor offset applied to the station's outdoor value.
    ''' </summary>
    ReadOnly Property WeatherStation_Temperature_Out() As Double
        Get
            Return s_WeatherStation_Temperature_Out_Value - My.Settings.Def_Temp_Offset_Weather_Out
        End Get

    End Property


#End Region

    Sub Ascom_Observing_Condition()

    End Sub

End Class
