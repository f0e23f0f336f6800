' Stands in for edtFTPnet (EnterpriseDT.Net.Ftp), which no package registry serves: FTPConnection
' with only the members the FTP export calls (Dome_TopLevel_Command.vb), handing the work on to
' FluentFTP. ServerPort is never set by the callers, so the connection goes to port 21.
Imports FluentFTP
Imports FluentFTP.Exceptions

Namespace EnterpriseDT.Net.Ftp

    Public Enum FTPTransferType
        ASCII = 1
        BINARY = 2
    End Enum

    Public Class FTPConnection
        Dim m_Client As FtpClient

        ''' <summary>
        ''' Host name or address only.
        ''' </summary>
        Public Property ServerAddress As String
        Public Property UserName As String
        Public Property Password As String
        ''' <summary>
        ''' Used by every later UploadFile and DownloadFile.
        ''' </summary>
        Public Property TransferType As FTPTransferType = FTPTransferType.BINARY

        Public Sub Connect()
            m_Client = New FtpClient(ServerAddress, UserName, Password)
            m_Client.Connect()
        End Sub

        Private Sub SetDataType()
            Dim t As FtpDataType = If(TransferType = FTPTransferType.ASCII, FtpDataType.ASCII, FtpDataType.Binary)
            m_Client.Config.UploadDataType = t
            m_Client.Config.DownloadDataType = t
        End Sub

        ''' <summary>
        ''' Overwrites the remote file. Throws when the transfer fails.
        ''' </summary>
        Public Sub UploadFile(ByVal localPath As String, ByVal remoteFile As String)
            SetDataType()
            If m_Client.UploadFile(localPath, remoteFile, FtpRemoteExists.Overwrite, False) = FtpStatus.Failed Then
                Throw New FtpException("Upload of " & localPath & " to " & remoteFile & " failed")
            End If
        End Sub

        ''' <summary>
        ''' Overwrites the local file. Throws when the transfer fails.
        ''' </summary>
        Public Sub DownloadFile(ByVal localPath As String, ByVal remoteFile As String)
            SetDataType()
            If m_Client.DownloadFile(localPath, remoteFile, FtpLocalExists.Overwrite) = FtpStatus.Failed Then
                Throw New FtpException("Download of " & remoteFile & " to " & localPath & " failed")
            End If
        End Sub

        ''' <summary>
        ''' Throws when the server refuses, e.g. a missing file (550).
        ''' </summary>
        Public Function DeleteFile(ByVal remoteFile As String) As Boolean
            m_Client.DeleteFile(remoteFile)
            Return True
        End Function

        ''' <summary>
        ''' Whether an existing target is replaced is up to the server.
        ''' </summary>
        Public Function RenameFile(ByVal fromName As String, ByVal toName As String) As Boolean
            m_Client.Rename(fromName, toName)
            Return True
        End Function

        Public Sub Close()
            If m_Client Is Nothing Then Exit Sub
            m_Client.Disconnect()
            m_Client.Dispose()
            m_Client = Nothing
        End Sub
    End Class

End Namespace
