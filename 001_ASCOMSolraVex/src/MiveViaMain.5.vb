' Runs the form's background loops. One worker publishes dome state to a web server over FTP: a
' status file and images, an HTML page filled from a template, and the latest MaxIm DL image. It
' can also run a command processor. Two dome workers split card reading from command execution and
' coordinate through the shared _lock flag. A telescope worker polls status and executes one
' queued action per pass. Each worker loops until cancellation is requested, and its
' ProgressChanged handler updates a status-bar label on the UI thread.
Imports System.Threading
Imports System.Collections.Generic
Imports System.IO 'do serijske komunikacije
Imports System.IO.Ports
Imports System.Threading.Thread
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports ASCOM.DeviceInterface
Imports ASCOM.Utilities
Imports ASCOM.Astrometry
Imports ASCOM.SolraVex.CardIo
Imports ASCOM.SolraVex.Dome_MapPoint
Imports System.ComponentModel
Imports System.Net
Imports System.Net.Sockets
Imports EnterpriseDT.Net.Ftp

Partial Public Class MiveViaMain ' SETUP / STATUS / TOPLEVEL COMMANDS...
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uploads the current MaxIm DL document only when its DATE-OBS differs from the last
    ''' successfully uploaded one, so an unchanged image is not resent on every FTP pass.
    ''' </summary>
    Private Sub FTP_Server_Upload_Last_MaximDL_Image()
        ' With Resume Next, any failing statement is skipped instead of thrown. A missing MaxIm,
        ' no open document or a failed save therefore falls through quietly, and Err.Number is
        ' checked before the time stamp is accepted.
        On Error Resume Next
        ' The MaxIm application object is created on first use and kept in CCDMaximApp for later
        ' passes.
        If CCDMaximApp Is Nothing Then
            CCDMaximApp = CreateObject("MaxIm.Application")
        End If
        CCDMaximApp.Documents
        Dim File_To_Upload = CCDMaximApp.CurrentDocument
        Dim ImageDate = File_To_Upload.GetFITSKey("DATE-OBS")

        ' CCD_Document_Date holds the DATE-OBS of the last image that was uploaded without error.
        ' Equal dates mean the same exposure is still open.
        Dim Same_Image = (ImageDate = CCD_Document_Date)
        If Not Same_Image Then
            ' Clearing here drops any error raised while reading the document, so the Err.Number
            ' test below reflects only the save and the upload.
            Err.Clear()


            Dim FileName = My.Settings.Def_Ftp_Server_MaximDL_Photo_FileName
            ' The image is written to the local file named in settings, overwriting the previous
            ' upload's copy, and that file is what gets sent.
            File_To_Upload.SaveFile(FileName, 6, True, 50)


            ' The server address is built from the configured base address and the file name by
            ' the shared helper, as in the HTML upload.
            Dim ftp_server_addres = Dome_TopLevel_Command.Ftp_Get_Server_Addres(My.Settings.Def_Ftp_Server_Address, FileName)
            Dim ftp_server_username = My.Settings.Def_Ftp_Server_UserName
            Dim ftp_server_password = My.Settings.Def_Ftp_Server_Password

            Dim Uploaded As Boolean = Dome_TopLevel_Command.Ftp_Write_JPG_File_OnServer(ftp_server_addres, ftp_server_username, ftp_server_password, FileName)
            ' The time stamp is advanced only on a clean upload. After a failure the dates still
            ' differ, so the same image is tried again on the next timed pass.
            If Uploaded And Err.Number = 0 Then
                CCD_Document_Date = ImageDate  ' Diffrent image found does chagen the time stamp and save and uppload it to server.
            End If
        End If
        On Error GoTo 0
    End Sub


    ''' <summary>
    ''' Fills the HTML template with dome status tags and uploads the result. The template is read
    ''' before the Try, so a missing template file raises to the caller, where the FTP loop's own
    ''' Try absorbs it.
    ''' </summary>
    Private Sub FTP_Server_Write_HTML_Status_Template()


        Dim File_Content As String
        Dim FileName As String

        FileName = My.Settings.Def_Ftp_Server_HTML_Template_FileName
        File_Content = My.Computer.FileSystem.ReadAllText(FileName)
        Try

            ' CONVERT FILE CONENTNT DOME STATUS -> TAGS DEVEILOPED IN FTP CLASS
            File_Content = FTP_Server_Convert_Html(File_Content)

            Dim sDir As String = My.Computer.FileSystem.GetParentPath(FileName)
            ' The output goes next to the template with a fixed prefix. For example,
            ' C:\web\status.html becomes C:\web\_CurrentStatus_status.html, and a bare status.html
            ' becomes _CurrentStatus_status.html. The template itself is never overwritten.
            Dim tFile = IIf(sDir = "", "", sDir + "\") + "_CurrentStatus_" + (My.Computer.FileSystem.GetName(FileName))
            ' Append is False, so each pass replaces the previous generated page.
            My.Computer.FileSystem.WriteAllText(tFile, File_Content, False)

            'DEVEILOPED, WRITE TO AN SERVER 
            'BackGrounFtp Bug's on incorect thread using try catch was for practical 
            Dim ftp_server_addres = Dome_TopLevel_Command.Ftp_Get_Server_Addres(My.Settings.Def_Ftp_Server_Address, tFile)  ' ok
            Dim ftp_server_username = My.Settings.Def_Ftp_Server_UserName
            Dim ftp_server_password = My.Settings.Def_Ftp_Server_Password

            Dome_TopLevel_Command.Ftp_Write_Txt_File_OnServer(ftp_server_addres, ftp_server_username, ftp_server_password, tFile)

        Catch ex As Exception
            'Ok if we havew exception not las Whole Loop and disable Autologging...

        End Try


    End Sub

#Region "FTP"

    ''' <summary>
    ''' Probes reachability by opening a TCP connection to port 80 and closing it at once. No HTTP
    ''' request is sent, and any exception is logged and turned into False.
    ''' </summary>
    Private Function IsHTTPConnectionAvailable(ByVal Url_String As String, ByRef Progress As Long) As Boolean
        Try
            S_Label_FTP_Text = "Check http conn. to: " & Url_String & " | "
            ' Progress is ByRef, so the caller's counter advances with every host checked, and the
            ' label text is handed to the UI through ReportProgress.
            Progress = Dome_TopLevel_Command.incraease_progress_mod(Progress, 1000)
            BackGround_Ftp.ReportProgress(Progress)

            Url_String = Url_String.ToLower()
            Url_String = Url_String.Replace("http://", "")

            Dim TcpClient As New TcpClient(Url_String, 80)
            TcpClient.Close()



            Return True
        Catch ex As Exception
            'Ok if we havew exception not las Whole Loop and disable Autologging...
            log.AddToLog(TAction.Info_Internet_Connection_Check, DomeAzCounter, DriverError.ErrorNum & "  Bad Internet Connection to: " & Url_String)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same logging and progress steps as the TCP probe, but checks the URL with a full
    ''' WebRequest and accepts any response that arrives without an exception.
    ''' </summary>
    Private Function IsHTTPConnectionAvailable_old(ByVal Url_String As String, ByRef Progress As Long) As Boolean
        Try
            S_Label_FTP_Text = "Check http conn. to: " & Url_String & " | "
            Progress = Dome_TopLevel_Command.incraease_progress_mod(Progress, 1000)
            BackGround_Ftp.ReportProgress(Progress)

            Dim getRequest = WebRequest.Create(New Uri(Url_String))
            getRequest.GetResponse().Close()
            Return True
        Catch ex As Exception
            log.AddToLog(TAction.Info_Internet_Connection_Check, DomeAzCounter, DriverError.ErrorNum & "  Bad Internet Connection to: " & Url_String)
            'Ok if we havew exception not las Whole Loop and disable Autologging...
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Accepts a list of hosts separated by spaces, semicolons or commas and returns True at the
    ''' first one that answers. For "a.org; b.org", if a.org fails and b.org connects, two probes
    ''' run and the result is True. An empty or all-separator list yields False without any probe.
    ''' </summary>
    Public Function IsOneOffHttpConnectionsIsAvailable(ByVal Url_String_List As String, ByRef Progress As Long) As Boolean
        Dim Connection_Check_status As Boolean = False


        Try
            Dim anArray() As String = Url_String_List.Split(New Char() {" ", ";", ","}, StringSplitOptions.RemoveEmptyEntries)

            Connection_Check_status = False
            For Each Url_String_Item In anArray
                Connection_Check_status = Connection_Check_status Or IsHTTPConnectionAvailable(Url_String_Item, Progress)
                If Connection_Check_status Then
                    Return True
                End If

            Next

            Return Connection_Check_status

        Catch ex As Exception
            'Ok if we havew exception not las Whole Loop and disable Autologging...
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The FTP loop runs four independent jobs. Each job is gated by its enable setting and by an
    ''' interval in seconds measured from its own time stamp, and each has its own Try so that one
    ''' failing job does not stop the others.
    ''' </summary>
    Private Sub BackGround_Ftp_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackGround_Ftp.DoWork
        Dim Progress As Integer = 0
        Dim TimeSpam As TimeSpan

        If BackGround_Ftp.CancellationPending = True Then
            Exit Sub
        End If

        ' The loop ends only when cancellation is requested. There is no exit on error, so the
        ' jobs keep retrying on their intervals.
        While Not (BackGround_Ftp Is Nothing) And Not BackGround_Ftp.CancellationPending


            '################## FTP COMMAND PROCCESOR ##########################

            ' AND EXECUTE A COMMAND AFTER WE READ UNLOCK

            If My.Settings.Def_Ftp_Server_Enable_Command_Proccesor = True Then
                Try

                    TimeSpam = DateAndTime.Now.Subtract(FTP_CommandsProcessor_Time)
                    ' The time stamp is reset before the work runs, so a job that throws still
                    ' waits a full interval before retrying. With an interval of 60 and the 5 s
                    ' pause per pass, the job runs about every 60 to 66 s plus the time the work
                    ' takes.
                    If TimeSpam.TotalSeconds > My.Settings.Def_Ftp_Server_Loop_Command_Proccesor Then
                        FTP_CommandsProcessor_Time = DateAndTime.Now

                        S_Label_FTP_Text = "Process command from WWW server | "
                        Progress = Dome_TopLevel_Command.incraease_progress_mod(Progress, 1000)
                        BackGround_Ftp.ReportProgress(Progress)

                        ' Runs the command processor, then pauses 1 s before the next job.
                        Ftp_Server_Commands_Porcessor()
                        Pause_Soft(1000)
                    End If
                Catch ex As Exception
                End Try
            End If

            '################## FTP DOMSTATUS ################################


            If My.Settings.Def_Ftp_Server_Enable_Current_Dome_Status = True Then
                Try
                    TimeSpam = DateAndTime.Now.Subtract(FTP_DomeStatus_Time)
                    If TimeSpam.TotalSeconds > My.Settings.Def_Ftp_Server_Loop_Current_Dome_Status Then
                        FTP_DomeStatus_Time = DateAndTime.Now

                        S_Label_FTP_Text = "Upload Dome Status | "
                        Progress = Dome_TopLevel_Command.incraease_progress_mod(Progress, 1000)
                        BackGround_Ftp.ReportProgress(Progress)
                        ' The status file is uploaded before the status images in the same pass,
                        ' and both share one interval and one time stamp.
                        FTP_Server_Upload_Dome_Status_File()

                        S_Label_FTP_Text = "Upload Dome Status Images | "
                        Progress = Dome_TopLevel_Command.incraease_progress_mod(Progress, 1000)
                        BackGround_Ftp.ReportProgress(Progress)
                        FTP_Server_Upload_DomeStatus_Images()

                        Pause_Soft(1000)
                    End If
                Catch ex As Exception
                End Try
            End If

            '################## FTP HTML Write File ################################

            If My.Settings.Def_Ftp_Server_Enable_Html_Export = True Then
                Try
                    TimeSpam = DateAndTime.Now.Subtract(FTP_Html_Time)
                    If TimeSpam.TotalSeconds > My.Settings.Def_Ftp_Server_Loop_Html_Export Then
                        FTP_Html_Time = DateAndTime.Now
                        ' WRITEHTML FILE TO FTP SERVER
                        S_Label_FTP_Text = "Upload HTML template | "
                        Progress = Dome_TopLevel_Command.incraease_progress_mod(Progress, 1000)
                        BackGround_Ftp.ReportProgress(Progress)

                        ' Runs the HTML job, which reads the template from disk on every pass, so
                        ' template edits take effect on the next upload.
                        FTP_Server_Write_HTML_Status_Template()
                        Pause_Soft(1000)
                    End If
                Catch ex As Exception
                End Try
            End If

            '################## FTP UpLoad Last MaximDL Photo File ################################

            If My.Settings.Def_Ftp_Server_Enable_MaximDL_Photo_Export = True Then
                Try
                    TimeSpam = DateAndTime.Now.Subtract(FTP_LastPhoto_Time)
                    If TimeSpam.TotalSeconds > My.Settings.Def_Ftp_Server_Loop_MaximDL_Photo_Export Then
                        FTP_LastPhoto_Time = DateAndTime.Now
                        S_Label_FTP_Text = "Upload MaximDL Photo | "
                        Progress = Dome_TopLevel_Command.incraease_progress_mod(Progress, 1000)
                        BackGround_Ftp.ReportProgress(Progress)

                        ' Runs the MaxIm DL image check. Even when the job is due, nothing is sent
                        ' unless the image's DATE-OBS has changed.
                        FTP_Server_Upload_Last_MaximDL_Image()

                        Pause_Soft(1000)
                    End If
                Catch ex As Exception
                End Try
            End If

            ' This pause sets the polling granularity for all four intervals.
            Pause_Soft(5000)
            ' This report usually carries text that the handler has already cleared, so after the
            ' jobs finish the label goes blank until the next job sets new text.
            BackGround_Ftp.ReportProgress(Progress)
        End While
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. It shows the text the worker left in the shared field and then
    ''' empties it, so each message is displayed once.
    ''' </summary>
    Private Sub BackGround_Ftp_ProgresChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackGround_Ftp.ProgressChanged
        S_Label_FTP_Status.Text = S_Label_FTP_Text
        S_Label_FTP_Text = ""
    End Sub

#End Region

#Region "Dome background worker"

    ''' <summary>
    ''' Executes pending dome commands, but never while the state worker holds _lock around a card
    ''' read, so commands and reads do not interleave on the card.
    ''' </summary>
    Private Sub BackGround_Dome_Command_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackGround_Dome_Command.DoWork
        Dim Progress As Integer = 0

        If BackGround_Dome_Command.CancellationPending = True Then
            Exit Sub
        End If

        While Not (BackGround_Dome_Command Is Nothing) And Not BackGround_Dome_Command.CancellationPending
            If Not (myDome.card Is Nothing) Then
                ' Spin-waits in 500 ms steps while a card read is in progress.
                While _lock
                    Pause_Soft(500)
                End While

                ' When the dome's last action is program end, cancellation is requested. The
                ' current pass still finishes, and the While test ends the loop afterwards.
                If myDome.DomeActionOld = TAction.Info_ProgramEnd Then
                    BackGround_Dome_Command.CancelAsync()
                End If
                If Not _lock Then
                    _DomeCommands()
                End If

                ' The wait scales with the card read period. For a period of 100 ms the wait is 8
                ' * 100 + 3 = 803 ms, so commands run about every eighth read.
                Pause_Soft(8 * My.Settings.Def_Card_Read_Loop_Time_in_Miliseconds + 3)
                Progress = Progress + 1
                ' The counter wraps after 999 so that it fits the three-digit "#000" label format.
                If Progress > 999 Then
                    Progress = 0
                End If

                BackGround_Dome_Command.ReportProgress(Progress)
            End If
        End While
    End Sub

    Private Sub BackGround_Dome_Command_ProgresChanged(sender As System.Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackGround_Dome_Command.ProgressChanged
        S_Label_Dome_Command_Progress.Text = Format(e.ProgressPercentage, "C: #000") & "| "
    End Sub


    ''' <summary>
    ''' Reads the card state in a loop, raising _lock for the duration of each read so the command
    ''' worker waits, then sleeps one read period.
    ''' </summary>
    Private Sub BackGround_Dome_State_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackGround_Dome_State.DoWork
        Dim Progress As Integer = 0

        If BackGround_Dome_State.CancellationPending = True Then
            Exit Sub
        End If

        While Not (BackGround_Dome_State Is Nothing) And Not BackGround_Dome_State.CancellationPending
            If Not (myDome.card Is Nothing) Then
                _lock = True
                _Read_Card_State()
                ' The lock is dropped before the sleep, which gives the command worker the whole
                ' sleep period to run.
                _lock = False
                Pause_Soft(My.Settings.Def_Card_Read_Loop_Time_in_Miliseconds) ' slip 
                If Not (myDome.card Is Nothing) Then
                    Dim Test = myDome.card.Multimeter_LinkStrength_Read
                End If


                Progress = Progress + 1
                If Progress > 999 Then
                    Progress = 0
                End If
                BackGround_Dome_State.ReportProgress(Progress)

            End If
        End While
    End Sub

    ''' <summary>
    ''' Refreshes the dome display on the UI thread after each state read, which keeps control
    ''' access off the worker thread.
    ''' </summary>
    Private Sub BackGround_Dome_State_ProgresChanged(sender As System.Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackGround_Dome_State.ProgressChanged
        S_Label_Dome_Status_progress.Text = Format(e.ProgressPercentage, "S: #000") & "| "

        If Not (myDome.card Is Nothing) Then
            _DomeStateDisplay()
        End If

    End Sub

#End Region

#Region "Telescope status and background worker"


    ''' <summary>
    ''' Polls telescope status, sleeps, and then executes at most one queued action per pass. Each
    ''' action blocks this worker until the telescope reaches the awaited state.
    ''' </summary>
    Private Sub BackGround_Telescope_State_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackGround_Telescope_State.DoWork
        Dim Progress As Integer = 0
        Dim Local_Telescope_GoTo_Ra As Double = 0
        Dim Local_Telescope_GoTo_Dec As Double = 0


        If BackGround_Telescope_State.CancellationPending = True Then
            Exit Sub
        End If

        While Not (BackGround_Telescope_State Is Nothing) And Not BackGround_Telescope_State.CancellationPending

            If Not Global_Telescope Is Nothing Then
                Global_Telescope.Get_Telescope_Status()
            End If

            ' The scan interval setting is in seconds; a value of 2 gives a 2000 ms pause before
            ' the queue is checked.
            Pause_Soft(My.Settings.Def_TelescopePositionScanInterval * 1000) ' slip 

            Progress = Progress + 1
            If Progress > 999 Then
                Progress = 0
            End If
            BackGround_Telescope_State.ReportProgress(Progress)

            ' HERE ADD COMMANDS FROM TELESCOPE EVENTS LIST

            If Telescope_Action_List.Count > 0 Then

                ' The queue is consumed first in, first out: item 0 is copied out and then
                ' removed, so each queued action runs exactly once.
                Telescope_Action_Command = Telescope_Action_List.Item(0).telescope_action_command
                Local_Telescope_GoTo_Ra = Telescope_Action_List.Item(0).ra
                Local_Telescope_GoTo_Dec = Telescope_Action_List.Item(0).dec
                Dim Local_Telescope_GoTo_AltAz_Alt = Telescope_Action_List.Item(0).alt
                Dim Local_Telescope_GoTo_AltAz_Az = Telescope_Action_List.Item(0).az

                Dim Local_Global_Telescope_Slave_Dome_Sync = Telescope_Action_List.Item(0).mov_sync_type

                Telescope_Action_List.RemoveAt(0)
            Else
                ' With an empty queue the command falls through the Select without matching any
                ' case.
                Telescope_Action_Command = Telescope_Cmd.DoNothing

            End If

            Select Case Telescope_Action_Command
                Case Telescope_Cmd.Connect
                    Global_Telescope_Connect()
                    Global_Telescope_Wait_For_Connect()

                Case Telescope_Cmd.Disconnect
                    Global_Telescope_DisConnect()
                    Global_Telescope_Wait_For_disConnect()

                ' Home, the GoTo cases and the other movements wait for slewing to start and then
                ' to stop, so the next queued action starts only after the telescope has settled.
                Case Telescope_Cmd.Home
                    Global_Telescope_Home()
                    Global_Telescope_Wait_For_Start_Slewing()
                    Global_Telescope_Wait_For_Stop_Slewing()

                Case Telescope_Cmd.Park
                    Global_Telescope_Park_On()
                    Global_Telescope_Wait_For_Park()

                Case Telescope_Cmd.Unpark
                    Global_Telescope_Park_Off()
                    Global_Telescope_Wait_For_UnPark()

                Case Telescope_Cmd.GoToAltAz
                    ' The GoTo cases pass the Global_Telescope_GoTo_* fields. The ra and dec taken
                    ' from the queued item are used only by SetRates.
                    Global_Telescope_GoTo_AltAz(Global_Telescope_GoTo_Alt, Global_Telescope_GoTo_Az, My.Settings.Def_Telescope_Sync_Slave)
                    Global_Telescope_Wait_For_Start_Slewing()
                    Global_Telescope_Wait_For_Stop_Slewing()

                Case Telescope_Cmd.GoToRaDec
                    Global_Telescope_GoTo_RaDec(Global_Telescope_GoTo_Ra, Global_Telescope_GoTo_Dec, My.Settings.Def_Telescope_Sync_Slave)
                    Global_Telescope_Wait_For_Start_Slewing()
                    Global_Telescope_Wait_For_Stop_Slewing()

                Case Telescope_Cmd.Wait_For_Connect
                    Global_Telescope_Wait_For_Connect()

                Case Telescope_Cmd.Wait_For_DisConnect
                    Global_Telescope_Wait_For_disConnect()

                Case Telescope_Cmd.Wait_For_Park
                    Global_Telescope_Wait_For_Park()

                Case Telescope_Cmd.Wait_For_UnPark
                    Global_Telescope_Wait_For_UnPark()

                Case Telescope_Cmd.Wait_For_Stop_Slewing
                    Global_Telescope_Wait_For_Stop_Slewing()

                Case Telescope_Cmd.Wait_For_Start_Slewing
                    Global_Telescope_Wait_For_Start_Slewing()

                    ' NEVER USE SYNC COMMAD FROM TELESCOPE INTERNAL EVENT LIST BECAUSE IT WILL ERROR CORRECTION....

                Case Telescope_Cmd.SetRates
                    ' SetRates reads the ra and dec fields of the queued item as the two rate
                    ' values.
                    Global_Telescope_SetRates(Local_Telescope_GoTo_Ra, Local_Telescope_GoTo_Dec)
            End Select

            ' Resetting the command keeps a finished action from being seen again by code that
            ' reads the shared command field.
            Telescope_Action_Command = Telescope_Cmd.DoNothing

        End While
    End Sub

    ''' <summary>
    ''' Progress reports from the telescope worker reach this handler but update no display.
    ''' </summary>
    Private Sub BackGround_Telescope_State_ProgresChanged(sender As System.Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackGround_Telescope_State.ProgressChanged

    End Sub


#End Region

End Class
