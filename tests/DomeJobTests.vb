Imports System.Reflection
Imports ASCOM.SolraVex.CardIo

''' <summary>
''' The program's settings (My.Settings of part 1).
''' </summary>
Friend Module DomeTestSettings
    ''' <summary>
    ''' The dome tests reach the program's settings under the short name Cfg. Each read returns
    ''' MySettings.Default, so a value written through Cfg is the same value the running program
    ''' reads. Tests that change a value put the old one back in a Finally block.
    ''' </summary>
    Public ReadOnly Property Cfg As ASCOM.SolraVex.My.MySettings
        Get
            Return ASCOM.SolraVex.My.MySettings.Default
        End Get
    End Property
End Module

''' <summary>
''' Steps the dome tests share: clicks as a person makes them, waits, and bringing the program back
''' to idle (dome stopped, shutters closed, relays off).
''' </summary>
Public Class DomeSteps

    ''' <summary>
    ''' The running program's main window, reached through myDome. The tests click its controls and
    ''' read its labels instead of calling the actions behind them.
    ''' </summary>
    Public Shared ReadOnly Property Main As MiveViaMain
        Get
            Return myDome.MiveViaMainForm
        End Get
    End Property

    ''' <summary>
    ''' Clicks a button as a person does: its tab page is brought to the front first.
    ''' </summary>
    Public Shared Sub Click(ByVal b As Button)
        ' The tab switch and the click go through one UI call, so the button's page is in front
        ' when PerformClick raises the button's Click.
        ProgramFixture.OnUi(Sub()
                                ShowTabOf(b)
                                b.PerformClick()
                            End Sub)
    End Sub

    ''' <summary>
    ''' Walks up from the control's parent, selecting each TabPage it meets in that page's
    ''' TabControl, so a page nested inside another tab control brings both pages to the front. The
    ''' walk starts at the parent, so a TabPage passed in is not selected itself, only the pages
    ''' that hold it. The cast expects each TabPage to sit directly in a TabControl.
    ''' </summary>
    Public Shared Sub ShowTabOf(ByVal c As Control)
        Dim p As Control = c.Parent
        While p IsNot Nothing
            If TypeOf p Is TabPage Then CType(p.Parent, TabControl).SelectedTab = CType(p, TabPage)
            p = p.Parent
        End While
    End Sub

    ''' <summary>
    ''' Raises a control's or menu item's protected On... event method, as the mouse would.
    ''' </summary>
    Public Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        ' The On... methods are protected, hence NonPublic in the binding flags. The overload is
        ' picked by the exact runtime type of e: a MouseEventArgs finds
        ' OnMouseDown(MouseEventArgs) and EventArgs.Empty finds OnClick(EventArgs). The reflected
        ' call runs on the UI thread, as a real mouse event would.
        ProgramFixture.OnUi(Sub() target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {e.GetType()}, Nothing).Invoke(target, {e}))
    End Sub

    Public Shared Sub MouseDown(ByVal target As Object)
        ' Left button, one click, at point (5, 5) in the control's own coordinates, with no wheel
        ' movement; MouseUp below sends the same values.
        Raise(target, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
    End Sub

    Public Shared Sub MouseUp(ByVal target As Object)
        Raise(target, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
    End Sub

    ''' <summary>
    ''' A mouse click on a check box or picture box: the box toggles itself, then Click runs.
    ''' </summary>
    Public Shared Sub ClickControl(ByVal c As Control)
        ' Only the tab change goes through OnUi here. Raise makes its own UI call, so the page is
        ' already in front when OnClick runs.
        ProgramFixture.OnUi(Sub() ShowTabOf(c))
        Raise(c, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The Text read is late-bound, so this takes any object that has a Text property. The value is
    ''' read on the UI thread and handed back through the captured local s.
    ''' </summary>
    Public Shared Function UiText(ByVal c As Object) As String
        Dim s As String = ""
        ProgramFixture.OnUi(Sub() s = c.Text)
        Return s
    End Function

    ''' <summary>
    ''' Nothing queued, no dome or shutter move running.
    ''' </summary>
    Public Shared Function Idle() As Boolean
        ' Idle needs all three at once: the action queue is empty, DomeAction is DomeDoNothing,
        ' and no ASCOM slew is running.
        Return myDome.DomeAction_List.Count = 0 AndAlso myDome.DomeAction = TAction.DomeDoNothing AndAlso Not myDome.Slewing_ASCOM
    End Function

    ''' <summary>
    ''' Waits until the program stays idle for 2.6 s: a running action sets DomeAction back to
    ''' DomeDoNothing while it waits for the dome to stop (one 2.3 s sample).
    ''' </summary>
    Public Shared Sub WaitIdle(Optional ByVal seconds As Double = 40)
        ' Since marks the last time the program was seen busy, and the lambda moves it forward on
        ' every busy poll, so the 2.6 s clock restarts each time idle is broken. Example: idle at
        ' 0 s, busy at 1 s, idle from then on; the wait ends only after 3.6 s.
        Dim Since As Date = Now
        ' The test fails with the message if the program is not idle for an unbroken 2.6 s within
        ' the given time, 40 s by default.
        Assert.True(ProgramFixture.WaitFor(Function()
                                               If Not Idle() Then Since = Now
                                               Return Now.Subtract(Since).TotalSeconds > 2.6
                                           End Function, seconds), "program did not become idle")
    End Sub

    ''' <summary>
    ''' Sets a sensor input on the simulated card and waits until the program has read it (the
    ''' Sensors tab shows it); the sensors are read every Def_Internal_Sensors_Read_Interval s.
    ''' </summary>
    Public Shared Sub Set_Card_Input(ByVal Role As TInpRole, ByVal State As CheckState, ByVal Shown As CheckBox)
        ' The old interval is saved before it is lowered to 1 s, so the next sensor read comes
        ' within about a second. The Finally block puts it back even if the input is never shown.
        Dim OldInterval As Integer = Cfg.Def_Internal_Sensors_Read_Interval
        Try
            Cfg.Def_Internal_Sensors_Read_Interval = 1
            ' The input is written straight to the simulated card by role, through the card's
            ' default property. The program only sees it at its next sensor read.
            myDome.card(Role) = State
            ' Polled for up to 15 s. The check box's CheckState is read from the test thread, not
            ' through OnUi.
            Assert.True(ProgramFixture.WaitFor(Function() Shown.CheckState = State, 15), "input " & Role.ToString & " not read")
        Finally
            Cfg.Def_Internal_Sensors_Read_Interval = OldInterval
        End Try
    End Sub

    ''' <summary>
    ''' Difference of two azimuths the short way round, in degrees.
    ''' </summary>
    Public Shared Function AzDiff(ByVal a As Double, ByVal b As Double) As Double
        ' Both azimuths go through myDome.Mod360 before the subtraction. With both in 0..360, a
        ' gap of more than 180 degrees is measured the other way round: 350 and 10 give 340, then
        ' 360 - 340 = 20. The result is never negative.
        Dim d As Double = Math.Abs(myDome.Mod360(a) - myDome.Mod360(b))
        If d > 180 Then d = 360 - d
        Return d
    End Function

    ''' <summary>
    ''' The tests compare this with AzDiff and a tolerance, never with equality.
    ''' </summary>
    Public Shared Function Az() As Double
        Return myDome.DomeAz
    End Function

    Public Shared Function ShutterState(ByVal n As Integer) As TShutterState
        ' Any n other than 1 reads shutter 2.
        If n = 1 Then Return myDome.card.Shutter_1_State
        Return myDome.card.Shutter_2_State
    End Function

    ''' <summary>
    ''' Shared across all tests in the run. Once it is True, later shutter tests skip the reconnect.
    ''' </summary>
    Private Shared s_ShortTravel As Boolean = False

    ''' <summary>
    ''' Reopens the card with the Reconnect button while Def_Shutter_x_MaxOpeningTime is 4 s: the
    ''' simulated shutters then travel in 2.4 s. The settings are restored after.
    ''' </summary>
    Public Shared Sub Reconnect_Card_With_Short_Shutter_Travel()
        ' Both opening limits are lowered before the Reconnect click because the card takes its
        ' shutter travel from them when it opens. After the settings go back, the new card keeps
        ' its 2.4 s travel (0.6 × 4).
        Dim Old1 As Integer = Cfg.Def_Shutter_1_MaxOpeningTime
        Dim Old2 As Integer = Cfg.Def_Shutter_2_MaxOpeningTime
        Cfg.Def_Shutter_1_MaxOpeningTime = 4
        Cfg.Def_Shutter_2_MaxOpeningTime = 4
        Try
            ' The reconnect goes through the main window's button, the same path a person takes,
            ' so the program's own card object is replaced.
            Click(Main.Button_Restart_USB_Card)
        Finally
            Cfg.Def_Shutter_1_MaxOpeningTime = Old1
            Cfg.Def_Shutter_2_MaxOpeningTime = Old2
        End Try
        ' The flag is set only after the click returns. If the click throws, it stays False and
        ' the next shutter test tries the reconnect again.
        s_ShortTravel = True
    End Sub

    Public Shared Sub Short_Shutter_Travel()
        ' Every shutter test calls this first, so none depends on which test ran before it; only
        ' the first call reconnects.
        If Not s_ShortTravel Then Reconnect_Card_With_Short_Shutter_Travel()
    End Sub

    ''' <summary>
    ''' Brings the program back to idle after a test: dome stopped, shutters closed, relays off,
    ''' no driver error, power on.
    ''' </summary>
    Public Shared Sub Settle(ByVal Dome As Object)
        ' Power goes back on first, so the stop, the shutter closes and the relay writes below all
        ' go to a powered card.
        If myDome.card.PowerOnOff_Read() <> CheckState.Checked Then myDome.card.Power_OnOff_Set(CheckState.Checked)
        ' Only a busy program gets the Dome Stop click. The 20 s wait after it is not asserted, so
        ' a slow stop does not fail the cleanup.
        If Not Idle() Then
            Click(Main.ButtonDomeStop)
            ProgramFixture.WaitFor(Function() Idle(), 20)
        End If
        ' The main tab is brought back to the front, since other tests switch tabs when they
        ' click.
        ProgramFixture.OnUi(Sub() Main.TabControl1.SelectedTab = Main.TabPage_Main)
        ' The closes are queued as actions instead of being written to the card, so they run
        ' through the program's own shutter job. Any shutter not reported closed (open, stopped
        ' part-way or moving) gets one.
        If ShutterState(1) <> TShutterState.ShutterIsClose Then DomeAction_List_Add_Command(TAction.Shutter_1_Close, 0, 0)
        If ShutterState(2) <> TShutterState.ShutterIsClose Then DomeAction_List_Add_Command(TAction.Shutter_2_Close, 0, 0)
        ' The queued closes finish before the relays are switched off.
        ProgramFixture.WaitFor(Function() Idle(), 20)
        ' All eight outputs are covered, Rel1 included because the weak-link test switches it on.
        ' Each output is written only if it is not already off.
        For Each r As TOutRole In {TOutRole.TelescopeOnOff, TOutRole.CCDOnOff, TOutRole.LightOnOff, TOutRole.FanOnOff, TOutRole.Rel1, TOutRole.Rel2, TOutRole.Rel3, TOutRole.Rel4}
            If myDome.card.Out(r) <> CheckState.Unchecked Then myDome.card.Out(r) = CheckState.Unchecked
        Next
        ' Clears the driver error, such as the one left by the too-slow rotation test, so it does
        ' not carry over into the next test.
        myDome.DriverError.ErrorNum = 0
        ' A last wait, so the next test's constructor finds a settled program.
        ProgramFixture.WaitFor(Function() Idle(), 20)
    End Sub
End Class

''' <summary>
''' The dome, shutter, relay and ASCOM jobs, each from its real start on the simulated card.
''' </summary>
<Collection("Program")>
Public Class DomeJobTests
    Implements IDisposable

    ''' <summary>
    ''' The shared fixture of the "Program" collection. xUnit runs the tests of one collection one
    ''' after another, so no two of these tests drive the dome at the same time.
    ''' </summary>
    Private ReadOnly Program As ProgramFixture

    ''' <summary>
    ''' xUnit makes a new instance for each test, so this constructor and Dispose wrap every test:
    ''' wait for idle before it, settle after it.
    ''' </summary>
    Public Sub New(ByVal fixture As ProgramFixture)
        Program = fixture
        DomeSteps.WaitIdle()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DomeSteps.Settle(Program.Dome)
    End Sub

    Private ReadOnly Property Main As MiveViaMain
        Get
            Return DomeSteps.Main
        End Get
    End Property

#Region "Dome rotation"

    ' ButtonCW held turns the dome CW until released; the Dome menu CCW item likewise CCW.
    <Fact>
    Public Sub Rotate_CW_Button_And_CCW_Menu_Turn_While_Held()
        ' Start is the reference for both halves: the CW turn moves away from it and the CCW turn
        ' comes back to it.
        Dim Start As Double = DomeSteps.Az()
        DomeSteps.MouseDown(Main.ButtonCW)
        ' The direction label is the first sign that the hold was taken. The 1.5 s hold that
        ' follows gives the 5 to 20 degree turn checked below.
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.DomeMoveDirection) = "Rotate CW", 5))
        Threading.Thread.Sleep(1500)
        DomeSteps.MouseUp(Main.ButtonCW)
        ' Slewing must drop once the button is released. The turn is over before AfterCW is read.
        Assert.True(ProgramFixture.WaitFor(Function() Not myDome.Slewing, 5))
        Dim AfterCW As Double = DomeSteps.Az()
        ' A 1.5 s hold must turn the dome at least 5 and at most 20 degrees.
        Assert.InRange(DomeSteps.AzDiff(AfterCW, Start), 5.0, 20.0)
        Assert.Equal(CheckState.Unchecked, myDome.card.DomeRotateCW)

        ' The menu item takes the same hold-to-turn mouse events as the button. The card's CCW
        ' output going on shows the turn started.
        DomeSteps.MouseDown(Main.CCWToolStripMenuItem)
        Assert.True(ProgramFixture.WaitFor(Function() myDome.card.DomeRotateCCW = CheckState.Checked, 5))
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.DomeMoveDirection) = "Rotate CCW", 5))
        ' Turns back until the dome is within 1 degree of Start or 15 s pass. This wait is not
        ' asserted; the check after the release is.
        ProgramFixture.WaitFor(Function() DomeSteps.AzDiff(DomeSteps.Az(), Start) < 1.0, 15)
        DomeSteps.MouseUp(Main.CCWToolStripMenuItem)
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.DomeMoveDirection) = "Stop", 5))
        ' AzDiff is never negative, so only the 3 degree upper bound limits the result: the dome
        ' ends near where the CW turn began.
        Assert.InRange(DomeSteps.AzDiff(DomeSteps.Az(), Start), -3.0, 3.0)
    End Sub

    ' The Dome Stop button stops a running GoTo and empties the queue.
    <Fact>
    Public Sub Dome_Stop_Button_Stops_A_GoTo()
        Dim Start As Double = DomeSteps.Az()
        ' "40+" is a relative entry, 40 degrees added to the current azimuth, just as "12-" in the
        ' GoTo test subtracts 12.
        ProgramFixture.OnUi(Sub() Main.CurrentDomeGoToPosition.Text = "40+")
        ' Two clicks queue two GoTo jobs, and Stop must clear both; the queue count of 0 checked
        ' below shows it did.
        DomeSteps.Click(Main.ButtonGoTo)
        DomeSteps.Click(Main.ButtonGoTo)
        Assert.True(ProgramFixture.WaitFor(Function() myDome.Slewing, 5))
        ' One second of travel before Stop, so the dome halts well short of the 40 degree target.
        Threading.Thread.Sleep(1000)
        DomeSteps.Click(Main.ButtonDomeStop)
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.DomeMoveDirection) = "Stop", 3))
        Assert.Equal(0, myDome.DomeAction_List.Count)
        DomeSteps.WaitIdle()
        ' Stopped well short of the 40° target, and no second GoTo followed.
        Assert.InRange(DomeSteps.AzDiff(DomeSteps.Az(), Start), 2.0, 25.0)
        ' Back to the start azimuth for the tests that follow, called directly on the main form.
        myDome.MiveViaMainForm.MyDome_GoTo(CStr(Start))
        DomeSteps.WaitIdle()
    End Sub

    ' GoTo button with an absolute azimuth, then a relative "n-" entry.
    <Fact>
    Public Sub GoTo_Button_Moves_To_Absolute_And_Relative_Azimuth()
        Dim Start As Double = DomeSteps.Az()
        ' The target is 12 degrees on from Start, wrapped by Mod360 and rounded to one decimal, so
        ' the text typed and the label checked below hold the same value. Example: Start 100.26
        ' gives 112.26, rounded to 112.3.
        Dim Target As Double = Math.Round(myDome.Mod360(Start + 12), 1)
        ' Invariant culture, so the decimal separator typed is a point whatever the machine's
        ' culture.
        ProgramFixture.OnUi(Sub() Main.CurrentDomeGoToPosition.Text = Target.ToString(Globalization.CultureInfo.InvariantCulture))
        DomeSteps.Click(Main.ButtonGoTo)
        Assert.True(ProgramFixture.WaitFor(Function() myDome.Slewing, 5))
        ' The GoTo label shows the target in FmtSexa form; for example, 112.3 appears as
        ' 112°18'00''.
        Assert.Equal(Astro32.FmtSexa(Target, False), DomeSteps.UiText(Main.LabelDomeGoToPosition))
        DomeSteps.WaitIdle()
        Assert.InRange(DomeSteps.AzDiff(DomeSteps.Az(), Target), 0.0, 1.0)
        ' After the move, the current position label shows the dome azimuth in the same format.
        Assert.Equal(Astro32.FmtSexa(DomeSteps.Az(), False), DomeSteps.UiText(Main.LabelCurrentDomePosition))

        ' A relative entry back 12 degrees. The errors of two moves can add up, hence a 1.5 degree
        ' window instead of 1.
        ProgramFixture.OnUi(Sub() Main.CurrentDomeGoToPosition.Text = "12-")
        DomeSteps.Click(Main.ButtonGoTo)
        Assert.True(ProgramFixture.WaitFor(Function() myDome.Slewing, 5))
        DomeSteps.WaitIdle()
        Assert.InRange(DomeSteps.AzDiff(DomeSteps.Az(), Start), 0.0, 1.5)

        ' An entry that is no azimuth moves nothing (it was taken as 0).
        ProgramFixture.OnUi(Sub() Main.CurrentDomeGoToPosition.Text = "x")
        DomeSteps.Click(Main.ButtonGoTo)
        ' WaitFor runs the full 3 s here, and a slew starting at any moment within it fails the
        ' test.
        Assert.False(ProgramFixture.WaitFor(Function() myDome.Slewing, 3), "moved on an entry that is no azimuth")
    End Sub

    ' Choosing "Park" or "Home" in the GoTo combo box moves at once.
    <Fact>
    Public Sub GoTo_Combo_Park_And_Home_Items_Move_At_Once()
        ' The park setting is saved here and restored in Finally, because this test moves park to
        ' a spot of its own.
        Dim OldPark As Double = Cfg.Def_DomeParkPosition
        Try
            ' Start 8° off home, park 8° further.
            myDome.MiveViaMainForm.MyDome_GoTo(CStr(Cfg.Def_DomeHomePosition + 8))
            DomeSteps.WaitIdle()
            ' Park is set 16 degrees past home, 8 degrees on from where the dome now stands.
            Cfg.Def_DomeParkPosition = myDome.Mod360(Cfg.Def_DomeHomePosition + 16)
            ' Index 1 of the GoTo combo is Park and index 0 is Home. Setting SelectedIndex alone
            ' starts the move, with no GoTo click.
            ProgramFixture.OnUi(Sub() Main.CurrentDomeGoToPosition.SelectedIndex = 1)
            ' The AtPark label is read from the test thread; it shows once the dome arrives.
            Assert.True(ProgramFixture.WaitFor(Function() Main.Label_AtPark.Visible, 20), "at park shown")
            DomeSteps.WaitIdle()
            Assert.InRange(DomeSteps.AzDiff(DomeSteps.Az(), Cfg.Def_DomeParkPosition), 0.0, 1.0)
            Assert.False(Main.Label_AtHome.Visible)

            ProgramFixture.OnUi(Sub() Main.CurrentDomeGoToPosition.SelectedIndex = 0)
            Assert.True(ProgramFixture.WaitFor(Function() Main.Label_AtHome.Visible, 20), "at home shown")
            DomeSteps.WaitIdle()
            Assert.InRange(DomeSteps.AzDiff(DomeSteps.Az(), Cfg.Def_DomeHomePosition), 0.0, 1.0)
            Assert.False(Main.Label_AtPark.Visible)
            ' At home, the card's home sensor input is set as well as the label.
            Assert.Equal(CheckState.Checked, myDome.card(TInpRole.AtHome))
        Finally
            Cfg.Def_DomeParkPosition = OldPark
        End Try
    End Sub

    ' Encoder GoTo button with a relative value; the value is kept in the settings.
    <Fact>
    Public Sub Encoder_GoTo_Button_Moves_By_Encoder_Counts()
        ' The button writes Def_GoTo_Encoder_Value, so the value is saved here, then restored and
        ' saved in Finally.
        Dim OldValue As Double = Cfg.Def_GoTo_Encoder_Value
        Try
            ' Both counters are read before the move: the card's rotate counter and the program's
            ' azimuth counter.
            Dim StartCounter As Long = myDome.card.CardRotateCounter_Get
            Dim StartAz As Long = myDome.DomeAzCounter
            ProgramFixture.OnUi(Sub() Main.GoTo_Encoder_Value.Text = "100-")
            DomeSteps.Click(Main.Button_ENC_GoTo)
            ' The click stores the absolute encoder target at once: "100-" from a counter of 250
            ' gives 150.
            Assert.Equal(StartCounter - 100, CLng(Cfg.Def_GoTo_Encoder_Value))
            ' The GoTo label shows the encoder target followed by " clk".
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.LabelDomeGoToPosition) = (StartCounter - 100) & " clk", 5))
            DomeSteps.WaitIdle()
            ' 100 counts CW: azimuth counter down by 100 (encoder 0 = home, CW lowers the count).
            Assert.InRange(myDome.DomeAzCounter, StartAz - 103, StartAz - 97)
            ' The card's rotate counter also moves by 100, with the same ±3 count tolerance.
            Assert.InRange(myDome.card.CardRotateCounter_Get, StartCounter - 103, StartCounter - 97)
            ' "100+" turns back by the same number of counts, leaving both counters near where
            ' they started.
            ProgramFixture.OnUi(Sub() Main.GoTo_Encoder_Value.Text = "100+")
            DomeSteps.Click(Main.Button_ENC_GoTo)
            DomeSteps.WaitIdle()
        Finally
            Cfg.Def_GoTo_Encoder_Value = OldValue
            ' Save stores the restored value in the settings file.
            Cfg.Save()
        End Try
    End Sub

    ' Find Home turns CCW onto the home sensor, then goes exactly to the home azimuth and
    ' zeroes the rotate counter there.
    <Fact>
    Public Sub Find_Home_Button_Turns_CCW_Onto_The_Home_Sensor()
        ' Ten degrees past home takes the dome off the home sensor, which the next line checks.
        myDome.MiveViaMainForm.MyDome_GoTo(CStr(Cfg.Def_DomeHomePosition + 10))
        DomeSteps.WaitIdle()
        Assert.Equal(CheckState.Unchecked, myDome.card(TInpRole.AtHome))
        DomeSteps.Click(Main.ButtonHome)
        ' The job begins by turning CCW, and the home sensor is reached within 5 s of that.
        Assert.True(ProgramFixture.WaitFor(Function() myDome.card.DomeRotateCCW = CheckState.Checked, 5), "turns CCW")
        Assert.True(ProgramFixture.WaitFor(Function() myDome.card(TInpRole.AtHome) = CheckState.Checked, 5), "home sensor reached")
        ' After three stop checks it goes onto the home mark itself.
        Assert.True(ProgramFixture.WaitFor(Function() Main.Label_AtHome.Visible, 20), "at home shown")
        DomeSteps.WaitIdle()
        ' On the home mark, both the program's azimuth counter and the card's rotate counter read
        ' exactly 0.
        Assert.Equal(0L, myDome.DomeAzCounter)
        Assert.Equal(0L, myDome.card.CardRotateCounter_Get)
        ' The status bar text ends with a space after the bar.
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.S_Label_Dome_Counter_Rotate) = "Enc: 0| ", 3), "Enc: 0 shown")
    End Sub

    ' Dome menu Home goes to the home azimuth (direct, on the UI thread).
    <Fact>
    Public Sub Home_Menu_Goes_To_Home_Azimuth()
        ' Nine degrees short of home, so the menu's Home has a move to make.
        myDome.MiveViaMainForm.MyDome_GoTo(CStr(Cfg.Def_DomeHomePosition - 9))
        DomeSteps.WaitIdle()
        ' The menu item is clicked directly on the UI thread; it needs no tab page brought to the
        ' front.
        ProgramFixture.OnUi(Sub() Main.HomeToolStripMenuItem.PerformClick())
        DomeSteps.WaitIdle()
        ' A tighter window than the GoTo tests: 0.2 degrees.
        Assert.InRange(DomeSteps.AzDiff(DomeSteps.Az(), Cfg.Def_DomeHomePosition), 0.0, 0.2)
        Assert.True(ProgramFixture.WaitFor(Function() Main.Label_AtHome.Visible, 3))
        ' The fixture's ASCOM Dome, read late-bound, reports AtHome as well.
        Assert.True(CBool(Program.Dome.AtHome))
    End Sub

    ' Park button goes to Def_DomeParkPosition; AtPark shows.
    <Fact>
    Public Sub Park_Button_Goes_To_Park_Position()
        Dim OldPark As Double = Cfg.Def_DomeParkPosition
        Try
            Dim Start As Double = DomeSteps.Az()
            ' Park is set 6 degrees back from Start, rounded to two decimals, as the program
            ' stores park positions.
            Cfg.Def_DomeParkPosition = Math.Round(myDome.Mod360(Start - 6), 2)
            DomeSteps.Click(Main.ButtonPark)
            Assert.True(ProgramFixture.WaitFor(Function() myDome.Slewing, 5))
            DomeSteps.WaitIdle()
            Assert.InRange(DomeSteps.AzDiff(DomeSteps.Az(), Cfg.Def_DomeParkPosition), 0.0, 1.0)
            Assert.True(ProgramFixture.WaitFor(Function() Main.Label_AtPark.Visible, 3))
            ' The ASCOM AtPark property agrees with the label.
            Assert.True(CBool(Program.Dome.AtPark))
            ' The dome goes back to Start before the park setting is restored.
            myDome.MiveViaMainForm.MyDome_GoTo(CStr(Start))
            DomeSteps.WaitIdle()
        Finally
            Cfg.Def_DomeParkPosition = OldPark
        End Try
    End Sub

    ' Derotate turns back by the rotate counter, to rotate counter 0.
    <Fact>
    Public Sub Derotate_Button_Returns_Rotate_Counter_To_Zero()
        ' Seven degrees on leaves a nonzero rotate counter for Derotate to undo.
        ProgramFixture.OnUi(Sub() Main.CurrentDomeGoToPosition.Text = "7+")
        DomeSteps.Click(Main.ButtonGoTo)
        DomeSteps.WaitIdle()
        Assert.NotEqual(0L, myDome.card.CardRotateCounter_Get)
        DomeSteps.Click(Main.ButtonDerotate)
        Assert.True(ProgramFixture.WaitFor(Function() myDome.Slewing, 5))
        DomeSteps.WaitIdle()
        ' Derotate ends exactly on 0, not within a tolerance.
        Assert.Equal(0L, myDome.card.CardRotateCounter_Get)
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.S_Label_Dome_Counter_Rotate) = "Enc: 0| ", 3))
    End Sub

    ' Calibrate Inertia (ASCOM action) turns the dome step by step at a compare precision of 50;
    ' Dome Stop ends it, with the precision back at its setting.
    <Fact>
    Public Sub Inertia_Calibration_Stopped_By_Dome_Stop()
        ' Calibration is started through the fixture's ASCOM Action, the same entry point a client
        ' uses.
        Program.Dome.Action("Calibrate_Dome_Inertia", "")
        ' The first calibration step may take up to 90 s to appear.
        Assert.True(ProgramFixture.WaitFor(Function() myDome.DomeAction = TAction.Dome_Calibrate_Motor_Inertia, 90), "no calibration step")
        ' During calibration the compare precision reads 50, not the configured value.
        Assert.Equal(50, myDome.DomePositionComparePrecision)
        DomeSteps.Click(Main.ButtonDomeStop)
        ' After Stop, the test waits up to 60 s for the precision to return to Def_Precision.
        Assert.True(ProgramFixture.WaitFor(Function() myDome.DomePositionComparePrecision = Cfg.Def_Precision, 60), "precision left at 50")
        DomeSteps.WaitIdle()
    End Sub

    ' A rotation slower than Def_RotateMinDelta per Def_Rotate_TimeCheck stops the dome with
    ' error 1000.
    <Fact>
    Public Sub Too_Slow_Rotation_Stops_The_Dome_With_Error_1000()
        Dim Start As Double = DomeSteps.Az()
        Dim OldDelta As Integer = Cfg.Def_RotateMinDelta
        Dim OldTime As Integer = Cfg.Def_Rotate_TimeCheck
        Try
            ' A minimum of 100000 per 1 s check is more than the dome can turn, so the supervision
            ' trips at the first check.
            Cfg.Def_RotateMinDelta = 100000
            Cfg.Def_Rotate_TimeCheck = 1
            ' The button is held and not released, so only the supervision can end the turn.
            DomeSteps.MouseDown(Main.ButtonCW)
            Assert.True(ProgramFixture.WaitFor(Function() myDome.Slewing, 3))
            ' No MouseUp: the supervision stops the dome.
            Assert.True(ProgramFixture.WaitFor(Function() Not myDome.Slewing, 6))
            ' The error label may carry spaces, hence Trim.
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.S_Label_Error).Trim() = "Dome Rotate too Slow", 3))
        Finally
            Cfg.Def_RotateMinDelta = OldDelta
            Cfg.Def_Rotate_TimeCheck = OldTime
            ' MouseUp comes last in Finally, so the held button is released even if an assertion
            ' above fails.
            DomeSteps.MouseUp(Main.ButtonCW)
        End Try
        DomeSteps.WaitIdle()
        ' Back to the start azimuth for the next test.
        myDome.MiveViaMainForm.MyDome_GoTo(CStr(Start))
        DomeSteps.WaitIdle()
    End Sub

#End Region

#Region "Follow modes and protection"

    ' Sky Sync button switches sky tracking on and off.
    <Fact>
    Public Sub Sky_Sync_Button_Switches_Sky_Tracking()
        ' The card's TrackSky flag is checked straight after the click; the button caption is
        ' polled for up to 3 s.
        DomeSteps.Click(Main.ButtonSkyTrack)
        Assert.Equal(CheckState.Checked, myDome.card.TrackSky)
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.ButtonSkyTrack) = "Sky Sync ON", 3))
        DomeSteps.Click(Main.ButtonSkyTrack)
        Assert.Equal(CheckState.Unchecked, myDome.card.TrackSky)
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.ButtonSkyTrack) = "Sky Sync OFF", 3))
        ' Switching sky sync on and off starts no dome move.
        Assert.False(myDome.Slewing)
    End Sub

    ' Wind Sync button switches wind following on and off.
    <Fact>
    Public Sub Wind_Sync_Button_Switches_Wind_Following()
        ' Same pattern as Sky Sync, on the card's WindSync flag and the Wind Sync caption.
        DomeSteps.Click(Main.ButtonWindSync)
        Assert.Equal(CheckState.Checked, myDome.card.WindSync)
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.ButtonWindSync) = "Wind Sync ON", 3))
        DomeSteps.Click(Main.ButtonWindSync)
        Assert.Equal(CheckState.Unchecked, myDome.card.WindSync)
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.ButtonWindSync) = "Wind Sync OFF", 3))
    End Sub

    ' Weather Protect button switches the protection flag on the card on and off.
    <Fact>
    Public Sub Weather_Protect_Button_Switches_Protection()
        DomeSteps.Click(Main.Button_Weather_Protect)
        Try
            Assert.Equal(CheckState.Checked, myDome.card.WeatherProtect)
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Button_Weather_Protect) = "Weather Prot. ON", 3))
        Finally
            ' The second click sits in Finally, so protection is switched back off even if an
            ' assertion fails; the checks below confirm it is off.
            DomeSteps.Click(Main.Button_Weather_Protect)
        End Try
        Assert.Equal(CheckState.Unchecked, myDome.card.WeatherProtect)
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Button_Weather_Protect) = "Weather Prot. OFF", 3))
    End Sub

#End Region

#Region "Shutters"

    ' Shutter 1 opened by its On button and closed from the Shutter menu; the
    ' shutter_1_open/close Action strings then open and close it all the way.
    <Fact>
    Public Sub Shutter_1_Button_Menu_And_Action_Open_And_Close_Shutter_1()
        ' With short travel, each full open or close takes about 2.4 s, well within the 10 s waits
        ' below.
        DomeSteps.Short_Shutter_Travel()
        DomeSteps.Click(Main.Button_Shuter_1_On)
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Label_Shutter_1_State_Txt) = "Opening", 5))
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Label_Shutter_1_State_Txt) = "Open", 10))
        ' 99° is the shutter's fully open end. The label shows whole degrees followed by the
        ' degree sign.
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Label_Shutter_1_Position_In_Degree) = "99°", 3))
        Assert.Equal(CheckState.Checked, myDome.card.Inp(TInpRole.Shutter_1_Open))
        ' The open job must finish before the menu close is chosen.
        DomeSteps.WaitIdle()
        ' The Shutter menu item is clicked directly on the UI thread.
        ProgramFixture.OnUi(Sub() Main.ShutterOffToolStripMenuItem.PerformClick())
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Label_Shutter_1_State_Txt) = "Closing", 5))
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Label_Shutter_1_State_Txt) = "Closed", 10))
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Label_Shutter_1_Position_In_Degree) = "0°", 3))
        Assert.Equal(CheckState.Checked, myDome.card.Inp(TInpRole.Shutter_1_Close))
        DomeSteps.WaitIdle()
        ' The Action strings go through the fixture's ASCOM Dome with an empty parameter.
        Program.Dome.Action("shutter_1_open", "")
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(1) = TShutterState.ShutterIsOpen, 10), "Action shutter_1_open")
        DomeSteps.WaitIdle()
        Program.Dome.Action("shutter_1_close", "")
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(1) = TShutterState.ShutterIsClose, 10), "Action shutter_1_close")
        ' A close refused for a weak shutter link (error 5500) leaves the ASCOM close working.
        DomeSteps.WaitIdle()
        Program.Dome.Action("shutter_1_open", "")
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(1) = TShutterState.ShutterIsOpen, 10), "reopen")
        DomeSteps.WaitIdle()
        Dim OldMin As Integer = Cfg.Def_Shutter_Link_Minimal_Value
        Try
            ' A minimum of 101 makes the current shutter link count as weak, so the next close is
            ' refused.
            Cfg.Def_Shutter_Link_Minimal_Value = 101
            Program.Dome.Action("shutter_1_close", "")
            ' Waits up to 30 s for the refused close to leave the program idle.
            DomeSteps.WaitIdle(30)
        Finally
            ' The minimum goes back before CloseShutter, so the ASCOM close below runs against the
            ' normal link check.
            Cfg.Def_Shutter_Link_Minimal_Value = OldMin
        End Try
        ' The refused close left shutter 1 open.
        Assert.Equal(TShutterState.ShutterIsOpen, DomeSteps.ShutterState(1))
        Program.Dome.CloseShutter()
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(1) = TShutterState.ShutterIsClose, 10), "ASCOM close after the refused one")
    End Sub

    ' Shutter 2 opened and closed by a script run from the Scripts tab (the shutter 2
    ' buttons stay disabled unless Def_Use_Two_Shutters is set at start).
    <Fact>
    Public Sub Shutter_2_Script_Opens_And_Closes_Shutter_2()
        DomeSteps.Short_Shutter_Travel()
        ' Running a script stores it under its name in the script directory as a .txt file, so the
        ' file is deleted in Finally.
        Dim File As String = IO.Path.Combine(Cfg.Def_Script_Directory, "Domejobs Shutter 2.txt")
        Try
            ' One script line per run: open first, then close.
            For Each Line As String In {"SHUTTER2 OPEN", "SHUTTER2 CLOSE"}
                ' The name and text are set on the UI thread before the Run click reads them.
                ProgramFixture.OnUi(Sub()
                                        Main.ScriptName.Text = "Domejobs Shutter 2"
                                        Main.ScriptRichTextBox.Text = Line
                                    End Sub)
                DomeSteps.Click(Main.Button_Script_Run)
                If Line.EndsWith("OPEN") Then
                    Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(2) = TShutterState.ShutterIsOpening, 5), "shutter 2 opening")
                    DomeSteps.WaitIdle()
                    Assert.Equal(TShutterState.ShutterIsOpen, DomeSteps.ShutterState(2))
                    ' Only shutter 2 moved; shutter 1 stays closed.
                    Assert.Equal(TShutterState.ShutterIsClose, DomeSteps.ShutterState(1))
                    Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Label_Shutter_2_State_Txt) = "Open", 3))
                Else
                    Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(2) = TShutterState.ShutterIsClosing, 5), "shutter 2 closing")
                    DomeSteps.WaitIdle()
                    Assert.Equal(TShutterState.ShutterIsClose, DomeSteps.ShutterState(2))
                    Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Label_Shutter_2_State_Txt) = "Closed", 3))
                End If
            Next
        Finally
            IO.File.Delete(File)
        End Try
    End Sub

    ' The shutter Stop button stops shutter 1 part-way; the Shutter menu Stop likewise.
    <Fact>
    Public Sub Shutter_Stop_Button_And_Menu_Stop_Shutter_1_Part_Way()
        DomeSteps.Short_Shutter_Travel()
        DomeSteps.Click(Main.Button_Shuter_1_On)
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(1) = TShutterState.ShutterIsOpening, 5))
        ' About a third of the 2.4 s travel passes before Stop, leaving the angle inside 5 to 90
        ' degrees.
        Threading.Thread.Sleep(800)
        DomeSteps.Click(Main.Button_Shuter_1_Stop)
        ' The state label reads "Stop" for a shutter halted part-way.
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Label_Shutter_1_State_Txt) = "Stop", 3))
        DomeSteps.WaitIdle()
        ' Angle is the stop point, and the closing run below must end short of it.
        Dim Angle As Double = myDome.card.Shutter_1_Degrees_Position
        Assert.InRange(Angle, 5.0, 90.0)

        DomeSteps.Click(Main.Button_Shuter_1_Off)
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(1) = TShutterState.ShutterIsClosing, 5))
        ' A few degrees of travel first (the short travel runs about 40° a second).
        Threading.Thread.Sleep(200)
        ' The menu Stop is clicked on the UI thread, and the state is asserted at once, with no
        ' wait.
        ProgramFixture.OnUi(Sub() Main.ShutterStopToolStripMenuItem.PerformClick())
        Assert.Equal(TShutterState.ShutterStop, DomeSteps.ShutterState(1))
        ' About 200 ms at some 40 degrees a second closes the shutter about 8 degrees, so it ends
        ' between 1 degree and Angle - 1.
        Assert.InRange(myDome.card.Shutter_1_Degrees_Position, 1.0, Angle - 1)
    End Sub

    ' The all-shutter buttons open and close both shutters in the configured order.
    <Fact>
    Public Sub All_Shutter_Buttons_Open_And_Close_Both_Shutters()
        DomeSteps.Short_Shutter_Travel()
        ' The five settings are kept as Objects and cast back to their types in Finally.
        Dim Old As Object() = {Cfg.Def_Use_Two_Shutters, Cfg.Def_Shutter_Sequence_Open_1, Cfg.Def_Shutter_Sequence_Open_2, Cfg.Def_Shutter_Sequence_Close_1, Cfg.Def_Shutter_Sequence_Close_2}
        Try
            Cfg.Def_Use_Two_Shutters = True
            ' The open order is 1 then 2 and the close order is 2 then 1, so closing starts with
            ' the shutter that opened last.
            Cfg.Def_Shutter_Sequence_Open_1 = "1"
            Cfg.Def_Shutter_Sequence_Open_2 = "2"
            Cfg.Def_Shutter_Sequence_Close_1 = "2"
            Cfg.Def_Shutter_Sequence_Close_2 = "1"
            DomeSteps.Click(Main.Button_ASCOM_Shutter_Open)
            ' Shutter 1 first, shutter 2 only after it.
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(1) = TShutterState.ShutterIsOpening, 5))
            ' While shutter 1 opens, shutter 2 stays closed.
            Assert.Equal(TShutterState.ShutterIsClose, DomeSteps.ShutterState(2))
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(2) = TShutterState.ShutterIsOpening, 10))
            ' Shutter 2 starts only once shutter 1 is fully open.
            Assert.Equal(TShutterState.ShutterIsOpen, DomeSteps.ShutterState(1))
            DomeSteps.WaitIdle()
            Assert.Equal(TShutterState.ShutterIsOpen, DomeSteps.ShutterState(2))
            ' ShutterStatus 0 means open and 1 means closed, as in the ASCOM ShutterState
            ' enumeration.
            Assert.Equal(0, CInt(Program.Dome.ShutterStatus))

            DomeSteps.Click(Main.Button_ASCOM_Shutter_Close)
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(2) = TShutterState.ShutterIsClosing, 5))
            ' Shutter 1 stays open, waiting, while shutter 2 closes.
            Assert.Equal(TShutterState.ShutterIsOpen, DomeSteps.ShutterState(1))
            DomeSteps.WaitIdle()
            Assert.Equal(TShutterState.ShutterIsClose, DomeSteps.ShutterState(1))
            Assert.Equal(TShutterState.ShutterIsClose, DomeSteps.ShutterState(2))
            Assert.Equal(1, CInt(Program.Dome.ShutterStatus))
        Finally
            Cfg.Def_Use_Two_Shutters = CBool(Old(0))
            Cfg.Def_Shutter_Sequence_Open_1 = CStr(Old(1))
            Cfg.Def_Shutter_Sequence_Open_2 = CStr(Old(2))
            Cfg.Def_Shutter_Sequence_Close_1 = CStr(Old(3))
            Cfg.Def_Shutter_Sequence_Close_2 = CStr(Old(4))
        End Try
    End Sub

    ' The angle GoTo button opens shutter 1 to the typed angle and stops there.
    <Fact>
    Public Sub Shutter_Angle_GoTo_Button_Stops_Shutter_1_At_The_Angle()
        DomeSteps.Short_Shutter_Travel()
        ' The angle is typed on the UI thread, and the click then reads it.
        ProgramFixture.OnUi(Sub() Main.Shutter_1_Angle_GoTo.Text = "70")
        DomeSteps.Click(Main.Button_Shutter_1_Angle_GoTo)
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(1) = TShutterState.ShutterIsOpening, 5))
        DomeSteps.WaitIdle()
        ' Stopping at a set angle leaves the state ShutterStop, not ShutterIsOpen.
        Assert.Equal(TShutterState.ShutterStop, DomeSteps.ShutterState(1))
        ' For a target of 70, the window of 69 to 73 degrees allows a small overrun past the
        ' target.
        Assert.InRange(myDome.card.Shutter_1_Degrees_Position, 69.0, 73.0)
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Label_Shutter_1_Position_In_Degree).StartsWith("7"), 3))
        ' An angle past the shutter's 99° end opens it fully and ends there.
        ProgramFixture.OnUi(Sub() Main.Shutter_1_Angle_GoTo.Text = "100")
        DomeSteps.Click(Main.Button_Shutter_1_Angle_GoTo)
        ' A full travel from about 70 degrees fits within 15 s.
        DomeSteps.WaitIdle(15)
        Assert.Equal(TShutterState.ShutterIsOpen, DomeSteps.ShutterState(1))
    End Sub

    ' The counter reset buttons set the shutter counters to 0 with maximum 1.
    <Fact>
    Public Sub Shutter_Counter_Reset_Buttons_Zero_The_Counters()
        ' Both maxima are saved before the reset, since the reset buttons overwrite them; Finally
        ' writes them back on the card.
        Dim Max1 As Long = myDome.card.Shutter_1_Counter_MaxValue
        Dim Max2 As Long = myDome.card.Shutter_2_Counter_MaxValue
        Try
            DomeSteps.Click(Main.Shutter_1_Counter_Reset)
            DomeSteps.Click(Main.Shutter_2_Counter_Reset)
            ' The reset leaves the maximum at 1 and the counter at 0.
            Assert.Equal(1L, CLng(myDome.card.Shutter_1_Counter_MaxValue))
            ' Both labels are polled together; And evaluates both reads on every poll.
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Label_Shutter_1_Counter_MaxValue) = "1" And DomeSteps.UiText(Main.Label_Shutter_2_Counter_MaxValue) = "1", 3))
            Assert.Equal("0", DomeSteps.UiText(Main.Label_Shutter_1_Counter_Value))
            Assert.Equal("0", DomeSteps.UiText(Main.Label_Shutter_2_Counter_Value))
        Finally
            myDome.card.Shutter_1_Counter_MaxValue = Max1
            myDome.card.Shutter_2_Counter_MaxValue = Max2
        End Try
    End Sub

    ' A shutter link weaker than Def_Shutter_Link_Minimal_Value makes the supervision switch
    ' REL_1 on (card cold restart).
    <Fact>
    Public Sub Weak_Shutter_Link_Switches_Rel_1_On()
        Dim OldMin As Integer = Cfg.Def_Shutter_Link_Minimal_Value
        Dim OldPeriod As Integer = Cfg.Def_Shutter_Link_Minimal_Value_Card_Restart_In_Seconds
        Try
            ' A minimum of 101 marks the link as weak, and a 1 s restart period lets the
            ' supervision act within the 8 s wait.
            Cfg.Def_Shutter_Link_Minimal_Value = 101
            Cfg.Def_Shutter_Link_Minimal_Value_Card_Restart_In_Seconds = 1
            Assert.True(ProgramFixture.WaitFor(Function() myDome.card.REL1_OnOff = CheckState.Checked, 8))
        Finally
            Cfg.Def_Shutter_Link_Minimal_Value = OldMin
            Cfg.Def_Shutter_Link_Minimal_Value_Card_Restart_In_Seconds = OldPeriod
        End Try
        ' A maroon fore color on the REL1 button marks the relay as on, as the relay test also
        ' checks for REL2.
        Assert.True(ProgramFixture.WaitFor(Function() Main.Button_REL1.ForeColor = Drawing.Color.Maroon, 3))
        ' Rel1 is switched off again by Settle after the test.
        DomeSteps.WaitIdle()
    End Sub

    ' With the rain-sensor close enabled, rain on the card closes an open shutter.
    <Fact>
    Public Sub Rain_Input_Closes_An_Open_Shutter()
        DomeSteps.Short_Shutter_Travel()
        ' The three rain settings are saved; they are changed only after the shutter is open, so
        ' the rain close has something to close.
        Dim OldEnable As Boolean = Cfg.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable
        Dim OldPeriod As Integer = Cfg.Def_CloseShutter_Automatically_Card_Rain_Sensor_Period
        Dim OldMax As Integer = Cfg.Def_CloseShutter_Automatically_Card_Rain_Sensor_CMax
        Try
            DomeSteps.Click(Main.Button_Shuter_1_On)
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(1) = TShutterState.ShutterIsOpening, 5), "opening")
            DomeSteps.WaitIdle()
            Assert.Equal(TShutterState.ShutterIsOpen, DomeSteps.ShutterState(1))
            ' A period of 1 and a count of 1 let a single read of the rain input trigger the
            ' close.
            Cfg.Def_CloseShutter_Automatically_Card_Rain_Sensor_Period = 1
            Cfg.Def_CloseShutter_Automatically_Card_Rain_Sensor_CMax = 1
            ' Enable is set last, after the period and count, so the first check uses the short
            ' values.
            Cfg.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable = True
            ' Rain is set on the card input, and the test waits until the program has read it.
            DomeSteps.Set_Card_Input(TInpRole.RainSensor, CheckState.Checked, Main.CheckBox_RainSensor)
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Label_Shutter_Emergency_Error).StartsWith("Shutters Close On Rain Sensor Switch"), 5), "rain label")
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(1) = TShutterState.ShutterIsClosing, 8))
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.ShutterState(1) = TShutterState.ShutterIsClose, 8))
            ' The emergency label clears once the shutter is closed.
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Label_Shutter_Emergency_Error) = "", 8))
        Finally
            ' Enable is switched off before the input is cleared, then the period and count go
            ' back.
            Cfg.Def_CloseShutter_Automatically_Card_Rain_Sensor_Enable = OldEnable
            DomeSteps.Set_Card_Input(TInpRole.RainSensor, CheckState.Unchecked, Main.CheckBox_RainSensor)
            Cfg.Def_CloseShutter_Automatically_Card_Rain_Sensor_Period = OldPeriod
            Cfg.Def_CloseShutter_Automatically_Card_Rain_Sensor_CMax = OldMax
        End Try
        DomeSteps.WaitIdle()
    End Sub

#End Region

#Region "Relays and card"

    ' A relay check box, a relay icon and a REL button each switch one relay.
    <Fact>
    Public Sub Relay_Checkbox_Icon_And_Rel_Button_Switch_One_Relay_Each()
        ' Three kinds of control (a check box, an icon and a button), each proven by its own card
        ' output.
        DomeSteps.ClickControl(Main.Relay_Light)
        Assert.True(ProgramFixture.WaitFor(Function() myDome.card.LightOnOff = CheckState.Checked, 3), "light")
        DomeSteps.ClickControl(Main.Ico_Fan)
        Assert.True(ProgramFixture.WaitFor(Function() myDome.card.FanOnOff = CheckState.Checked, 3), "fan")
        DomeSteps.Click(Main.Button_REL2)
        Assert.True(ProgramFixture.WaitFor(Function() myDome.card.REL2_OnOff = CheckState.Checked, 3), "rel2")
        ' After the icon click, both the REL2 button and the fan check box reflect the card state;
        ' And evaluates both.
        Assert.True(ProgramFixture.WaitFor(Function() Main.Button_REL2.ForeColor = Drawing.Color.Maroon And Main.Relay_Fan.Checked, 3), "shown")
        ' The other relays stay off, showing that each control switched only its own relay.
        Assert.Equal(CheckState.Unchecked, myDome.card.CCDOnOff)
        Assert.Equal(CheckState.Unchecked, myDome.card.TelescopeOnOff)

        ' Clicking each control again switches its relay back off.
        DomeSteps.ClickControl(Main.Relay_Light)
        DomeSteps.ClickControl(Main.Ico_Fan)
        DomeSteps.Click(Main.Button_REL2)
        Assert.True(ProgramFixture.WaitFor(Function() myDome.card.LightOnOff = CheckState.Unchecked And myDome.card.FanOnOff = CheckState.Unchecked And myDome.card.REL2_OnOff = CheckState.Unchecked, 5))
    End Sub

    ' The On/Off All button switches scope, CCD, fan, light and REL2-4 together.
    <Fact>
    Public Sub On_Off_All_Button_Switches_The_Main_Relays()
        ' The caption "ON All" means the next click switches everything on.
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.ButtonOnOff_All) = "ON All", 3))
        DomeSteps.Click(Main.ButtonOnOff_All)
        For Each r As TOutRole In {TOutRole.TelescopeOnOff, TOutRole.CCDOnOff, TOutRole.FanOnOff, TOutRole.LightOnOff, TOutRole.Rel2, TOutRole.Rel3, TOutRole.Rel4}
            Assert.Equal(CheckState.Checked, myDome.card.Out(r))
        Next
        ' Rel1 is not part of On All.
        Assert.Equal(CheckState.Unchecked, myDome.card.Out(TOutRole.Rel1))
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.ButtonOnOff_All) = "OFF All", 3))
        DomeSteps.Click(Main.ButtonOnOff_All)
        For Each r As TOutRole In {TOutRole.TelescopeOnOff, TOutRole.CCDOnOff, TOutRole.FanOnOff, TOutRole.LightOnOff, TOutRole.Rel2, TOutRole.Rel3, TOutRole.Rel4}
            Assert.Equal(CheckState.Unchecked, myDome.card.Out(r))
        Next
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.ButtonOnOff_All) = "ON All", 3))
    End Sub

    ' The Power button switches relays off, puts the card on standby, and back on.
    <Fact>
    Public Sub Power_Button_Puts_The_Card_On_Standby_And_Back()
        ' The light is switched on first, so the power-off can be seen switching it off.
        myDome.card.LightOnOff = CheckState.Checked
        DomeSteps.Click(Main.Button_PowerOnOff)
        Try
            Assert.True(ProgramFixture.WaitFor(Function() myDome.card.Power_OnOff_Get() = CheckState.Unchecked, 3), "power off")
            Assert.Equal(CheckState.Unchecked, myDome.card.LightOnOff)
            ' On standby, the position label shows "StandBy" instead of an azimuth.
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.LabelCurrentDomePosition) = "StandBy", 3))
            Assert.Equal("Power OFF", DomeSteps.UiText(Main.Button_PowerOnOff))
            ' The command processor answers "0" for power off.
            Assert.Equal("0", Program.Dome.CommandString("Card_Power_Get_State"))
        Finally
            ' Power goes back on in Finally, even if an assertion fails.
            DomeSteps.Click(Main.Button_PowerOnOff)
        End Try
        Assert.True(ProgramFixture.WaitFor(Function() myDome.card.Power_OnOff_Get() = CheckState.Checked, 3), "power on")
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.Button_PowerOnOff) = "Power ON", 3))
        ' Once power is back, the position label shows the azimuth again in FmtSexa form.
        Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.LabelCurrentDomePosition) = Astro32.FmtSexa(DomeSteps.Az(), False), 3))
    End Sub

    ' The Reconnect button opens a new card object for the same board; the dome keeps its
    ' position, not the counter saved in the settings (read at the first open only).
    <Fact>
    Public Sub Reconnect_Button_Reopens_The_Card()
        ' The old card object is kept to prove the reconnect made a new one.
        Dim OldCard As Object = myDome.card
        Dim Counter As Long = myDome.DomeAzCounter
        ' The saved counter is set 100 counts off. After the reconnect the dome counter must still
        ' equal Counter, showing the setting was not read again.
        Cfg.Def_Dome_Counter_Az = Counter + 100
        ' This also sets the short-travel flag, so later shutter tests skip their own reconnect.
        DomeSteps.Reconnect_Card_With_Short_Shutter_Travel()
        Assert.NotSame(OldCard, myDome.card)
        Assert.True(myDome.card.CardExists)
        Assert.Equal(CheckState.Checked, myDome.card.Power_OnOff_Get())
        Assert.True(ProgramFixture.WaitFor(Function() myDome.DomeAzCounter = Counter, 3))
        ' The workers run again: a queued relay command is carried out.
        Program.Dome.CommandString("Rel_CCD_On")
        Assert.True(ProgramFixture.WaitFor(Function() myDome.card.CCDOnOff = CheckState.Checked, 3))
        Assert.True(CBool(Program.Dome.Connected))
    End Sub

    ' Restore Default's card loop time of 1 ms: the worker reads the card as often as the
    ' wait lets it, and the window keeps up: a GoTo runs and shows its position, a call on the
    ' window's thread is answered at once.
    <Fact>
    Public Sub Card_Loop_Time_Of_1_ms_Leaves_The_Window_Answering()
        ' The old loop time is saved; 1 ms is the value Restore Defaults writes for the simulator
        ' card.
        Dim Old As Integer = Cfg.Def_Card_Read_Loop_Time_in_Miliseconds
        Cfg.Def_Card_Read_Loop_Time_in_Miliseconds = 1
        Try
            ' Three seconds at the new loop time before the GoTo, so the worker is already running
            ' at it.
            Threading.Thread.Sleep(3000)
            Dim Target As Double = Math.Round(myDome.Mod360(DomeSteps.Az() + 10), 1)
            ProgramFixture.OnUi(Sub() Main.CurrentDomeGoToPosition.Text = Target.ToString(Globalization.CultureInfo.InvariantCulture))
            DomeSteps.Click(Main.ButtonGoTo)
            DomeSteps.WaitIdle()
            Assert.InRange(DomeSteps.AzDiff(DomeSteps.Az(), Target), 0.0, 1.0)
            Assert.True(ProgramFixture.WaitFor(Function() DomeSteps.UiText(Main.LabelCurrentDomePosition) = Astro32.FmtSexa(DomeSteps.Az(), False), 2))
            ' Refresh on the UI thread must come back within one second while the worker reads the
            ' card every millisecond.
            Dim Watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
            ProgramFixture.OnUi(Sub() Main.Refresh())
            Assert.InRange(Watch.ElapsedMilliseconds, 0L, 1000L)
        Finally
            Cfg.Def_Card_Read_Loop_Time_in_Miliseconds = Old
        End Try
    End Sub

    ' The delta thermostat switches its relay after the next internal sensor read.
    <Fact>
    Public Sub Delta_Thermostat_Switches_Its_Relay()
        ' Six settings are kept as Objects and restored in Finally.
        Dim Old As Object() = {Cfg.Def_Thermometers_Name_1, Cfg.Def_Thermometers_Name_2, Cfg.Def_Thermometers_RelayName_1, Cfg.Def_Thermometers_RelayName_2, Cfg.Def_Thermometers_Delta_Temp, Cfg.Def_Internal_Sensors_Read_Interval}
        Try
            Cfg.Def_Internal_Sensors_Read_Interval = 1
            ' The two thermometers are the card's inside and outside temperatures; thermometer 1
            ' drives the fan relay and thermometer 2 drives none.
            Cfg.Def_Thermometers_Name_1 = "Card Temp. In"
            Cfg.Def_Thermometers_Name_2 = "Card Temp. Out"
            Cfg.Def_Thermometers_RelayName_1 = "FAN"
            Cfg.Def_Thermometers_RelayName_2 = "none"
            ' Inside is about 6 °C warmer than outside on the simulated card.
            Cfg.Def_Thermometers_Delta_Temp = 0
            ' A delta of 0, below the difference of about 6 °C, switches the fan on within 15 s.
            Assert.True(ProgramFixture.WaitFor(Function() myDome.card.FanOnOff = CheckState.Checked, 15))
            ' A delta of 100, above the difference, switches the fan off.
            Cfg.Def_Thermometers_Delta_Temp = 100
            Assert.True(ProgramFixture.WaitFor(Function() myDome.card.FanOnOff = CheckState.Unchecked, 15))
        Finally
            Cfg.Def_Thermometers_Name_1 = CStr(Old(0))
            Cfg.Def_Thermometers_Name_2 = CStr(Old(1))
            Cfg.Def_Thermometers_RelayName_1 = CStr(Old(2))
            Cfg.Def_Thermometers_RelayName_2 = CStr(Old(3))
            ' Old(4) is assigned late-bound, without a cast, and converted to the setting's type.
            Cfg.Def_Thermometers_Delta_Temp = Old(4)
            Cfg.Def_Internal_Sensors_Read_Interval = CInt(Old(5))
        End Try
    End Sub

#End Region

#Region "ASCOM Dome and Switch"

    ' Connect, identity and capabilities of the Dome made by ProgId.
    <Fact>
    Public Sub Ascom_Dome_Connects_And_Tells_Its_Identity_And_Capabilities()
        ' CreateObject builds a new driver instance through COM by its ProgId. It is separate from
        ' the fixture's Dome and starts disconnected.
        Dim Dome As Object = CreateObject("ASCOM.SolraVex.DomeLS")
        Assert.False(CBool(Dome.Connected))
        Dome.Connected = True
        Assert.True(CBool(Dome.Connected))
        Assert.Equal("MiveVia Dome Driver LS", CStr(Dome.Description))
        Assert.StartsWith("MiveVia USB Card Driver ver:", CStr(Dome.DriverInfo))
        ' InterfaceVersion is 2, as a Short.
        Assert.Equal(2S, CShort(Dome.InterfaceVersion))
        Assert.Equal("SolraVex", CStr(Dome.Name))
        ' SupportedActions comes back as an ArrayList and is cast to strings for the search.
        Assert.Contains("Dome_Relative_Rotate", CType(Dome.SupportedActions, ArrayList).Cast(Of String)())
        Assert.True(CBool(Dome.CanSetShutter))
        ' And evaluates every capability, and each must be True.
        Assert.True(CBool(Dome.CanPark) And CBool(Dome.CanFindHome) And CBool(Dome.CanSetAzimuth) And CBool(Dome.CanSetPark) And CBool(Dome.CanSlave) And CBool(Dome.CanSyncAzimuth))
        ' Altitude stays off while Def_ASCOM_Disable_SlewTo_ALt is set, as the shutter test shows.
        Assert.False(CBool(Dome.CanSetAltitude))
        Dome.Connected = False
        Assert.False(CBool(Dome.Connected))
    End Sub

    ' SlewToAzimuth moves the dome and returns when it stands; SyncToAzimuth moves it too.
    <Fact>
    Public Sub Ascom_SlewToAzimuth_And_SyncToAzimuth_Move_The_Dome()
        Dim Start As Double = CDbl(Program.Dome.Azimuth)
        Dim Target As Double = Math.Round(myDome.Mod360(Start + 10), 1)
        ' SlewToAzimuth returns with the dome already standing here, so Slewing reads False right
        ' after.
        Program.Dome.SlewToAzimuth(Target)
        Assert.False(CBool(Program.Dome.Slewing))
        Assert.InRange(DomeSteps.AzDiff(CDbl(Program.Dome.Azimuth), Target), 0.0, 1.0)
        ' SyncToAzimuth back to Start also moves the dome, so the azimuth ends there.
        Program.Dome.SyncToAzimuth(Start)
        Assert.False(CBool(Program.Dome.Slewing))
        Assert.InRange(DomeSteps.AzDiff(CDbl(Program.Dome.Azimuth), Start), 0.0, 1.0)
    End Sub

    ' AbortSlew stops an asynchronous slew; Slaved = False leaves scope sync off.
    <Fact>
    Public Sub Ascom_AbortSlew_Stops_An_Async_Slew_And_Slaved_Off_Stops_Scope_Sync()
        Dim Start As Double = CDbl(Program.Dome.Azimuth)
        Dim OldAsync As Boolean = Cfg.Def_ASCOM_Use_Async_SlewToAzimuth
        Try
            ' The async setting makes SlewToAzimuth return while the dome is still moving.
            Cfg.Def_ASCOM_Use_Async_SlewToAzimuth = True
            Program.Dome.SlewToAzimuth(myDome.Mod360(Start + 40))
            ' Slewing is True straight after the call.
            Assert.True(CBool(Program.Dome.Slewing))
            Assert.True(ProgramFixture.WaitFor(Function() myDome.Slewing, 5), "slews")
            Threading.Thread.Sleep(1500)
            ' Aborting after 1.5 s of a 40 degree slew leaves the dome between 3 and 35 degrees
            ' from Start.
            Program.Dome.AbortSlew()
            Assert.False(CBool(Program.Dome.Slewing))
            Assert.InRange(DomeSteps.AzDiff(CDbl(Program.Dome.Azimuth), Start), 3.0, 35.0)
        Finally
            Cfg.Def_ASCOM_Use_Async_SlewToAzimuth = OldAsync
        End Try

        ' Slaved = True starts scope sync, which connects the telescope (the telescope tests run
        ' it with the simulated mount); here only the switch off.
        Program.Dome.Slaved = False
        ' Switching off is asserted first, then the refusal of switching on.
        Assert.False(CBool(Program.Dome.Slaved))
        Dim OldDisabled As Boolean = Cfg.Def_ASCOM_Disable_SlewTo_Azimuth
        Try
            ' With SlewTo_Azimuth disabled, setting Slaved to True throws
            ' PropertyNotImplementedException, and Slaved stays False.
            Cfg.Def_ASCOM_Disable_SlewTo_Azimuth = True
            Assert.Throws(Of ASCOM.PropertyNotImplementedException)(Sub() Program.Dome.Slaved = True)
            Assert.False(CBool(Program.Dome.Slaved))
        Finally
            Cfg.Def_ASCOM_Disable_SlewTo_Azimuth = OldDisabled
        End Try
        ' Scope sync on the card stays off.
        Assert.Equal(CheckState.Unchecked, myDome.card.ScopeSync)
        DomeSteps.WaitIdle()
        ' Back to the start azimuth.
        myDome.MiveViaMainForm.MyDome_GoTo(CStr(Start))
        DomeSteps.WaitIdle()
    End Sub

    ' OpenShutter, SlewToAltitude and CloseShutter with their states.
    <Fact>
    Public Sub Ascom_Shutter_Open_Altitude_And_Close()
        DomeSteps.Short_Shutter_Travel()
        Dim OldAlt As Boolean = Cfg.Def_ASCOM_Disable_SlewTo_ALt
        Try
            ' OpenShutter returns with the shutter open, so the status reads 0 straight after.
            Program.Dome.OpenShutter()
            Assert.Equal(0, CInt(Program.Dome.ShutterStatus))
            ' Refused while Def_ASCOM_Disable_SlewTo_ALt keeps its saved value.
            Assert.Throws(Of ASCOM.MethodNotImplementedException)(Sub() Program.Dome.SlewToAltitude(30.0))
            Cfg.Def_ASCOM_Disable_SlewTo_ALt = False
            ' CanSetAltitude follows the setting at once.
            Assert.True(CBool(Program.Dome.CanSetAltitude))
            Program.Dome.SlewToAltitude(30.0)
            ' SlewToAltitude returns once queued; the move follows on the next worker tick.
            DomeSteps.WaitIdle()
            ' A target of 30 leaves the altitude between 29 and 35.
            Assert.InRange(CDbl(Program.Dome.Altitude), 29.0, 35.0)
            Program.Dome.CloseShutter()
            Assert.Equal(1, CInt(Program.Dome.ShutterStatus))
            ' Closing the shutter sets the altitude to 0.
            Assert.Equal(0.0, CDbl(Program.Dome.Altitude))
        Finally
            Cfg.Def_ASCOM_Disable_SlewTo_ALt = OldAlt
        End Try
    End Sub

    ' SetPark stores the azimuth as park position; Park returns there.
    <Fact>
    Public Sub Ascom_SetPark_And_Park()
        Dim OldPark As Double = Cfg.Def_DomeParkPosition
        Try
            Dim Start As Double = DomeSteps.Az()
            Program.Dome.SetPark()
            ' SetPark stores the current azimuth rounded to two decimals.
            Assert.Equal(Math.Round(Start, 2), Cfg.Def_DomeParkPosition)
            ' The dome stands at the new park, so AtPark is True at once.
            Assert.True(CBool(Program.Dome.AtPark))
            Program.Dome.SlewToAzimuth(Math.Round(myDome.Mod360(Start + 6), 2))
            Assert.False(CBool(Program.Dome.AtPark))
            Program.Dome.Park()
            Assert.True(CBool(Program.Dome.AtPark))
            Assert.InRange(DomeSteps.AzDiff(CDbl(Program.Dome.Azimuth), Start), 0.0, 1.0)
        Finally
            Cfg.Def_DomeParkPosition = OldPark
            ' The old park value is written back to the ASCOM profile as invariant-culture text as
            ' well as to My.Settings, which is then saved.
            myDome.DomeProfile.WriteValue(myDome.csDriverID, "Def_DomeParkPosition", OldPark.ToString(Globalization.CultureInfo.InvariantCulture))
            Cfg.Save()
        End Try
    End Sub

    ' FindHome goes to the home azimuth.
    <Fact>
    Public Sub Ascom_FindHome_Goes_To_Home_Azimuth()
        ' Six degrees off home, so AtHome is False before FindHome.
        Program.Dome.SlewToAzimuth(Math.Round(myDome.Mod360(Cfg.Def_DomeHomePosition + 6), 2))
        Assert.False(CBool(Program.Dome.AtHome))
        Program.Dome.FindHome()
        ' FindHome returns with the dome at home.
        Assert.True(CBool(Program.Dome.AtHome))
        Assert.InRange(DomeSteps.AzDiff(CDbl(Program.Dome.Azimuth), Cfg.Def_DomeHomePosition), 0.0, 0.2)
    End Sub

    ' Action, CommandBlind, CommandBool and CommandString reach the command processor.
    <Fact>
    Public Sub Ascom_Action_And_Command_Strings()
        Dim Start As Double = DomeSteps.Az()
        ' Action returns an empty string for a relay command, and the relay follows within 3 s.
        Assert.Equal("", CStr(Program.Dome.Action("Rel_Light_On", "")))
        Assert.True(ProgramFixture.WaitFor(Function() myDome.card.LightOnOff = CheckState.Checked, 3))
        ' Command names match regardless of case: lower-case and mixed-case names both answer "1".
        Assert.Equal("1", CStr(Program.Dome.CommandString("rel_light_get_state")))
        Assert.Equal("1", CStr(Program.Dome.Action("Rel_Light_Get_State", "")))
        Program.Dome.CommandBlind("Rel_Light_Off")
        ' CommandBlind returns nothing, so the state is polled.
        Assert.True(ProgramFixture.WaitFor(Function() CStr(Program.Dome.CommandString("Rel_Light_Get_State")) = "0", 3))
        Assert.Equal("1", CStr(Program.Dome.CommandString("Card_Power_Get_State")))
        ' The rotate counter read through the command matches the card's counter as text.
        Assert.Equal(CStr(myDome.card.CardRotateCounter_Get), CStr(Program.Dome.CommandString("Internal_Sensor_Dome_Roatate_Counter")))
        Assert.False(CBool(Program.Dome.CommandBool("Internal_Sensor_Rain")))
        ' An unknown command returns an empty string.
        Assert.Equal("", CStr(Program.Dome.CommandString("no_such_command")))

        ' "8" turns the dome 8 degrees on from Start.
        Program.Dome.Action("Dome_Relative_Rotate", "8")
        Assert.True(ProgramFixture.WaitFor(Function() myDome.Slewing, 5))
        DomeSteps.WaitIdle()
        Assert.InRange(DomeSteps.AzDiff(DomeSteps.Az(), Start + 8), 0.0, 1.0)
        ' Spaces before, inside and after the GoTo command are accepted. The target is Start,
        ' rounded to two decimals, as invariant text.
        Program.Dome.CommandBlind("  GoTo   " & Math.Round(Start, 2).ToString(Globalization.CultureInfo.InvariantCulture) & " ")
        Assert.True(ProgramFixture.WaitFor(Function() myDome.Slewing, 5))
        Threading.Thread.Sleep(1000)
        ' Stop after about 1 s, so the dome ends part-way back: 0.5 to 7.5 degrees from Start + 8.
        Program.Dome.CommandBlind("Stop")
        DomeSteps.WaitIdle()
        Assert.InRange(DomeSteps.AzDiff(DomeSteps.Az(), Start + 8), 0.5, 7.5)
        myDome.MiveViaMainForm.MyDome_GoTo(CStr(Start))
        DomeSteps.WaitIdle()
    End Sub

    ' The Switch made by ProgId reads and writes the 14 relays and their names.
    <Fact>
    Public Sub Ascom_Switch_Reads_And_Writes_Relays()
        ' The Switch driver is made from its own ProgId, as a separate COM object.
        Dim Sw As Object = CreateObject("ASCOM.SolraVex.DomeLS.Switch")
        Sw.Connected = True
        Assert.True(CBool(Sw.Connected))
        Assert.Equal(14S, CShort(Sw.MaxSwitch))
        ' With 14 switches, 2 is LIGHT and 13, the last, is DOME_CCW.
        Assert.Equal("LIGHT", CStr(Sw.GetSwitchName(2S)))
        Assert.Equal("DOME_CCW", CStr(Sw.GetSwitchName(13S)))
        Sw.SetSwitch(2S, True)
        Assert.Equal(CheckState.Checked, myDome.card.LightOnOff)
        Assert.True(CBool(Sw.GetSwitch(2S)))
        ' SetSwitchValue 1.0 on a relay switches it on, just like SetSwitch True.
        Sw.SetSwitchValue(3S, 1.0)
        Assert.Equal(CheckState.Checked, myDome.card.FanOnOff)
        Assert.Equal(1.0, CDbl(Sw.GetSwitchValue(3S)))
        Sw.SetSwitch(2S, False)
        Sw.SetSwitchValue(3S, 0.0)
        ' Or evaluates both reads, and both must be off.
        Assert.False(CBool(Sw.GetSwitch(2S)) Or CBool(Sw.GetSwitch(3S)))

        Dim OldLight As String = Cfg.Def_Relays_Name_07
        Dim OldFan As String = Cfg.Def_Relays_Name_08
        Try
            ' Names are stored in the relay-name settings at an offset: switch 2 in
            ' Def_Relays_Name_07 and switch 3 in Def_Relays_Name_08.
            Sw.SetSwitchName(2S, "Light X")
            Sw.SetSwitchName(3S, "Fan X")
            Assert.Equal("Light X", Cfg.Def_Relays_Name_07)
            Assert.Equal("Fan X", Cfg.Def_Relays_Name_08)
        Finally
            Cfg.Def_Relays_Name_07 = OldLight
            Cfg.Def_Relays_Name_08 = OldFan
            ' Save stores the restored names.
            Cfg.Save()
        End Try
        ' The Switch also passes command strings to the command processor, which answers "1" for
        ' power on.
        Assert.Equal("1", CStr(Sw.CommandString("Card_Power_Get_State")))
    End Sub

#End Region

End Class
