' Stand-in for the ASCOM Platform's ASCOM.Utilities.Chooser (not available here): a plain dialog
' listing the ProgIds of the drivers of one device type. The Platform lists the drivers registered
' in its Profile; here a driver is a class carrying a <ProgId("...")> whose last part is the device
' type (e.g. "ASCOM.Simulator.Telescope"), in the program's loaded assemblies and in the .dll/.exe
' files of its folder - the classes CreateObject can make.

Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace ASCOM.Utilities

    Public Class Chooser

        ''' <summary>
        ''' Device type whose drivers are listed, "Telescope" unless set, as in the Platform.
        ''' </summary>
        Public Property DeviceType As String = "Telescope"

        ''' <summary>
        ''' Shows the list with DriverProgID selected; returns the chosen ProgId, or "" when the
        ''' dialog is cancelled.
        ''' </summary>
        Public Function Choose(Optional ByVal DriverProgID As String = "") As String
            Using Dialog As New Form, List As New ListBox, ButtonOK As New Button, ButtonCancel As New Button
                Dialog.Text = "ASCOM " & DeviceType & " Chooser"
                Dialog.FormBorderStyle = FormBorderStyle.FixedDialog
                Dialog.StartPosition = FormStartPosition.CenterScreen
                Dialog.MinimizeBox = False
                Dialog.MaximizeBox = False
                Dialog.ClientSize = New Drawing.Size(320, 200)
                List.SetBounds(10, 10, 300, 140)
                For Each ProgId As String In DriverProgIds()
                    List.Items.Add(ProgId)
                    If String.Equals(ProgId, DriverProgID, StringComparison.OrdinalIgnoreCase) Then List.SelectedIndex = List.Items.Count - 1
                Next
                If List.SelectedIndex < 0 And List.Items.Count > 0 Then List.SelectedIndex = 0
                ButtonOK.Text = "OK"
                ButtonOK.DialogResult = DialogResult.OK
                ButtonOK.SetBounds(150, 160, 75, 28)
                ButtonCancel.Text = "Cancel"
                ButtonCancel.DialogResult = DialogResult.Cancel
                ButtonCancel.SetBounds(235, 160, 75, 28)
                Dialog.Controls.AddRange(New Control() {List, ButtonOK, ButtonCancel})
                Dialog.AcceptButton = ButtonOK
                Dialog.CancelButton = ButtonCancel
                If Dialog.ShowDialog() = DialogResult.OK And List.SelectedItem IsNot Nothing Then Return CStr(List.SelectedItem)
                Return ""
            End Using
        End Function

        ''' <summary>
        ''' ProgIds ending in "." + DeviceType, sorted, each once.
        ''' </summary>
        Private Function DriverProgIds() As List(Of String)
            Dim Assemblies As New List(Of Assembly)(AppDomain.CurrentDomain.GetAssemblies())
            For Each FileName As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
                Dim Extension As String = Path.GetExtension(FileName).ToLowerInvariant()
                If Extension <> ".dll" And Extension <> ".exe" Then Continue For
                Try
                    Assemblies.Add(Assembly.LoadFrom(FileName))
                Catch ex As Exception
                    ' not a .NET assembly
                End Try
            Next
            Dim Found As New SortedSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each Asm As Assembly In Assemblies
                Dim Types() As Type
                Try
                    Types = Asm.GetTypes()
                Catch ex As ReflectionTypeLoadException
                    Types = ex.Types
                Catch ex As Exception
                    Continue For
                End Try
                For Each T As Type In Types
                    If T Is Nothing Then Continue For
                    Try
                        Dim Attribute As ProgIdAttribute = CType(System.Attribute.GetCustomAttribute(T, GetType(ProgIdAttribute), False), ProgIdAttribute)
                        If Attribute IsNot Nothing AndAlso Attribute.Value.EndsWith("." & DeviceType, StringComparison.OrdinalIgnoreCase) Then Found.Add(Attribute.Value)
                    Catch ex As Exception
                        ' a type whose attributes cannot be read here
                    End Try
                Next
            Next
            Return New List(Of String)(Found)
        End Function

    End Class

End Namespace
