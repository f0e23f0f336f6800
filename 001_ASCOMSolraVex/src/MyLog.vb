Option Explicit On

Imports System.IO
Imports System.Diagnostics

''' <summary>
''' Writes the program log, the ASCOM command log and the one-line status file. Each method
''' serialises on its own lock object.
''' </summary>
Public Class MyLog


#Region "Log Variables"
    REM Command Log file 
    Private CreateLog_Lock As New Object
    ''' <summary>
    ''' Each lock object is an instance field. Two MyLog instances do not exclude each other, while
    ''' the file-name fields marked Shared belong to the whole class.
    ''' </summary>
    Private TruncateLog_Lock As New Object
    Private AddToLog_Lock As New Object
    ''' <summary>
    ''' This is Shared and filled on the first AddToLog call. After that, AddToLog never reads
    ''' Def_Log_FileName again until this field is set back to "".
    ''' </summary>
    Public Shared m_LogFilename_Program As Object = ""
    '
    REM Current Status. Command Log file 
    Private CurrentStatus_Lock As New Object
    Private m_LogFileName_CurrentStatus As Object = "" 'File with current dome status
    Private GetCurrentStatusLogFileName_Lock As New Object
    Private CurrentStatus_Write_To_File_Lock As New Object
    '
    Private GetLogFileName_Write_To_File_Lock As New Object
    '
    REM ASCOM Command Log file 
    Public Shared m_LogFileName_Ascom As Object = ""
    Private AddToASCOMLog_Lock As New Object
    '
    REM Free Log File 
    Private FreeLogAdd_Lock As New Object
    Private DebugToFile_Lock As New Object

#End Region


    Public Function CreateLog(ByVal logFileName) As Object
        SyncLock CreateLog_Lock
            Try
                ' False means the file already existed or creating it failed.
                CreateLog = False
                If Not (My.Computer.FileSystem.FileExists(logFileName)) Then
                    ' The file is written only when it is absent, so an existing log is never
                    ' overwritten here.
                    My.Computer.FileSystem.WriteAllText(logFileName, "'Log Create: " & Now & vbNewLine, False)
                    CreateLog = True
                End If
            Catch ex As Exception

            End Try
        End SyncLock
    End Function


    REM ------------------------------------------------------------------------------------------------------------
    REM Truncate log
    REM ------------------------------------------------------------------------------------------------------------
    REM Truncate log file if log file is too big
    REM
    REM logFileName - log file name
    REM
    REM Parameters used:
    REM     Def_Log_Max_File_Size
    REM ------------------------------------------------------------------------------------------------------------
    Public Sub TruncateLog(logFileName As String)
        ' Any failing statement is skipped. If the rename fails, the log keeps growing and the
        ' check runs again on the next write.
        On Error Resume Next
        SyncLock TruncateLog_Lock
            REM check log size
            If My.Computer.FileSystem.FileExists(logFileName) Then
                REM Get log size in bytes
                Dim fileLogSize As Long = My.Computer.FileSystem.GetFileInfo(logFileName).Length

                REM get max log size, Def_Log_Max_File_Size in Kb
                Dim maxLogSizeByte As Integer = My.Settings.Def_Log_Max_File_Size * 1024

                REM Max log size reached - truncate
                If (fileLogSize > maxLogSizeByte) Then
                    REM if max log file size < currently used size - truncate
                    Dim logDirectory As String = My.Computer.FileSystem.GetParentPath(logFileName)
                    ' RenameFile takes a bare name, not a path, so only the name gets the prefix.
                    ' For example, C:\logs\dome.txt becomes C:\logs\Old_dome.txt.
                    Dim logFileNameNew As String = "Old_" + My.Computer.FileSystem.GetName(logFileName)
                    Dim logFileNameOldFull As String = logDirectory + "\" + logFileNameNew
                    REM Deleting old file
                    If (My.Computer.FileSystem.FileExists(logFileNameOldFull)) Then
                        ' The previous Old_ file is removed first because RenameFile fails when
                        ' the target exists. Only one earlier generation is ever kept.
                        My.Computer.FileSystem.DeleteFile(logFileNameOldFull)
                    End If
                    REM Save current log to old log file
                    My.Computer.FileSystem.RenameFile(logFileName, logFileNameNew)
                End If
            End If
        End SyncLock
        On Error GoTo 0
    End Sub


    Public Function AddToLog(ByVal DomeAction As CardIo.TAction, ByVal DomeAzCounter As Long, ByVal LogEntry As String) As Byte
        SyncLock AddToLog_Lock

            REM //--------------------------------------------------------------------------
            REM Prepare standard log entry for data shared between myDome main and Task 
            REM and write it to Log file
            REM If log file name param is empty - use default log file name
            REM LogEntry contains the main message content
            REM //--------------------------------------------------------------------------
            REM Convert Now to string
            Dim dateTimeFormat As String = Format(Now, "yyyy/MM/dd HH:mm:ss")

            Dim logFileName As String = My.Settings.Def_Log_FileName
            Dim strDomeAction As String = myDome.DomeActionToTxt(DomeAction)
            ' The header is built but not written. The entry below builds its own timestamp and
            ' action columns.
            Dim logHeader As String = dateTimeFormat & " | " & strDomeAction

            Try
                ' This stays 0 on every path except a successful write, which sets 1.
                AddToLog = 0 REM log file not written for some reason
                REM Exit if log disabled
                If (My.Settings.Def_Log_Enable <> True) Then Exit Function REM logging disabled
                REM if default log file name is empty, take default file from computer root path
                If (m_LogFilename_Program = "") Then
                    ' A file name from the settings is kept as given only if its folder already
                    ' exists. Otherwise the bare name is placed in the fallback folder.
                    m_LogFilename_Program = GetLogFileName(logFileName, myDome.DefaultProgramLogFileName)
                End If
                logFileName = m_LogFilename_Program

                REM checking log size - truncate if needed
                TruncateLog(logFileName)

                ' These widths keep the columns aligned. PadRight never shortens text, so longer
                ' values push later columns right.
                strDomeAction = strDomeAction.PadRight(35)
                Dim ShutterState As String = myDome.GetShutterStatusTxt().PadRight(9)
                LogEntry = LogEntry.PadRight(36)
                REM Add current Dome azimuth to log message
                LogEntry = dateTimeFormat & "; " & strDomeAction & "; " & LogEntry & "; " & _
                   "Shutter:" & ShutterState & ";  DomeAz=" & CStr(DomeAzCounter).PadRight(4)

                REM Add Scope status to log entry if Scope is connected
                If (myDome.Global_Telescope IsNot Nothing) Then
                    LogEntry = LogEntry & "; ScopeAlt: " & myDome.Global_Telescope.Alt_Txt & "; Az: " & myDome.Global_Telescope.Az_Txt
                    LogEntry = LogEntry & "; ScopeHa: " & myDome.Global_Telescope.HourAngle_Txt & "; SideOfPier: " & myDome.Global_Telescope.SideOfPier_ToString(myDome.Global_Telescope.SideOfPier)
                End If
                REM Add End of line Chracters (CR/LF)
                LogEntry = LogEntry & vbNewLine

                REM Write main log entry
                My.Computer.FileSystem.WriteAllText(logFileName, LogEntry, True)
                AddToLog = 1

            Catch ex As Exception
                ' The message box is shown while AddToLog_Lock is held. Other AddToLog callers
                ' wait until it is dismissed.
                MsgBox("There is the problem with write to log: " & vbCrLf & logFileName)
            End Try
        End SyncLock
    End Function


    REM //===========================================================================
    REM Current Dome status function. Build current dome status string
    REM to be written to file and read by FTP client
    REM //===========================================================================
    Public Function CurrentStatus_Str(ByVal DomeAction As CardIo.TAction) As String
        SyncLock CurrentStatus_Lock
            Dim CurrentStatusStr As String = ""
            REM Convert Now to string
            Dim dateTimeFormat2 As String = Format(Now, "yyyy/MM/dd HH:mm:ss")
            REM Add common part to log message. Then add extra info

            Try
                REM Add current Dome azimuth to log message
                CurrentStatusStr = dateTimeFormat2 & "; DomeAction: " & myDome.DomeActionToTxt(DomeAction) & "; Shutter State: " & myDome.card.Shutter_1_StateTxt
                ' The format "000.00" gives fixed width. For example, 5.5 is written as "005.50".
                CurrentStatusStr = CurrentStatusStr & "; DomeAz:" & Format(myDome.DomeAz, "000.00") & "; DomeAzCounter: " & myDome.DomeAzCounter.ToString & "; HomeSensorStatus: " & myDome.GetDomeAtHome().ToString

                REM Add Scope status to log entry if Scope is connected
                If (myDome.Global_Telescope IsNot Nothing) Then
                    CurrentStatusStr = CurrentStatusStr & "; Scope Alt: " & myDome.Global_Telescope.Alt_Txt & "; Scope Az: " & myDome.Global_Telescope.Az_Txt
                    CurrentStatusStr = CurrentStatusStr & "; ScopeHa: " & myDome.Global_Telescope.HourAngle_Txt & "; SideOfPier: " & myDome.Global_Telescope.SideOfPier_ToString(myDome.Global_Telescope.SideOfPier)
                End If
            Catch ex As Exception
                ' Any failure replaces the whole line, so no partial status is published.
                CurrentStatusStr = CStr(Now) & "; Dome is not connected"
            End Try
            CurrentStatus_Str = CurrentStatusStr
        End SyncLock
    End Function

    REM //-----------------------------------------------------------------------------------
    REM Return CurrentStatus_Fn file name
    REM //-----------------------------------------------------------------------------------
    Public Function GetCurrentStatusLogFileName() As String
        SyncLock GetCurrentStatusLogFileName_Lock
            Try
                ' The setting is read once and then cached. Later setting changes are ignored, and
                ' an empty setting is read again on each call.
                If (m_LogFileName_CurrentStatus = "") Then
                    m_LogFileName_CurrentStatus = My.Settings.Def_Ftp_Server_Current_Dome_Status_FileName
                    Return m_LogFileName_CurrentStatus
                End If
            Catch ex As Exception
            End Try
            Return m_LogFileName_CurrentStatus
        End SyncLock
    End Function

    REM //-----------------------------------------------------------------------------------
    REM Write current Dome status to file. Thi file will be used by external FTP client 
    REM to see current dome status
    REM //-----------------------------------------------------------------------------------
    Public Function CurrentStatus_Write_To_File(ByVal DomeAction As CardIo.TAction) As Byte
        SyncLock CurrentStatus_Write_To_File_Lock

            ' If the configured name is empty, the write below throws and the exception is
            ' ignored, so no status file is produced.
            Dim CurrentStatusFileName As String = GetCurrentStatusLogFileName()
            ' This stays "" if building the status fails. The file is then overwritten as empty,
            ' since the write below does not append.
            Dim CurrentStatus As String = ""
            REM Get string with current dome status
            Try
                CurrentStatus = CurrentStatus_Str(DomeAction)
            Catch ex As Exception
            End Try

            REM Save/override the dome status to file
            Try
                REM Try to replace old text
                REM Opens the specified file, writes the specified string to the file, and then closes the file
                My.Computer.FileSystem.WriteAllText(CurrentStatusFileName, CurrentStatus, False)
            Catch ex As Exception
            End Try

        End SyncLock
    End Function


    REM ------------------------------------------------------------------------------------------------------------
    REM Get log file name or create a default log file under the computer root directory
    REM ------------------------------------------------------------------------------------------------------------
    REM
    REM     Return log file name. 
    REM     If LogFileName is valid and a path exists - return the same logFileName
    REM     If not - use default log file name in the system root path
    REM 
    REM ------------------------------------------------------------------------------------------------------------
    Public Function GetLogFileName(ByVal LogFileName As String, ByVal DefaultFileName As String) As Object
        ' The given name is returned only when it has a directory part and that directory exists.
        ' A configured path whose directory is missing is moved next to the current directory.
        SyncLock GetLogFileName_Write_To_File_Lock
            Try
                REM Empty log file input parameter.
                REM Generate default log file to the installed by default computer folder
                If (LogFileName = "") Then
                    LogFileName = DefaultFileName
                End If

                REM Check if file has a path
                REM If yes - check file existing
                REM If Not - generate file name in the system root folder

                REM Take directory name from the log file name (it returns an empty name for path)
                Dim LogDir As String = My.Computer.FileSystem.GetParentPath(LogFileName)

                REM getting directory and file names only if we have a valid log file name (No PIPE symbads in the file name)
                REM getdirectoryname returns invalid value for illigal file names
                If (My.Computer.FileSystem.DirectoryExists(LogDir) And LogDir <> "") Then
                    REM If input log file name is valid and a path exists - return this log file name
                    Return LogFileName
                End If

                REM If input log file name is Not valid
                REM Create a log file in the root path
                Dim LogFilenameDefaultPath As String = My.Computer.FileSystem.CurrentDirectory
                ' This is the parent of the current directory. For example, C:\Program Files\Obs
                ' gives C:\Program Files, and a drive root such as C:\ gives "", which is handled
                ' below.
                LogDir = My.Computer.FileSystem.GetParentPath(LogFilenameDefaultPath)

                REM If we use bootcamp - pick default drive c
                If (LogDir = "") Then
                    LogDir = "c:"
                End If

                ' Any directory part of the configured name is dropped, so only the bare file name
                ' is placed in the fallback folder.
                LogFileName = My.Computer.FileSystem.GetName(LogFileName)

                REM Add the log file path to the name to build a full log file name 
                LogFileName = LogDir + "\" + LogFileName

                REM Full log file name is ready
                Return LogFileName
            Catch ex As Exception
                REM We are here when the init log file and default name are both invalid names
                Return ("c:\" + DefaultFileName)
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Unlike AddToLog, this resolves the file name again on every call. It returns 1 only after
    ''' the append succeeds.
    ''' </summary>
    Public Function AddToASCOMLog(ByVal Mode As String, ByVal AscomCommand As String, ByVal AscomCommandValue As String) As Byte
        SyncLock AddToASCOMLog_Lock

            REM // Add to log as-is
            REM // Make sure the Log variable is set up correctly and then add the Message to it with a time stamp
            Dim LogFileName As String = My.Settings.Def_Log_FileName_ASCOM

            AddToASCOMLog = 0
            Try
                REM Exit if log disabled
                If (My.Settings.Def_Log_Enable <> True) Then Exit Function REM logging disabled

                REM init variables
                Dim MasterStr As String = ""

                REM if default log file name is empty, take default file from computer root path
                LogFileName = GetLogFileName(LogFileName, myDome.DefaultProgramLogASCOMFileName)

                REM truncate log if needed
                TruncateLog(LogFileName)

                REM Get data and time in string format
                MasterStr = Format(Now, "yyyy/MM/dd HH:mm:ss") & "| " & Mode & "| " & AscomCommand & "| " & AscomCommandValue & vbNewLine

                REM Write log file
                My.Computer.FileSystem.WriteAllText(LogFileName, MasterStr, True)
                AddToASCOMLog = 1
            Catch
            End Try
        End SyncLock
    End Function

    REM //----------------------------------------------------------------------------
    REM Add data to free file
    REM //----------------------------------------------------------------------------
    Public Sub FreeLogAdd(ByVal LogFileName As String, ByVal value As String)
        SyncLock FreeLogAdd_Lock
            Try
                REM Append value to the file
                My.Computer.FileSystem.WriteAllText(LogFileName, value, True)

            Catch ex As Exception
            End Try
        End SyncLock
    End Sub

    Public Sub DebugToFile()

        ' If the stack is shorter than four frames, GetFrame returns Nothing. The following
        ' statements fail and are skipped.
        On Error Resume Next

        SyncLock DebugToFile_Lock
            REM Now declare a string variable and use a Method of the StackTrace class to
            REM get a list of all methods in your project to the current method called.
            REM String to store the lines
            Dim st As New StackTrace(True)
            ' Frame 0 is DebugToFile itself, so frames 1 to 3 are the caller and its two callers.
            For i As Integer = 1 To 3
                Dim line As StackFrame = New StackFrame()
                line = st.GetFrame(i)

                ' GetFileName returns Nothing when no debug symbols are present. The failing
                ' statement is skipped, and the line is still written with an empty file name.
                Dim LineOut As String = My.Computer.FileSystem.GetName(line.GetFileName()).PadRight(30)
                Dim LineNumberOut As String = line.GetFileLineNumber().ToString.PadRight(5)
                Dim LineMethod As String = line.GetMethod().Name.ToString.PadRight(30)
                Dim LineTime As String = Now.ToLongTimeString
                ' This goes through myDome.log, so it takes that instance's FreeLogAdd lock, not
                ' this one's.
                myDome.log.FreeLogAdd("c:\mivevia\FreeLog.txt", LineTime & " | i=" & i.ToString & " | " & LineOut & " | " & LineNumberOut & " | " & LineMethod & vbNewLine)
            Next i
        End SyncLock
        On Error GoTo 0
    End Sub

End Class
