' Stands in for MaxIm DL's COM objects "MaxIm.Application" and "MaxIm.CCDCamera" (a Windows
' camera-control program), reached late-bound through CreateObject (MiveViaMain.5.vb last-image
' upload, MiveViaMain.4.vb camera fields of the HTML page). The image and the camera state come
' from the text file <ApplicationData>/MaxIm/MaxIm.txt (~/.config/MaxIm/ under Mono), read on
' every access, one "Name=Value" line each:
'   ImageFile=<path of the current image, any format System.Drawing reads>
'   DATE-OBS=<the image's FITS DATE-OBS text; any FITS key is read the same way>
'   Temperature=<camera temperature, °C, point as decimal separator>
'   Filter=<index into FilterNames, from 0>
'   FilterNames=<comma-separated names, e.g. L,R,G,B>
'   CameraStatus=<MaxIm camera status number, e.g. 2 = idle>
' No ImageFile line, or no such file, means no open document.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace MaxIm

    Friend Module MaxImSettings
        ''' <summary>
        ''' The value of the Name line, any letter case; "" when the file or the line is missing.
        ''' </summary>
        Public Function Value(ByVal Name As String) As String
            Dim FileName As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "MaxIm", "MaxIm.txt")
            If Not File.Exists(FileName) Then Return ""
            For Each Line As String In File.ReadAllLines(FileName)
                Dim i As Integer = Line.IndexOf("=")
                If i > 0 AndAlso String.Equals(Line.Substring(0, i).Trim(), Name, StringComparison.OrdinalIgnoreCase) Then
                    Return Line.Substring(i + 1).Trim()
                End If
            Next
            Return ""
        End Function
    End Module

    <ProgId("MaxIm.Application")>
    Public Class Application

        ''' <summary>
        ''' The open documents: the current one, or none.
        ''' </summary>
        Public ReadOnly Property Documents As List(Of Document)
            Get
                Dim l As New List(Of Document)
                Dim d As Document = CurrentDocument
                If d IsNot Nothing Then l.Add(d)
                Return l
            End Get
        End Property

        Public ReadOnly Property CurrentDocument As Document
            Get
                Dim ImageFile As String = MaxImSettings.Value("ImageFile")
                If ImageFile = "" OrElse Not File.Exists(ImageFile) Then Return Nothing
                Return New Document(ImageFile)
            End Get
        End Property

    End Class

    Public Class Document
        Dim m_ImageFile As String

        Friend Sub New(ByVal ImageFile As String)
            m_ImageFile = ImageFile
        End Sub

        Public Function GetFITSKey(ByVal Key As String) As String
            Return MaxImSettings.Value(Key)
        End Function

        ''' <summary>
        ''' Writes the image as JPEG (the caller asks for format 6, JPEG); the other arguments are
        ''' not used.
        ''' </summary>
        Public Sub SaveFile(ByVal FileName As String, ByVal FileFormat As Integer, ByVal Stretch As Boolean, ByVal SizeFormat As Integer)
            Using src As New FileStream(m_ImageFile, FileMode.Open, FileAccess.Read)
                Using img As System.Drawing.Image = System.Drawing.Image.FromStream(src)
                    Using dst As New FileStream(FileName, FileMode.Create)
                        img.Save(dst, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End Using
                End Using
            End Using
        End Sub

    End Class

    <ProgId("MaxIm.CCDCamera")>
    Public Class CCDCamera

        ''' <summary>
        ''' Only remembered.
        ''' </summary>
        Public Property LinkEnabled As Boolean

        Public ReadOnly Property Filter As Integer
            Get
                Return CInt(Val(MaxImSettings.Value("Filter")))
            End Get
        End Property

        Public ReadOnly Property FilterNames As String()
            Get
                Return MaxImSettings.Value("FilterNames").Split(","c).Select(Function(n) n.Trim()).ToArray()
            End Get
        End Property

        Public ReadOnly Property Temperature As Double
            Get
                Return Val(MaxImSettings.Value("Temperature"))
            End Get
        End Property

        Public ReadOnly Property CameraStatus As Integer
            Get
                Return CInt(Val(MaxImSettings.Value("CameraStatus")))
            End Get
        End Property

    End Class

End Namespace
