Imports System.IO
Imports System.Threading

''' <summary>
''' Starts the program once for all tests as an ASCOM client does: the ASCOM profile gets the
''' settings of the run (simulator card, files in a folder of the tests, today's day number for the
''' daily scripts, as after a restart on the same day), then the Dome is made by
''' its ProgId, which starts the main window (local-server activation) and waits for its Load.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable

    Public Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "solravex-tests-" & Process.GetCurrentProcess().Id)
    Public ReadOnly Dome As Object

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Folder, "Scripts"))
        Dim p As New ASCOM.Utilities.Profile With {.DeviceType = "Dome"}
        ' Every setting goes into the profile first, as the program's first run writes it.
        myDome.Config_Read_Write_to_Registry(p, myDome.csDriverID, myDome.csDriverDescription, myDome.TReadWriteSelector.selSave)
        For Each kv In New Dictionary(Of String, String) From {
                {"Def_Driver_First_Run", "False"}, {"Def_Card_Name", "Simulator"},
                {"Def_Log_FileName", F("MiveViaUSBCard_Log.txt")}, {"Def_Log_FileName_ASCOM", F("MiveViaUSBCard_Log_ASCOM.txt")},
                {"Def_MapPoint_FileName", F("MapPoints.txt")}, {"Def_Script_Directory", F("Scripts")},
                {"Def_Load_Save_Config_ToFile", F("MiveVia_Config.ini")}, {"Def_TelescopeStatusFileName", F("CurrentTelescopeStatus.txt")},
                {"Def_Ftp_Server_Command_FileName", F("FtpCommands.txt")}, {"Def_Ftp_Server_HTML_Template_FileName", F("Template_Observatory_Page.html")},
                {"Def_Ftp_Server_Current_Dome_Status_FileName", F("CurrentDomeStatus.txt")}, {"Def_Ftp_Server_MaximDL_Photo_FileName", F("LastMaximDlPhoto.jpg")},
                {"Def_Daily_Start_Script_OldDayNumber", CStr(Now.DayOfYear)}}
            p.WriteValue("ASCOM.SolraVex.DomeLS", kv.Key, kv.Value)
        Next
        Dome = CreateObject("ASCOM.SolraVex.DomeLS")
        Dome.Connected = True
    End Sub

    Public Shared Function F(ByVal name As String) As String
        Return Path.Combine(Folder, name)
    End Function

    ''' <summary>Polls a condition until it holds or the time is up; True when it held.</summary>
    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 60) As Boolean
        Dim limit As DateTime = Now.AddSeconds(seconds)
        While Now < limit
            If condition() Then Return True
            Thread.Sleep(100)
        End While
        Return condition()
    End Function

    ''' <summary>Runs code on the main window's UI thread, as a click would.</summary>
    Public Shared Sub OnUi(ByVal action As Action)
        myDome.MiveViaMainForm.Invoke(action)
    End Sub

    ''' <summary>Closes the program as File > Exit does, so the run ends with no UI thread left.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dim MainForm As MiveViaMain = myDome.MiveViaMainForm
        If MainForm Is Nothing Then Exit Sub
        MainForm.BeginInvoke(New MethodInvoker(AddressOf MainForm.Close))
        WaitFor(Function() myDome.MiveViaMainForm Is Nothing, 60)
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class
