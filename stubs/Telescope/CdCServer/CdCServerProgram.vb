' Stand-in for the Cartes du Ciel program: runs its telescope server (CartesDuCiel.CdCServer in
' Stubs) until killed.
'   mono CdCServer.exe [port] [status file]
' port: 3292 unless given (the setting Def_Telescope_IP_Port_For_CdC). With a status file name it
' also writes the mount's state there every second, in the format the "FileSystem" telescope type
' reads (TelescopeSimulator.SimulatedMount.WriteStatusFile).

Module CdCServerProgram

    Sub Main(ByVal Args() As String)
        Dim Port As Integer = 3292
        If Args.Length > 0 Then Port = CInt(Args(0))
        Dim Server As New CartesDuCiel.CdCServer
        Server.Start(Port)
        Console.WriteLine("Cartes du Ciel stand-in listening on 127.0.0.1:" & Port)
        While True
            If Args.Length > 1 Then TelescopeSimulator.SimulatedMount.Mount.WriteStatusFile(Args(1))
            Threading.Thread.Sleep(1000)
        End While
    End Sub

End Module
