Option Strict Off
Option Explicit On

Imports ASCOM.DeviceInterface

''' <summary>
''' State shared by the whole driver: the card, the logs and errors, the command queues, the dome
''' position and the settings profile. Fields are created in text order on the first touch of any
''' member; card, m_Weather, Global_Telescope and the forms stay Nothing until other code makes them.
''' </summary>
Public Module myDome

#Region "Log files, version, help"

    ' Defaults of Def_Log_FileName and Def_Log_FileName_ASCOM. MyLog and MyError fall back to these
    ' names; the card error log only takes the file name and lives in the program log folder.
    Public Const DefaultProgramLogFileName As String = "c:\MiveVia\MiveViaUSBCard_Log.txt"
    Public Const DefaultProgramLogASCOMFileName As String = "c:\MiveVia\MiveViaUSBCard_Log_ASCOM.txt"
    Public Const DefaultProgramLogCardError As String = "c:\MiveVia\MiveViaUSBCard_Log_CardError.txt"

    ''' <summary>
    ''' Firmware strictly newer than this gets SavePosition at start (2.9 = v20, so v201 and v21).
    ''' </summary>
    Public Const mNewFirmvareVersion As Double = 2.9

    ''' <summary>
    ''' "major.minor" of the driver's own assembly, as ASCOM DriverVersion wants it.
    ''' </summary>
    Public ReadOnly Property getVersionNumber As String
        Get
            Dim v As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
            Return v.Major.ToString & "." & v.Minor.ToString
        End Get
    End Property

    ''' <summary>
    ''' The help file sits with the other documents in the Doc folder beside the driver folder.
    ''' </summary>
    Public ReadOnly Property HelpFileName As String
        Get
            Try
                Return My.Computer.FileSystem.GetParentPath(CurDir) & "\Doc\MiveVia_Help.chm"
            Catch ex As Exception
                Return "MiveVia_Help.chm"
            End Try
        End Get
    End Property

#End Region

#Region "Nested types"

    ''' <summary>
    ''' Automatic shutter-close reasons; the numbers are the codes MyError.Error2Txt knows.
    ''' </summary>
    Public Enum st_Errors As UInteger
        _NoErrors = 0
        Shutters_Close_On_Cloud_Sensor = 5000
        Shutters_Close_On_Rain_Sensor = 5001
        Shutters_Close_On_Free_Input = 5002
        Shutters_Close_On_No_Power = 5003
        Shutters_Close_On_Low_Dome_Battery = 5004
        Shutters_Close_On_Low_Shutter_Battery = 5005
        Shutters_Close_On_Bad_Weather = 5006
        Shutters_Close_On_Lost_USB_Connection = 5007
        Shutters_Close_On_Lost_Internet_Connection = 5008
        Shutters_Close_On_Shutter_Open_To_Long = 5009
        Shutters_Close_On_Time = 5010
        Shutters_Close_On_CloudSensorLog = 5011
    End Enum

    ''' <summary>
    ''' Telescope queue commands. DoNothing is 0, so a fresh entry is idle.
    ''' </summary>
    Public Enum Telescope_Cmd
        DoNothing = 0
        Connect
        Disconnect
        Park
        Unpark
        Home
        GoToAltAz
        GoToRaDec
        SetRates
        Wait_For_Connect
        Wait_For_DisConnect
        Wait_For_Park
        Wait_For_UnPark
        Wait_For_Start_Slewing
        Wait_For_Stop_Slewing
        Wait_For_Operations_Finish
    End Enum

    Public Enum TReadWriteSelector
        selLoad = 0
        selSave = 1
    End Enum

    ''' <summary>
    ''' Numbers of MiveViaMain.GetTemperatureFromThrmometer for the sensors the card does not
    ''' regulate itself.
    ''' </summary>
    Public Enum Thermometers
        st_Temp_CloudSensor = 4
        st_Temp_Weather_In = 5
        st_Temp_Weather_Out = 6
    End Enum

    Public Structure TDomeAction
        Public dome_action_command As CardIo.TAction
        Public param1 As String
        Public param2 As String
        Public ScriptInfo As String
    End Structure

    Public Structure TTelescopeAction
        Public telescope_action_command As Telescope_Cmd
        Public ra As Double
        Public dec As Double
        Public alt As Double
        Public az As Double
        Public mov_sync_type As Boolean
        Public ScriptInfo As String
    End Structure

#End Region

#Region "Objects"

    Public log As New MyLog
    Public DriverError As New MyError
    Public CardError As New MyError

    Public DomeAction_List As New List(Of TDomeAction)
    Public Telescope_Action_List As New List(Of TTelescopeAction)

    Public csDriverID As String = "ASCOM.SolraVex.DomeLS"
    Public csDriverDescription As String = "SolraVex Local Server"

    ''' <summary>
    ''' Made at start so Config works without the main form (Setup); MiveViaMain.New replaces it.
    ''' </summary>
    Public DomeProfile As ASCOM.Utilities.Profile

    ' Made by other code: DomeCardConnect_Top, CardOpen, Global_Telescope_Init, the start-up code,
    ' the Config and map buttons, Map_Point_LoadPoints.
    Public card As CardIo = Nothing
    Public m_Weather As Weather = Nothing
    Public Global_Telescope As Class_Telescope = Nothing
    Public MiveViaMainForm As MiveViaMain = Nothing
    Public ConfigForm As Config = Nothing
    Public F_DomeMap As DomeMap = Nothing
    Public Points As Class_DomeMapPoints = Nothing

    Sub New()
        Try
            DomeProfile = New ASCOM.Utilities.Profile
            DomeProfile.DeviceType = "Dome"
        Catch ex As Exception
            DomeProfile = Nothing
        End Try
    End Sub

#End Region

#Region "Mode, actions and state"

    Public Mode As CardIo.TAction = CardIo.TAction.DomeDoNothing
    ''' <summary>
    ''' The action the command worker runs now; DomeDoNothing is the stop signal of every wait loop.
    ''' </summary>
    Public DomeAction As CardIo.TAction = CardIo.TAction.DomeDoNothing
    Public DomeActionOld As CardIo.TAction = CardIo.TAction.DomeDoNothing
    Public Direction As CardIo.TDomeState = CardIo.TDomeState.DomeStop
    Public Telescope_Action_Command As Telescope_Cmd = Telescope_Cmd.DoNothing

    ''' <summary>
    ''' Raw azimuth encoder count, 0 at the home sensor; kept current from the card by
    ''' GetDomeMoveDirectionAndDomeAzPosition.
    ''' </summary>
    Public DomeAzCounter As Long = My.Settings.Def_Dome_Counter_Az
    ''' <summary>
    ''' Rotation counter of the card: CCW adds, CW subtracts.
    ''' </summary>
    Public DomeRotateCounter As Long = My.Settings.Def_Dome_Counter_Rotate
    ''' <summary>
    ''' Odometer: every count the azimuth counter has moved, in either direction.
    ''' </summary>
    Public DomeAzCounter_DomeWay As Long = My.Settings.Def_DomeAzCounter_DomeWay
    Public DeltaAzCounter As Long = 0

    Public DomeGoToAz As Double = 0
    Public DomeGoToAz_Encoder As Double = 0
    ''' <summary>
    ''' Tolerance of AngleIsEqual in encoder ticks.
    ''' </summary>
    Public DomePositionComparePrecision As Integer = My.Settings.Def_Precision
    Public DomeInOpisitPosition As Boolean = False

    Public Dome_GoToAz_Is_Cross_Limits As Boolean = False
    Public Dome_GoToAz_Is_In_Range As Boolean = False
    Public Dome_GoToAz_Is_In_DerotateAngle As Boolean = False

    ' Baseline of the "dome rotates too slowly" check.
    Public CounterMoveStart As Long = 0
    Public timeCounterMoveStart As DateTime = Now

    Public Check_Shutter_1_StartTime As Boolean = False
    Public Check_Shutter_1_MoveTime As Boolean = False
    Public Check_Shutter_2_StartTime As Boolean = False
    Public Check_Shutter_2_MoveTime As Boolean = False
    Public timeCounter_Shutter_1_Start_Move As DateTime = Now
    Public timeCounter_Shutter_2_Start_Move As DateTime = Now
    Public DeltaT_Shutter_1_StartDelay As TimeSpan = TimeSpan.Zero
    Public DeltaT_Shutter_2_StartDelay As TimeSpan = TimeSpan.Zero

    Public Shutter_1_GoTo_Angle As Double = 0
    Public Shutter_2_GoTo_Angle As Double = 0

    Public Global_Telescope_GoTo_Alt As Double = 0
    Public Global_Telescope_GoTo_Az As Double = 0
    Public Global_Telescope_GoTo_Ra As Double = 0
    Public Global_Telescope_GoTo_Dec As Double = 0

    ''' <summary>
    ''' Step of the software encoder calibration (CalibrateDome); 0 starts it.
    ''' </summary>
    Public waitForHomeSensor As Integer = 0

    ''' <summary>
    ''' The card's state code; 0 without a card.
    ''' </summary>
    Public ReadOnly Property DomeStateCurrent As Long
        Get
            If card Is Nothing Then Return 0
            Try
                Return card.CardState_Current
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property

    Public Function DomeActionToTxt(ByVal Action As CardIo.TAction) As String
        Return Action.ToString()
    End Function

    Public Function ModeToTxt(ByVal DomeMode As CardIo.TAction) As String
        Return DomeMode.ToString()
    End Function

#End Region

#Region "Position"

    ''' <summary>
    ''' Degrees of azimuth per encoder count.
    ''' </summary>
    Private Function DegreesPerCount() As Double
        Dim CountsFor360 As Double = My.Settings.Def_DomeAzCounterFor360
        If CountsFor360 <= 0 Then CountsFor360 = 360
        Return 360 / CountsFor360
    End Function

    ''' <summary>
    ''' Folds any angle into 0 to 360 (360 itself gives 0).
    ''' </summary>
    Public Function Mod360(ByVal Angle As Double) As Double
        Dim a As Double = Angle Mod 360
        If a < 0 Then a = a + 360
        If a >= 360 Then a = a - 360
        Return a
    End Function

    ''' <summary>
    ''' Both ends belong to the range.
    ''' </summary>
    Public Function InRange(ByVal MinValue As Double, ByVal MaxValue As Double, ByVal Value As Double) As Boolean
        Return (Value >= MinValue) And (Value <= MaxValue)
    End Function

    ''' <summary>
    ''' True when the two angles lie within Precision encoder ticks of each other, measured the
    ''' short way round (359 and 1 are 2 degrees apart). Precision 0 asks for equal angles.
    ''' </summary>
    Public Function AngleIsEqual(ByVal Angle1 As Double, ByVal Angle2 As Double, ByVal Precision As Integer) As Boolean
        Dim Diff As Double = Math.Abs(Mod360(Angle1) - Mod360(Angle2))
        If Diff > 180 Then Diff = 360 - Diff
        Return Diff <= Math.Abs(Precision) * DegreesPerCount() + 0.000001
    End Function

    ''' <summary>
    ''' Azimuth of an encoder count. Count 0 is the home sensor at Def_DomeHomePosition. The card
    ''' counts up turning CCW (as its rotate counter does, and encoder GoTo uses both counters as
    ''' one), so the azimuth falls as the count rises and a CW move, which GoTo chooses for a
    ''' larger azimuth, lowers the count.
    ''' Example: home 10, 720 counts per turn, count 40 gives 10 - 20 = 350.
    ''' </summary>
    Public Function GetDomeAzPosition(ByVal Counter As Double) As Double
        Return Mod360(My.Settings.Def_DomeHomePosition - Counter * DegreesPerCount())
    End Function

    ''' <summary>
    ''' Signed angle turned since the rotate counter was reset, not folded (720 = two turns).
    ''' </summary>
    Public Function GetDomeRotateAngle(ByVal Counter As Double) As Double
        Return Counter * DegreesPerCount()
    End Function

    ''' <summary>
    ''' Current dome azimuth in degrees, 0 to 360, from DomeAzCounter; works without a card.
    ''' </summary>
    Public ReadOnly Property DomeAz As Double
        Get
            Return GetDomeAzPosition(DomeAzCounter)
        End Get
    End Property

    ' The odometer skips the read that follows an encoder-GoTo read (DomeAzCounter then held the
    ' rotate counter) and the first read from the card.
    Private m_LastReadWasExtCounter As Boolean = True

    ''' <summary>
    ''' Reads the azimuth and rotate counters from the card into DomeAzCounter and
    ''' DomeRotateCounter, adds the travel to DomeAzCounter_DomeWay and returns DomeAz. Direction is
    ''' overwritten only while the card turns CW or CCW. Without a card nothing changes.
    ''' </summary>
    Public Function GetDomeMoveDirectionAndDomeAzPosition(ByRef MoveDirection As CardIo.TDomeState) As Double
        If card Is Nothing Then Return DomeAz
        Try
            Dim State As CardIo.TDomeState = card.DomeState
            If State = CardIo.TDomeState.DomeRotateCW Or State = CardIo.TDomeState.DomeRotateCCW Then MoveDirection = State

            Dim ExtCounter As Boolean = st_ReadExtCounter
            Dim NewAzCounter As Long = card.CardReadCounter(My.Settings.Def_Sensor_Role_Number_01_Az_Counter, MoveDirection)
            DomeRotateCounter = CLng(card.CardRotateCounter_Read)

            If Not ExtCounter And Not m_LastReadWasExtCounter Then
                DomeAzCounter_DomeWay = DomeAzCounter_DomeWay + Math.Abs(NewAzCounter - DomeAzCounter)
            End If
            m_LastReadWasExtCounter = ExtCounter
            DomeAzCounter = NewAzCounter
        Catch ex As Exception
        End Try
        Return DomeAz
    End Function

    ''' <summary>
    ''' Baseline for the too-slow check, taken right before each move.
    ''' </summary>
    Public Sub SaveStartMovePosition()
        CounterMoveStart = DomeAzCounter
        timeCounterMoveStart = Now
    End Sub

    ''' <summary>
    ''' The motor turns: the card reports CW or CCW rotation.
    ''' </summary>
    Public ReadOnly Property Slewing As Boolean
        Get
            If card Is Nothing Then Return False
            Try
                Dim State As CardIo.TDomeState = card.DomeState
                Return (State = CardIo.TDomeState.DomeRotateCW) Or (State = CardIo.TDomeState.DomeRotateCCW)
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' ASCOM Slewing: any part of the dome moves, or a move is running or queued (an asynchronous
    ''' SlewToAzimuth returns as soon as its command is queued).
    ''' </summary>
    Public ReadOnly Property Slewing_ASCOM As Boolean
        Get
            If card Is Nothing Then Return False
            If Slewing Then Return True
            Dim Shutter As Integer = GetShutterStatus()
            If Shutter = ShutterState.shutterOpening Or Shutter = ShutterState.shutterClosing Then Return True
            If IsMoveAction(DomeAction) Then Return True
            Try
                For i As Integer = 0 To DomeAction_List.Count - 1
                    If IsMoveAction(DomeAction_List(i).dome_action_command) Then Return True
                Next
            Catch ex As Exception
                ' The worker took an entry meanwhile.
            End Try
            Return False
        End Get
    End Property

    Private Function IsMoveAction(ByVal Action As CardIo.TAction) As Boolean
        Select Case Action
            Case CardIo.TAction.Dome_GoToAzPosition, CardIo.TAction.Dome_GoToEncoderValue,
                 CardIo.TAction.Dome_GoToHomePosition, CardIo.TAction.Dome_FindHome,
                 CardIo.TAction.Dome_GoToParkPosition, CardIo.TAction.Dome_Derotate,
                 CardIo.TAction.Dome_Calibrate, CardIo.TAction.Dome_Calibrate_Motor_Inertia,
                 CardIo.TAction.Shutter_1_Open, CardIo.TAction.Shutter_1_Close, CardIo.TAction.Shutter_1_GoToAlt,
                 CardIo.TAction.Shutter_2_Open, CardIo.TAction.Shutter_2_Close, CardIo.TAction.Shutter_2_GoToAlt,
                 CardIo.TAction.Shutter_Ascom_Open, CardIo.TAction.Shutter_Ascom_Close
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' The dome stands at the home azimuth within DomePositionComparePrecision (a position, not
    ''' the home sensor).
    ''' </summary>
    Public Function GetDomeAtHome() As Boolean
        If card Is Nothing Then Return False
        Return AngleIsEqual(DomeAz, My.Settings.Def_DomeHomePosition, DomePositionComparePrecision)
    End Function

    Public Function GetDomeAtpark() As Boolean
        If card Is Nothing Then Return False
        Return AngleIsEqual(DomeAz, My.Settings.Def_DomeParkPosition, DomePositionComparePrecision)
    End Function

    ''' <summary>
    ''' ASCOM SetPark: the current azimuth becomes the park position, in My.Settings and the profile.
    ''' </summary>
    Public Sub setPark()
        My.Settings.Def_DomeParkPosition = Math.Round(DomeAz, 2)
        My.Settings.Save()
        Try
            DomeProfile.DeviceType = "Dome"
            If DomeProfile.IsRegistered(csDriverID) Then DomeProfile.WriteValue(csDriverID, "Def_DomeParkPosition", My.Settings.Def_DomeParkPosition.ToString(Globalization.CultureInfo.InvariantCulture))
        Catch ex As Exception
        End Try
        log.AddToLog(CardIo.TAction.Message, DomeAzCounter, "Set Park: " & Format(My.Settings.Def_DomeParkPosition, "000.00"))
    End Sub

    ''' <summary>
    ''' Current azimuth for a rotate-limit field of Config ("Rotate From", "Rotate To").
    ''' </summary>
    Public Function setposition(ByVal PositionName As String) As Double
        Dim Az As Double = Math.Round(DomeAz, 2)
        log.AddToLog(CardIo.TAction.Message, DomeAzCounter, PositionName & ": " & Format(Az, "000.00"))
        Return Az
    End Function

#End Region

#Region "Shutter"

    ''' <summary>
    ''' ASCOM ShutterState of one card shutter state; a stopped, part-open shutter counts as open.
    ''' </summary>
    Private Function ShutterStateToAscom(ByVal State As CardIo.TShutterState) As Integer
        Select Case State
            Case CardIo.TShutterState.ShutterIsOpen, CardIo.TShutterState.ShutterStop
                Return ShutterState.shutterOpen
            Case CardIo.TShutterState.ShutterIsClose
                Return ShutterState.shutterClosed
            Case CardIo.TShutterState.ShutterIsOpening
                Return ShutterState.shutterOpening
            Case CardIo.TShutterState.ShutterIsClosing
                Return ShutterState.shutterClosing
        End Select
        Return ShutterState.shutterError
    End Function

    ''' <summary>
    ''' Shutter state in ASCOM ShutterState numbers (open 0, closed 1, opening 2, closing 3,
    ''' error 4). With two shutters: an error wins, then opening, then closing; closed only when
    ''' both are closed. No card gives error.
    ''' </summary>
    Public Function GetShutterStatus() As Integer
        If card Is Nothing Then Return ShutterState.shutterError
        Try
            Dim s1 As Integer = ShutterStateToAscom(card.Shutter_1_State)
            If Not My.Settings.Def_Use_Two_Shutters Then Return s1
            Dim s2 As Integer = ShutterStateToAscom(card.Shutter_2_State)
            If s1 = ShutterState.shutterError Or s2 = ShutterState.shutterError Then Return ShutterState.shutterError
            If s1 = ShutterState.shutterOpening Or s2 = ShutterState.shutterOpening Then Return ShutterState.shutterOpening
            If s1 = ShutterState.shutterClosing Or s2 = ShutterState.shutterClosing Then Return ShutterState.shutterClosing
            If s1 = ShutterState.shutterClosed And s2 = ShutterState.shutterClosed Then Return ShutterState.shutterClosed
            Return ShutterState.shutterOpen
        Catch ex As Exception
            Return ShutterState.shutterError
        End Try
    End Function

    ''' <summary>
    ''' "Open", "Closed", "Opening", "Closing" or "Error"; "Unknown" before a card exists.
    ''' </summary>
    Public Function GetShutterStatusTxt() As String
        If card Is Nothing Then Return "Unknown"
        Return card.ShutterStateTXT(GetShutterStatus())
    End Function

#End Region

#Region "Telescope to dome"

    ''' <summary>
    ''' Dome azimuth in radians for a telescope at Alt/Az (degrees). With map points switched on and
    ''' loaded the map decides; otherwise the dome geometry of the settings does: mount centre
    ''' X0 (+S), Y0 (+E), Z0 (+Up) in mm from the dome centre, dome radius R, GEM offset r along
    ''' the declination axis, site latitude. Pier side: East +r, West -r; unknown is taken from
    ''' the part of the sky (A, C East; B, D West), then from the hour angle sign (only its sign is
    ''' used, so hours and radians both do). The opposite-position switch swaps the side.
    ''' </summary>
    Public Function TelescopeToDomePosition(ByVal Alt As Double, ByVal Az As Double, ByVal HourAngle As Double, ByVal Dec As Double,
                                            ByVal SideOfPier As PierSide, ByVal PartOfTheSky As Class_Telescope.PartsOfTheSky) As Double
        Dim East As Boolean
        Select Case SideOfPier
            Case PierSide.pierEast
                East = True
            Case PierSide.pierWest
                East = False
            Case Else
                Select Case PartOfTheSky
                    Case Class_Telescope.PartsOfTheSky.PartA, Class_Telescope.PartsOfTheSky.PartC
                        East = True
                    Case Class_Telescope.PartsOfTheSky.PartB, Class_Telescope.PartsOfTheSky.PartD
                        East = False
                    Case Else
                        East = (HourAngle < 0)
                End Select
        End Select
        If DomeInOpisitPosition Then East = Not East

        ' Map points: the west side holds the pier-flip ("opposite") points.
        If My.Settings.Def_MapPoint_UseMapPoint AndAlso Points IsNot Nothing Then
            Try
                If Points.NumberOfPoints > 0 Then
                    Dim D_Az As Double = -1
                    Dim D_Alt As Double = 0
                    Points.CalculatePosition(Not East, Az, Alt, My.Settings.Def_MapPoint_Accuracy, My.Settings.Def_MapPoint_Radius, D_Az, D_Alt)
                    If D_Az <> -1 Then Return degrad(Mod360(D_Az))
                End If
            Catch ex As Exception
            End Try
        End If

        Dim Latitude As Double
        Try
            Latitude = Class_Telescope.Get_Site_Latitude_From_Settings()
        Catch ex As Exception
            Return degrad(Mod360(Az))
        End Try

        Return degrad(DomeAzimuthFromGeometry(Alt, Az, Latitude, My.Settings.Def_Scope_X0, My.Settings.Def_Scope_Y0, My.Settings.Def_Scope_Z0,
                                              My.Settings.Def_DomeRadius, If(East, 1, -1) * My.Settings.Def_Gem_Axis))
    End Function

    ''' <summary>
    ''' Where the optical axis leaves the dome sphere, as an azimuth in degrees. Axes x south,
    ''' y east, z up; the tube starts at the mount centre moved GemOffset along the declination
    ''' axis (pole x tube). Example: Y0 500, R 1500, pointing north at the horizon gives 19.47.
    ''' Returns Az when R is 0, the tube starts outside the dome or points at the zenith.
    ''' </summary>
    Private Function DomeAzimuthFromGeometry(ByVal Alt As Double, ByVal Az As Double, ByVal Latitude As Double,
                                             ByVal X0 As Double, ByVal Y0 As Double, ByVal Z0 As Double,
                                             ByVal Radius As Double, ByVal GemOffset As Double) As Double
        Dim a As Double = Alt * Math.PI / 180
        Dim A_ As Double = Az * Math.PI / 180
        Dim fi As Double = Latitude * Math.PI / 180

        ' Tube direction and pole direction.
        Dim px As Double = -Math.Cos(a) * Math.Cos(A_)
        Dim py As Double = Math.Cos(a) * Math.Sin(A_)
        Dim pz As Double = Math.Sin(a)
        Dim qx As Double = -Math.Cos(fi)
        Dim qy As Double = 0
        Dim qz As Double = Math.Sin(fi)

        ' Declination axis = pole x tube; none when the tube points at the pole.
        Dim dx As Double = qy * pz - qz * py
        Dim dy As Double = qz * px - qx * pz
        Dim dz As Double = qx * py - qy * px
        Dim dl As Double = Math.Sqrt(dx * dx + dy * dy + dz * dz)
        If dl < 0.000000001 Then
            dx = 0 : dy = 0 : dz = 0
        Else
            dx = dx / dl : dy = dy / dl : dz = dz / dl
        End If

        Dim ox As Double = X0 + GemOffset * dx
        Dim oy As Double = Y0 + GemOffset * dy
        Dim oz As Double = Z0 + GemOffset * dz

        If Radius <= 0 Then Return Mod360(Az)
        Dim OP As Double = ox * px + oy * py + oz * pz
        Dim Disc As Double = OP * OP - (ox * ox + oy * oy + oz * oz) + Radius * Radius
        If Disc < 0 Then Return Mod360(Az)
        Dim t As Double = -OP + Math.Sqrt(Disc)

        Dim ix As Double = ox + t * px
        Dim iy As Double = oy + t * py
        If Math.Abs(ix) < 0.000001 And Math.Abs(iy) < 0.000001 Then Return Mod360(Az)
        Return Mod360(Math.Atan2(iy, -ix) * 180 / Math.PI)
    End Function

#End Region

#Region "Map points"

    ''' <summary>
    ''' Loads Def_MapPoint_FileName (or MapPoints.txt in the log folder) into Points.
    ''' </summary>
    Public Sub Map_Point_LoadPoints()
        Try
            If Points Is Nothing Then Points = New Class_DomeMapPoints
            Dim FileName As String = My.Settings.Def_MapPoint_FileName
            Points.Load(FileName)
        Catch ex As Exception
            log.AddToLog(CardIo.TAction.Message, DomeAzCounter, "Map points not loaded: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Map status for the main window: empty when map points are off.
    ''' </summary>
    Public ReadOnly Property MapPointsIndicator As String
        Get
            If Not My.Settings.Def_MapPoint_UseMapPoint Then Return ""
            If Points Is Nothing Then Return "Map: none"
            If Points.NumberOfPoints <= 0 Then Return "Map: none"
            Return "Map: " & Points.NumberOfPoints.ToString
        End Get
    End Property

#End Region

#Region "Labels and relays"

    ''' <summary>
    ''' Writes the card's output and input names (from the settings without a card) on the relay
    ''' and sensor labels of the main window. Label_RelayN shows output role N, SensorN_Label input
    ''' role N.
    ''' </summary>
    Public Sub SetLabelsName()
        Dim f As MiveViaMain = MiveViaMainForm
        If f Is Nothing Then Exit Sub

        Dim RelayLabels() As Label = {f.Label_Relay1, f.Label_Relay2, f.Label_Relay3, f.Label_Relay4, f.Label_Relay5, f.Label_Relay6, f.Label_Relay7,
                                      f.Label_Relay8, f.Label_Relay9, f.Label_Relay10, f.Label_Relay11, f.Label_Relay12, f.Label_Relay13, f.Label_Relay14}
        For n As Integer = 1 To 14
            If RelayLabels(n - 1) IsNot Nothing Then RelayLabels(n - 1).Text = OutputNameOf(n)
        Next

        Dim SensorLabels() As Label = {f.Sensor1_Label, f.Sensor3_Label, f.Sensor4_Label, f.Sensor5_Label, f.Sensor6_Label, f.Sensor7_Label}
        Dim SensorRoles() As Integer = {1, 3, 4, 5, 6, 7}
        For i As Integer = 0 To SensorLabels.Length - 1
            If SensorLabels(i) IsNot Nothing Then SensorLabels(i).Text = InputNameOf(SensorRoles(i))
        Next
    End Sub

    Private Function OutputNameOf(ByVal n As Integer) As String
        If card IsNot Nothing Then
            Try
                Return card.OutputName(CType(n, CardIo.TOutRole))
            Catch ex As Exception
            End Try
        End If
        Return CStr(My.Settings("Def_Relays_Name_" & n.ToString("00")))
    End Function

    Private Function InputNameOf(ByVal n As Integer) As String
        If card IsNot Nothing Then
            Try
                Return card.InputName(CType(n, CardIo.TInpRole))
            Catch ex As Exception
            End Try
        End If
        Return CStr(My.Settings("Def_Sensor_Name_" & n.ToString("00")))
    End Function

    ''' <summary>
    ''' Output of a relay name of the heating settings; Nothing for "none" and unknown names.
    ''' </summary>
    Private Function HeatRelay(ByVal RelayName As String) As CardIo.TOutRole?
        Select Case If(RelayName, "").Trim().ToUpper()
            Case "CCD" : Return CardIo.TOutRole.CCDOnOff
            Case "LIGHT" : Return CardIo.TOutRole.LightOnOff
            Case "FAN" : Return CardIo.TOutRole.FanOnOff
            Case "REL1" : Return CardIo.TOutRole.Rel1
            Case "REL2" : Return CardIo.TOutRole.Rel2
            Case "REL3" : Return CardIo.TOutRole.Rel3
            Case "REL4" : Return CardIo.TOutRole.Rel4
            Case "REL_SHUTTER_1_OPEN" : Return CardIo.TOutRole.Shutter_1_Open
            Case "REL_SHUTTER_1_CLOSE" : Return CardIo.TOutRole.Shutter_1_Close
            Case "REL_SHUTTER_2_OPEN" : Return CardIo.TOutRole.Shutter_2_Open
            Case "REL_SHUTTER_2_CLOSE" : Return CardIo.TOutRole.Shutter_2_Close
        End Select
        Return Nothing
    End Function

    ' Last state written per thermostat, so the relays are switched only on a change.
    Private HeatRelayState As New Dictionary(Of String, CheckState)

    Private Sub SetHeatRelays(ByVal Key As String, ByVal Relay1 As String, ByVal Relay2 As String, ByVal Active As Boolean)
        Dim State As CheckState = If(Active, CheckState.Checked, CheckState.Unchecked)
        Dim Old As CheckState
        If HeatRelayState.TryGetValue(Key, Old) AndAlso Old = State Then Exit Sub
        HeatRelayState(Key) = State
        For Each Name As String In {Relay1, Relay2}
            Dim Role As CardIo.TOutRole? = HeatRelay(Name)
            If Role.HasValue Then card.setStateOutDigitalChannel(Role.Value, State)
        Next
        log.AddToLog(CardIo.TAction.Relay_On_Off, DomeAzCounter, "Heat " & Key & ": " & Relay1 & ", " & Relay2 & " " & State.ToString)
    End Sub

    ''' <summary>
    ''' Software thermostat of one thermometer: Mode "Biger" switches both relays on above
    ''' Threshold, "Lower" below it; "None" leaves them alone (BigerLower).
    ''' </summary>
    Public Sub DomeHeat_SetRelays(ByVal Thermometer As Thermometers, ByVal Relay1 As String, ByVal Relay2 As String, ByVal Threshold As Double, ByVal BigerLower As String)
        If card Is Nothing Or MiveViaMainForm Is Nothing Then Exit Sub
        If HeatRelay(Relay1) Is Nothing And HeatRelay(Relay2) Is Nothing Then Exit Sub
        Dim Temperature As Double = MiveViaMainForm.GetTemperatureFromThrmometer(CByte(Thermometer))
        Select Case If(BigerLower, "").Trim().ToUpper()
            Case "BIGER"
                SetHeatRelays(Thermometer.ToString, Relay1, Relay2, Temperature > Threshold)
            Case "LOWER"
                SetHeatRelays(Thermometer.ToString, Relay1, Relay2, Temperature < Threshold)
        End Select
    End Sub

    ''' <summary>
    ''' Fan/heater on the difference of the two thermometers named in the settings: the relays are
    ''' on while it is above Def_Thermometers_Delta_Temp.
    ''' </summary>
    Public Sub DomeHeat_SetRelays_On_Delta()
        If card Is Nothing Or MiveViaMainForm Is Nothing Then Exit Sub
        Dim Relay1 As String = My.Settings.Def_Thermometers_RelayName_1
        Dim Relay2 As String = My.Settings.Def_Thermometers_RelayName_2
        If HeatRelay(Relay1) Is Nothing And HeatRelay(Relay2) Is Nothing Then Exit Sub
        Dim Delta As Double = MiveViaMainForm.GetTemperatureFromThrmometer(7)
        SetHeatRelays("Delta", Relay1, Relay2, Delta > My.Settings.Def_Thermometers_Delta_Temp)
    End Sub

#End Region

#Region "Encoder calibration"

    Private CalibrateStartTime As DateTime = Now
    Private Const CalibrateMaxSeconds As Integer = 600

    ''' <summary>
    ''' One step of the software calibration of the azimuth encoder, called again until DomeAction
    ''' is DomeDoNothing: turn CCW to the home sensor (step 1), zero the counter there, leave home
    ''' (2), and at the next home pass (3) the count is the counts per turn. Ends on success, a
    ''' stop, a lost card or after CalibrateMaxSeconds.
    ''' </summary>
    Public Sub CalibrateDome()
        If Not MiveViaUSB_cardExists_Top(card) Then
            DomeAction = CardIo.TAction.DomeDoNothing
            Exit Sub
        End If

        Select Case waitForHomeSensor
            Case 0
                CalibrateStartTime = Now
                SaveStartMovePosition()
                card.DomeRotateCCW = CheckState.Checked
                log.AddToLog(CardIo.TAction.Dome_Calibrate, DomeAzCounter, "Calibrate: search home")
                waitForHomeSensor = 1
            Case 1
                If card(CardIo.TInpRole.AtHome) = CheckState.Checked Then
                    card.CardResetCounter(My.Settings.Def_Sensor_Role_Number_01_Az_Counter)
                    DomeAzCounter = 0
                    log.AddToLog(CardIo.TAction.Dome_Calibrate, DomeAzCounter, "Calibrate: home, counter reset")
                    waitForHomeSensor = 2
                End If
            Case 2
                If card(CardIo.TInpRole.AtHome) <> CheckState.Checked Then waitForHomeSensor = 3
            Case 3
                If card(CardIo.TInpRole.AtHome) = CheckState.Checked Then
                    Dim Counts As Long = Math.Abs(CLng(card.CardReadCounter(My.Settings.Def_Sensor_Role_Number_01_Az_Counter, CardIo.TDomeState.DomeRotateCCW)))
                    ' Home is 0 again for the turn just measured.
                    card.CardResetCounter(My.Settings.Def_Sensor_Role_Number_01_Az_Counter)
                    DomeAzCounter = 0
                    card.DomeCommand = CardIo.TDomeState.DomeStop
                    card.DomeStop = CheckState.Checked
                    waitForHomeSensor = 0
                    DomeAction = CardIo.TAction.DomeDoNothing
                    log.AddToLog(CardIo.TAction.Dome_Calibrate, DomeAzCounter, "Calibrate: counts for 360 = " & Counts)
                    If Counts > 0 Then
                        If MsgBox("Do you want to save new DomeAz counter for 360 degree value: " & Counts, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            My.Settings.Def_DomeAzCounterFor360 = CInt(Counts)
                            Try
                                DomeProfile.WriteValue(csDriverID, "Def_DomeAzCounterFor360", My.Settings.Def_DomeAzCounterFor360)
                            Catch ex As Exception
                            End Try
                            My.Settings.Save()
                        End If
                    End If
                    Exit Sub
                End If
        End Select

        If Now.Subtract(CalibrateStartTime).TotalSeconds > CalibrateMaxSeconds Then
            card.DomeCommand = CardIo.TDomeState.DomeStop
            card.DomeStop = CheckState.Checked
            waitForHomeSensor = 0
            DomeAction = CardIo.TAction.DomeDoNothing
            log.AddToLog(CardIo.TAction.Dome_Calibrate, DomeAzCounter, "Calibrate: home not found")
            Exit Sub
        End If

        Pause_Soft(100)
    End Sub

#End Region

#Region "Settings and ASCOM profile"

    ''' <summary>
    ''' True when the driver is registered in the profile as a Dome.
    ''' </summary>
    Public Function AscomProfileIsRegistered(ByVal Profile As ASCOM.Utilities.Profile, ByVal DriverID As String, ByVal DriverDescription As String) As Boolean
        If Profile Is Nothing Then Return False
        Profile.DeviceType = "Dome"
        Return Profile.IsRegistered(DriverID)
    End Function

    ''' <summary>
    ''' Copies every My.Settings value to (selSave) or from (selLoad) the profile, one profile
    ''' value per setting under the setting's name. Values missing in the profile keep the
    ''' setting as it is.
    ''' </summary>
    Public Sub Config_Read_Write_to_Registry(ByVal Profile As ASCOM.Utilities.Profile, ByVal DriverID As String, ByVal DriverDescription As String, ByVal Selector As TReadWriteSelector)
        If Profile Is Nothing Then Exit Sub
        Profile.DeviceType = "Dome"
        Select Case Selector
            Case TReadWriteSelector.selSave
                If Not Profile.IsRegistered(DriverID) Then Profile.Register(DriverID, DriverDescription)
                For Each p As System.Configuration.SettingsProperty In My.Settings.Properties
                    Profile.WriteValue(DriverID, p.Name, SettingToText(My.Settings(p.Name)))
                Next
            Case TReadWriteSelector.selLoad
                If Not Profile.IsRegistered(DriverID) Then Exit Sub
                For Each p As System.Configuration.SettingsProperty In My.Settings.Properties
                    Dim Text As String = Profile.GetValue(DriverID, p.Name, "", "")
                    If Text <> "" Then
                        Try
                            My.Settings(p.Name) = SettingFromText(p.PropertyType, Text)
                        Catch ex As Exception
                            ' A value that does not fit the setting's type leaves the setting.
                        End Try
                    Else
                        ' Kept, and assigned to itself: Mono saves a setting that was never
                        ' assigned as an empty value.
                        My.Settings(p.Name) = My.Settings(p.Name)
                    End If
                Next
                DomePositionComparePrecision = My.Settings.Def_Precision
        End Select
    End Sub

    ''' <summary>
    ''' Every setting back to its default (first run, no profile yet); callers save.
    ''' </summary>
    Public Sub RestoreMyDefaultsSettings()
        For Each p As System.Configuration.SettingsProperty In My.Settings.Properties
            Try
                My.Settings(p.Name) = SettingFromText(p.PropertyType, CStr(p.DefaultValue))
            Catch ex As Exception
            End Try
        Next
        DomePositionComparePrecision = My.Settings.Def_Precision
    End Sub

    Private Function SettingToText(ByVal Value As Object) As String
        If Value Is Nothing Then Return ""
        If TypeOf Value Is Double Then Return CDbl(Value).ToString("R", Globalization.CultureInfo.InvariantCulture)
        If TypeOf Value Is DateTime Then Return CDate(Value).ToString("o", Globalization.CultureInfo.InvariantCulture)
        Return CStr(Value)
    End Function

    ''' <summary>
    ''' Number texts are read with either decimal mark.
    ''' </summary>
    Private Function SettingFromText(ByVal SettingType As Type, ByVal Text As String) As Object
        Dim Number As Double
        Select Case SettingType
            Case GetType(String)
                Return Text
            Case GetType(Boolean)
                Return CBool(Text)
            Case GetType(DateTime)
                Return DateTime.Parse(Text, Globalization.CultureInfo.InvariantCulture)
        End Select
        If Not Double.TryParse(Text.Trim().Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Number) Then
            Number = My_CDbl(Text)
        End If
        Select Case SettingType
            Case GetType(Integer) : Return CInt(Number)
            Case GetType(Long) : Return CLng(Number)
            Case GetType(Byte) : Return CByte(Number)
            Case GetType(Single) : Return CSng(Number)
            Case GetType(Decimal) : Return CDec(Number)
        End Select
        Return Number
    End Function

#End Region

End Module
