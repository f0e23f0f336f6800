Imports System.IO
Imports System.Net

''' <summary>
''' Weather sources: every station, cloud-sensor and SQM type reads a small sample in its
''' program's format (tests/WeatherData) and the Weather tab shows it; the good/bad rules; weather
''' protection closes an open shutter. The readers run in the program's own display pass, which
''' reads the weather each pass while RefreshInterval is 0.
''' </summary>
<Collection("Program")>
Public Class WeatherTests
    Implements IDisposable

    Private ReadOnly Program As ProgramFixture
    ''' <summary>
    ''' The shared WeatherData folder is found once by walking up from the test assembly's folder.
    ''' </summary>
    Private Shared ReadOnly Data As String = FindData()
    ''' <summary>
    ''' The samples are written to this folder, which the constructor creates.
    ''' </summary>
    Private ReadOnly Folder As String = ProgramFixture.F("Weather")
    Private ReadOnly Saved As New Dictionary(Of String, Object)
    ''' <summary>
    ''' Def_WeatherScanInterval is not in this list: Dispose only reads it, to restore the refresh
    ''' interval.
    ''' </summary>
    Private Shared ReadOnly Names() As String = {"Def_Weather_StationType", "Def_Weather_CloudSensor_Type", "Def_Weather_SQM_Type",
        "Def_Weather_CurrentData_FileName", "Def_Weather_Current_Sky_Condition_Log_Filename", "Def_Weather_Boltwood_CloudSensor_Log_Directory",
        "Def_Weather_SQM_Status_FileName", "Def_Weather_AllSky_Camera_Ip_Address", "Def_WeatherHiWindSpeed", "Def_WeatherMidWindSpeed",
        "Def_CloseShutter_Automatically_Bad_Weather_CMax"}

    Public Sub New(ByVal fixture As ProgramFixture)
        Program = fixture
        Directory.CreateDirectory(Folder)
        For Each n In Names
            ' The values are captured before any test writes them, so Dispose restores exactly
            ' these entries.
            Saved(n) = Settings(n)
        Next
        ProgramFixture.OnUi(Sub() myDome.m_Weather.RefreshInterval = 0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each kv In Saved
            Settings(kv.Key) = kv.Value
        Next
        ' The refresh interval goes back to the configured scan interval on the UI thread, after
        ' the settings are restored.
        ProgramFixture.OnUi(Sub() myDome.m_Weather.RefreshInterval = S.Def_WeatherScanInterval)
    End Sub

#Region "Helpers"

    Private Shared ReadOnly Property S As ASCOM.SolraVex.My.MySettings
        Get
            Return ASCOM.SolraVex.My.MySettings.Default
        End Get
    End Property

    Private Shared Property Settings(ByVal name As String) As Object
        Get
            ' The settings' string indexer throws for a name it does not know, so a mistyped entry
            ' in Names fails in the constructor.
            Return ASCOM.SolraVex.My.MySettings.Default(name)
        End Get
        Set(ByVal value As Object)
            ASCOM.SolraVex.My.MySettings.Default(name) = value
        End Set
    End Property

    Private Shared Function FindData() As String
        Dim d As String = Path.GetDirectoryName(GetType(WeatherTests).Assembly.Location)
        While d IsNot Nothing AndAlso Not Directory.Exists(Path.Combine(d, "WeatherData"))
            ' TrimEnd keeps a trailing separator from making GetDirectoryName return the same
            ' folder. If no WeatherData folder is found, d ends as Nothing and Path.Combine
            ' throws.
            d = Path.GetDirectoryName(d.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Return Path.Combine(d, "WeatherData")
    End Function

    ''' <summary>Writes a sample to the run's folder with CRLF lines, after (old, new) replacements.</summary>
    Private Function Put(ByVal sample As String, ByVal fileName As String, ParamArray replace() As String) As String
        ' The lines are rejoined with CRLF plus a final CRLF whatever line endings the sample has,
        ' and replacements apply in pairs, in order. An odd count throws on the last pair.
        Dim text As String = String.Join(vbCrLf, File.ReadAllLines(Path.Combine(Data, sample))) & vbCrLf
        For i = 0 To replace.Length - 1 Step 2
            text = text.Replace(replace(i), replace(i + 1))
        Next
        Dim target As String = Path.Combine(Folder, fileName)
        ' With ASCII encoding, any non-ASCII character in a sample is written as '?'.
        File.WriteAllText(target, text, System.Text.Encoding.ASCII)
        Return target
    End Function

    ''' <summary>A new Weather object, as a card (re)open makes, so no value of another test remains.</summary>
    Private Shared Sub FreshWeather()
        ProgramFixture.OnUi(Sub()
                                ' The new object has its own refresh interval, so it is set to 0
                                ' again to keep the display pass reading every pass.
                                myDome.m_Weather = New Weather
                                myDome.m_Weather.RefreshInterval = 0
                            End Sub)
    End Sub

    Private Shared Function UiText(ByVal c As Control) As String
        Dim t As String = Nothing
        ' The text is read on the UI thread and returned once OnUi has run the lambda.
        ProgramFixture.OnUi(Sub() t = c.Text)
        Return t
    End Function

    ''' <summary>Waits until every label shows its text; fails with the labels' texts when one does not.</summary>
    Private Shared Sub Expect(ParamArray pairs() As Object)
        ' The arguments alternate between a Control and its expected text. WaitFor retries for up
        ' to 10 s until every pair matches at once.
        Dim ok = ProgramFixture.WaitFor(Function()
                                            For i = 0 To pairs.Length - 1 Step 2
                                                If UiText(CType(pairs(i), Control)) <> CStr(pairs(i + 1)) Then Return False
                                            Next
                                            Return True
                                        End Function, 10)
        If Not ok Then
            ' After a timeout, each pair is asserted in turn, so the failure message shows the
            ' first label whose text still differs.
            For i = 0 To pairs.Length - 1 Step 2
                Assert.Equal(CStr(pairs(i + 1)), UiText(CType(pairs(i), Control)))
            Next
        End If
    End Sub

    Private Shared ReadOnly Property Form As MiveViaMain
        Get
            Return myDome.MiveViaMainForm
        End Get
    End Property

    Private Shared Sub RaiseEvent_(ByVal c As Control, ByVal method As String)
        ' The protected On<Event> method named by method is called through reflection on the UI
        ' thread, as if the user raised the event; the call dispatches to any override.
        ProgramFixture.OnUi(Sub() GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty}))
    End Sub

    ''' <summary>python3 -m http.server on a free port of 127.0.0.1, serving folder.</summary>
    Private Shared Function StartHttpServer(ByVal folder As String, ByRef port As Integer) As Process
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        ' The free port is found the same way as in the telescope tests and handed back through
        ' port.
        port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim psi As New ProcessStartInfo("/usr/bin/python3", "-m http.server --bind 127.0.0.1 " & port & " --directory """ & folder & """") With {
            .UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True}
        Dim p As Process = Process.Start(psi)
        ' Output is redirected, so both streams are read asynchronously into empty handlers;
        ' otherwise a full pipe could block the server.
        AddHandler p.ErrorDataReceived, Sub(s, e)
                                        End Sub
        AddHandler p.OutputDataReceived, Sub(s, e)
                                         End Sub
        p.BeginErrorReadLine()
        p.BeginOutputReadLine()
        ' A ByRef parameter cannot be used inside a lambda in VB, so the port is copied into pt.
        Dim pt As Integer = port
        ' A TCP connect is tried until the server accepts, for up to 10 s.
        Assert.True(ProgramFixture.WaitFor(Function()
                                               Try
                                                   Using c As New Sockets.TcpClient("127.0.0.1", pt)
                                                   End Using
                                                   Return True
                                               Catch ex As Exception
                                                   Return False
                                               End Try
                                           End Function, 10), "http.server did not start")
        Return p
    End Function

    ''' <summary>Reads one sample with a Weather object of its own (station, then cloud sensor), as a scan does.</summary>
    Private Shared Function Scan(ByVal w As Weather) As Weather
        w.GetWeatherStationStatus()
        ' The station is read before the cloud sensor, so the cloud sensor's result is the one
        ' left in fields that both can set.
        w.GetCloudSensorStatus()
        Return w
    End Function

#End Region

#Region "Job: the Weather tab and weather protection"

    ''' <summary>
    ''' With the program's own Weather object (made at start with no station, type
    ''' "None"), choosing a station type and writing its file shows the values on the Weather tab and
    ''' "Good Weather"; rain in the file turns it to "Bad Weather" (dark red) and, with weather
    ''' protection on, the opening shutter of the simulated card closes again and may not open.
    ''' </summary>
    <Fact>
    Public Sub Weather_Tab_Shows_The_Station_And_Rain_Closes_The_Open_Shutter_With_Weather_Protection()
        ' Put returns the full path, which becomes the data file setting before the type is
        ' chosen.
        Dim good As String = Put("VWS_data.txt", "vws.txt")
        S.Def_Weather_CurrentData_FileName = good
        S.Def_Weather_StationType = "Virtual Weather Station"
        Expect(Form.Label_WeatherStationData, "2024/05/01 21:30:00", Form.Label_Hw_OutDor_Temp, "12.3 °C", Form.Label_HW_Indor_Temp, "21.5 °C",
               Form.Label_Hw_Outdor_Hum, "60 %", Form.Label_HW_Indor_Hum, "45 %", Form.Label_Hw_Preassure, "1013.2 hpa",
               Form.Label_Hw_Dew_Point, "4.8 °C", Form.Label_HW_WindSpid, "10 km/h", Form.Label_HW_WindDirection, "270 °",
               Form.Label_Hw_Rain, "0.0 mm/h", Form.Label_RainSensorStatus, "No Rain", Form.Label_SwitchStatus, "Opened",
               Form.Label_Allow_Open_Shutter, "Good Weather " & vbCrLf & "you can open shutter")
        ' Only the "Wind: " prefix of this label is checked.
        Assert.StartsWith("Wind: ", UiText(Form.Label_Wind))

        Try
            ProgramFixture.OnUi(Sub() Form.Button_Weather_Protect.PerformClick())
            ' The button only toggles the flag; the card's WeatherProtect state is what the test
            ' waits on.
            Assert.True(ProgramFixture.WaitFor(Function() myDome.card.WeatherProtect = CheckState.Checked, 10))
            ProgramFixture.OnUi(Sub() Form.Button_ASCOM_Shutter_Open.PerformClick())
            Assert.True(ProgramFixture.WaitFor(Function() myDome.card.Shutter_1_State = CardIo.TShutterState.ShutterIsOpening, 10), "shutter did not start opening")
            ' The shutter opens for 1.5 s before Stop; the wait then requires it to be neither
            ' opening nor "Closed".
            Threading.Thread.Sleep(1500)
            ' stopped part way: a small opening keeps the test short
            ProgramFixture.OnUi(Sub() Form.Button_ASCOM_Shutter_Stop.PerformClick())
            Assert.True(ProgramFixture.WaitFor(Function() myDome.card.Shutter_1_State <> CardIo.TShutterState.ShutterIsOpening AndAlso myDome.GetShutterStatusTxt <> "Closed", 10), "shutter did not stop part open")

            ' The fourth comma field of that group goes from 0.0 to 2.5, which the reader shows as
            ' "Raining".
            Put("VWS_data.txt", "vws.txt", "1013.2,0.0,0.0,0.0,0", "1013.2,0.0,0.0,2.5,0")
            Expect(Form.Label_RainSensorStatus, "Raining", Form.Label_Allow_Open_Shutter, "Bad Weather " & vbCrLf & "do not open the shutter")
            Dim colour As System.Drawing.Color
            ProgramFixture.OnUi(Sub() colour = Form.Label_Allow_Open_Shutter.ForeColor)
            Assert.Equal(System.Drawing.Color.DarkRed, colour)
            Assert.True(ProgramFixture.WaitFor(Function() myDome.card.Shutter_1_State = CardIo.TShutterState.ShutterIsClose, 20), "shutter did not close")
            Assert.Equal(1, CInt(Program.Dome.ShutterStatus)) ' shutterClosed
            ' Opening again is refused (5503; the worker takes the code in the same pass, as it
            ' closes the shutters): the shutter does not move.
            Program.Dome.CommandString("Shutter_1_Open")
            ' The assertion passes only if the shutter stays closed for the whole 5 s.
            Assert.False(ProgramFixture.WaitFor(Function() myDome.card.Shutter_1_State <> CardIo.TShutterState.ShutterIsClose, 5), "shutter moved")
        Finally
            ' The cleanup waits ignore their results so that they cannot hide the failure that
            ' ended the try block; the dry sample is rewritten before protection is turned off.
            Put("VWS_data.txt", "vws.txt")
            If myDome.card.WeatherProtect = CheckState.Checked Then ProgramFixture.OnUi(Sub() Form.Button_Weather_Protect.PerformClick())
            ProgramFixture.WaitFor(Function() myDome.card.WeatherProtect = CheckState.Unchecked, 10)
            S.Def_Weather_StationType = "None"
            ProgramFixture.WaitFor(Function() myDome.card.Shutter_1_State = CardIo.TShutterState.ShutterIsClose, 20)
        End Try
    End Sub

    ''' <summary>Entering the Weather tab downloads the all-sky image from the camera address.</summary>
    <Fact>
    Public Sub Weather_Tab_Downloads_The_AllSky_Image_And_Sirene_Data_From_A_Server()
        Dim served As String = Path.Combine(Folder, "www")
        Directory.CreateDirectory(served)
        File.Copy(Path.Combine(Data, "AllSky.jpg"), Path.Combine(served, "AllSky.jpg"), True)
        ' The data file is rewritten with CRLF lines in the folder the server serves.
        File.WriteAllText(Path.Combine(served, "weather_data.dat"), String.Join(vbCrLf, File.ReadAllLines(Path.Combine(Data, "Sirene_weather_data.dat"))) & vbCrLf)
        Dim port As Integer
        Dim server As Process = StartHttpServer(served, port)
        Try
            ' A fresh Weather object keeps values left by earlier tests out of the labels.
            FreshWeather()
            S.Def_Weather_AllSky_Camera_Ip_Address = "http://127.0.0.1:" & port & "/AllSky.jpg"
            S.Def_Weather_CurrentData_FileName = "http://127.0.0.1:" & port & "/weather_data.dat"
            S.Def_Weather_StationType = "Sirene"
            ' The image size is read right after the Enter call, with no wait, so the download
            ' must finish inside that handler.
            RaiseEvent_(Form.TabPage_Weather, "OnEnter")
            Dim size As System.Drawing.Size
            ProgramFixture.OnUi(Sub() size = Form.PictureBox_CurrentSkyImage.Image.Size)
            ' The stored sample image is 64×48 pixels.
            Assert.Equal(New System.Drawing.Size(64, 48), size)

            ' Sirene: last line "date time temp hum pressure wind dir rain"; the dew point is worked
            ' out from temperature and humidity (Magnus: 12.5 °C, 45 % → 0.89 °C).
            Expect(Form.Label_WeatherStationData, "2024-05-01 21:30:00", Form.Label_Hw_OutDor_Temp, "12.5 °C", Form.Label_HW_Indor_Temp, "12.5 °C",
                   Form.Label_Hw_Outdor_Hum, "45 %", Form.Label_Hw_Preassure, "1013.2 hpa", Form.Label_HW_WindSpid, "10 km/h",
                   Form.Label_HW_WindDirection, "270 °", Form.Label_Hw_Rain, "0.0 mm", Form.Label_Hw_Dew_Point, "0.89 °C",
                   Form.Label_Wind, "Wind: 10.00 km/h | 270.00°")
        Finally
            S.Def_Weather_StationType = "None"
            ' The server process is killed and then waited on for up to 5 s.
            server.Kill()
            server.WaitForExit(5000)
        End Try
    End Sub

#End Region

#Region "Readers"

    ''' <summary>Heavy Weather and HeavyWeather PRO WS 2800: currdat.lst read through the INI replacement.</summary>
    <Fact>
    Public Sub Heavy_Weather_Ini_Current_Data()
        FreshWeather()
        S.Def_Weather_CurrentData_FileName = Put("HeavyWeather_currdat.lst", "currdat.lst")
        ' The type is set after the file name, so the first pass of this type reads the new
        ' sample.
        S.Def_Weather_StationType = "Heavy Weather"
        Expect(Form.Label_WeatherStationData, "2024-05-01 21:30:00", Form.Label_Hw_OutDor_Temp, "12.3 °C", Form.Label_HW_Indor_Temp, "21.5 °C",
               Form.Label_Hw_Outdor_Hum, "60 %", Form.Label_HW_Indor_Hum, "45 %", Form.Label_Hw_Dew_Point, "4.8 °C",
               Form.Label_Hw_Preassure, "1013.2 hpa", Form.Label_HW_WindSpid, "10.8 km/h", Form.Label_HW_WindDirection, "292.5 °",
               Form.Label_Hw_Rain, "0.3 mm", Form.Label_Wind, "Wind: 10.80 km/h | 292.50°", Form.Label_SwitchStatus, "Not Set")
        ' No switch in the file: the decision is not "Bad" for that alone.
        Assert.DoesNotContain("Bad", UiText(Form.Label_Allow_Open_Shutter))
        S.Def_Weather_StationType = "HeavyWeather PRO WS 2800"
        ' The same file read under the second type shows 1020.4 hpa, so the two types take
        ' pressure from different entries of it.
        Expect(Form.Label_Hw_Preassure, "1020.4 hpa")
        S.Def_Weather_StationType = "None"
    End Sub

    ''' <summary>Boltwood log (today's yyyy-MM-dd.txt, last 195 bytes) as station and as cloud sensor.</summary>
    <Fact>
    Public Sub Boltwood_Log_As_Station_And_Cloud_Sensor()
        FreshWeather()
        ' The log is named for today's date in Folder, and the directory setting points at Folder,
        ' so the reader finds it by date.
        Put("Boltwood_log.txt", Format(Now, "yyyy-MM-dd") & ".txt")
        S.Def_Weather_Boltwood_CloudSensor_Log_Directory = Folder
        S.Def_Weather_StationType = "Boltwood Cloud Sensor"
        Expect(Form.Label_Hw_OutDor_Temp, "12.5 °C", Form.Label_Hw_Outdor_Hum, "45 %", Form.Label_Hw_Dew_Point, "4.8 °C",
               Form.Label_Wind, "Wind: 10.00 km/h | 0.00°")
        S.Def_Weather_CloudSensor_Type = "Boltwood Cloud Sensor"
        Expect(Form.Label_CloudSensorData, "2024-05-01 21:30:00", Form.Label_CloudSensorStatus, "Clear",
               Form.Label_DayNightSensorStatus, "Night", Form.Label_RainSensorStatus, "No Rain", Form.Label_WindSensorStatus, "Windy")
        ' This replacement changes the cloud and rain fields, which show as "Cloudy" and
        ' "Raining".
        Put("Boltwood_log.txt", Format(Now, "yyyy-MM-dd") & ".txt", "   1 1 1 ", "   3 1 3 ")
        Expect(Form.Label_CloudSensorStatus, "Cloudy", Form.Label_RainSensorStatus, "Raining")
        S.Def_Weather_StationType = "None"
        S.Def_Weather_CloudSensor_Type = "None"
    End Sub

    ''' <summary>AAG CloudWatcher CSV (header names, today's last line) as cloud sensor and station.</summary>
    <Fact>
    Public Sub AAG_CloudWatcher_Csv_As_Cloud_Sensor_And_Station()
        FreshWeather()
        Dim today As String = Format(Now, "yyyy-MM-dd")
        ' The sample's date is replaced with today's, because the reader takes today's line; the
        ' labels then show today's date.
        S.Def_Weather_Current_Sky_Condition_Log_Filename = Put("AAG_CloudWatcher.csv", "aag.csv", "2024-05-01", today)
        S.Def_Weather_CloudSensor_Type = "AAG CloudWatcher"
        S.Def_Weather_StationType = "AAG CloudWatcher"
        Expect(Form.Label_CloudSensorData, today & " 21:30:00", Form.Label_WeatherStationData, today & " 21:30:00",
               Form.Label_CloudSensorStatus, "Clear", Form.Label_DayNightSensorStatus, "Night", Form.Label_RainSensorStatus, "No Rain",
               Form.Label_Hw_OutDor_Temp, "12.4 °C", Form.Label_HW_WindSpid, "8.5 km/h", Form.Label_WindSensorStatus, "Windy",
               Form.Label_SwitchStatus, "Open", Form.Label_Allow_Open_Shutter, "Good Weather " & vbCrLf & "you can open shutter")
        ' The quoted fields change from dry and dark to rain and light, which show as "Raining"
        ' and "Day" and make the weather Bad.
        Put("AAG_CloudWatcher.csv", "aag.csv", "2024-05-01", today, """Dry"",""Dark"",""Calm"",""-25.1""", """Rain"",""Light"",""Calm"",""-25.1""")
        Expect(Form.Label_RainSensorStatus, "Raining", Form.Label_DayNightSensorStatus, "Day",
               Form.Label_Allow_Open_Shutter, "Bad Weather " & vbCrLf & "do not open the shutter")
        S.Def_Weather_StationType = "None"
        S.Def_Weather_CloudSensor_Type = "None"
    End Sub

    ''' <summary>Davis Vantage Pro: 198 characters skipped, then comma fields.</summary>
    <Fact>
    Public Sub Davis_Vantage_Pro_Comma_Fields()
        FreshWeather()
        S.Def_Weather_CurrentData_FileName = Put("Davis_VantagePro.txt", "davis.txt")
        S.Def_Weather_StationType = "Davis Vantage Pro"
        Expect(Form.Label_WeatherStationData, "2024/05/01 21:30:00", Form.Label_HW_WindSpid, "12.5 km/h", Form.Label_HW_WindDirection, "270 °",
               Form.Label_HW_Indor_Hum, "45 %", Form.Label_Hw_Outdor_Hum, "60 %", Form.Label_HW_Indor_Temp, "21.5 °C",
               Form.Label_Hw_OutDor_Temp, "12.3 °C", Form.Label_Hw_Dew_Point, "4.8 °C", Form.Label_Hw_Preassure, "1013.2 hpa")
        S.Def_Weather_StationType = "None"
    End Sub

    ''' <summary>Virtual Weather Station, Sentinel and Cumulus: whole-file fields and key = value lines.</summary>
    <Fact>
    Public Sub Vws_Sentinel_And_Cumulus_Files()
        FreshWeather()
        ' The wind field goes from 10.0 to 11.0, and the label shows whole numbers without
        ' decimals ("11 km/h").
        S.Def_Weather_CurrentData_FileName = Put("VWS_data.txt", "vws.txt", "21,30,00,10.0", "21,30,00,11.0")
        S.Def_Weather_StationType = "Virtual Weather Station"
        Expect(Form.Label_WeatherStationData, "2024/05/01 21:30:00", Form.Label_HW_WindSpid, "11 km/h", Form.Label_Hw_Dew_Point, "4.8 °C",
               Form.Label_Hw_Preassure, "1013.2 hpa", Form.Label_SwitchStatus, "Opened", Form.Label_RainSensorStatus, "No Rain")

        S.Def_Weather_CurrentData_FileName = Put("Sentinel.txt", "sentinel.txt")
        S.Def_Weather_StationType = "Sentinel Weather Station"
        Expect(Form.Label_WeatherStationData, "2024/05/01 21:30:00", Form.Label_HW_WindSpid, "10 km/h", Form.Label_HW_WindDirection, "270 °",
               Form.Label_Hw_Outdor_Hum, "60 %", Form.Label_Hw_OutDor_Temp, "12.3 °C", Form.Label_Hw_Dew_Point, "4.8 °C",
               Form.Label_Hw_Preassure, "Unknown hpa", Form.Label_RainSensorStatus, "No Rain")
        Put("Sentinel.txt", "sentinel.txt", "RainFall = No", "RainFall = Yes")
        Expect(Form.Label_RainSensorStatus, "Raining")

        S.Def_Weather_CurrentData_FileName = Put("Cumulus_realtime.txt", "realtime.txt")
        S.Def_Weather_StationType = "Cumulus"
        Expect(Form.Label_WeatherStationData, "01/05/24 21:30:00", Form.Label_HW_WindSpid, "10 km/h", Form.Label_HW_WindDirection, "270 °",
               Form.Label_HW_Indor_Hum, "45 %", Form.Label_HW_Indor_Temp, "21.5 °C", Form.Label_Hw_OutDor_Temp, "12.3 °C",
               Form.Label_Hw_Preassure, "1013.2 hpa", Form.Label_Hw_Rain, "0.0 mm/h", Form.Label_RainSensorStatus, "No Rain")
        S.Def_Weather_StationType = "None"
    End Sub

    ''' <summary>Weather Display (monthly log + indoorlogcsv.csv), WeatherLink and EasyWeather last lines.</summary>
    <Fact>
    Public Sub Weather_Display_WeatherLink_And_EasyWeather_Last_Lines()
        FreshWeather()
        ' No setting names the indoor file; it is written beside the monthly log, and the indoor
        ' values asserted below come from it.
        Put("indoorlogcsv.csv", "indoorlogcsv.csv")
        S.Def_Weather_CurrentData_FileName = Put("WeatherDisplay_lg.txt", "52024lg.txt")
        S.Def_Weather_StationType = "Weather Display"
        Expect(Form.Label_WeatherStationData, "2024/5/1 21:30", Form.Label_HW_WindSpid, "9.98 km/h", Form.Label_HW_WindDirection, "270 °",
               Form.Label_Hw_OutDor_Temp, "12.3 °C", Form.Label_HW_Indor_Temp, "21.5 °C", Form.Label_HW_Indor_Hum, "45 %",
               Form.Label_Hw_Preassure, "1013.2 hpa")

        S.Def_Weather_CurrentData_FileName = Put("WeatherLink_download.txt", "download.txt")
        S.Def_Weather_StationType = "Davis Ventage Vue (WeatherLink)"
        Expect(Form.Label_WeatherStationData, "01/05/24 21:30", Form.Label_HW_WindSpid, "10 km/h", Form.Label_HW_WindDirection, "270 °",
               Form.Label_HW_Indor_Temp, "21.5 °C", Form.Label_HW_Indor_Hum, "45 %", Form.Label_Hw_Preassure, "1013.2 hpa",
               Form.Label_SwitchStatus, "Opened", Form.Label_RainSensorStatus, "No Rain")
        ' On a 16-point compass SSE is point 7, and 7 × 22.5 = 157.5°. The second pair changes the
        ' rain fields, which show as "Raining".
        Put("WeatherLink_download.txt", "download.txt", " 10.0 W ", " 10.0 SSE ", "1013.2 0.0 0 0", "1013.2 0.8 1 0")
        Expect(Form.Label_HW_WindDirection, "157.5 °", Form.Label_RainSensorStatus, "Raining")

        S.Def_Weather_CurrentData_FileName = Put("EasyWeather.txt", "easyweather.txt")
        S.Def_Weather_StationType = "EasyWeather v6.2"
        Expect(Form.Label_WeatherStationData, "2024-05-01 21:30:00", Form.Label_HW_WindDirection, "270 °", Form.Label_Hw_Outdor_Hum, "60 %",
               Form.Label_Hw_OutDor_Temp, "12.3 °C", Form.Label_HW_Indor_Temp, "21.5 °C", Form.Label_Hw_Preassure, "1013.2 hpa",
               Form.Label_Hw_Dew_Point, "4.8 °C", Form.Label_Hw_Rain, "0.0 drops")
        S.Def_Weather_StationType = "None"
    End Sub

    ''' <summary>EMA: monthly EMA_MM_yyyy.txt rebuilt from the set name, as station, cloud sensor and SQM.</summary>
    <Fact>
    Public Sub EMA_Log_As_Station_Cloud_Sensor_And_SQM()
        FreshWeather()
        ' The monthly file is named for the current month. EMA_any.txt in the settings is never
        ' written, so the values can only come from the rebuilt name in the same folder.
        Dim ema As String = "EMA_" & Format(Now, "MM_yyyy") & ".txt"
        Put("EMA_log.txt", ema)
        S.Def_Weather_CurrentData_FileName = Path.Combine(Folder, "EMA_any.txt")
        S.Def_Weather_Current_Sky_Condition_Log_Filename = Path.Combine(Folder, "EMA_any.txt")
        S.Def_Weather_SQM_Status_FileName = Path.Combine(Folder, "EMA_any.txt")
        S.Def_Weather_SQM_Type = "EMA"
        S.Def_Weather_CloudSensor_Type = "EMA"
        ' All three types read the one log, so their labels and the combined Wind/SQM label must
        ' agree.
        S.Def_Weather_StationType = "EMA"
        Expect(Form.Label_WeatherStationData, "2024-05-01 21:30:00", Form.Label_HW_WindSpid, "10 km/h", Form.Label_Hw_Outdor_Hum, "60 %",
               Form.Label_Hw_OutDor_Temp, "12.3 °C", Form.Label_Hw_Preassure, "1013.2 hpa", Form.Label_Hw_Rain, "0 drops",
               Form.Label_CloudSensorData, "2024-05-01 21:30:00", Form.Label_CloudSensorStatus, "Clear", Form.Label_RainSensorStatus, "No Rain",
               Form.Label_DayNightSensorStatus, "Night", Form.Label_SwitchStatus, "Opened", Form.Label_sqmVal, "SQM: 20.85m",
               Form.Label_Wind, "Wind: 10.00 km/h | 270.00° | SQM: 20.85m", Form.Label_Allow_Open_Shutter, "Good Weather " & vbCrLf & "you can open shutter")
        ' rain drops 25 → Raining, clouds 50 → Cloudy, slope 3 → Day
        Put("EMA_log.txt", ema, "21:30:00 0 10 1013.2 0 0 0 0 ", "21:30:00 25 50 1013.2 0 0 0 3 ")
        Expect(Form.Label_CloudSensorStatus, "Cloudy", Form.Label_RainSensorStatus, "Raining", Form.Label_DayNightSensorStatus, "Day",
               Form.Label_Allow_Open_Shutter, "Bad Weather " & vbCrLf & "do not open the shutter")
        S.Def_Weather_StationType = "None"
        S.Def_Weather_CloudSensor_Type = "None"
        S.Def_Weather_SQM_Type = "None"
    End Sub

    ''' <summary>ASCOM Observing Conditions hub (stand-in file ~/.config/ASCOM/ObservingConditions.txt) for station, cloud sensor and SQM.</summary>
    <Fact>
    Public Sub Observing_Conditions_Hub_As_Station_Cloud_Sensor_And_SQM()
        FreshWeather()
        ' The hub's file lives under the user's application data folder; the test creates that
        ' folder, and the finally block deletes the file.
        Dim oc As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "ASCOM", "ObservingConditions.txt")
        Directory.CreateDirectory(Path.GetDirectoryName(oc))
        File.Copy(Path.Combine(Data, "ObservingConditions.txt"), oc, True)
        Try
            S.Def_Weather_SQM_Status_FileName = "ASCOM"
            S.Def_Weather_SQM_Type = "ASCOM Observing Condition Hub"
            S.Def_Weather_CloudSensor_Type = "ASCOM Observing Condition Hub"
            S.Def_Weather_StationType = "ASCOM Observing Condition Hub"
            Expect(Form.Label_Hw_OutDor_Temp, "12.3 °C", Form.Label_Hw_Outdor_Hum, "60 %", Form.Label_Hw_Preassure, "1013.2 hpa",
                   Form.Label_Hw_Dew_Point, "4.8 °C", Form.Label_HW_WindDirection, "270 °", Form.Label_Hw_Rain, "0 mm/h",
                   Form.Label_CloudSensorStatus, "Clear", Form.Label_DayNightSensorStatus, "Night", Form.Label_RainSensorStatus, "No Rain",
                   Form.Label_WindSensorStatus, "No wind", Form.Label_SwitchStatus, "Opened", Form.Label_sqmVal, "SQM: 20.85m",
                   Form.Label_Allow_Open_Shutter, "Good Weather " & vbCrLf & "you can open shutter")
            ' A rain rate of 1.5 and cloud cover of 80 make the status Cloudy, Raining, switch
            ' Closed and the weather Bad.
            File.WriteAllText(oc, File.ReadAllText(oc).Replace("RainRate=0", "RainRate=1.5").Replace("CloudCover=10", "CloudCover=80"))
            Expect(Form.Label_CloudSensorStatus, "Cloudy", Form.Label_RainSensorStatus, "Raining", Form.Label_SwitchStatus, "Closed",
                   Form.Label_Allow_Open_Shutter, "Bad Weather " & vbCrLf & "do not open the shutter")
        Finally
            S.Def_Weather_StationType = "None"
            S.Def_Weather_CloudSensor_Type = "None"
            S.Def_Weather_SQM_Type = "None"
            ' The types are set to None before the short pause and the delete, so that no reader
            ' of these types should still be active when the file goes away.
            Threading.Thread.Sleep(300)
            File.Delete(oc)
        End Try
    End Sub

    ''' <summary>SQM types: "SQM" reads today's yyyyMMdd.log beside the set file; "SQM Reader 2" the set file, field 2.</summary>
    <Fact>
    Public Sub SQM_Log_And_SQM_Reader_2()
        FreshWeather()
        ' The log is named for today and placed in Folder. SQM_status.txt is never written; only
        ' its folder leads to the log.
        Put("SQM_yyyyMMdd.log", Format(Now, "yyyyMMdd") & ".log")
        S.Def_Weather_SQM_Status_FileName = Path.Combine(Folder, "SQM_status.txt")
        S.Def_Weather_SQM_Type = "SQM"
        ' With no station set, the Wind label shows only the SQM part.
        Expect(Form.Label_sqmVal, "SQM: 20.85m", Form.Label_Wind, "SQM: 20.85m")
        ' The reading 20.85 in the sample becomes 19.50, so the label proves the value comes from
        ' the newly set file.
        S.Def_Weather_SQM_Status_FileName = Put("SQM_Reader2.txt", "sqmreader2.txt", "20.85", "19.50")
        S.Def_Weather_SQM_Type = "SQM Reader 2"
        Expect(Form.Label_sqmVal, "SQM: 19.50m")
        S.Def_Weather_SQM_Type = "None"
    End Sub

#End Region

#Region "Good / bad rules"

    ''' <summary>
    ''' GetWeatherCondition: no rain → Good; rain → Bad; cloudy → Bad; the averaged wind at the high
    ''' limit → Bad, just below → Good; a new Bad shows "GoTo Bad" until the counter reaches its
    ''' maximum, and good weather resets the counter.
    ''' </summary>
    <Fact>
    Public Sub Good_Bad_Rules_Rain_Clouds_Wind_And_Counter()
        S.Def_WeatherHiWindSpeed = 40
        S.Def_WeatherMidWindSpeed = 5
        ' With a maximum of 0, a bad reading is stBad at once, with no "GoTo Bad" stage.
        S.Def_CloseShutter_Automatically_Bad_Weather_CMax = 0
        Dim rainVws() As String = {"1013.2,0.0,0.0,0.0,0", "1013.2,0.0,0.0,2.5,0"}
        S.Def_Weather_CurrentData_FileName = Path.Combine(Folder, "rules.txt")
        S.Def_Weather_StationType = "Virtual Weather Station"
        S.Def_Weather_CloudSensor_Type = "None"

        Put("VWS_data.txt", "rules.txt")
        ' Each check reads into a new Weather object of its own, so the program's display pass
        ' cannot change the values under test.
        Dim w As Weather = Scan(New Weather)
        Assert.Equal(Weather.TWeatherCondition.stGood, w.GetWeatherCondition)
        Assert.Equal("Good Weather " & vbCrLf & "you can open shutter", w.WeatherConditionTxt)

        Put("VWS_data.txt", "rules.txt", rainVws)
        w = Scan(New Weather)
        Assert.Equal(Weather.TWeatherCondition.stBad, w.GetWeatherCondition)
        Assert.Equal("Raining", w.RainSensorStatusTxt)

        ' wind at the limit (40) is bad, just below is not
        Put("VWS_data.txt", "rules.txt", "21,30,00,10.0", "21,30,00,40")
        w = Scan(New Weather)
        Assert.Equal("Hi Wind", w.WindSensorStatusTxt)
        Assert.Equal(Weather.TWeatherCondition.stBad, w.GetWeatherCondition)
        Put("VWS_data.txt", "rules.txt", "21,30,00,10.0", "21,30,00,39.9")
        w = Scan(New Weather)
        Assert.Equal("Windy", w.WindSensorStatusTxt)
        Assert.Equal(Weather.TWeatherCondition.stGood, w.GetWeatherCondition)

        ' clouds (EMA cloud sensor, clouds 50) with no rain
        Dim ema As String = "EMA_" & Format(Now, "MM_yyyy") & ".txt"
        Put("EMA_log.txt", ema, "21:30:00 0 10 ", "21:30:00 0 50 ")
        S.Def_Weather_Current_Sky_Condition_Log_Filename = Path.Combine(Folder, "EMA_any.txt")
        S.Def_Weather_CloudSensor_Type = "EMA"
        ' The station file is dry again, so only the cloud reading can make the weather Bad.
        Put("VWS_data.txt", "rules.txt")
        w = Scan(New Weather)
        Assert.Equal(Weather.TCloudSensorStatus.stCloudy, w.CloudSensorStatus)
        Assert.Equal(Weather.TWeatherCondition.stBad, w.GetWeatherCondition)
        S.Def_Weather_CloudSensor_Type = "None"

        ' counter: with a maximum of 2, rain shows "GoTo Bad" for two passes, then "Bad"
        Put("VWS_data.txt", "rules.txt", rainVws)
        w = Scan(New Weather)
        ' The maximum is set after the scan. Counter 0 and 1 give stGoToBad, 2 gives stBad, and a
        ' further increment stays at 2.
        w.GoToBadWeatherCounter_Max = 2
        Assert.Equal(Weather.TWeatherCondition.stGoToBad, w.GetWeatherCondition)
        Assert.StartsWith("GoTo Bad Weather", w.WeatherConditionTxt)
        w.Increment_GoToBadWeatherCounter()
        Assert.Equal(Weather.TWeatherCondition.stGoToBad, w.GetWeatherCondition)
        w.Increment_GoToBadWeatherCounter()
        Assert.Equal(Weather.TWeatherCondition.stBad, w.GetWeatherCondition)
        w.Increment_GoToBadWeatherCounter()
        Assert.Equal(2, CInt(w.GoToBadWeatherCounter))
        Put("VWS_data.txt", "rules.txt")
        ' Scanning the same object with dry data resets the counter to 0 and returns stGood.
        Scan(w)
        Assert.Equal(Weather.TWeatherCondition.stGood, w.GetWeatherCondition)
        Assert.Equal(0, CInt(w.GoToBadWeatherCounter))
        S.Def_Weather_StationType = "None"
    End Sub

#End Region

End Class
