''' <summary>Start-up: activation by ProgId starts the server and the Dome answers.</summary>
<Collection("Program")>
Public Class StartTests
    Private ReadOnly Program As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        Program = fixture
    End Sub

    <Fact>
    Public Sub Dome_Made_By_ProgId_Starts_The_Server_And_Reads_Azimuth()
        Assert.True(myDome.MiveViaMainForm.loaded)
        Assert.True(CBool(Program.Dome.Connected))
        Dim az As Double = Program.Dome.Azimuth
        Assert.InRange(az, 0.0, 360.0)
        Assert.Equal(CardIo.TCardTypes.stMiveViaUSBCard_Simulator, myDome.card.CardType)
    End Sub

    ''' <summary>
    ''' Help > Setup Wizard, with the server's folder current as README starts it (the build's
    ''' Driver_LS), starts the wizard beside it, ..\Driver_LS\Setup.exe; the wizard stays up (one that
    ''' cannot load its start ends at once) and the driver keeps answering.
    ''' </summary>
    <Fact>
    Public Sub Help_Setup_Wizard_Starts_The_Wizard_Beside_The_Server()
        Dim Net48 As IO.DirectoryInfo = New IO.FileInfo(GetType(StartTests).Assembly.Location).Directory
        Dim Build As String = IO.Path.Combine(Net48.Parent.Parent.Parent.Parent.FullName, "bin", Net48.Parent.Name, "Driver_LS")
        Dim Wizard = Function() Process.GetProcesses().FirstOrDefault(
            Function(p) IO.File.Exists("/proc/" & p.Id & "/cmdline") AndAlso IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("Driver_LS\Setup.exe"))
        Dim OldDir As String = CurDir()
        ChDir(Build)
        Try
            ProgramFixture.OnUi(Sub() myDome.MiveViaMainForm.ToolStripMenuItem_Setup.PerformClick())
        Finally
            ChDir(OldDir)
        End Try
        Assert.True(ProgramFixture.WaitFor(Function() Wizard() IsNot Nothing, 10), "no wizard started")
        Dim Started As Process = Wizard()
        Try
            Assert.False(Started.WaitForExit(8000), "the wizard ended")
            Assert.True(CBool(Program.Dome.Connected))
        Finally
            If Not Started.HasExited Then Started.Kill()
        End Try
    End Sub
End Class
