''' <summary>
''' CardIo on the card classes: a counted move, the home input, a shutter cycle, and a real card
''' type taking its own branches. The program's card (myDome.card) is used for the dome; shutter
''' and real-card type get cards of their own, opened the way DomeCardConnect_Top opens one.
''' </summary>
<Collection("Program")>
Public Class CardTests
    Private ReadOnly Program As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        Program = fixture
    End Sub

    ''' <summary>
    ''' A card of its own, selected and opened as the program does; the program's weather object,
    ''' which CardOpen replaces, is put back.
    ''' </summary>
    Private Shared Function OpenOwnCard(ByVal CardType As CardIo.TCardTypes) As CardIo
        Dim c As New CardIo
        ProgramFixture.OnUi(Sub()
                                Dim weather As Weather = myDome.m_Weather
                                c.Card_Select(CardType)
                                c.CardOpen(CardType)
                                myDome.m_Weather = weather
                            End Sub)
        Return c
    End Function

    ''' <summary>Closes a card of its own; CardClose drops the weather object, which is put back.</summary>
    Private Shared Sub CloseOwnCard(ByVal c As CardIo)
        Dim weather As Weather = myDome.m_Weather
        c.CardClose()
        myDome.m_Weather = weather
    End Sub

    <Fact>
    Public Sub Counted_Move_Ends_At_Its_Count_And_Home_Input_Reads_At_Counter_0()
        Dim card As CardIo = myDome.card
        Dim n As Integer = ASCOM.SolraVex.My.MySettings.Default.Def_DomeAzCounterFor360
        Dim role As Integer = ASCOM.SolraVex.My.MySettings.Default.Def_Sensor_Role_Number_01_Az_Counter
        Dim Counter = Function() card.CardReadCounter(role, CardIo.TDomeState.DomeStop)
        Dim Stopped = Function() card.DomeState = CardIo.TDomeState.DomeStop

        ' To the nearest home mark (counter 0 of a turn) the short way: CCW counts up.
        Dim c As Integer = Counter()
        Dim home As Integer = CInt(Math.Round(c / n)) * n
        If home <> c Then
            card.DomeRotate(If(home > c, CardIo.TDomeState.DomeRotateCCW, CardIo.TDomeState.DomeRotateCW), Math.Abs(home - c))
            Assert.True(ProgramFixture.WaitFor(Stopped, 40))
        End If
        Assert.Equal(home, Counter())
        Assert.Equal(CheckState.Checked, card(CardIo.TInpRole.AtHome))

        ' 5° CCW: the counter ends exactly that many counts on, off the home switch.
        Dim steps As Integer = CInt(5 * n / 360)
        card.DomeRotate(CardIo.TDomeState.DomeRotateCCW, steps)
        Assert.True(ProgramFixture.WaitFor(Stopped, 10))
        Assert.Equal(home + steps, Counter())
        Assert.Equal(CheckState.Unchecked, card(CardIo.TInpRole.AtHome))
        ' Zero counts or a stop direction send nothing.
        card.DomeRotate(CardIo.TDomeState.DomeRotateCW, 0)
        card.DomeRotate(CardIo.TDomeState.DomeStop, steps)
        Threading.Thread.Sleep(300)
        Assert.Equal(home + steps, Counter())
        ' Back CW onto the mark.
        card.DomeRotate(CardIo.TDomeState.DomeRotateCW, steps)
        Assert.True(ProgramFixture.WaitFor(Stopped, 10))
        Assert.Equal(home, Counter())
        Assert.Equal(CheckState.Checked, card(CardIo.TInpRole.AtHome))
    End Sub

    <Fact>
    Public Sub Shutter_Cycles_Opening_Open_Closing_Closed()
        ' A 5 s opening limit makes the board's travel 3 s (0.6 of it).
        Dim saved As Integer = ASCOM.SolraVex.My.MySettings.Default.Def_Shutter_1_MaxOpeningTime
        Dim savedCounter As Long = ASCOM.SolraVex.My.MySettings.Default.Def_Shutter_1_Counter
        Dim card As CardIo
        Try
            ASCOM.SolraVex.My.MySettings.Default.Def_Shutter_1_MaxOpeningTime = 5
            ASCOM.SolraVex.My.MySettings.Default.Def_Shutter_1_Counter = 0
            card = OpenOwnCard(CardIo.TCardTypes.stMiveViaUSBCard_Simulator)
        Finally
            ASCOM.SolraVex.My.MySettings.Default.Def_Shutter_1_MaxOpeningTime = saved
            ASCOM.SolraVex.My.MySettings.Default.Def_Shutter_1_Counter = savedCounter
        End Try
        Assert.Equal(CardIo.TShutterState.ShutterIsClose, card.Shutter_1_State)

        card.Shutter_1_Open = CheckState.Checked
        Assert.Equal(CardIo.TShutterState.ShutterIsOpening, card.Shutter_1_State)
        Assert.Equal("Opening", card.Shutter_1_StateTxt)
        Assert.True(ProgramFixture.WaitFor(Function() card.Shutter_1_State = CardIo.TShutterState.ShutterIsOpen, 8))
        Assert.Equal(CheckState.Checked, card(CardIo.TInpRole.Shutter_1_Open))
        Assert.True(card.Shutter_1_Counter_Get > 0)

        card.Shutter_1_Close = CheckState.Checked
        Assert.Equal(CardIo.TShutterState.ShutterIsClosing, card.Shutter_1_State)
        Assert.True(ProgramFixture.WaitFor(Function() card.Shutter_1_State = CardIo.TShutterState.ShutterIsClose, 8))
        Assert.Equal(CheckState.Checked, card(CardIo.TInpRole.Shutter_1_Close))
        Assert.Equal(0L, CLng(card.Shutter_1_Counter_Get))
        CloseOwnCard(card)
    End Sub

    <Fact>
    Public Sub Real_Card_Type_Takes_Its_Own_Branches_And_Finds_Home()
        Dim card As CardIo = OpenOwnCard(CardIo.TCardTypes.stMiveViaUSBCard_v20)
        Try
            Assert.Equal(CardIo.TCardTypes.stMiveViaUSBCard_v20, card.CardType)
            Assert.Equal("MiveViaUSB v2.0 f2.9", CStr(card.CardName))
            Assert.False(Dome_TopLevel_Command.Dome_Inertia_Table_Exists)
            Dim role As Integer = ASCOM.SolraVex.My.MySettings.Default.Def_Sensor_Role_Number_01_Az_Counter
            Dim Stopped = Function() card.DomeState = CardIo.TDomeState.DomeStop
            Dim start As Integer = card.CardReadCounter(role, CardIo.TDomeState.DomeStop)
            ' A real card gets the count less the motor inertia: 40 counts with inertia 26
            ' (26 to 65 counts: half of it) go out as 40 - 13 = 27.
            Dim inertia As Double = CDbl(ASCOM.SolraVex.My.MySettings.Default.Def_DomeInertia)
            card.DomeRotate(CardIo.TDomeState.DomeRotateCW, 40)
            Assert.True(ProgramFixture.WaitFor(Stopped, 10))
            Assert.Equal(start - (40 - CInt(Math.Round(inertia / 2))), card.CardReadCounter(role, CardIo.TDomeState.DomeStop))
            ' An inertia above the count sends no move: the corrected count stops at 0.
            Dim OldInertia As String = ASCOM.SolraVex.My.MySettings.Default.Def_DomeInertia
            Try
                ASCOM.SolraVex.My.MySettings.Default.Def_DomeInertia = "100"
                Dim before As Integer = card.CardReadCounter(role, CardIo.TDomeState.DomeStop)
                card.DomeRotate(CardIo.TDomeState.DomeRotateCW, 40)
                Assert.Equal(before, card.CardReadCounter(role, CardIo.TDomeState.DomeStop))
            Finally
                ASCOM.SolraVex.My.MySettings.Default.Def_DomeInertia = OldInertia
            End Try
            Assert.Equal(CheckState.Unchecked, card(CardIo.TInpRole.AtHome))
            ' The card homes itself: CCW to the home mark, where it stops with the input set.
            card.FindHome()
            Assert.True(ProgramFixture.WaitFor(Stopped, 70))
            Assert.Equal(CheckState.Checked, card(CardIo.TInpRole.AtHome))
        Finally
            CloseOwnCard(card)
        End Try
    End Sub

End Class
