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
End Class
