' Stand-in for the ASCOM Platform's ASCOM.Utilities.Profile (not available here); only the members
' this project calls. The Platform keeps a driver's values in the registry; here each driver has a
' text file in the user's settings folder:
'   <ApplicationData>/ASCOM/Profile/<DeviceType>/<DriverID>.txt
' (ApplicationData is ~/.config under Mono on Linux). One "name=value" line per value; a value in
' a sub key is named "subkey\name"; the empty name holds the description given to Register.
' In names and values "\" is written "\\", a new line "\n", a carriage return "\r" and "=" "\=".
' The file is read again on every call and replaced whole on every write, under one lock shared
' by all instances, so values survive a restart and threads see each other's writes.

Imports System.IO
Imports System.Text

Namespace ASCOM.Utilities

    Public Class Profile

        Private Shared ReadOnly FileLock As New Object

        ''' <summary>
        ''' Device type whose drivers the calls address, "Telescope" unless set, as in the Platform.
        ''' </summary>
        Public Property DeviceType As String = "Telescope"

        ''' <summary>
        ''' True when the driver has been registered under the current DeviceType.
        ''' </summary>
        Public Function IsRegistered(ByVal DriverID As String) As Boolean
            SyncLock FileLock
                Return File.Exists(DriverFileName(DriverID))
            End SyncLock
        End Function

        ''' <summary>
        ''' Registers the driver under the current DeviceType and stores its description.
        ''' </summary>
        Public Sub Register(ByVal DriverID As String, ByVal DescriptiveName As String)
            SyncLock FileLock
                Dim Values As Dictionary(Of String, String) = ReadValues(DriverID)
                Values("") = DescriptiveName
                WriteValues(DriverID, Values)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Stores one value of a registered driver; an unregistered driver throws, as in the
        ''' Platform. Option Strict Off callers may pass numbers; they are stored as text.
        ''' </summary>
        Public Sub WriteValue(ByVal DriverID As String, ByVal Name As String, ByVal Value As String, Optional ByVal SubKey As String = "")
            SyncLock FileLock
                CheckRegistered(DriverID)
                Dim Values As Dictionary(Of String, String) = ReadValues(DriverID)
                Values(ValueKey(Name, SubKey)) = If(Value, "")
                WriteValues(DriverID, Values)
            End SyncLock
        End Sub

        ''' <summary>
        ''' One stored value of a registered driver, or DefaultValue ("" unless given) when it was
        ''' never written.
        ''' </summary>
        Public Function GetValue(ByVal DriverID As String, ByVal Name As String, Optional ByVal SubKey As String = "", Optional ByVal DefaultValue As String = "") As String
            SyncLock FileLock
                CheckRegistered(DriverID)
                Dim Values As Dictionary(Of String, String) = ReadValues(DriverID)
                Dim Result As String = Nothing
                If Values.TryGetValue(ValueKey(Name, SubKey), Result) Then Return Result
                Return DefaultValue
            End SyncLock
        End Function

        Private Sub CheckRegistered(ByVal DriverID As String)
            If Not File.Exists(DriverFileName(DriverID)) Then
                Throw New InvalidOperationException("Driver " & DriverID & " is not registered as a " & DeviceType)
            End If
        End Sub

        Private Shared Function ValueKey(ByVal Name As String, ByVal SubKey As String) As String
            If String.IsNullOrEmpty(SubKey) Then Return If(Name, "")
            Return SubKey & "\" & If(Name, "")
        End Function

        Private Function DriverFileName(ByVal DriverID As String) As String
            Dim Folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "ASCOM", "Profile", DeviceType)
            Return Path.Combine(Folder, DriverID & ".txt")
        End Function

        Private Function ReadValues(ByVal DriverID As String) As Dictionary(Of String, String)
            Dim Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim FileName As String = DriverFileName(DriverID)
            If Not File.Exists(FileName) Then Return Values
            For Each Line As String In File.ReadAllLines(FileName, Encoding.UTF8)
                Dim Split As Integer = SeparatorIndex(Line)
                If Split < 0 Then Continue For
                Values(Unescape(Line.Substring(0, Split))) = Unescape(Line.Substring(Split + 1))
            Next
            Return Values
        End Function

        ''' <summary>
        ''' Writes a new file beside the old one and then swaps it in, so a reader never sees half
        ''' a file.
        ''' </summary>
        Private Sub WriteValues(ByVal DriverID As String, ByVal Values As Dictionary(Of String, String))
            Dim FileName As String = DriverFileName(DriverID)
            Directory.CreateDirectory(Path.GetDirectoryName(FileName))
            Dim Text As New StringBuilder
            For Each Pair As KeyValuePair(Of String, String) In Values
                Text.Append(Escape(Pair.Key)).Append("="c).Append(Escape(Pair.Value)).Append(ControlChars.Lf)
            Next
            Dim TempName As String = FileName & "." & Guid.NewGuid().ToString("N") & ".tmp"
            File.WriteAllText(TempName, Text.ToString(), New UTF8Encoding(False))
            If File.Exists(FileName) Then
                File.Replace(TempName, FileName, Nothing)
            Else
                File.Move(TempName, FileName)
            End If
        End Sub

        ''' <summary>
        ''' Index of the first "=" not escaped by "\", or -1.
        ''' </summary>
        Private Shared Function SeparatorIndex(ByVal Line As String) As Integer
            Dim i As Integer = 0
            While i < Line.Length
                If Line(i) = "\"c Then
                    i += 2
                    Continue While
                End If
                If Line(i) = "="c Then Return i
                i += 1
            End While
            Return -1
        End Function

        Private Shared Function Escape(ByVal Text As String) As String
            Return Text.Replace("\", "\\").Replace(ControlChars.Lf, "\n").Replace(ControlChars.Cr, "\r").Replace("=", "\=")
        End Function

        Private Shared Function Unescape(ByVal Text As String) As String
            Dim Result As New StringBuilder
            Dim i As Integer = 0
            While i < Text.Length
                Dim c As Char = Text(i)
                If c = "\"c AndAlso i + 1 < Text.Length Then
                    i += 1
                    Select Case Text(i)
                        Case "n"c
                            Result.Append(ControlChars.Lf)
                        Case "r"c
                            Result.Append(ControlChars.Cr)
                        Case Else
                            Result.Append(Text(i))
                    End Select
                Else
                    Result.Append(c)
                End If
                i += 1
            End While
            Return Result.ToString()
        End Function

    End Class

End Namespace
