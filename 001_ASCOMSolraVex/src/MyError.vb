' Keeps the current error code, turns numeric codes into fixed-width text and appends timestamped
' lines to an error log file. Setting ErrorNum to a nonzero code that differs from the last
' nonzero code calls AddToErrorLog with card.ErrorInfo, so a code repeated back to back is written
' once. Setting zero does not clear the remembered code: the sequence 5, 0, 5 logs code 5 only
' once. The log path is worked out on first use, cached, and every write happens under one lock.
Imports ASCOM.SolraVex.myDome
Public Class MyError

    ''' <summary>
    ''' Current code as set through ErrorNum, zero included.
    ''' </summary>
    Private m_Error_Num As myDome.st_Errors = myDome.st_Errors._NoErrors
    ''' <summary>
    ''' Last nonzero code seen by the ErrorNum setter; used only to suppress repeats.
    ''' </summary>
    Private m_Error_Num_Old As myDome.st_Errors = myDome.st_Errors._NoErrors
    Public set_error_inProgress As Boolean = False
    ''' <summary>
    ''' Cached error log path; empty means AddToErrorLog has not resolved it yet.
    ''' </summary>
    Private m_Error_Log_FileName As String = ""

    ''' <summary>
    ''' Maps known codes to text and any other value to "Unknown Error"; the order of the cases has
    ''' no effect because each value appears once.
    ''' </summary>
    Public Function Error2Txt(ByVal value As UInt32) As String
        Dim tmp As String = ""

        Select Case value
            Case 0 : tmp = "No Error"
            Case 5000 : tmp = "Shutters Close On Cloud Sensor Safe Switch"
            Case 5001 : tmp = "Shutters Close On Rain Sensor Switch"
            Case 5002 : tmp = "Shutters Close On Free Input Signal"
            Case 5003 : tmp = "Shutters Close On No Power Sensor"
            Case 5004 : tmp = "Shutters Close On Low Dome Battery"
            Case 5005 : tmp = "Shutters Close On Low Shutter Battery"
            Case 5006 : tmp = "Shutters Close On Bad Weather Signal"
            Case 5007 : tmp = "Shutters Close On Lost USB Connection"
            Case 5008 : tmp = "Shutters Close On Lost Internet Connection"
            ' Appends the configured setting value to the message text.
            Case 5009 : tmp = "Shutters Close On Too Long Shutter Open Time " & My.Settings.Def_CloseShutter_Automatically_Time_In_Hours_HH
            Case 5010 : tmp = "Shutters Close On Time " & My.Settings.Def_CloseShutter_Automatically_On_Time_HH_MM
            Case 5011 : tmp = "Shutters Close On Cloud Sensor Status from Cloud Sensor Log"
            Case 5601 : tmp = "You try open or close shutter when telescope is not in AtPark position"
            Case 5603 : tmp = "You try open shutter when Cloud Sensor is active"
            Case 5602 : tmp = "You try open shutter when Rain Sensor is active"
            Case 5604 : tmp = "You try open shutter when weather is bad"

            Case 1 : tmp = "Invalid Handle"
            Case 2 : tmp = "Card Not Found"
            Case 3 : tmp = "Card not Opened"
            Case 4 : tmp = "Card Io Error"
            Case 5 : tmp = "No Resources"
            Case 6 : tmp = "Bad Parameter"
            Case 7 : tmp = "Invalid Baud Rate"
            Case 8 : tmp = "Device Not Opened for Erase"
            Case 9 : tmp = "Device Not Opened for Write"
            Case 10 : tmp = "Failed To Write Device"
            Case 11 : tmp = "EEprom Read Failed"
            Case 12 : tmp = "EEprom Write Failed"
            Case 13 : tmp = "EEprom Erase Failed"
            Case 14 : tmp = "EEprom not present"
            Case 15 : tmp = "EEprom not programed"
            Case 16 : tmp = "Invalid Arguments"
            Case 17 : tmp = "FTDI Not Supported command"
            Case 18 : tmp = "FTDI - other error"
            Case 100 : tmp = "Card Not Connected"
            Case 101 : tmp = "Card Read Timeout"
            Case 102 : tmp = "Card Write Timeout"
            Case 103 : tmp = "Card Checksum Error"
            Case 104 : tmp = "Card Packet Length Error"
            Case 105 : tmp = "Card Function not Suported by Firmware"
            Case 106 : tmp = "Card Parameter Error"
            Case 107 : tmp = "Card Busy"
            Case 108 : tmp = "Card Authorisation Error"
            Case 109 : tmp = "Card To Fast Direction Change"
            Case 110 : tmp = "Card Function Not Supported"
            Case 111 : tmp = "Card Sync Error"
            Case 112 : tmp = "Card On StandBy Mode"

            Case 2000 : tmp = "Card Communication Conflict"

            Case 1000 : tmp = "Dome Rotate too Slow"
            Case 1101 : tmp = "Shutter 1 not start"
            Case 1102 : tmp = "Shutter 1 move too long"
            Case 1107 : tmp = "GoTo Az Not In Range"
            Case 1108 : tmp = "GoTo RotateAngle Not In Range"
            Case 1109 : tmp = "Dome Out Of Limits"
            Case 1110 : tmp = "Shutter 2 not start"
            Case 1111 : tmp = "Shutter 2 move too long"

            Case 5500 : tmp = "Shutters have to small Link Strange Value "

            Case 3001 : tmp = "Card Reconnect while try to Open Card"

            Case 4001 : tmp = "Telescope connect error"
            Case 4002 : tmp = "Telescope disconnect error"
            Case 4003 : tmp = "Telescope park error"
            Case 4004 : tmp = "Telescope unpark error"
            Case 4005 : tmp = "Telescope slew to Alt Az error"
            Case 4006 : tmp = "Telescope slew to Ra Dec error"
            Case 5502 : tmp = "Shutter link too low"
            Case 5503 : tmp = "Shutters Weather Protect"

            Case Else
                tmp = "Unknown Error"
        End Select
        ' Pads to at least 42 characters so the log columns line up; "No Error" (8 characters)
        ' gets 34 trailing spaces, and longer texts are kept whole.
        tmp = tmp.PadRight(42)
        Return tmp
    End Function
    Public Property ErrorNum As UInt32
        Get
            Return m_Error_Num
        End Get
        Set(value As UInt32)
            m_Error_Num = value
            If value <> 0 Then
                ' The comparison with m_Error_Num_Old is what stops an unchanged code from being
                ' logged again on every set.
                If value <> 0 And m_Error_Num_Old <> value Then
                    ' The ToString and back conversion yields the same numeric value; the extra
                    ' detail comes from card.ErrorInfo at the moment of the set.
                    AddToErrorLog(CType(ErrorNum.ToString, UInteger),
                                  myDome.card.ErrorInfo)
                End If
                m_Error_Num_Old = m_Error_Num
            End If
        End Set
    End Property
    Public Function GetErrorLogFileName() As String
        Dim temp_FileName As String
        ' Takes the folder of the main program log, resolved from the setting with the default as
        ' fallback, and adds the file name part of DefaultProgramLogCardError, so the error log
        ' sits beside the program log.
        temp_FileName = My.Computer.FileSystem.GetParentPath(myDome.log.GetLogFileName(My.Settings.Def_Log_FileName, myDome.DefaultProgramLogFileName)) & "\" & My.Computer.FileSystem.GetName(myDome.DefaultProgramLogCardError)
        Return temp_FileName
    End Function

    Public Sub AddToErrorLog(ErrorNum As UInt32, errorInfo As String)

        ' Codes 33 and 0 are never written, whoever the caller is.
        If ErrorNum = 33 Or ErrorNum = 0 Then Exit Sub
        SyncLock AddToErrorLog_Lock ' Only one thread at once...
            Dim FileName As String = ""
            ' Resolved lazily inside the lock, so concurrent first calls compute the path only
            ' once.
            If m_Error_Log_FileName = "" Then
                m_Error_Log_FileName = GetErrorLogFileName()
            End If
            FileName = m_Error_Log_FileName
            FileName = myDome.log.GetLogFileName(FileName, myDome.DefaultProgramLogCardError)

            myDome.log.TruncateLog(FileName)
            ' Each entry reads timestamp | padded message, with " | info" added only when
            ' errorInfo is not empty.
            Dim Line As String = Format(Now, "yyyy-MM-dd HH:mm:ss") & " | " & Error2Txt(ErrorNum) _
                                & IIf(errorInfo <> "", " | " & errorInfo, "") & vbCrLf
            Try
                ' Appends rather than overwrites; any write failure is swallowed so logging never
                ' raises into the ErrorNum setter or other callers.
                My.Computer.FileSystem.WriteAllText(FileName, Line, True)
            Catch ex As Exception

            End Try

        End SyncLock ' Only one thread once...

    End Sub
    ''' <summary>
    ''' The lock is an instance field, so it serializes writes only among calls on the same MyError
    ''' object.
    ''' </summary>
    Private AddToErrorLog_Lock As New Object
End Class
