' Wraps one late-bound telescope driver object, chosen at construction from a type string, and
' caches a snapshot of its pointing and state. Get_Telescope_Status is the refresh step: it reads
' RA/Dec from the driver, takes Alt/Az from the driver or computes them with the ASCOM Transform,
' then derives hour angle, part of the sky, side of pier, connection, slewing and park state in an
' order where each step reads fields the previous one wrote. The plain getters return those cached
' fields. My.Settings options choose how park state, parking, slewing and side of pier are
' obtained; many driver failures become message boxes and myDome.DriverError numbers.
Imports System.Math
Imports ASCOM.Astrometry.AstroUtils
Imports System.Runtime.InteropServices
Imports System.Threading.Thread
Imports ASCOM.Utilities
Imports ASCOM.DeviceInterface

Public Class Class_Telescope

    'Coordinate conversion and definition: 
    'NOTE: coordinates are at mid-epoch  (2000, equinox of Ra_App, meaning JNow)
    '   the others are JNow and J2000
    '     object J2000 ---Proper Motion---> object JNow --> Observed Rise/Set Ra/Dec JNow --Refration--> Topocentric alt/az -->   Pointing coords.
    '       (Catalog lookup)   ^___move____^    ^____GAST____^    ^____rotate___^  ^____refration___^          ^___drives____^
    'Source: Telescope-Programming-Model -  ASCOM

    Public Enum ErrorInfo
        noError = 0
        UnexpectedError = 1
        ''' <summary>
        ''' Get_Telescope_Status reacts to BadAltAz from the driver by computing Alt/Az from RA/Dec
        ''' itself; UnexpectedError is what it records when its own read sequence throws.
        ''' </summary>
        BadAltAz = 2
        BadRaDec = 3
        BadSleving = 4
        BadTracking = 5
        BadAtPark = 6
        BadSideOfPier = 7
    End Enum
    ''' <summary>
    ''' Set only by Get_Telescope_Status, so it describes the last status refresh; connect, slew and
    ''' park failures go to myDome.DriverError.ErrorNum instead.
    ''' </summary>
    Public ReadOnly Property Error_Info() As ErrorInfo
        Get
            Return Local_errorInfo
        End Get
    End Property
    Private Local_errorInfo As ErrorInfo = ErrorInfo.noError
    Public Enum FocusControl
        SlowIn = 1
        SlowOut = 2
        FastIn = 3
        FastOut = 4
    End Enum
    ''' <summary>
    ''' Two schemes fill this: PartOfTheSky_Calculate maps azimuth quadrants and PartOfTheSky_ASCOM
    ''' maps hour-angle ranges; m_SideOfPier then treats A and C as east and B and D as west unless
    ''' a diagram setting overrides them.
    ''' </summary>
    Public Enum PartsOfTheSky As Byte
        PartUnknown = 0
        PartA = 1
        PartB = 2
        PartC = 3
        PartD = 4
    End Enum

    ''' ''''''''''' constructors and initializators '''''''''
    Private O_Telescope As Object = Nothing     'Object class to support
    Private Local_ScopeType As String = ""      'Remember the type of device
    Private Local_ScopeAtPark As Boolean        'If true scope is in AtPark position
    Private Local_TelescopeIsConnected As Boolean = False   'Local variable represent telescope state
    Private Local_can_Get_PierSide As Boolean = False       'Local variable represent telescope driver capability to get the pier side

    ''' <summary>
    ''' Stores the type string, creates the matching driver and loads the site from settings; it
    ''' does not connect.
    ''' </summary>
    Public Sub New(ByVal ScType As String)
        ' Set our local variable to be the passed parameter
        ' if Telescope have not been initialized yet...
        Local_ScopeType = ScType
        If O_Telescope Is Nothing Then
            Try
                ' Type strings must match exactly; any other value leaves no driver and shows no
                ' message.
                Select Case ScType
                    Case "ASCOM" : O_Telescope = New Telescope_ASCOM
                    Case "TheSky6" : O_Telescope = New Telescope_TheSky6
                    Case "TheSkyX" : O_Telescope = New Telescope_TheSkyX
                    Case "no Scope" : O_Telescope = New Telescope_NoScope
                    ' The file-based driver is given the status file name stored in settings.
                    Case "FileSystem" : O_Telescope = New Telescope_FileSystem(My.Settings.Def_TelescopeStatusFileName)
                    Case "CdC" : O_Telescope = New Telescope_CdC
                    Case Else : O_Telescope = Nothing
                End Select
                'initialize some properties  
                Get_Site_Elevation_From_Settings()
                Get_Site_Latitude_From_Settings()
                Get_Site_Longitude_From_Settings()
                Local_TelescopeIsConnected = False
                ' Site values are read from settings here; Site_Lat_Long_Elevation can later
                ' replace them with the driver's values or push them to the driver.
                Local_Site_Lat = Get_Site_Latitude_From_Settings()
                Local_Site_Long = Get_Site_Longitude_From_Settings()
                Local_Site_Elevation = Get_Site_Elevation_From_Settings()
            Catch ex As Exception
                O_Telescope = Nothing
                MsgBox("There is the problem with telescope object creation" & vbCrLf & ex.Message)
            End Try
        End If    ' end of declaration setting....
    End Sub
    ''' <summary>
    ''' Clears the connection and park flags and releases the driver; Connect = False calls this, so
    ''' after a disconnect this instance has no driver and a later Connect = True only logs.
    ''' </summary>
    Public Sub Dispose()
        Local_TelescopeIsConnected = False
        Local_ScopeAtPark = False
        O_Telescope = Nothing
    End Sub

    ''' ''''''''''' propeties and function interface to telescopes '''''''''''''''''''''''''
    ''!! We keep Telescope coordinates like that: 
    ''Local_Ra [hours] real number 0-24
    ''Local_Dec [degrees] real number -90 to +90
    ''Local_Az [degrees] real number 0-360
    ''Local_Alt [degrees] real number 0-90
    ''Bi make function for output in HMS, DMS, DM...

    Private Local_Alt As Double = 0   'Local variable represent Altitude the telescope is pointing to
    Private Local_Az As Double = 0    'Local variable represent Azimuth the telescope is pointing to
    Private Local_Ra As Double = 0    'Local variable represent RA the telescope is pointing to
    Private Local_Dec As Double = 0   'Local variable represent Declination the telescope is pointing to
    Private Local_HourAngle As Double = 0   'Local variable represent Hour Angle the telescope is pointing to
    Private Local_Site_Name As String = ""  'Local variable represent Name of the Site
    Private Local_Site_Lat As Object = 0    'Local variable represent Site Latitude
    Private Local_Site_Long As Object = 0    'Local variable represent Site Longitude
    Private Local_Site_Elevation As Object = 0    'Local variable represent Site Elevation
    ''' <summary>
    ''' -1 is ASCOM pierUnknown, the value reported until the first SideOfPier_Calculate.
    ''' </summary>
    Private Local_SideOfPier As PierSide = -1
    Private Local_PartOfTheSky As PartsOfTheSky
    Private Local_Slewing As Boolean = False
    ''' <summary>
    ''' Starts at 0, so the first calculated-slewing refresh compares against RA 0, Dec 0 and
    ''' reports slewing for any other position.
    ''' </summary>
    Private old_Ra As Double = 0    'Last read RA, used to detect slewing
    Private old_Dec As Double = 0   'Last read Declination, used to detect slewing

    ''' <summary>
    ''' Shared by both conversion methods; each call rewrites the site properties before setting
    ''' coordinates, so a conversion does not carry over the previous call's site.
    ''' </summary>
    Private transform As New Astrometry.Transform.Transform
    Private AstrometryNOVASNOVAS31 As New Astrometry.NOVAS.NOVAS31

    ''' <summary>
    ''' Rounds each coordinate to three decimals and reports a change when either differs. Example:
    ''' RA 5.12340 against 5.12349 both round to 5.123, so no change; 5.1234 against 5.1240 gives
    ''' 5.123 versus 5.124, a change. Parameters are untyped, so Math.Round is resolved at run time,
    ''' and it rounds halves to even.
    ''' </summary>
    Private Function ComparePosition(ByVal Old_Dec, ByVal Old_Ra, ByVal Declination, ByVal RightAscension) As Object
        Dim AccurancyOfComparison As Integer = 3
        Return (Math.Round(Old_Dec, AccurancyOfComparison) <> Math.Round(Declination, AccurancyOfComparison)) Or (Math.Round(Old_Ra, AccurancyOfComparison) <> Math.Round(RightAscension, AccurancyOfComparison))
    End Function
    ''' <summary>
    ''' Must run before the cached getters mean anything. Order after the driver read matters:
    ''' HourAngle_Calculate needs the new Alt/Az, PartOfTheSky_Calculate needs the new Az, and
    ''' SideOfPier_Calculate reads the part just computed.
    ''' </summary>
    Public Sub Get_Telescope_Status()
        Dim RightAscension As Double
        Dim Declination As Double
        Try
            ' The driver refreshes its own values first; the properties read next come from that
            ' refresh.
            O_Telescope.Get_Telescope_Status()
            Local_errorInfo = O_Telescope.ErrorInfo
            'Read and set to the local variable state of the Scope
            RightAscension = O_Telescope.Position_RightAscension
            Declination = O_Telescope.Position_Declination

            'Convert Coordinates if needed
            If Local_errorInfo = ErrorInfo.BadAltAz Or My.Settings.Def_Telescope_Calculate_Alt_Az_On_Ra_Dec Then

                Dim V_azimuth As Double = 0.0
                Dim V_altitude As Double = 0.0

                RaDec_To_AltAz(degrad(myDome.Global_Telescope.Site_Latitude), degrad(myDome.Global_Telescope.Site_Longitude), myDome.Global_Telescope.Site_Elevation, V_altitude, V_azimuth, degrad(RightAscension), degrad(Declination))
                Local_Alt = raddeg(V_altitude)
                Local_Az = raddeg(V_azimuth)

            Else
                Local_Alt = O_Telescope.Position_Altitude
                Local_Az = O_Telescope.Position_Azimuth
            End If
            Local_Ra = RightAscension
            Local_Dec = Declination
            Local_HourAngle = HourAngle_Calculate
            Local_PartOfTheSky = PartOfTheSky_Calculate
            Local_SideOfPier = SideOfPier_Calculate
            Local_TelescopeIsConnected = O_Telescope.Connect

            ' Only in calculated mode is Slewing written here; otherwise the Slewing getter asks
            ' the driver each time it is read.
            If My.Settings.Def_Telescope_Calculate_Sleving Then
                If ComparePosition(old_Dec, old_Ra, Local_Dec, Local_Ra) Then
                    Slewing = True
                Else
                    Slewing = False
                End If
            End If
            ' With manual park control the stored flag is left as Park, FindHome or Dispose set
            ' it.
            If My.Settings.Def_TelescopeParkSensorType <> "Manual Control" Then
                Local_ScopeAtPark = O_Telescope.AtPark ' Get the AtPark state
            End If 'Telescope driver AtPark state
            ' Updated only after every earlier step succeeded; an exception leaves the previous
            ' position as the slewing reference.
            old_Dec = Local_Dec
            old_Ra = Local_Ra
        Catch ex As Exception
            ' Any failure in this sequence keeps the driver object and marks the reading as
            ' failed; the next call reads the driver again.
            Local_errorInfo = ErrorInfo.UnexpectedError
        End Try
    End Sub

    Public Sub SetupDialog()
        ' call the setup screen for the connected scope... NOTE only can be called when scope is connected
        O_Telescope.SetupDialog()
    End Sub

    ''' <summary>
    ''' The getter returns the cached flag, updated by this setter and by each Get_Telescope_Status;
    ''' it does not query the driver.
    ''' </summary>
    Public Property Connect() As Boolean
        'Get the Connection state
        Get
            Return Local_TelescopeIsConnected
        End Get

        Set(ByVal value As Boolean)
            'Set the telescope Connect state
            If value = True Then myDome.log.AddToLog(CardIo.TAction.Info_Scope_Connect, myDome.DomeAzCounter, "")
            If value = False Then myDome.log.AddToLog(CardIo.TAction.Info_Scope_Disconnect, myDome.DomeAzCounter, "")

            Try
                If Not O_Telescope Is Nothing Then
                    O_Telescope.Connect = value
                    ' Reads the state back from the driver, so the cache holds whether the
                    ' connection really changed, not the requested value; with no driver this is
                    ' skipped and the flag keeps its old value.
                    Local_TelescopeIsConnected = O_Telescope.Connect
                End If
            Catch ex As Exception
                MsgBox("There is a problem with telescope Connect" & vbCrLf & ex.Message)
                myDome.log.AddToLog(CardIo.TAction.Info_Scope_Disconnect, myDome.DomeAzCounter, "There is a problem with telescope Connect")
                If value = True Then myDome.DriverError.ErrorNum = 4001
                If value = False Then myDome.DriverError.ErrorNum = 4002
            End Try

            'do some action on change mode
            If Local_TelescopeIsConnected Then
                Try
                    Local_can_Get_PierSide = True
                    Dim p As PierSide = SideOfPier
                Catch ex As Exception
                    Local_can_Get_PierSide = False
                End Try
            End If

            ' Any disconnect request, successful or not, ends in Dispose.
            If value = False Then 'Mark as disconnect all variables 
                Dispose()
            End If
        End Set
    End Property
    ''' <summary>
    ''' No catch: with no driver this throws; Park calls it inside its own Try.
    ''' </summary>
    Public ReadOnly Property CanPark() As Boolean
        Get
            Return O_Telescope.CanPark
        End Get
    End Property
    Public ReadOnly Property CanSlew() As Boolean
        Get
            Return O_Telescope.CanSlew
        End Get
    End Property
    ''' <summary>
    ''' The getter returns False on any driver exception; the setter has no catch, so callers see
    ''' driver errors.
    ''' </summary>
    Public Property Tracking() As Object
        Get
            Try
                Return O_Telescope.Tracking
            Catch ex As Exception
                ' This exception will occur if the AtPark is raised during an UnPark 
                ' sequence
                Return False
            End Try
        End Get
        Set(ByVal value)
            O_Telescope.Tracking() = value
        End Set
    End Property

    ''' <summary>
    ''' Classifies the cached hour angle: [0,6) D, [6,12) B, (-6,0) A, (-12,-6] C; 12 and above or
    ''' -12 and below stay PartUnknown. Example: -3 gives A, 7 gives B.
    ''' </summary>
    Public ReadOnly Property PartOfTheSky_ASCOM() As PartsOfTheSky
        Get
            Dim hangle As Double
            Dim part As PartsOfTheSky = PartsOfTheSky.PartUnknown

            hangle = HourAngle
            If hangle >= 0 And hangle < 6 Then part = PartsOfTheSky.PartD
            If hangle >= 6 And hangle < 12 Then part = PartsOfTheSky.PartB
            If hangle < 0 And hangle > -6 Then part = PartsOfTheSky.PartA
            If hangle <= -6 And hangle > -12 Then part = PartsOfTheSky.PartC
            Return part
        End Get
    End Property
    ''' <summary>
    ''' Untyped property returning the part cached by the last PartOfTheSky_Calculate.
    ''' </summary>
    Public ReadOnly Property PartOfTheSky()
        Get
            Return Local_PartOfTheSky
        End Get
    End Property
    ''' <summary>
    ''' Maps the cached azimuth by quadrant: [0,90) C, [90,180) A, [180,270) D, [270,360] B,
    ''' anything else PartUnknown, and caches the result. Example: azimuth 135 gives A, which
    ''' m_SideOfPier then treats as east.
    ''' </summary>
    Public ReadOnly Property PartOfTheSky_Calculate() As PartsOfTheSky
        Get
            Dim part As PartsOfTheSky = PartsOfTheSky.PartUnknown
            If (Az >= 0) And (Az < 90) Then part = PartsOfTheSky.PartC
            If (Az >= 90) And (Az < 180) Then part = PartsOfTheSky.PartA
            If (Az >= 180) And (Az < 270) Then part = PartsOfTheSky.PartD
            If (Az >= 270) And (Az <= 360) Then part = PartsOfTheSky.PartB
            Local_PartOfTheSky = part
            Return Local_PartOfTheSky
        End Get
    End Property
    ''' <summary>
    ''' Display text for a part; PartUnknown gives "?".
    ''' </summary>
    Public ReadOnly Property PartOfTheSky_ToString(ByVal Part As PartsOfTheSky)
        Get
            Select Case Part
                Case PartsOfTheSky.PartA : Return "Part A"
                Case PartsOfTheSky.PartB : Return "Part B"
                Case PartsOfTheSky.PartC : Return "Part C"
                Case PartsOfTheSky.PartD : Return "Part D"
                Case Else : Return "?"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Only the exact strings "E" and "W" map to a side; empty or any other text from the diagram
    ''' settings gives pierUnknown.
    ''' </summary>
    Public Function m_SideOfPier_Convert(ByVal s As String) As PierSide
        Select Case s
            Case "E" : Return PierSide.pierEast
            Case "W" : Return PierSide.pierWest
            Case Else : Return PierSide.pierUnknown
        End Select

    End Function

    ''' <summary>
    ''' Derives the side from the cached part, not from a fresh calculation: A and C give east, B
    ''' and D west, PartUnknown gives pierUnknown. With the diagram option on, the per-part setting
    ''' replaces that default. Example: PartA is east by default, but west if the Part A diagram
    ''' setting is "W".
    ''' </summary>
    Public ReadOnly Property m_SideOfPier() As PierSide
        Get
            Dim sop As PartsOfTheSky = PartsOfTheSky.PartUnknown
            sop = PartOfTheSky

            m_SideOfPier = PierSide.pierUnknown
            If sop = PartsOfTheSky.PartA Or sop = PartsOfTheSky.PartC Then m_SideOfPier = PierSide.pierEast
            If sop = PartsOfTheSky.PartB Or sop = PartsOfTheSky.PartD Then m_SideOfPier = PierSide.pierWest

            If My.Settings.Def_SideOfPier_From_Diagram Then
                Select Case sop
                    Case PartsOfTheSky.PartA : m_SideOfPier = m_SideOfPier_Convert(My.Settings.Def_SideOfPier_Diagram_Part_A)
                    Case PartsOfTheSky.PartB : m_SideOfPier = m_SideOfPier_Convert(My.Settings.Def_SideOfPier_Diagram_Part_B)
                    Case PartsOfTheSky.PartC : m_SideOfPier = m_SideOfPier_Convert(My.Settings.Def_SideOfPier_Diagram_Part_C)
                    Case PartsOfTheSky.PartD : m_SideOfPier = m_SideOfPier_Convert(My.Settings.Def_SideOfPier_Diagram_Part_D)
                    Case Else
                End Select
            End If
            Return m_SideOfPier
        End Get
    End Property

    ''' <summary>
    ''' Swaps east and west; pierUnknown maps to itself.
    ''' </summary>
    Public Function SideOfPier_Invers(ByVal ScopePierSide As PierSide) As PierSide
        'Convert the PierSide to the opposite value
        Select Case ScopePierSide
            Case ASCOM.DeviceInterface.PierSide.pierEast : SideOfPier_Invers = ASCOM.DeviceInterface.PierSide.pierWest
            Case ASCOM.DeviceInterface.PierSide.pierWest : SideOfPier_Invers = ASCOM.DeviceInterface.PierSide.pierEast
            Case ASCOM.DeviceInterface.PierSide.pierUnknown : SideOfPier_Invers = ASCOM.DeviceInterface.PierSide.pierUnknown
        End Select

    End Function
    Public ReadOnly Property SideOfPier As ASCOM.DeviceInterface.PierSide
        Get
            Return Local_SideOfPier
        End Get
    End Property
    ''' <summary>
    ''' Later options override earlier ones: driver or computed value first, then the Calculate
    ''' option, then the Diagram option, then inversion applied to whatever came before. The result
    ''' is cached for SideOfPier.
    ''' </summary>
    Public ReadOnly Property SideOfPier_Calculate As ASCOM.DeviceInterface.PierSide
        Get
            Dim _SideOfPier As Integer
            ' A failing driver read skips its assignment under Resume Next, so _SideOfPier stays
            ' pierUnknown and the following check falls back to m_SideOfPier.
            On Error Resume Next

            _SideOfPier = ASCOM.DeviceInterface.PierSide.pierUnknown
            If My.Settings.Def_SideOfPier_Use Then ' get the sideOfPier from telescope driver
                _SideOfPier = ASCOM.DeviceInterface.PierSide.pierUnknown
                If Local_can_Get_PierSide Then 'If driver can Return a value
                    _SideOfPier = O_Telescope.SideOfPier
                    If _SideOfPier = ASCOM.DeviceInterface.PierSide.pierUnknown Then
                        _SideOfPier = m_SideOfPier 'Try to calculate Side Of Pier by our self if driver error
                    End If
                Else 'If driver can not Return a value 
                    _SideOfPier = m_SideOfPier
                End If
            End If

            If My.Settings.Def_SideOfPier_Calculate Then
                _SideOfPier = m_SideOfPier 'If option to manual calculate is activated 
            End If
            '	04.06.2016 added for SideOfPier influenced directly from Diagram (if defined) 
            If My.Settings.Def_SideOfPier_From_Diagram Then
                _SideOfPier = m_SideOfPier     'Read value defined into diagram if activated 
            End If
            ' Inversion runs last, so with it on a computed east becomes west; pierUnknown stays
            ' unknown.
            If My.Settings.Def_SideOfPier_Invers Then 'If option to invert the side of pier is activated
                _SideOfPier = SideOfPier_Invers(_SideOfPier)
            End If

            Local_SideOfPier = _SideOfPier
            Return Local_SideOfPier
        End Get
    End Property
    ''' <summary>
    ''' Combines the given side with the cached part, not a part derived from the argument. Example:
    ''' pierWest with cached PartB gives "Side W-Part B"; pierUnknown with PartUnknown gives "Side
    ''' I-?".
    ''' </summary>
    Public ReadOnly Property SideOfPier_ToString(ByVal SideOfPier As ASCOM.DeviceInterface.PierSide) As String
        Get
            Dim tmpStr As String = ""
            Select Case SideOfPier
                Case ASCOM.DeviceInterface.PierSide.pierEast : tmpStr = "Side E"
                Case ASCOM.DeviceInterface.PierSide.pierWest : tmpStr = "Side W"
                Case Else : tmpStr = "Side I"
            End Select
            tmpStr = tmpStr & "-" & PartOfTheSky_ToString(PartOfTheSky)
            Return tmpStr
        End Get
    End Property

    'Function find and or set Alt Azimuth position
    Public ReadOnly Property Az_Txt()
        Get
            Return FmtSexa(Local_Az, True)
        End Get
    End Property
    Public ReadOnly Property Alt_Txt()
        Get
            Return FmtSexa(Local_Alt, True)
        End Get
    End Property
    ''' <summary>
    ''' Driver errors are absorbed here: an error number is set and a message shown, and no
    ''' exception reaches the caller, which is why Park's tracking-off step still runs after a
    ''' failed slew.
    ''' </summary>
    Public Sub Slew_To_AltAz(ByVal Alt As Double, ByVal Az As Double, ByVal Sync As Boolean)
        Try
            myDome.log.AddToLog(CardIo.TAction.Info_Scope_GoToAltAz, myDome.DomeAzCounter, "Alt: " & FmtSexa(Alt, True) & " Az: " & FmtSexa(Az, True))
            O_Telescope.Slew_To_AltAz(Alt, Az, Sync)
        Catch ex As Exception
            myDome.DriverError.ErrorNum = 4005
            MsgBox("Telescope have problem with Slew to AltAz command")
        End Try
    End Sub

    'Function find and or set Ra Dec position
    Public ReadOnly Property Ra_Txt()
        Get
            Return FmtSexaHour(Local_Ra, True)
        End Get
    End Property
    Public ReadOnly Property Dec_Txt()
        Get
            Return FmtSexa(Local_Dec, True)
        End Get
    End Property

    ''' <summary>
    ''' Same absorbing pattern as Slew_To_AltAz, with its own error number; arguments pass to the
    ''' driver unchanged.
    ''' </summary>
    Public Sub Slew_To_RaDec(ByVal Ra As Double, ByVal Dec As Double, ByVal Sync As Boolean)
        Try
            myDome.log.AddToLog(CardIo.TAction.Info_Scope_GoToRaDec, myDome.DomeAzCounter, "Ra: " & FmtSexaHour(Ra, True) & " Dec: " & FmtSexa(Dec, True))
            O_Telescope.Slew_To_RaDec(Ra, Dec, Sync)
        Catch ex As Exception
            myDome.DriverError.ErrorNum = 4006
            MsgBox("Telescope have problem with Slew to RaDec command")
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing when not connected. The park flag is cleared before the driver call, so manual
    ''' park control reports unparked even if that call throws; there is no catch here.
    ''' </summary>
    Public Sub FindHome()
        If Me.Connect = True Then 'Check if telescope is connected before operation 
            myDome.log.AddToLog(CardIo.TAction.Info_Scope_Home, myDome.DomeAzCounter, "")
            Local_ScopeAtPark = False
            O_Telescope.FindHome()
        End If
    End Sub

    'At Park procedure
    Public ReadOnly Property AtPark() As Boolean
        Get
            ' The source of park state depends on Def_TelescopeParkSensorType, matched as exact
            ' strings including their spelling. Every branch ends by returning Local_ScopeAtPark,
            ' so a branch that does not reach its check keeps the previous value.
            Dim tmp As Integer     'temp variable represent number
            Try
                Select Case My.Settings.Def_TelescopeParkSensorType
                    Case "Telescope Driver AtPark Solution"
                        ' Only when connected and the driver can park; otherwise the stored flag
                        ' is unchanged.
                        If Local_TelescopeIsConnected Then
                            If O_Telescope.CanPark Then
                                If O_Telescope.AtPark Then
                                    'rest when we are AtPark
                                    Local_ScopeAtPark = True

                                Else
                                    Local_ScopeAtPark = False
                                End If
                            End If
                        End If
                    Case "Telescop Alt/Az Position"
                        If Local_TelescopeIsConnected Then
                            ' Rounding to 1 digit after the dot
                            tmp = 1
                            ' Compares cached Alt/Az, rounded to one decimal, with the park
                            ' position in settings. Example: a park position of Alt 0, Az 180
                            ' matches Alt 0.04, Az 180.03 (rounding to 0.0 and 180.0) but not Alt
                            ' 0.16.
                            Local_ScopeAtPark = (Math.Round(Alt, tmp) = Math.Round(My.Settings.Def_TelescopeAtPark_Alt, tmp)) And (Math.Round(Az, tmp) = Math.Round(My.Settings.Def_TelescopeAtPark_Az, tmp))
                        End If
                    Case "MiveVia Card Telescope AtPark Sensor"
                        ' Only when the card is present. Two groups of card types use opposite
                        ' senses: a Checked input means parked for the first group, an Unchecked
                        ' sensor checkbox on the form for the second; other card types leave the
                        ' flag unchanged.
                        If Dome_TopLevel_Command.MiveViaUSB_cardExists_Top(myDome.card) Then
                            If (myDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_Simulator) Or
                                (myDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v20) Or
                                (myDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v201) Or
                                (myDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v21) Then
                                Local_ScopeAtPark = (myDome.card.Input_ScopeAtHomeSensor_Get = CheckState.Checked)
                            End If
                            If (myDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v10) Or
                                (myDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v11) Or
                                (myDome.card.CardType = CardIo.TCardTypes.stMiveViaUSBCard_v12) Then
                                Local_ScopeAtPark = (myDome.MiveViaMainForm.Sensor1.CheckState = CheckState.Unchecked)
                            End If
                        End If
                    ' Returns the stored flag set by Park, FindHome or Dispose.
                    Case "Manual Control" : AtPark = Local_ScopeAtPark
                    Case Else
                        MsgBox("" &
                               "Scope AtPark function error" & vbCrLf &
                               "Please change the AtPark Sensor Type " _
                               & "into the Telescope Config Window" & vbCrLf,
                               MsgBoxStyle.Critical, "AtPark Sensor Error")
                End Select
                Return Local_ScopeAtPark

            Catch ex As Exception
                ' Any exception forces the flag False so callers see unparked.
                Local_ScopeAtPark = False 'we need to prevent endless loop now we will close everything and turn off Scope->Dome function
                MsgBox("Scope AtPark function error" & vbCrLf &
                       "Try to change the Scope Type and At Park Sensor Type", MsgBoxStyle.Critical, "AtPark Error" & vbCrLf & ex.Message)
                Return Local_ScopeAtPark
            End Try
        End Get
    End Property
    'Park Telescope and return the AtPark state
    Public Property Park()
        Get
            ' Each read re-evaluates AtPark, so it can query the driver or the card and show its
            ' message boxes.
            Local_ScopeAtPark = AtPark
            Return Local_ScopeAtPark
        End Get
        Set(ByVal value)
            'Here goes code to park telescope
            Try
                ' The park method comes from Def_TelescopeParkMethod, a separate setting from the
                ' sensor type AtPark uses. Park and unpark sit in separate Try blocks so each
                ' failure gets its own error number and message.
                If value = True Then

                    myDome.log.AddToLog(CardIo.TAction.Info_Scope_Park, myDome.DomeAzCounter, "")
                    Select Case My.Settings.Def_TelescopeParkMethod
                        Case "Telescop Alt/Az Position"
                            If Connect = True Then
                                ' Tracking is on while the slew is requested and off once
                                ' Slew_To_AltAz returns; this path leaves Local_ScopeAtPark
                                ' unchanged.
                                Tracking() = True
                                If CanSlew Then
                                    Slew_To_AltAz(My.Settings.Def_TelescopeAtPark_Alt, My.Settings.Def_TelescopeAtPark_Az, My.Settings.Def_Telescope_Sync_Slave)
                                End If
                                Tracking() = False
                            End If
                        Case "Manual Control" : Local_ScopeAtPark = value 'if home sensor is active park the telescope
                        Case "Telescope Driver AtPark Solution"
                            If Connect = True Then
                                If CanPark Then
                                    ' The driver parks itself; nothing here updates
                                    ' Local_ScopeAtPark.
                                    O_Telescope.Park = value
                                End If
                            End If
                        Case Else
                            MsgBox("You have selected wrong telescope park metod into the config")
                    End Select
                End If
            Catch ex As Exception
                myDome.DriverError.ErrorNum = 4003
                MsgBox("" &
                       "There is the problem with Telescope Park function" & vbCrLf &
                       "from old version upgarede please select 'Telescope Driver AtPark Solution'" & vbCrLf &
                       "into Park Sensor type" & vbCrLf _
                       & ex.Message)
            End Try

            'Here goes code to Unpark telescope
            Try
                ' Runs after the park block; a value of False unparks by the same method setting.
                If value = False Then
                    myDome.log.AddToLog(CardIo.TAction.Info_Scope_UnPark, myDome.DomeAzCounter, "")
                    Select Case My.Settings.Def_TelescopeParkMethod
                        Case "Telescop Alt/Az Position"
                            If Connect = True Then
                                Tracking() = True
                            End If
                        Case "Manual Control" : Local_ScopeAtPark = value 'Local variable 
                        Case "Telescope Driver AtPark Solution"
                            If Connect = True Then
                                If CanPark Then
                                    O_Telescope.Park = value
                                    Tracking() = True 'Start movement of the telescope as soon as possible 
                                End If
                            End If
                        Case Else
                            MsgBox("You have selected wrong telescope park metod into the config")
                    End Select
                End If
            Catch ex As Exception
                myDome.DriverError.ErrorNum = 4004
                MsgBox("" &
                       "There is the problem with Telescope UnPark function" & vbCrLf &
                       "from old version upgarede please select 'Telescope Driver AtPark Solution'" & vbCrLf &
                       "into Park Sensor type" & vbCrLf _
                       & ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Each part reads a live property, so building this text can query the driver and show AtPark
    ''' message boxes. Trim removes the leading space when not parked. Example: unparked, tracking
    ''' and connected gives "Track Conn".
    ''' </summary>
    Public ReadOnly Property TelescopeStatusTxt() As String
        Get
            Dim Telescope As String = ""
            Try
                If AtPark = True Then Telescope = Telescope & "AtPark"
                If Slewing = True Then Telescope = Telescope & " Slew"
                If Tracking() Then Telescope = Telescope & " Track"
                If Me.Connect Then
                    Telescope = Telescope & " Conn"
                Else
                    Telescope = Telescope & " Disconnected"
                End If
            Catch ex As Exception
                Telescope = "Error"
            End Try
            Return Telescope.Trim()
        End Get
    End Property
    Public Sub ParkScope()
        Park = True
    End Sub
    ''' <summary>
    ''' The getter has no catch; the setter shows a message with the value and continues.
    ''' </summary>
    Public Property UTCDate() As Date
        Get
            Return O_Telescope.UTCDate
        End Get
        Set(ByVal value As Date)
            Try
                O_Telescope.UTCDate = value
            Catch ex As Exception
                MsgBox("Set Telescope Time Error-UTC: " & value)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' With calculated slewing on, returns the flag written by Get_Telescope_Status. Otherwise asks
    ''' the driver on every read, forcing False while parked and on any error; the AtPark check may
    ''' itself query the driver.
    ''' </summary>
    Public Property Slewing() As Boolean
        Get
            If My.Settings.Def_Telescope_Calculate_Sleving = False Then
                Try
                    If AtPark = True Then  'reset slewing when we are ATPark because discovery5 do not clear the slewing when reach AtPARK venus A, Ra = Dec = 0
                        Local_Slewing = False
                    Else
                        Local_Slewing = O_Telescope.Slewing() 'Test status from MiveVia
                    End If
                Catch ex As Exception
                    Local_Slewing = False
                End Try
            End If
            Return Local_Slewing
        End Get
        Set(ByVal value As Boolean)
            Local_Slewing = value
        End Set

    End Property


    ''' <summary>
    ''' The backing fields are Object; the returns convert them to Double.
    ''' </summary>
    Public ReadOnly Property Site_Latitude() As Double
        Get
            Return Local_Site_Lat
        End Get
    End Property
    Public ReadOnly Property Site_Longitude() As Double
        Get
            Return Local_Site_Long
        End Get
    End Property
    Public ReadOnly Property Site_Elevation() As Double
        Get
            Return Local_Site_Elevation
        End Get
    End Property
    ''' <summary>
    ''' Builds a signed "D:M:S" string from the settings and parses it with DMSToDegrees; any
    ''' direction other than "N" is negative. Example: N, 45, 30, 0 gives "+45:30:0", that is 45.5.
    ''' </summary>
    Public Shared Function Get_Site_Latitude_From_Settings() As Double
        Dim BufLat As String
        Dim LatPlusMinus As String
        If Not My.Settings.Def_Site_Latitude_Direction = "N" Then
            LatPlusMinus = "-"
        Else
            LatPlusMinus = "+"
        End If

        BufLat = LatPlusMinus _
             & My.Settings.Def_Site_Latitude_Degrees.ToString() _
             & ":" _
             & My.Settings.Def_Site_Latitude_Minutes.ToString() _
             & ":" _
             & My.Settings.Def_Site_Latitude_Seconds.ToString()
        Get_Site_Latitude_From_Settings = ASCOMUtilitiesUtil.DMSToDegrees(BufLat)
    End Function
    ''' <summary>
    ''' Same as latitude with "E" positive and anything else negative. Example: W, 10, 15, 0 gives
    ''' "-10:15:0", that is -10.25.
    ''' </summary>
    Public Shared Function Get_Site_Longitude_From_Settings() As Double
        Dim BufLong As String
        Dim LongPlusMinus As String
        If Not My.Settings.Def_Site_Longitude_Direction = "E" Then
            LongPlusMinus = "-"
        Else
            LongPlusMinus = "+"
        End If

        BufLong = LongPlusMinus _
              & My.Settings.Def_Site_Longitude_Degrees.ToString() _
              & ":" _
              & My.Settings.Def_Site_Longitude_Minutes.ToString() _
              & ":" _
              & My.Settings.Def_Site_Longitude_Seconds.ToString()
        Get_Site_Longitude_From_Settings = ASCOMUtilitiesUtil.DMSToDegrees(BufLong)
    End Function
    ''' <summary>
    ''' Elevation is taken as stored, with no sign or unit handling.
    ''' </summary>
    Public Shared Function Get_Site_Elevation_From_Settings() As Double
        Get_Site_Elevation_From_Settings = My.Settings.Def_Site_Elevation
    End Function
    ''' <summary>
    ''' Always returns 0. Its effect is to replace the settings-derived site values with the
    ''' driver's. Setting it (any value) writes the site of the settings into the telescope.
    ''' </summary>
    Public Property Site_Lat_Long_Elevation(ByVal ScType As String) As Object
        Get
            Site_Lat_Long_Elevation = 0

            Local_Site_Lat = O_Telescope.Site_Latitude
            Local_Site_Long = O_Telescope.Site_Longitude
            Local_Site_Elevation = O_Telescope.Site_Elevation
        End Get
        Set(ByVal value As Object)
            Local_Site_Lat = Get_Site_Latitude_From_Settings()
            Local_Site_Long = Get_Site_Longitude_From_Settings()
            Local_Site_Elevation = Get_Site_Elevation_From_Settings()
            ' The driver receives elevation, longitude, latitude in that order.
            O_Telescope.Site_Info_Set(Local_Site_Elevation, Local_Site_Long, Local_Site_Lat)
        End Set
    End Property
    Public ReadOnly Property HourAngle_Txt()
        Get
            Return FmtSexa(Local_HourAngle, True)
        End Get
    End Property
    ''' <summary>
    ''' Feeds the cached Alt/Az and the global telescope's site into AltAz_To_RaDec and keeps only
    ''' the hour angle, passed through radhr. The RA and Dec it also returns land in local buffers,
    ''' so Ra and Dec are not changed. The result depends on the current clock, since AltAz_To_RaDec
    ''' uses the current Julian date.
    ''' </summary>
    Public ReadOnly Property HourAngle_Calculate() As Double
        Get
            Dim BufLocal_Dec As Double = Local_Dec
            Dim BufLocal_Ra As Double = Local_Ra
            Dim BufLocal_HourAngle As Double = 0
            AltAz_To_RaDec(degrad(myDome.Global_Telescope.Site_Latitude), degrad(myDome.Global_Telescope.Site_Longitude), myDome.Global_Telescope.Site_Elevation, degrad(Local_Alt), degrad(Local_Az), BufLocal_HourAngle, BufLocal_Dec, BufLocal_Ra)
            Local_HourAngle = radhr(BufLocal_HourAngle)
            Return Local_HourAngle
        End Get
    End Property
    Public ReadOnly Property Alt() As Double
        Get
            Return Local_Alt
        End Get
    End Property
    Public ReadOnly Property Az() As Double
        Get
            Return Local_Az
        End Get
    End Property
    Public ReadOnly Property Ra() As Double
        Get
            Return Local_Ra
        End Get
    End Property
    Public ReadOnly Property Dec() As Double
        Get
            Return Local_Dec
        End Get
    End Property
    Public ReadOnly Property HourAngle() As Double
        Get
            Return Local_HourAngle
        End Get
    End Property

    'Function to convert coorditates
    Public Sub AltAz_To_RaDec(ByVal SiteLatitude As Double, ByVal SiteLongitude As Double, ByVal SiteElevation As Double, ByVal TelescopeAltitudeInRadians As Double, ByVal TelescopeAzimuthInRadians As Double, ByRef TelescopeHourAngleInRadians As Double, ByRef TelescopeDecInRadians As Double, ByRef TelescopeRaInRadians As Double)
        ' Function AltAz_to_RaDec (Site.Latitude, Site.Longtitude, Site.Altitude, Telescope.Alitude, Telescope.Altitude, Telescope.Azimuth, Telescope.Hour, Telescope.Dec, Telescope.Ra)
        Dim V_Ra As Double = 0.0
        Dim V_Dec As Double = 0.0
        ' Sets site and Alt/Az on the shared Transform, reads topocentric RA and Dec, then derives
        ' the hour angle from local sidereal time. Outputs are ByRef, so callers must pass
        ' variables.
        transform.SiteLongitude = raddeg(SiteLongitude)
        transform.SiteLatitude = raddeg(SiteLatitude)
        transform.SiteElevation = SiteElevation
        transform.SetAzimuthElevation(raddeg(TelescopeAzimuthInRadians), raddeg(TelescopeAltitudeInRadians))
        'get the topocentric coordinates
        V_Ra = transform.RATopocentric
        V_Dec = transform.DECTopocentric

        ' Greenwich apparent sidereal time for now, from NOVAS with the whole Julian date in the
        ' first argument, zero delta T, the CIO-based method and full accuracy.
        Dim jd As Double = ASCOMUtilitiesUtil.JulianDate
        Dim GASTH As Double = 0
        AstrometryNOVASNOVAS31.SiderealTime(jd, 0, 0, Astrometry.GstType.GreenwichApparentSiderealTime, Astrometry.Method.CIOBased, Astrometry.Accuracy.Full, GASTH)

        ' convert site longitude to hours and add to GAST
        Dim lst As Double = deghr(raddeg(SiteLongitude)) + GASTH

        ' Quick check that double arithmetic hasn't pushed lst out of its required 0 to 24 range
        If (lst > 24.0) Then lst = lst - 24.0
        If (lst < 0.0) Then lst = lst + 24.0

        ' Now get HA
        Dim HourAngle As Double = degrad(hrdeg(lst - V_Ra))
        ' and bring it within +/- 12 hours of the meridian
        TelescopeHourAngleInRadians = HourAngle

        ' Brings the hour angle into (-π, π]. Example: -5.236 becomes 1.047 after adding 2π and
        ' stays there; 4.712 is above π and becomes -1.571.
        If TelescopeHourAngleInRadians < 0 Then TelescopeHourAngleInRadians = TelescopeHourAngleInRadians + 2 * PI
        If TelescopeHourAngleInRadians > PI Then TelescopeHourAngleInRadians = TelescopeHourAngleInRadians - 2 * PI

        ' set dec
        TelescopeDecInRadians = degrad(V_Dec)

        '  set ra
        TelescopeRaInRadians = degrad(V_Ra)


    End Sub

    'Function to convert coorditates
    Public Sub RaDec_To_AltAz(ByVal SiteLatitude As Double, ByVal SiteLongitude As Double, ByVal SiteElevation As Double, ByRef TelescopeAltitude As Double, ByRef TelescopeAzimuth As Double, ByVal TelescopeRa As Double, ByVal TelescopeDec As Double)
        ' Sets the site on the shared Transform, loads topocentric RA/Dec, and returns azimuth and
        ' altitude through ByRef arguments, each passed through degrad. Get_Telescope_Status calls
        ' this with the global telescope's site.
        transform.SiteLongitude = raddeg(SiteLongitude)
        transform.SiteLatitude = raddeg(SiteLatitude)
        transform.SiteElevation = SiteElevation
        transform.SetTopocentric(raddeg(TelescopeRa), raddeg(TelescopeDec))
        TelescopeAzimuth = degrad(transform.AzimuthTopocentric)
        TelescopeAltitude = degrad(transform.ElevationTopocentric)
    End Sub

    ' Read the state of the scope - Names, other properties
    Public ReadOnly Property ObjectInfo() As String
        Get
            ' Any exception from the driver yields an empty string.
            Dim ObjectInf As String = ""
            Try
                ObjectInf = O_Telescope.ObjectInfo
            Catch ex As Exception

            End Try
            Return ObjectInf
        End Get
    End Property
    ''' <summary>
    ''' Passes both rates straight to the driver; failures show a message and are not rethrown.
    ''' </summary>
    Public Sub SetRates(ByVal ra As Double, ByVal dec As Double)
        'Manage with the Scope Rates
        Try
            O_Telescope.SetRates(ra, dec)
        Catch ex As Exception
            MsgBox("There is the problem with Telescope SetRate function" & vbCrLf & ex.Message)
        End Try
    End Sub

End Class
