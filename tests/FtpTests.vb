Imports System.IO
Imports System.Text
Imports FluentFTP

''' <summary>
''' The FTP worker of the running program (MiveViaMain.5.vb BackGround_Ftp) against the FTP server
''' tests/run.sh starts on 127.0.0.1:21 (user and password "solravex"). Each test points the
''' settings at a folder of its own on the server, turns its task on with a 1 s interval, reads the
''' result through an FTP client as a web visitor would, and restores the settings.
''' </summary>
<Collection("Program")>
Public Class FtpTests
    ''' <summary>
    ''' The shared fixture, whose Dome object takes ASCOM commands such as CommandString in the
    ''' command-file cleanup.
    ''' </summary>
    Private ReadOnly Program As ProgramFixture
    ''' <summary>
    ''' Server folder named after the last segment of the fixture folder, so a fixture folder ending
    ''' in "run7" gives "/run7"; every server path in these tests is built as ServerDir &amp; "/"
    ''' &amp; name.
    ''' </summary>
    Private Shared ReadOnly ServerDir As String = "/" & Path.GetFileName(ProgramFixture.Folder)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the server folder is made ready before any
    ''' test uploads or polls files in it.
    ''' </summary>
    Public Sub New(ByVal fixture As ProgramFixture)
        Program = fixture
        Using c As FtpClient = Client()
            c.CreateDirectory(ServerDir)
        End Using
    End Sub

    ''' <summary>
    ''' Each caller gets a new, already connected client and disposes it with Using, so no
    ''' connection is shared between polls or tests.
    ''' </summary>
    Private Shared Function Client() As FtpClient
        Dim c As New FtpClient("127.0.0.1", "solravex", "solravex")
        c.Connect()
        Return c
    End Function

    ''' <summary>
    ''' Gives Nothing when the file is absent or DownloadBytes reports failure, so WaitFor polls can
    ''' treat Nothing as "not uploaded yet" and Assert.Null can check a removal.
    ''' </summary>
    Private Shared Function ServerFile(ByVal name As String) As Byte()
        Using c As FtpClient = Client()
            Dim bytes As Byte() = Nothing
            If c.FileExists(ServerDir & "/" & name) AndAlso c.DownloadBytes(bytes, ServerDir & "/" & name) Then Return bytes
            Return Nothing
        End Using
    End Function

    ''' <summary>
    ''' Clears old copies before a task is switched on, so a file found later must come from this
    ''' run; names not on the server are skipped.
    ''' </summary>
    Private Shared Sub DeleteServerFiles(ParamArray names As String())
        Using c As FtpClient = Client()
            For Each n As String In names
                If c.FileExists(ServerDir & "/" & n) Then c.DeleteFile(ServerDir & "/" & n)
            Next
        End Using
    End Sub

    ''' <summary>Sets settings by name (the FTP server first, the task switches last); returns the old values.</summary>
    Private Shared Function SetSettings(ByVal values As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
        Dim s = ASCOM.SolraVex.My.MySettings.Default
        Dim old As New Dictionary(Of String, Object)
        For Each kv In values
            ' The old value is read before it is overwritten, so passing the returned dictionary
            ' back to SetSettings restores every changed setting, as each Finally block does.
            old(kv.Key) = s(kv.Key)
            s(kv.Key) = kv.Value
        Next
        Return old
    End Function

    ''' <summary>
    ''' tasks is a flat list of name/value pairs and must have an even length; ("A", True, "B", 1)
    ''' adds A=True and then B=1 after the three server keys.
    ''' </summary>
    Private Shared Function Server(ParamArray tasks As Object()) As Dictionary(Of String, Object)
        Dim d As New Dictionary(Of String, Object) From {
            {"Def_Ftp_Server_Address", "ftp://127.0.0.1" & ServerDir & "/"},
            {"Def_Ftp_Server_UserName", "solravex"}, {"Def_Ftp_Server_Password", "solravex"}}
        For i As Integer = 0 To tasks.Length - 1 Step 2
            d(CStr(tasks(i))) = tasks(i + 1)
        Next
        Return d
    End Function

    ''' <summary>
    ''' Status file read for the camera fields; the tests that write it delete it in Finally.
    ''' </summary>
    Private Shared ReadOnly MaxImFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "MaxIm", "MaxIm.txt")

    ''' <summary>
    ''' Writes a blank 32x24 PNG and a key=value status file naming it; the page test expects
    ''' Filter=2 with FilterNames L,R,G,B to show as G, the third name, and CameraStatus=3 to show
    ''' as "Camera is exposing a light image".
    ''' </summary>
    Private Shared Sub WriteMaxIm(ByVal dateObs As String)
        Dim image As String = ProgramFixture.F("maxim_image.png")
        Using bm As New Drawing.Bitmap(32, 24)
            bm.Save(image, Drawing.Imaging.ImageFormat.Png)
        End Using
        Directory.CreateDirectory(Path.GetDirectoryName(MaxImFile))
        File.WriteAllLines(MaxImFile, {"ImageFile=" & image, "DATE-OBS=" & dateObs, "Temperature=-12.5",
                                       "Filter=2", "FilterNames=L,R,G,B", "CameraStatus=3"})
    End Sub

    <Fact>
    Public Sub Html_Page_Filled_From_Template_And_Uploaded()
        ' The placeholders must come back filled in the uploaded page, while the template file
        ' itself keeps them, as the last assertion checks.
        File.WriteAllText(ProgramFixture.F("Template_Observatory_Page.html"),
            "<p>Light=@@Dome_Relay_Light</p><p>Speed=@@Weather_Wind_Speed Dir=@@Weather_Wind_Dir</p>" &
            "<p>CCD=@@CCD_State/@@CCD_Filter/@@CCD_Temperature</p><p>Ra=@@Scope_Ra</p><img src=""Dome_Status_Img.jpg"">")
        WriteMaxIm("2024-01-01T20:00:00")
        DeleteServerFiles("_CurrentStatus_Template_Observatory_Page.html")
        ' The weather read would overwrite the wind labels: held off while the page is made.
        Dim interval As Integer = myDome.m_Weather.RefreshInterval
        ' Restored in Finally.
        myDome.m_Weather.RefreshInterval = 100000
        ' The labels are form controls, so they are set through OnUi rather than from the test
        ' thread.
        ProgramFixture.OnUi(Sub()
                                myDome.MiveViaMainForm.Label_HW_WindSpid.Text = "12.5 km/h"
                                myDome.MiveViaMainForm.Label_HW_WindDirection.Text = "270 °"
                            End Sub)
        ' Telescope export is off, so @@Scope_Ra must stay unreplaced; the loop interval comes
        ' before the enable switch so the task starts with a 1 s period.
        Dim old = SetSettings(Server("Def_Ftp_Server_HTML_Export_Dome_State", True, "Def_Ftp_Server_HTML_Export_WeatherData", True,
                                     "Def_Ftp_Server_HTML_Export_MaximDL_Camera_State", True, "Def_Ftp_Server_HTML_Export_Telescope_State", False,
                                     "Def_Ftp_Server_Loop_Html_Export", 1, "Def_Ftp_Server_Enable_Html_Export", True))
        Try
            Assert.True(ProgramFixture.WaitFor(Function() ServerFile("_CurrentStatus_Template_Observatory_Page.html") IsNot Nothing, 30),
                        "no page uploaded")
            Dim page As String = Encoding.UTF8.GetString(ServerFile("_CurrentStatus_Template_Observatory_Page.html"))
            Assert.Contains("Light=OFF", page)
            ' The "°" typed into the label is expected as the HTML entity &deg; in the page.
            Assert.Contains("Speed=12.5 km/h Dir=270 &deg;", page)
            Assert.Contains("CCD=Camera is exposing a light image/G/-12.5 &deg;C", page)
            Assert.Contains("Ra=@@Scope_Ra", page)
            ' The image reference is expected with a "?" right after the file name.
            Assert.Contains("Dome_Status_Img.jpg?", page)
            Assert.Contains("@@Weather_Wind_Speed", File.ReadAllText(ProgramFixture.F("Template_Observatory_Page.html")))
        Finally
            SetSettings(old)
            myDome.m_Weather.RefreshInterval = interval
            File.Delete(MaxImFile)
        End Try
    End Sub

    <Fact>
    Public Sub Command_File_Runs_As_Dome_Command_And_Is_Removed()
        ' Only the file name part of the setting is used on the server; the full local path is
        ' checked afterwards to be gone.
        Dim name As String = Path.GetFileName(ASCOM.SolraVex.My.MySettings.Default.Def_Ftp_Server_Command_FileName)
        ' The fan must start off, so a checked relay can only come from the uploaded command.
        Assert.Equal(CheckState.Unchecked, Dome_TopLevel_Command.Relay_Get_State(Dome_TopLevel_Command.Relays.FAN))
        Using c As FtpClient = Client()
            c.UploadBytes(Encoding.ASCII.GetBytes("Rel_Fan_On"), ServerDir & "/" & name)
        End Using
        Dim old = SetSettings(Server("Def_Ftp_Server_Loop_Command_Proccesor", 1, "Def_Ftp_Server_Enable_Command_Proccesor", True))
        Try
            Assert.True(ProgramFixture.WaitFor(Function() Dome_TopLevel_Command.Relay_Get_State(Dome_TopLevel_Command.Relays.FAN) = CheckState.Checked, 30),
                        "fan relay not switched on by the command file")
            ' A processed command file is removed from the server and from the local path.
            Assert.Null(ServerFile(name))
            Assert.False(File.Exists(ASCOM.SolraVex.My.MySettings.Default.Def_Ftp_Server_Command_FileName))
            ' The delete routine removes the server file its ftp URI names.
            Using c As FtpClient = Client()
                c.UploadBytes(Encoding.ASCII.GetBytes("x"), ServerDir & "/old.txt")
            End Using
            Dome_TopLevel_Command.Ftp_Delete_FileFromServer(New Uri("ftp://127.0.0.1" & ServerDir & "/old.txt"), "solravex", "solravex")
            Assert.Null(ServerFile("old.txt"))
        Finally
            SetSettings(old)
            ' Turns the fan back off through the same command text, so later tests again start
            ' with it unchecked.
            Program.Dome.CommandString("Rel_Fan_Off")
        End Try
    End Sub

    <Fact>
    Public Sub Status_Text_Images_And_MaxIm_Photo_Uploaded()
        ' The first name is the text status; names.Skip(1) checks the other four as JPEGs.
        Dim names As String() = {"CurrentDomeStatus.txt", "Dome_Status_Img.jpg", "Sky_Condition_Img.jpg", "Dome_Radar_Img.jpg", "LastMaximDlPhoto.jpg"}
        WriteMaxIm("2024-01-02T21:00:00")
        DeleteServerFiles(names)
        Dim old = SetSettings(Server("Def_Ftp_Server_HTML_Export_DomeState_JPG", True, "Def_Ftp_Server_HTML_Export_SkyCondition_JPG", True,
                                     "Def_Ftp_Server_HTML_Export_DomeRadar_JPG", True, "Def_Ftp_Server_Loop_Current_Dome_Status", 1,
                                     "Def_Ftp_Server_Loop_MaximDL_Photo_Export", 1, "Def_Ftp_Server_Enable_Current_Dome_Status", True,
                                     "Def_Ftp_Server_Enable_MaximDL_Photo_Export", True))
        Try
            Assert.True(ProgramFixture.WaitFor(Function() names.All(Function(n) ServerFile(n) IsNot Nothing), 30),
                        "missing on the server: " & String.Join(", ", names.Where(Function(n) ServerFile(n) Is Nothing)))
            ' Expects an optional BOM, a "yyyy/MM/dd HH:mm:ss" stamp, then DomeAz with three whole
            ' digits and two decimals, such as 045.30.
            Assert.Matches("^\uFEFF?\d{4}/\d\d/\d\d \d\d:\d\d:\d\d; DomeAction: .*; DomeAz:\d{3}\.\d\d;", Encoding.UTF8.GetString(ServerFile("CurrentDomeStatus.txt")))
            For Each n As String In names.Skip(1)
                Dim b As Byte() = ServerFile(n)
                ' Every JPEG begins with the bytes FF D8.
                Assert.True(b(0) = &HFF AndAlso b(1) = &HD8, n & " is not a JPEG")
            Next
        Finally
            SetSettings(old)
            File.Delete(MaxImFile)
        End Try
    End Sub
End Class
