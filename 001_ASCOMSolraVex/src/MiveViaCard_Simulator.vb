Imports System.Math

''' <summary>
''' The dome card in software (TCardTypes.stMiveViaUSBCard_Simulator = 0). It holds a simulated
''' board: a dome turning at a few degrees a second with its azimuth and rotate counters and a home
''' switch, two shutters with end switches and counters, the relay outputs, the sensor inputs and
''' slowly changing analog values. CardIo reaches every member late bound.
''' There is no timer thread: every member first brings the board up to the present from the time
''' elapsed since the previous access. The card is called from the UI thread and the background
''' workers, so every member runs under one lock.
''' </summary>
Public Class MiveViaCard_Simulator

    ''' <summary>
    ''' Dome speed in degrees per second; the counts per second follow Def_DomeAzCounterFor360.
    ''' </summary>
    Const Dome_Speed_Degrees_Per_Second As Double = 6.0

    ''' <summary>
    ''' Full shutter travel in seconds; shortened below Def_Shutter_x_MaxOpeningTime when that is
    ''' set lower, so a move always ends inside the time the driver allows.
    ''' </summary>
    Const Shutter_Travel_Time As Double = 20.0

    ''' <summary>
    ''' The home switch is closed within this many degrees of the home mark.
    ''' </summary>
    Const Home_Switch_Width_Degrees As Double = 1.0

    Protected m_CardType As TCardTypes = TCardTypes.stMiveViaUSBCard_Simulator
    Protected m_CardName As String = "Simulator"

    Private ReadOnly m_Lock As New Object
    Private ReadOnly m_Clock As Stopwatch = Stopwatch.StartNew()
    Private m_LastTime As Double = 0

    Private m_Opened As Boolean = False
    Private m_CardState_Old As Long = 0
    Private m_SavePosition As Boolean = False
    Private m_PowerOnOff As CheckState = CheckState.Checked
    Private m_OnOffAllState As CheckState = CheckState.Unchecked
    Private m_Shutter_Power_OnlyAtHomePosition As Boolean = False
    Private m_Shutter_AutoClose_Events As Integer = 0
    Private m_DebounceTime_Sensors As Integer = 30
    Private m_DebounceTime_Counter As Integer = 2

#Region "Dome"

    ''' <summary>
    ''' Counts per dome turn, from Def_DomeAzCounterFor360 at CardOpen.
    ''' </summary>
    Protected m_CountsFor360 As Double = 360

    ''' <summary>
    ''' Physical dome position in counts; CCW adds, CW subtracts. The home mark lies at every whole
    ''' multiple of m_CountsFor360. The azimuth and rotate counters are this position plus their
    ''' own offsets, so a counter reset moves the counter, not the home mark.
    ''' </summary>
    Protected m_Position As Double = 0
    Private m_AzCounter_Offset As Double = 0
    Private m_RotateCounter_Offset As Double = 0

    ''' <summary>
    ''' DomeStop, DomeRotateCW or DomeRotateCCW: what the motor does now.
    ''' </summary>
    Protected m_Motion As TDomeState = TDomeState.DomeStop
    ''' <summary>
    ''' Counts still to go for a counted move (DomeRotate); below 0 for a move with no count.
    ''' </summary>
    Private m_Remaining As Double = -1
    ''' <summary>
    ''' A home search (FindHome) stops at the next home mark; a full calibration then turns one
    ''' more turn CCW back onto the mark.
    ''' </summary>
    Private m_HomeSearch As Boolean = False
    Private m_FullCal As Boolean = False
    Protected m_FullSystemCalReq As Boolean = False

    Private m_DomeCommand As TDomeState = TDomeState.DomeStop
    Private m_DomeCommandOld As TDomeState = TDomeState.DomeStop

#End Region

#Region "Shutters"

    ''' <summary>
    ''' One shutter: its physical travel (0 closed .. 1 open), its motor and its counter.
    ''' </summary>
    Private Class SimShutter
        Public Travel As Double = 0
        ''' <summary>
        ''' +1 opening, -1 closing, 0 stopped.
        ''' </summary>
        Public Drive As Integer = 0
        ''' <summary>
        ''' Counts over the whole travel, and the count reached at full open as the card learned it.
        ''' </summary>
        Public Pulses As Double = 99
        Public Counter As Double = 0
        Public Counter_MaxValue As Long = 99
        Public State As TShutterState = TShutterState.ShutterIsClose
        Public Command As TShutterState = TShutterState.ShutterStop
        Public CommandOld As TShutterState = TShutterState.ShutterStop
        Public MaxOpening_Degree As Double = 99
        Public TravelTime As Double = Shutter_Travel_Time
    End Class

    Private ReadOnly m_Shutter() As SimShutter = {Nothing, New SimShutter, New SimShutter}

#End Region

#Region "Inputs, outputs, names"

    Private ReadOnly m_Inp(13) As CheckState
    Private ReadOnly m_Out(18) As CheckState
    Private ReadOnly m_InputName(13) As String
    Private ReadOnly m_OutputName(18) As String
    ''' <summary>
    ''' Physical channel of each role, from the Def_Sensor_Role_Number_NN and
    ''' Def_Relays_Role_Number_NN settings.
    ''' </summary>
    Private ReadOnly m_InpChannel(13) As Integer
    Private ReadOnly m_OutChannel(18) As Integer

#End Region

    Public Sub New()
        For i As Integer = 1 To 18
            m_OutChannel(i) = i
            m_OutputName(i) = CType(i, TOutRole).ToString
        Next
        For i As Integer = 1 To 13
            m_InpChannel(i) = i
            m_InputName(i) = CType(i, TInpRole).ToString
        Next
    End Sub

#Region "Board time"

    ''' <summary>
    ''' Brings dome and shutters up to the present. Called under the lock by every member.
    ''' </summary>
    Private Sub Update()
        Dim now As Double = m_Clock.Elapsed.TotalSeconds
        Dim dt As Double = now - m_LastTime
        m_LastTime = now
        If dt <= 0 Then Exit Sub

        Update_Dome(dt)
        Update_Shutter(m_Shutter(1), dt)
        Update_Shutter(m_Shutter(2), dt)
    End Sub

    Private Sub Update_Dome(ByVal dt As Double)
        If m_Motion = TDomeState.DomeStop Then Exit Sub

        Dim Sign As Double = If(m_Motion = TDomeState.DomeRotateCCW, 1.0, -1.0)
        Dim Way As Double = Dome_Speed_Degrees_Per_Second * m_CountsFor360 / 360 * dt

        ' A home search ends on the next home mark in its direction.
        If m_HomeSearch Then
            Dim NextHome As Double
            If Sign > 0 Then
                NextHome = Floor(m_Position / m_CountsFor360 + 1) * m_CountsFor360
            Else
                NextHome = Ceiling(m_Position / m_CountsFor360 - 1) * m_CountsFor360
            End If
            If Abs(NextHome - m_Position) <= Way Then
                m_Position = NextHome
                m_HomeSearch = False
                If m_FullCal Then
                    ' At home the counters start from 0, then one full turn is counted.
                    m_AzCounter_Offset = -m_Position
                    m_RotateCounter_Offset = -m_Position
                    m_FullCal = False
                    m_Remaining = m_CountsFor360
                    m_FullSystemCalReq = False
                Else
                    Dome_Motor_Stop()
                End If
                Exit Sub
            End If
        End If

        If m_Remaining >= 0 Then
            If Way >= m_Remaining Then
                m_Position = m_Position + Sign * m_Remaining
                m_Remaining = 0
                Dome_Motor_Stop()
                Exit Sub
            End If
            m_Remaining = m_Remaining - Way
        End If
        m_Position = m_Position + Sign * Way
    End Sub

    ''' <summary>
    ''' Stops the motor on a whole count, so the counters stay whole numbers.
    ''' </summary>
    Private Sub Dome_Motor_Stop()
        m_Position = Round(m_Position)
        m_Motion = TDomeState.DomeStop
        m_Remaining = -1
        m_HomeSearch = False
        m_FullCal = False
        DomeCommand_Store(TDomeState.DomeStop)
    End Sub

    Private Sub Dome_Motor_Start(ByVal Direction As TDomeState, ByVal Steps As Double, ByVal Command As TDomeState)
        If m_PowerOnOff <> CheckState.Checked Then Exit Sub
        If Direction <> TDomeState.DomeRotateCW And Direction <> TDomeState.DomeRotateCCW Then Exit Sub
        m_Motion = Direction
        m_Remaining = Steps
        m_HomeSearch = False
        m_FullCal = False
        DomeCommand_Store(Command)
    End Sub

    Private Sub DomeCommand_Store(ByVal value As TDomeState)
        If value <> m_DomeCommand Then m_DomeCommandOld = m_DomeCommand
        m_DomeCommand = value
    End Sub

    Private Sub Update_Shutter(ByVal s As SimShutter, ByVal dt As Double)
        If s.Drive = 0 Then Exit Sub

        Dim Delta As Double = s.Drive * dt / s.TravelTime
        If s.Travel + Delta >= 1 Then Delta = 1 - s.Travel
        If s.Travel + Delta <= 0 Then Delta = -s.Travel
        s.Travel = s.Travel + Delta
        s.Counter = s.Counter + Delta * s.Pulses
        If s.Counter < 0 Then s.Counter = 0

        If s.Travel >= 1 Then
            ' The open end switch: the card learns the count of a full open here.
            s.Travel = 1
            s.Counter = Round(s.Counter)
            s.Counter_MaxValue = Max(1, CLng(s.Counter))
            Shutter_Motor_Stop(s, TShutterState.ShutterIsOpen)
        ElseIf s.Travel <= 0 Then
            s.Travel = 0
            s.Counter = 0
            Shutter_Motor_Stop(s, TShutterState.ShutterIsClose)
        End If
    End Sub

    Private Sub Shutter_Motor_Start(ByVal s As SimShutter, ByVal Drive As Integer)
        If m_PowerOnOff <> CheckState.Checked Then Exit Sub
        If Drive > 0 And s.Travel >= 1 Then
            Shutter_Motor_Stop(s, TShutterState.ShutterIsOpen)
            Exit Sub
        End If
        If Drive < 0 And s.Travel <= 0 Then
            Shutter_Motor_Stop(s, TShutterState.ShutterIsClose)
            Exit Sub
        End If
        s.Drive = Drive
        s.State = If(Drive > 0, TShutterState.ShutterIsOpening, TShutterState.ShutterIsClosing)
        s.CommandOld = s.Command
        s.Command = s.State
    End Sub

    Private Sub Shutter_Motor_Stop(ByVal s As SimShutter, ByVal State As TShutterState)
        s.Drive = 0
        If State = TShutterState.ShutterStop Then
            If s.Travel >= 1 Then State = TShutterState.ShutterIsOpen
            If s.Travel <= 0 Then State = TShutterState.ShutterIsClose
        End If
        s.State = State
        If s.Command <> TShutterState.ShutterStop Then s.CommandOld = s.Command
        s.Command = TShutterState.ShutterStop
    End Sub

    Private Function Shutter_Travel_Time_For(ByVal MaxOpeningTime As Integer) As Double
        If MaxOpeningTime > 0 And MaxOpeningTime * 0.6 < Shutter_Travel_Time Then Return Max(1.0, MaxOpeningTime * 0.6)
        Return Shutter_Travel_Time
    End Function

    Private Function Bool_To_State(ByVal b As Boolean) As CheckState
        If b Then Return CheckState.Checked
        Return CheckState.Unchecked
    End Function

    ''' <summary>
    ''' Outputs hold 0 or 1 only; anything but Checked is Unchecked.
    ''' </summary>
    Private Function To_State(ByVal value As CheckState) As CheckState
        If value = CheckState.Checked Then Return CheckState.Checked
        Return CheckState.Unchecked
    End Function

    ''' <summary>
    ''' A value drifting slowly around Center by up to Amplitude, with a period of minutes.
    ''' </summary>
    Private Function Slow(ByVal Center As Double, ByVal Amplitude As Double, ByVal PeriodSeconds As Double, ByVal Digits As Integer) As Double
        Dim t As Double = m_Clock.Elapsed.TotalSeconds
        Return Round(Center + Amplitude * Sin(2 * PI * t / PeriodSeconds) + Amplitude * 0.2 * Sin(2 * PI * t / 47.0), Digits)
    End Function

    Private Function Home_Switch_Closed() As Boolean
        Dim ToMark As Double = m_Position - Round(m_Position / m_CountsFor360) * m_CountsFor360
        Return Abs(ToMark) <= Max(0.5, Home_Switch_Width_Degrees * m_CountsFor360 / 360)
    End Function

#End Region

#Region "Identity, open, close, errors"

    Public ReadOnly Property CardType() As TCardTypes
        Get
            Return m_CardType
        End Get
    End Property

    Public ReadOnly Property CardName() As String
        Get
            Return m_CardName
        End Get
    End Property

    Public ReadOnly Property ftdiDeviceName() As String
        Get
            Return "none (" & m_CardName & ")"
        End Get
    End Property

    ''' <summary>
    ''' The board of each card type as its last close left it. Reconnecting over USB
    ''' (DomeCardConnect_Top) makes a new card object for the same board, which has kept its
    ''' counters, shutters, relays and inputs.
    ''' </summary>
    Private Shared ReadOnly m_Closed_Boards As New Dictionary(Of TCardTypes, MiveViaCard_Simulator)

    ''' <summary>
    ''' Opens the board. The first open of a card type in the program restores the position the
    ''' driver saved at its last close (Def_Dome_Counter_Az, Def_Dome_Counter_Rotate,
    ''' Def_Shutter_x_Counter and _MaxValue), as a card keeping its position would; a reconnect
    ''' finds the board as it was closed. Counts per turn, shutter timings, roles and names come
    ''' from the settings at every open. Returns 1, success.
    ''' </summary>
    Public Function CardOpen() As Integer
        SyncLock m_Lock
            Update()
            If Not m_Opened Then
                If Not Take_Over_Closed_Board() Then
                    m_Position = My.Settings.Def_Dome_Counter_Az
                    m_AzCounter_Offset = 0
                    m_RotateCounter_Offset = My.Settings.Def_Dome_Counter_Rotate - m_Position
                    Shutter_Open_Board(m_Shutter(1), My.Settings.Def_Shutter_1_Counter, My.Settings.Def_Shutter_1_Counter_MaxValue)
                    Shutter_Open_Board(m_Shutter(2), My.Settings.Def_Shutter_2_Counter, My.Settings.Def_Shutter_2_Counter_MaxValue)
                End If
                m_CountsFor360 = My.Settings.Def_DomeAzCounterFor360
                If m_CountsFor360 < 1 Then m_CountsFor360 = 360
                Dome_Motor_Stop()
                m_Shutter(1).MaxOpening_Degree = My.Settings.Def_Shutter_1_MaxOpening_Degree
                m_Shutter(1).TravelTime = Shutter_Travel_Time_For(My.Settings.Def_Shutter_1_MaxOpeningTime)
                m_Shutter(2).MaxOpening_Degree = My.Settings.Def_Shutter_2_MaxOpening_Degree
                m_Shutter(2).TravelTime = Shutter_Travel_Time_For(My.Settings.Def_Shutter_2_MaxOpeningTime)

                Load_Roles_And_Names()
                m_Opened = True
            End If
            Return 1
        End SyncLock
    End Function

    ''' <summary>
    ''' Takes over every field of this card type's closed board but the lock; False when no board
    ''' of this type was closed before in the program.
    ''' </summary>
    Private Function Take_Over_Closed_Board() As Boolean
        Dim Board As MiveViaCard_Simulator = Nothing
        SyncLock m_Closed_Boards
            If Not m_Closed_Boards.TryGetValue(m_CardType, Board) Then Return False
            m_Closed_Boards.Remove(m_CardType)
        End SyncLock
        For Each Field In GetType(MiveViaCard_Simulator).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If Field.Name <> NameOf(m_Lock) Then Field.SetValue(Me, Field.GetValue(Board))
        Next
        Return True
    End Function

    Private Sub Shutter_Open_Board(ByVal s As SimShutter, ByVal Counter As Long, ByVal Counter_MaxValue As Long)
        s.Counter_MaxValue = Max(1, Counter_MaxValue)
        s.Pulses = If(Counter_MaxValue > 1, Counter_MaxValue, 99)
        s.Counter = Min(Max(0, Counter), s.Counter_MaxValue)
        s.Travel = s.Counter / s.Counter_MaxValue
        Shutter_Motor_Stop(s, TShutterState.ShutterStop)
    End Sub

    Public Sub CardClose()
        SyncLock m_Lock
            Update()
            Dome_Motor_Stop()
            Shutter_Motor_Stop(m_Shutter(1), TShutterState.ShutterStop)
            Shutter_Motor_Stop(m_Shutter(2), TShutterState.ShutterStop)
            m_Opened = False
        End SyncLock
        SyncLock m_Closed_Boards
            m_Closed_Boards(m_CardType) = Me
        End SyncLock
    End Sub

    Public ReadOnly Property CardExists() As Boolean
        Get
            SyncLock m_Lock
                Return m_Opened
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property CardStateTxt() As String
        Get
            SyncLock m_Lock
                Update()
                If Not m_Opened Then Return "Closed"
                If m_PowerOnOff <> CheckState.Checked Then Return "StandBy"
                Return "OK"
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property CardCriticalErrors() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Dome motion, plus 10 × shutter 1 state and 100 × shutter 2 state.
    ''' </summary>
    Public ReadOnly Property CardState_Current() As Long
        Get
            SyncLock m_Lock
                Update()
                Return CLng(m_Motion) + 10 * CLng(m_Shutter(1).State) + 100 * CLng(m_Shutter(2).State)
            End SyncLock
        End Get
    End Property

    Public Property CardState_Old() As Long
        Get
            Return m_CardState_Old
        End Get
        Set(ByVal value As Long)
            m_CardState_Old = value
        End Set
    End Property

    ''' <summary>
    ''' "1": the firmware the code expects of the simulator (1.0).
    ''' </summary>
    Public Overridable ReadOnly Property CardVersionFirmware() As String
        Get
            Return "1"
        End Get
    End Property

    Public Overridable ReadOnly Property CardVersionFirmwareRotary() As String
        Get
            Return "1"
        End Get
    End Property

    Public ReadOnly Property CardVersionDll() As String
        Get
            Return "1"
        End Get
    End Property

    Public ReadOnly Property ErrorNumStr() As String
        Get
            Return "0"
        End Get
    End Property

    Public ReadOnly Property ErrorInfo() As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' The simulated board has no USB link to watch or restart.
    ''' </summary>
    Public Sub SafeCommunication_Start()
    End Sub

    Public Sub SafeCommunication_Stop()
    End Sub

    Public Sub RestartUSBPort()
    End Sub

#End Region

#Region "Digital inputs and outputs"

    ''' <summary>
    ''' By role. AzCounter, RotateCCW, AtHome and the shutter end switches come from the board;
    ''' the sensors (scope at home, rain, cloud, observatory safe, power failure, free input) keep
    ''' the value last written, Unchecked (no alarm) at start. The home switch is wired as
    ''' Def_Card_NegHomeSensor says (reversed logic: open at home), and the card applies the same
    ''' setting, so AtHome reads Checked at home.
    ''' </summary>
    Public Property Inp(ByVal i As TInpRole) As CheckState
        Get
            SyncLock m_Lock
                Update()
                Select Case i
                    Case TInpRole.AzCounter
                        Return Bool_To_State((CLng(Round(m_Position)) And 1L) = 1L)
                    Case TInpRole.RotateCCW
                        Return Bool_To_State(m_Motion = TDomeState.DomeRotateCCW)
                    Case TInpRole.AtHome
                        Dim Level As Boolean = Home_Switch_Closed() Xor My.Settings.Def_Card_NegHomeSensor
                        Return Bool_To_State(Level Xor My.Settings.Def_Card_NegHomeSensor)
                    Case TInpRole.Shutter_1_Open
                        Return Bool_To_State(m_Shutter(1).Travel >= 1)
                    Case TInpRole.Shutter_1_Close
                        Return Bool_To_State(m_Shutter(1).Travel <= 0)
                    Case TInpRole.Shutter_2_Open
                        Return Bool_To_State(m_Shutter(2).Travel >= 1)
                    Case TInpRole.Shutter_2_Close
                        Return Bool_To_State(m_Shutter(2).Travel <= 0)
                    Case TInpRole.ScopeAthome To TInpRole.FreeInput
                        Return m_Inp(i)
                End Select
                Return CheckState.Unchecked
            End SyncLock
        End Get
        Set(ByVal value As CheckState)
            SyncLock m_Lock
                If i >= TInpRole.ScopeAthome And i <= TInpRole.FreeInput Then m_Inp(i) = To_State(value)
            End SyncLock
        End Set
    End Property

    ''' <summary>
    ''' By role. The rotation and shutter outputs are the motors; the others are relays.
    ''' </summary>
    Public Property Out(ByVal i As TOutRole) As CheckState
        Get
            SyncLock m_Lock
                Update()
                Select Case i
                    Case TOutRole.RotateCCW
                        Return Bool_To_State(m_Motion = TDomeState.DomeRotateCCW)
                    Case TOutRole.RotateCW
                        Return Bool_To_State(m_Motion = TDomeState.DomeRotateCW)
                    Case TOutRole.Shutter_1_Open
                        Return Bool_To_State(m_Shutter(1).Drive > 0)
                    Case TOutRole.Shutter_1_Close
                        Return Bool_To_State(m_Shutter(1).Drive < 0)
                    Case TOutRole.Shutter_2_Open
                        Return Bool_To_State(m_Shutter(2).Drive > 0)
                    Case TOutRole.Shutter_2_Close
                        Return Bool_To_State(m_Shutter(2).Drive < 0)
                    Case TOutRole.TelescopeOnOff To TOutRole.WeatherProtect
                        Return m_Out(i)
                End Select
                Return CheckState.Unchecked
            End SyncLock
        End Get
        Set(ByVal value As CheckState)
            SyncLock m_Lock
                Update()
                value = To_State(value)
                Select Case i
                    Case TOutRole.RotateCCW, TOutRole.RotateCW
                        Dim Direction As TDomeState = If(i = TOutRole.RotateCCW, TDomeState.DomeRotateCCW, TDomeState.DomeRotateCW)
                        If value = CheckState.Checked Then
                            Dome_Motor_Start(Direction, -1, Direction)
                        ElseIf m_Motion = Direction Then
                            Dome_Motor_Stop()
                        End If
                    Case TOutRole.Shutter_1_Open
                        Shutter_Drive_Set(m_Shutter(1), 1, value)
                    Case TOutRole.Shutter_1_Close
                        Shutter_Drive_Set(m_Shutter(1), -1, value)
                    Case TOutRole.Shutter_2_Open
                        Shutter_Drive_Set(m_Shutter(2), 1, value)
                    Case TOutRole.Shutter_2_Close
                        Shutter_Drive_Set(m_Shutter(2), -1, value)
                    Case TOutRole.TelescopeOnOff To TOutRole.WeatherProtect
                        m_Out(i) = value
                End Select
            End SyncLock
        End Set
    End Property

    Private Sub Shutter_Drive_Set(ByVal s As SimShutter, ByVal Drive As Integer, ByVal value As CheckState)
        If value = CheckState.Checked Then
            Shutter_Motor_Start(s, Drive)
        ElseIf s.Drive = Drive Then
            Shutter_Motor_Stop(s, TShutterState.ShutterStop)
        End If
    End Sub

    Public Sub setStateOutDigitalChannel(ByVal Channel As TOutRole, ByVal state As CheckState)
        Out(Channel) = state
    End Sub

    Public Sub CardSetDigitalChannel(ByVal Channel As TOutRole)
        Out(Channel) = CheckState.Checked
    End Sub

    Public Sub CardClearDigitalChannel(ByVal Channel As TOutRole)
        Out(Channel) = CheckState.Unchecked
    End Sub

    Public Sub CardClearAllDigital()
        For i As Integer = 1 To 18
            Out(CType(i, TOutRole)) = CheckState.Unchecked
        Next
    End Sub

    Public Property TelescopeOnOff() As CheckState
        Get
            Return Out(TOutRole.TelescopeOnOff)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.TelescopeOnOff) = value
        End Set
    End Property

    Public Property CCDOnOff() As CheckState
        Get
            Return Out(TOutRole.CCDOnOff)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.CCDOnOff) = value
        End Set
    End Property

    Public Property LightOnOff() As CheckState
        Get
            Return Out(TOutRole.LightOnOff)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.LightOnOff) = value
        End Set
    End Property

    Public Property FanOnOff() As CheckState
        Get
            Return Out(TOutRole.FanOnOff)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.FanOnOff) = value
        End Set
    End Property

    Public Property REL1_OnOff() As CheckState
        Get
            Return Out(TOutRole.Rel1)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.Rel1) = value
        End Set
    End Property

    Public Property REL2_OnOff() As CheckState
        Get
            Return Out(TOutRole.Rel2)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.Rel2) = value
        End Set
    End Property

    Public Property REL3_OnOff() As CheckState
        Get
            Return Out(TOutRole.Rel3)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.Rel3) = value
        End Set
    End Property

    Public Property REL4_OnOff() As CheckState
        Get
            Return Out(TOutRole.Rel4)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.Rel4) = value
        End Set
    End Property

    Public Property Shift() As CheckState
        Get
            Return Out(TOutRole.Shift)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.Shift) = value
        End Set
    End Property

    Public Property ScopeSync() As CheckState
        Get
            Return Out(TOutRole.ScopeSync)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.ScopeSync) = value
        End Set
    End Property

    Public Property WindSync() As CheckState
        Get
            Return Out(TOutRole.WindSync)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.WindSync) = value
        End Set
    End Property

    Public Property WeatherProtect() As CheckState
        Get
            Return Out(TOutRole.WeatherProtect)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.WeatherProtect) = value
        End Set
    End Property

    Public Property OnOffAllState() As CheckState
        Get
            Return m_OnOffAllState
        End Get
        Set(ByVal value As CheckState)
            m_OnOffAllState = To_State(value)
        End Set
    End Property

#End Region

#Region "Names and roles"

    ''' <summary>
    ''' Names from Def_Sensor_Name_NN / Def_Relays_Name_NN (NN = the role's number), channels from
    ''' Def_Sensor_Role_Number_NN / Def_Relays_Role_Number_NN.
    ''' </summary>
    Private Sub Load_Roles_And_Names()
        For i As Integer = 1 To 13
            Dim n As String = CStr(My.Settings("Def_Sensor_Name_" & Format(i, "00")))
            If n <> "" Then m_InputName(i) = n
        Next
        For i As Integer = 1 To 14
            Dim n As String = CStr(My.Settings("Def_Relays_Name_" & Format(i, "00")))
            If n <> "" Then m_OutputName(i) = n
        Next
        With My.Settings
            Dim InpChannels() As Integer = {0, .Def_Sensor_Role_Number_01_Az_Counter, .Def_Sensor_Role_Number_02_Rotate_CCW, .Def_Sensor_Role_Number_03_Home,
                .Def_Sensor_Role_Number_04_Shutter_1_Open, .Def_Sensor_Role_Number_05_Shutter_1_Close, .Def_Sensor_Role_Number_06_Shutter_2_Open,
                .Def_Sensor_Role_Number_07_Shutter_2_Close, .Def_Sensor_Role_Number_08_Scope_At_Home, .Def_Sensor_Role_Number_09_Rain_Sensor,
                .Def_Sensor_Role_Number_10_Cloud_Sensor, .Def_Sensor_Role_Number_11_Observatory_Safe, .Def_Sensor_Role_Number_12_Power_Failure,
                .Def_Sensor_Role_Number_13_Free_Input}
            Dim OutChannels() As Integer = {0, .Def_Relays_Role_Number_01_Rotation_CCW, .Def_Relays_Role_Number_02_Rotation_CW, .Def_Relays_Role_Number_03_Shutter_1_Open,
                .Def_Relays_Role_Number_04_Shutter_1_Close, .Def_Relays_Role_Number_05_Scope_On_Off, .Def_Relays_Role_Number_06_CCD_On_Off,
                .Def_Relays_Role_Number_07_Light_On_Off, .Def_Relays_Role_Number_08_Fan_On_Off, .Def_Relays_Role_Number_09_REL1,
                .Def_Relays_Role_Number_10_REL2, .Def_Relays_Role_Number_11_REL3, .Def_Relays_Role_Number_12_REL4,
                .Def_Relays_Role_Number_13_Shutter2_Open, .Def_Relays_Role_Number_14_Shutter2_Close}
            For i As Integer = 1 To 13
                m_InpChannel(i) = InpChannels(i)
            Next
            For i As Integer = 1 To 14
                m_OutChannel(i) = OutChannels(i)
            Next
        End With
    End Sub

    Public Sub SetInpOutRolesAndNamesFromDefSettings()
        SyncLock m_Lock
            Load_Roles_And_Names()
        End SyncLock
    End Sub

    Public Property InputName(ByVal i As TInpRole) As String
        Get
            Return m_InputName(i)
        End Get
        Set(ByVal value As String)
            m_InputName(i) = value
        End Set
    End Property

    Public Property OutputName(ByVal i As TOutRole) As String
        Get
            Return m_OutputName(i)
        End Get
        Set(ByVal value As String)
            m_OutputName(i) = value
        End Set
    End Property

    ''' <summary>
    ''' The role wired to channel i (0 when none is).
    ''' </summary>
    Public Property InpRole(ByVal i As TInpRole) As TInpRole
        Get
            Return CType(Max(0, Array.IndexOf(m_InpChannel, CInt(i), 1)), TInpRole)
        End Get
        Set(ByVal value As TInpRole)
            m_InpChannel(value) = i
        End Set
    End Property

    Public Property OutRole(ByVal i As TOutRole) As TOutRole
        Get
            Return CType(Max(0, Array.IndexOf(m_OutChannel, CInt(i), 1)), TOutRole)
        End Get
        Set(ByVal value As TOutRole)
            m_OutChannel(value) = i
        End Set
    End Property

    ''' <summary>
    ''' Names by channel number.
    ''' </summary>
    Public Property GetInputName(ByVal i As Byte) As String
        Get
            Dim r As Integer = Array.IndexOf(m_InpChannel, CInt(i), 1)
            If r < 1 Then Return ""
            Return m_InputName(r)
        End Get
        Set(ByVal value As String)
            Dim r As Integer = Array.IndexOf(m_InpChannel, CInt(i), 1)
            If r >= 1 Then m_InputName(r) = value
        End Set
    End Property

    Public Property GetOutputName(ByVal i As Byte) As String
        Get
            Dim r As Integer = Array.IndexOf(m_OutChannel, CInt(i), 1)
            If r < 1 Then Return ""
            Return m_OutputName(r)
        End Get
        Set(ByVal value As String)
            Dim r As Integer = Array.IndexOf(m_OutChannel, CInt(i), 1)
            If r >= 1 Then m_OutputName(r) = value
        End Set
    End Property

    Public Sub CardSetDebounceTime_Sensors(ByVal DebounceTime As Integer)
        m_DebounceTime_Sensors = DebounceTime
    End Sub

    Public Sub CardSetDebounceTime_Counter(ByVal DebounceTime As Integer)
        m_DebounceTime_Counter = DebounceTime
    End Sub

#End Region

#Region "Dome rotation and counters"

    ''' <summary>
    ''' A counted move of Steps counts; a new call replaces a move in progress.
    ''' </summary>
    Public Sub DomeRotate(ByVal Direction As TDomeState, ByVal Steps As Long)
        SyncLock m_Lock
            Update()
            If Steps <= 0 Then Exit Sub
            Dome_Motor_Start(Direction, Steps, TDomeState.DomeRotateTo)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Writing DomeStop stops the motor; other values are kept. While it turns the card sets its
    ''' own command (RotateTo, CW, CCW, FindHome) and DomeStop when it stops.
    ''' </summary>
    Public Property DomeCommand() As TDomeState
        Get
            SyncLock m_Lock
                Update()
                Return m_DomeCommand
            End SyncLock
        End Get
        Set(ByVal value As TDomeState)
            SyncLock m_Lock
                Update()
                If value = TDomeState.DomeStop Then
                    Dome_Motor_Stop()
                Else
                    DomeCommand_Store(value)
                End If
            End SyncLock
        End Set
    End Property

    Public Property DomeCommandOld() As TDomeState
        Get
            Return m_DomeCommandOld
        End Get
        Set(ByVal value As TDomeState)
            m_DomeCommandOld = value
        End Set
    End Property

    Public ReadOnly Property DomeState() As TDomeState
        Get
            SyncLock m_Lock
                Update()
                If m_PowerOnOff <> CheckState.Checked Then Return TDomeState.DomeOnStanBy
                Return m_Motion
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property DomeStateTxt() As String
        Get
            Select Case DomeState
                Case TDomeState.DomeRotateCW
                    Return "Rotate CW"
                Case TDomeState.DomeRotateCCW
                    Return "Rotate CCW"
                Case TDomeState.DomeOnStanBy
                    Return "StandBy"
            End Select
            Return "Stop"
        End Get
    End Property

    ''' <summary>
    ''' Checked turns until DomeStop, or until the same property is written Unchecked.
    ''' </summary>
    Public Property DomeRotateCCW() As CheckState
        Get
            Return Out(TOutRole.RotateCCW)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.RotateCCW) = value
        End Set
    End Property

    Public Property DomeRotateCW() As CheckState
        Get
            Return Out(TOutRole.RotateCW)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.RotateCW) = value
        End Set
    End Property

    ''' <summary>
    ''' Reads Checked while the motor stands; writing Checked stops it.
    ''' </summary>
    Public Property DomeStop() As CheckState
        Get
            SyncLock m_Lock
                Update()
                Return Bool_To_State(m_Motion = TDomeState.DomeStop)
            End SyncLock
        End Get
        Set(ByVal value As CheckState)
            SyncLock m_Lock
                Update()
                If value = CheckState.Checked Then Dome_Motor_Stop()
            End SyncLock
        End Set
    End Property

    ''' <summary>
    ''' Turns CCW and stops on the next home mark.
    ''' </summary>
    Protected Sub Board_FindHome()
        SyncLock m_Lock
            Update()
            If Home_Switch_Closed() And m_Position = Round(m_Position / m_CountsFor360) * m_CountsFor360 Then Exit Sub
            Dome_Motor_Start(TDomeState.DomeRotateCCW, -1, TDomeState.DomeFindHome)
            m_HomeSearch = (m_Motion = TDomeState.DomeRotateCCW)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Finds home, starts both counters from 0 there, then counts one full turn CCW back onto the
    ''' home mark, and clears the calibration request.
    ''' </summary>
    Protected Sub Board_FullSystemCal()
        SyncLock m_Lock
            Update()
            Dome_Motor_Start(TDomeState.DomeRotateCCW, -1, TDomeState.DomeFindHome)
            m_HomeSearch = (m_Motion = TDomeState.DomeRotateCCW)
            m_FullCal = m_HomeSearch
        End SyncLock
    End Sub

    ''' <summary>
    ''' The azimuth counter; CounterNr and direction are not needed by this board.
    ''' </summary>
    Public Function CardReadCounter(ByVal CounterNr As Integer, ByVal direction As TDomeState) As Integer
        Return CInt(CounterAz)
    End Function

    Public ReadOnly Property CounterAz() As Long
        Get
            SyncLock m_Lock
                Update()
                Return CLng(Round(m_Position + m_AzCounter_Offset))
            End SyncLock
        End Get
    End Property

    Public Sub CardResetCounter(ByVal CounterNr As Integer)
        SyncLock m_Lock
            Update()
            m_AzCounter_Offset = -Round(m_Position)
        End SyncLock
    End Sub

    Public ReadOnly Property CardRotateCounter_Get() As Long
        Get
            SyncLock m_Lock
                Update()
                Return CLng(Round(m_Position + m_RotateCounter_Offset))
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property CardRotateCounter_Read() As Long
        Get
            Return CardRotateCounter_Get
        End Get
    End Property

    Public Sub CardRotateCounter_Reset()
        SyncLock m_Lock
            Update()
            m_RotateCounter_Offset = -Round(m_Position)
        End SyncLock
    End Sub

#End Region

#Region "Shutters"

    Public Property Shutter_1_Open() As CheckState
        Get
            Return Out(TOutRole.Shutter_1_Open)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.Shutter_1_Open) = value
        End Set
    End Property

    Public Property Shutter_1_Close() As CheckState
        Get
            Return Out(TOutRole.Shutter_1_Close)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.Shutter_1_Close) = value
        End Set
    End Property

    Public Property Shutter_1_Stop() As CheckState
        Get
            Return Shutter_Stop_Get(m_Shutter(1))
        End Get
        Set(ByVal value As CheckState)
            Shutter_Stop_Set(m_Shutter(1), value)
        End Set
    End Property

    Public Property Shutter_1_State() As TShutterState
        Get
            Return Shutter_State_Get(m_Shutter(1))
        End Get
        Set(ByVal value As TShutterState)
            Shutter_State_Set(m_Shutter(1), value)
        End Set
    End Property

    Public ReadOnly Property Shutter_1_StateTxt() As String
        Get
            Return Shutter_StateTxt(Shutter_State_Get(m_Shutter(1)))
        End Get
    End Property

    Public Property Shutter_1_Command() As TShutterState
        Get
            Return m_Shutter(1).Command
        End Get
        Set(ByVal value As TShutterState)
            m_Shutter(1).Command = value
        End Set
    End Property

    Public Property Shutter_1_CommandOld() As TShutterState
        Get
            Return m_Shutter(1).CommandOld
        End Get
        Set(ByVal value As TShutterState)
            m_Shutter(1).CommandOld = value
        End Set
    End Property

    Public Property Shutter_1_Counter() As Long
        Get
            Return Shutter_Counter_Get(m_Shutter(1))
        End Get
        Set(ByVal value As Long)
            Shutter_Counter_Set(m_Shutter(1), value)
        End Set
    End Property

    Public ReadOnly Property Shutter_1_Counter_Get() As Long
        Get
            Return Shutter_Counter_Get(m_Shutter(1))
        End Get
    End Property

    Public Property Shutter_1_Counter_MaxValue() As Long
        Get
            Return m_Shutter(1).Counter_MaxValue
        End Get
        Set(ByVal value As Long)
            SyncLock m_Lock
                m_Shutter(1).Counter_MaxValue = Max(1, value)
            End SyncLock
        End Set
    End Property

    Public ReadOnly Property Shutter_1_Degrees_Position() As Double
        Get
            Return Shutter_Degrees(m_Shutter(1))
        End Get
    End Property

    Public Property Shutter_2_Open() As CheckState
        Get
            Return Out(TOutRole.Shutter_2_Open)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.Shutter_2_Open) = value
        End Set
    End Property

    Public Property Shutter_2_Close() As CheckState
        Get
            Return Out(TOutRole.Shutter_2_Close)
        End Get
        Set(ByVal value As CheckState)
            Out(TOutRole.Shutter_2_Close) = value
        End Set
    End Property

    Public Property Shutter_2_Stop() As CheckState
        Get
            Return Shutter_Stop_Get(m_Shutter(2))
        End Get
        Set(ByVal value As CheckState)
            Shutter_Stop_Set(m_Shutter(2), value)
        End Set
    End Property

    Public Property Shutter_2_State() As TShutterState
        Get
            Return Shutter_State_Get(m_Shutter(2))
        End Get
        Set(ByVal value As TShutterState)
            Shutter_State_Set(m_Shutter(2), value)
        End Set
    End Property

    Public ReadOnly Property Shutter_2_StateTxt() As String
        Get
            Return Shutter_StateTxt(Shutter_State_Get(m_Shutter(2)))
        End Get
    End Property

    Public Property Shutter_2_Command() As TShutterState
        Get
            Return m_Shutter(2).Command
        End Get
        Set(ByVal value As TShutterState)
            m_Shutter(2).Command = value
        End Set
    End Property

    Public Property Shutter_2_CommandOld() As TShutterState
        Get
            Return m_Shutter(2).CommandOld
        End Get
        Set(ByVal value As TShutterState)
            m_Shutter(2).CommandOld = value
        End Set
    End Property

    Public Property Shutter_2_Counter() As Long
        Get
            Return Shutter_Counter_Get(m_Shutter(2))
        End Get
        Set(ByVal value As Long)
            Shutter_Counter_Set(m_Shutter(2), value)
        End Set
    End Property

    Public ReadOnly Property Shutter_2_Counter_Get() As Long
        Get
            Return Shutter_Counter_Get(m_Shutter(2))
        End Get
    End Property

    Public Property Shutter_2_Counter_MaxValue() As Long
        Get
            Return m_Shutter(2).Counter_MaxValue
        End Get
        Set(ByVal value As Long)
            SyncLock m_Lock
                m_Shutter(2).Counter_MaxValue = Max(1, value)
            End SyncLock
        End Set
    End Property

    Public ReadOnly Property Shutter_2_Degrees_Position() As Double
        Get
            Return Shutter_Degrees(m_Shutter(2))
        End Get
    End Property

    ''' <summary>
    ''' Reads Checked while the shutter motor stands; writing Checked stops it.
    ''' </summary>
    Private Function Shutter_Stop_Get(ByVal s As SimShutter) As CheckState
        SyncLock m_Lock
            Update()
            Return Bool_To_State(s.Drive = 0)
        End SyncLock
    End Function

    Private Sub Shutter_Stop_Set(ByVal s As SimShutter, ByVal value As CheckState)
        SyncLock m_Lock
            Update()
            If value = CheckState.Checked Then Shutter_Motor_Stop(s, TShutterState.ShutterStop)
        End SyncLock
    End Sub

    Private Function Shutter_State_Get(ByVal s As SimShutter) As TShutterState
        SyncLock m_Lock
            Update()
            Return s.State
        End SyncLock
    End Function

    ''' <summary>
    ''' IsOpen and IsClose put the shutter at that end (the driver's "move finished"); Stop stops it.
    ''' </summary>
    Private Sub Shutter_State_Set(ByVal s As SimShutter, ByVal value As TShutterState)
        SyncLock m_Lock
            Update()
            Select Case value
                Case TShutterState.ShutterIsOpen
                    s.Travel = 1
                    Shutter_Motor_Stop(s, value)
                Case TShutterState.ShutterIsClose
                    s.Travel = 0
                    Shutter_Motor_Stop(s, value)
                Case TShutterState.ShutterStop
                    Shutter_Motor_Stop(s, value)
                Case TShutterState.ShutterIsOpening
                    Shutter_Motor_Start(s, 1)
                Case TShutterState.ShutterIsClosing
                    Shutter_Motor_Start(s, -1)
            End Select
        End SyncLock
    End Sub

    Private Function Shutter_StateTxt(ByVal State As TShutterState) As String
        Select Case State
            Case TShutterState.ShutterIsOpen
                Return "Open"
            Case TShutterState.ShutterIsClose
                Return "Closed"
            Case TShutterState.ShutterIsOpening
                Return "Opening"
            Case TShutterState.ShutterIsClosing
                Return "Closing"
            Case TShutterState.ShutterStop
                Return "Stop"
        End Select
        Return "Unknown"
    End Function

    Private Function Shutter_Counter_Get(ByVal s As SimShutter) As Long
        SyncLock m_Lock
            Update()
            Return CLng(Round(s.Counter))
        End SyncLock
    End Function

    Private Sub Shutter_Counter_Set(ByVal s As SimShutter, ByVal value As Long)
        SyncLock m_Lock
            Update()
            s.Counter = Min(Max(0, value), s.Counter_MaxValue)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Counter / maximum × Def_Shutter_x_MaxOpening_Degree, within 0 and that angle.
    ''' </summary>
    Private Function Shutter_Degrees(ByVal s As SimShutter) As Double
        SyncLock m_Lock
            Update()
            Return Min(1, Max(0, s.Counter / s.Counter_MaxValue)) * s.MaxOpening_Degree
        End SyncLock
    End Function

    Public Property Shutter_Power_OnlyAtHomePosition() As Boolean
        Get
            Return m_Shutter_Power_OnlyAtHomePosition
        End Get
        Set(ByVal value As Boolean)
            m_Shutter_Power_OnlyAtHomePosition = value
        End Set
    End Property

    Public Property Shutter_AutoClose_Events() As Integer
        Get
            Return m_Shutter_AutoClose_Events
        End Get
        Set(ByVal value As Integer)
            m_Shutter_AutoClose_Events = value
        End Set
    End Property

#End Region

#Region "Power"

    ''' <summary>
    ''' Unchecked puts the board on standby: the motors stop and ignore commands until power is
    ''' back.
    ''' </summary>
    Public Property PowerOnOff() As CheckState
        Get
            Return m_PowerOnOff
        End Get
        Set(ByVal value As CheckState)
            SyncLock m_Lock
                Update()
                m_PowerOnOff = To_State(value)
                If m_PowerOnOff <> CheckState.Checked Then
                    Dome_Motor_Stop()
                    Shutter_Motor_Stop(m_Shutter(1), TShutterState.ShutterStop)
                    Shutter_Motor_Stop(m_Shutter(2), TShutterState.ShutterStop)
                End If
            End SyncLock
        End Set
    End Property

    Public Property SavePosition() As Boolean
        Get
            Return m_SavePosition
        End Get
        Set(ByVal value As Boolean)
            m_SavePosition = value
        End Set
    End Property

    ''' <summary>
    ''' The board keeps no thermostat of its own; the settings stay in My.Settings.
    ''' </summary>
    Public Sub Thermostats_Set_Settings_In_Card()
    End Sub

#End Region

#Region "Multimeter and sensor inputs"

    ''' <summary>
    ''' Shutter link strength in percent.
    ''' </summary>
    Public ReadOnly Property Multimeter_LinkStrength() As Integer
        Get
            Return CInt(Slow(92, 5, 300, 0))
        End Get
    End Property

    ''' <summary>
    ''' Degrees Celsius, with the Def_Temp_Offset_* settings added.
    ''' </summary>
    Public ReadOnly Property Multimeter_Temperature_In() As Double
        Get
            Return Slow(15.5, 1.5, 900, 1) + My.Settings.Def_Temp_Offset_In
        End Get
    End Property

    Public ReadOnly Property Multimeter_Temperature_Out() As Double
        Get
            Return Slow(9.5, 2.5, 1200, 1) + My.Settings.Def_Temp_Offset_Out
        End Get
    End Property

    Public ReadOnly Property Multimeter_Temperature_HumiditySensor() As Double
        Get
            Return Slow(12.5, 2.0, 1000, 1) + My.Settings.Def_Temp_Offset_Humidity
        End Get
    End Property

    ''' <summary>
    ''' Relative humidity in percent.
    ''' </summary>
    Public ReadOnly Property Multimeter_Humidity() As Double
        Get
            Return Slow(62, 6, 1500, 2)
        End Get
    End Property

    ''' <summary>
    ''' Air pressure in hPa.
    ''' </summary>
    Public ReadOnly Property Multimeter_Preassure() As Double
        Get
            Return Slow(1013.2, 1.5, 3600, 1)
        End Get
    End Property

    ''' <summary>
    ''' Volts.
    ''' </summary>
    Public ReadOnly Property Multimeter_PowerSource12V_Internal_Main() As Double
        Get
            Return Slow(12.6, 0.05, 600, 2)
        End Get
    End Property

    Public ReadOnly Property Multimeter_PowerSource12V_Internal_Shutter() As Double
        Get
            Return Slow(12.5, 0.05, 650, 2)
        End Get
    End Property

    Public ReadOnly Property Multimeter_PowerSource12V_Battery_Main() As Double
        Get
            Return Slow(13.2, 0.1, 700, 2)
        End Get
    End Property

    Public ReadOnly Property Multimeter_PowerSource12V_Battery_Shutter() As Double
        Get
            Return Slow(12.9, 0.1, 750, 2)
        End Get
    End Property

    Public ReadOnly Property Input_PowerFailure() As CheckState
        Get
            Return Inp(TInpRole.PowerFailure)
        End Get
    End Property

    Public ReadOnly Property Input_RainSensor() As CheckState
        Get
            Return Inp(TInpRole.RainSensor)
        End Get
    End Property

    Public ReadOnly Property Input_ObservatorySafe() As CheckState
        Get
            Return Inp(TInpRole.ObservatorySafe)
        End Get
    End Property

    Public ReadOnly Property Input_ScopeAtHomeSensor() As CheckState
        Get
            Return Inp(TInpRole.ScopeAthome)
        End Get
    End Property

    Public ReadOnly Property Input_FreeInputSensor() As CheckState
        Get
            Return Inp(TInpRole.FreeInput)
        End Get
    End Property

    Public ReadOnly Property Input_CloudSensor() As CheckState
        Get
            Return Inp(TInpRole.CloudSensor)
        End Get
    End Property

#End Region

End Class
