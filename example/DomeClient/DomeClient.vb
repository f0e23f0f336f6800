' The README's example: a console ASCOM client of the dome driver (ProgId ASCOM.SolraVex.DomeLS)
' and its switch driver (ProgId ASCOM.SolraVex.DomeLS.Switch). It creates both by ProgId, as
' clients do, and calls the members named on its command line, late-bound, printing each result:
'
'   DomeClient.exe Connected=True Azimuth "SlewToAzimuth 120" "Wait 10" Azimuth OpenShutter
'                  ShutterStatus Switch.Connected=True "Switch.SetSwitch 4 True" "Switch.GetSwitch 4"
'
' One argument is one call: "Name" reads a property or calls a method with no arguments,
' "Name arg ..." calls a method, "Name=value" sets a property. "Switch." before the name sends
' the call to the switch, else it goes to the dome. "Wait n" pauses n seconds (e.g. while the
' dome slews). At the end both objects are disposed. The exit code is the number of failed calls.

Module DomeClient

    Function Main(ByVal args As String()) As Integer
        Dim Dome As Object = CreateObject("ASCOM.SolraVex.DomeLS")
        Dim Switch As Object = CreateObject("ASCOM.SolraVex.DomeLS.Switch")
        Dim Failed As Integer = 0

        For Each Call_Text As String In args
            Try
                Dim Target As Object = Dome
                Dim Name As String = Call_Text.Trim()
                If Name.StartsWith("Switch.", StringComparison.OrdinalIgnoreCase) Then
                    Target = Switch
                    Name = Name.Substring(7)
                End If

                If Name.Contains("=") Then
                    ' Property set: Name=value
                    Dim Value As String = Name.Substring(Name.IndexOf("=") + 1).Trim()
                    Name = Name.Substring(0, Name.IndexOf("=")).Trim()
                    CallByName(Target, Name, CallType.Let, Value)
                    Console.WriteLine(Call_Text & " : done")
                    Continue For
                End If

                Dim Parts As String() = Name.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                Name = Parts(0)
                Dim Arguments As Object() = Parts.Skip(1).Cast(Of Object)().ToArray()

                If Name.Equals("Wait", StringComparison.OrdinalIgnoreCase) Then
                    Threading.Thread.Sleep(CInt(CDbl(Arguments(0)) * 1000))
                    Console.WriteLine(Call_Text & " : done")
                    Continue For
                End If

                Dim Result As Object
                If Arguments.Length = 0 Then
                    ' A property read or a method with no arguments.
                    Result = CallByName(Target, Name, CallType.Get)
                Else
                    Result = CallByName(Target, Name, CallType.Method, Arguments)
                End If
                If Result Is Nothing Then
                    Console.WriteLine(Call_Text & " : done")
                ElseIf TypeOf Result Is String OrElse Not TypeOf Result Is IEnumerable Then
                    Console.WriteLine(Call_Text & " = " & Result.ToString())
                Else
                    Console.WriteLine(Call_Text & " = " & String.Join(", ", CType(Result, IEnumerable).Cast(Of Object)()))
                End If
            Catch ex As Exception
                Failed += 1
                Console.WriteLine(Call_Text & " : error: " & ex.Message)
            End Try
        Next

        Switch.Dispose()
        Dome.Dispose()
        Return Failed
    End Function

End Module
