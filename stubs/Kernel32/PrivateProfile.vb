' Stands in for kernel32's GetPrivateProfileStringA (Windows only), declared in Weather.vb: reads one
' value of an INI file for Weather.ReadINI (Heavy Weather current-data file, Config's "load settings
' from file").
Imports System.IO

Namespace Kernel32

    Public Module PrivateProfile

        ''' <summary>
        ''' Same signature and behaviour as the Windows call with a section and a key given: section
        ''' and key match case-insensitively, the first matching key in the first matching section
        ''' counts, the value is trimmed and loses one pair of enclosing double or single quotes. A
        ''' missing file, section or key gives lpDefault (trailing blanks removed). At most nSize - 1
        ''' characters are copied into lpReturnedString; returns the number copied.
        ''' </summary>
        Public Function GetPrivateProfileStringA(ByVal lpApplicationName As String, ByVal lpKeyName As String,
                                                 ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder,
                                                 ByVal nSize As Integer, ByVal lpFileName As String) As Integer
            Dim Value As String = If(lpDefault, "").TrimEnd(" "c)
            Try
                If File.Exists(lpFileName) Then
                    Dim InSection As Boolean = False
                    For Each Line As String In File.ReadAllLines(lpFileName, System.Text.Encoding.Default)
                        Dim s As String = Line.Trim()
                        If s.StartsWith("[") Then
                            Dim e As Integer = s.IndexOf("]")
                            If e < 0 Then e = s.Length
                            InSection = String.Equals(s.Substring(1, e - 1).Trim(), lpApplicationName, StringComparison.OrdinalIgnoreCase)
                        ElseIf InSection Then
                            Dim i As Integer = s.IndexOf("=")
                            If i > 0 AndAlso String.Equals(s.Substring(0, i).Trim(), lpKeyName, StringComparison.OrdinalIgnoreCase) Then
                                Value = s.Substring(i + 1).Trim()
                                If Value.Length >= 2 AndAlso (Value(0) = """"c OrElse Value(0) = "'"c) AndAlso Value(Value.Length - 1) = Value(0) Then
                                    Value = Value.Substring(1, Value.Length - 2)
                                End If
                                Exit For
                            End If
                        End If
                    Next
                End If
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try

            If nSize <= 0 Then Return 0
            If Value.Length > nSize - 1 Then Value = Value.Substring(0, nSize - 1)
            lpReturnedString.Length = 0
            lpReturnedString.Append(Value)
            Return Value.Length
        End Function

    End Module

End Namespace
