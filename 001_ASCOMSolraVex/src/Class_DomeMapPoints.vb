' Keeps a list of telescope/dome map points, with counts for normal and opposite pier sides, and
' mirrors them into a DomeMapPoint_Dll object that does the position lookup. Points come from a ";
' "-separated text file (Load), from one of three grid generators, or from add/delete. After Load
' the DLL is rebuilt in a fixed order: exit to release the old mesh, init with both counts, then
' addPoint for each point. CalculatePosition asks the DLL for a dome position and copies T1..T3
' back from it. MapPointsChanged is cleared on load and save and set by every edit, and Save
' writes nothing while it is False.
Option Explicit On

Imports DomeMapPoint_Org
Public Class Class_DomeMapPoints
  ''' <summary>
  ''' Holds the mesh that CalculatePosition queries; it is only filled by Load, through
  ''' MapPointsRelaseMemory, MapPointInitMesh and TransferToDll.
  ''' </summary>
  Dim DomeMapPointsDLL As New DomeMapPoint_Org.DomeMapPoint_Dll
  Dim m_MapPointsChanged As Boolean = False
  Public MapPoints As New List(Of Point)
  ''' <summary>
  ''' Overwritten with the DLL's T1, T2 and T3 after each successful CalculatePosition.
  ''' </summary>
  Public T1, T2, T3 As Point
  ''' <summary>
  ''' These counters start at -1; Load and the Generate functions reset them to 0, and
  ''' MapPointInitMesh skips any negative count.
  ''' </summary>
  Dim m_NumberOfPoints_Normal As Int64 = -1
  Dim m_NumberOfPoints_Oposite As Int64 = -1
  Dim m_MapPointIndex As Int64 = -1

  Public Property MapPointsChanged As Boolean
    Get
      Return m_MapPointsChanged
    End Get
    Set(value As Boolean)
      m_MapPointsChanged = value
    End Set
  End Property
  ''' <summary>
  ''' Bumps the counter for the point's pier side before appending, so the two counters together
  ''' track the list length from the last reset.
  ''' </summary>
  Public Sub add(ScopePierFlip As Boolean, TAz As Double, TAlt As Double, DAz As Double, DAlt As Double, PointStatus As TPointStatus)
    Dim p As New Point : p.T_az = TAz : p.T_alt = TAlt : p.PierFlip = ScopePierFlip
    p.D_az = DAz : p.D_alt = DAlt : p.status = PointStatus
    If p.PierFlip Then
      m_NumberOfPoints_Oposite += 1
    Else
      m_NumberOfPoints_Normal += 1
    End If
    MapPoints.Add(p)
    p = Nothing : MapPointsChanged = True
  End Sub
  ''' <summary>
  ''' Takes back the counter bump for the removed point's pier side so the counts stay in step with
  ''' the list.
  ''' </summary>
  Public Sub delete(index)
    Dim p As Point = MapPoints.Item(index)
    If p.PierFlip Then m_NumberOfPoints_Oposite -= 1 Else m_NumberOfPoints_Normal -= 1
    MapPoints.Remove(p) : MapPointsChanged = True
  End Sub
  Public Sub MapPointsRelaseMemory()
    DomeMapPointsDLL.exit()
  End Sub
  Public ReadOnly Property NumberOfPoints As Int64
    Get
      Return MapPoints.Count
    End Get
  End Property
  Public ReadOnly Property NumberOfPoints_Normal As Int64
    Get
      Return m_NumberOfPoints_Normal
    End Get
  End Property
  Public ReadOnly Property NumberOfPoints_Oposite As Int64
    Get
      Return m_NumberOfPoints_Oposite
    End Get
  End Property
  Public Property MapPointIndex As Int64
    Get
      Return m_MapPointIndex
    End Get
    Set(ByVal value As Int64)
      m_MapPointIndex = value
    End Set
  End Property
  Public Sub MapPointInitMesh(NumberOfPoints_Normal As Int64, NumberOfPoints_Oposite As Int64)
    If NumberOfPoints_Normal < 0 Or NumberOfPoints_Oposite < 0 Then Exit Sub
    DomeMapPointsDLL.init(CInt(NumberOfPoints_Normal), CInt(NumberOfPoints_Oposite))
  End Sub
  ''' <summary>
  ''' Parses a fixed-width field written by FN: the culture separator is first turned into ".", then
  ''' a separator is put back at a fixed position. For "00012.34500" the digit start gives "00012" +
  ''' separator + "3450" = 12.345. A leading non-digit such as "-" shifts the cut by one. Empty
  ''' input gives 0.
  ''' </summary>
  Private Function ConvertNumber(ByVal s As String) As Double
    If s = "" Then Return 0
    Dim NF As System.Globalization.NumberFormatInfo = My.Application.Culture.NumberFormat
    Dim MyDecimalSeparator As String = NF.CurrencyDecimalSeparator
    s = s.Replace(MyDecimalSeparator, ".")
    If IsNumeric(s(0)) Then
      s = s.Substring(0, 5) + MyDecimalSeparator + s.Substring(6, 4)
    Else
      s = s.Substring(0, 6) + MyDecimalSeparator + s.Substring(7, 4)
    End If
    Return CDbl(s)
  End Function
  ''' <summary>
  ''' Returns the text before the next ";" and drops it plus two more characters (the ";" and the
  ''' space that Save writes) from s. The last field has no ";", so the whole remainder is returned
  ''' and s becomes empty.
  ''' </summary>
  Public Function ReadNextNumber(ByRef s As String) As String
    Dim x As Integer = s.IndexOf(";") 'get next ";"index
    If x <> -1 Then
      ReadNextNumber = s.Substring(0, x)
      s = s.Substring(x + 2, Len(s) - x - 2)
    Else
      ReadNextNumber = s : s = ""
    End If
  End Function

  ''' <summary>
  ''' When the given file is missing, the name is resolved through the log file helper with
  ''' "MapPoints.txt". If that also fails, nothing changes.
  ''' </summary>
  Public Function Load(ByRef MapPointsFileName) As Integer
    If My.Computer.FileSystem.FileExists(MapPointsFileName) = False Then _
    MapPointsFileName = myDome.log.GetLogFileName(MapPointsFileName, "MapPoints.txt")
    If My.Computer.FileSystem.FileExists(MapPointsFileName) = False Then Exit Function
    MapPoints.Clear()
    m_NumberOfPoints_Normal = 0
    m_NumberOfPoints_Oposite = 0

    Dim SR As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(MapPointsFileName)
    While Not SR.EndOfStream
      Dim a As String = SR.ReadLine

      ' Fields are read in the order Save writes them: index, T_az, T_alt, D_az, D_alt, status,
      ' pier flip.
      Dim PointNumber As Integer = CInt(ConvertNumber(ReadNextNumber(a)))
      Dim T_az As Double = ConvertNumber(ReadNextNumber(a))
      Dim T_alt As Double = ConvertNumber(ReadNextNumber(a))
      Dim D_az As Double = ConvertNumber(ReadNextNumber(a))
      Dim D_alt As Double = ConvertNumber(ReadNextNumber(a))
      Dim PointStatus As Double = ConvertNumber(ReadNextNumber(a))
      Dim PierFlip As Double = ConvertNumber(ReadNextNumber(a))

      Dim p As New Point : p.T_az = T_az : p.T_alt = T_alt
      ' The flag is stored as a number, so 0 means the normal side and any nonzero value the
      ' opposite side.
      If PierFlip = False Then
        p.PierFlip = False
        m_NumberOfPoints_Normal += 1
      Else
        p.PierFlip = True
        m_NumberOfPoints_Oposite += 1
      End If
      p.D_az = D_az : p.D_alt = D_alt : p.status = CType(PointStatus, TPointStatus)
      MapPoints.Add(p)
      p = Nothing
    End While : SR.Dispose()
    ' The order matters: the old mesh is released, then init is sized with the fresh counts, and
    ' only then are points pushed in.
    MapPointsRelaseMemory()
    MapPointInitMesh(NumberOfPoints_Normal, NumberOfPoints_Oposite)
    TransferToDll() : MapPointsChanged = False
  End Function
  Private Function FN(ByVal n As Double) As String
    Return Format(n, "00000.00000")
  End Function
  ''' <summary>
  ''' Asks for confirmation, then deletes any existing file and appends one line per point. The
  ''' index column counts 0, 1, 2… in list order, and the pier flip is written as 1 or 0.
  ''' </summary>
  Public Sub Save(ByRef MapPointsFileName As String)
    If MapPointsChanged = False Then Exit Sub
    MapPointsFileName = myDome.log.GetLogFileName(MapPointsFileName, "MapPoints.txt")
    If MsgBox("Save mappoints list to file: " + MapPointsFileName + "?", MsgBoxStyle.OkCancel, "Save MapPoints") = MsgBoxResult.Cancel Then Exit Sub

    Dim i As Double = 0
    Dim s As String = ""
    Dim d As String = "; "
    If My.Computer.FileSystem.FileExists(MapPointsFileName) = True Then _
    My.Computer.FileSystem.DeleteFile(MapPointsFileName)
    For Each p In MapPoints
        s = FN(i) + d + FN(p.T_az) + d + FN(p.T_alt) + d + FN(p.D_az) + d + _
        FN(p.D_alt) + d + FN(p.status) + d
        If p.PierFlip Then s = s + FN(1) Else s = s + FN(0)
        s = s + vbNewLine
        My.Computer.FileSystem.WriteAllText(MapPointsFileName, s, True, System.Text.Encoding.UTF8)
      i += 1
    Next p
    MapPointsChanged = False
  End Sub

  ''' <summary>
  ''' Passes the pier side and both coordinate pairs for each point; status is not sent to the DLL.
  ''' </summary>
  Public Sub TransferToDll()
    For Each p As Point In MapPoints
      DomeMapPointsDLL.addPoint(p.PierFlip, p.T_az, p.T_alt, p.D_az, p.D_alt)
    Next p
  End Sub
  ''' <summary>
  ''' Fills the sky with random points whose telescope and dome coordinates are equal. The loops
  ''' only set the count: 73 azimuth steps × 18 altitude steps = 1314 points, all on the normal
  ''' side.
  ''' </summary>
  Public Function GenerateDomeMapPoints_Random() As Integer
    Dim NumberOfPoint As Integer = 0
    Dim Lat As Integer
    Dim lng As Integer
    MapPoints.Clear()
    m_NumberOfPoints_Normal = 0 : m_NumberOfPoints_Oposite = 0
    Randomize()
    For lng = 0 To 360 Step 5
      For Lat = 0 To 85 Step 5
        Dim t_az As Double = 360 * Rnd()
        Dim t_alt As Double = 90 * Rnd()
        add(False, t_az, t_alt, t_az, t_alt, TPointStatus.NewPoint)
        NumberOfPoint += 1
      Next
    Next
    GenerateDomeMapPoints_Random = NumberOfPoint
    MapPointsChanged = True
  End Function

  ''' <summary>
  ''' Makes a regular grid including both ends. For example, GridAz 30 and GridAlt 30 give 13 × 4 =
  ''' 52 points. Azimuths above 180 are marked as the opposite pier side, here 6 × 4 = 24 of them.
  ''' </summary>
  Public Function GenerateDomeMapPoints_Flat(ByVal GridAz As Integer, ByVal GridAlt As Integer) As Integer
    Dim NumberOfPoint As Integer = 0
    Dim Lat As Integer
    Dim lng As Integer
    MapPoints.Clear()
    m_NumberOfPoints_Normal = 0 : m_NumberOfPoints_Oposite = 0
    For lng = 0 To 360 Step GridAz
      For Lat = 0 To 90 Step GridAlt
        Dim t_az As Double = lng
        Dim t_alt As Double = Lat
        Dim flip As Boolean = If(t_az > 180, True, False)
        add(flip, t_az, t_alt, t_az, t_alt, TPointStatus.NewPoint)
        NumberOfPoint += 1
      Next
    Next
    GenerateDomeMapPoints_Flat = NumberOfPoint
    MapPointsChanged = True
  End Function

  ''' <summary>
  ''' Builds calibrated points by converting each grid position to hour angle and declination and
  ''' asking TelescopeToDomePosition for the dome azimuth. The outer loop value (0..360) goes into
  ''' t_alt and the inner value (0..90) into t_az. Def_MapPoint_UseMapPoint is switched off for the
  ''' loop and restored afterwards. Without a telescope, the list is left empty and 0 is returned.
  ''' </summary>
  Public Function GenerateDomeMapPoints_Dome(ByVal GridAz As Double, ByVal GridAlt As Double) As Integer
    Dim NumberOfPoint As Integer = 0
    Dim Lat As Double
    Dim lng As Double
    MapPoints.Clear()
    m_NumberOfPoints_Normal = 0 : m_NumberOfPoints_Oposite = 0
    Dim FlagTemp As Boolean = My.Settings.Def_MapPoint_UseMapPoint
    My.Settings.Def_MapPoint_UseMapPoint = False
    If Not (myDome.Global_Telescope Is Nothing) Then
      For lng = 0 To 360 Step GridAz
        For Lat = 0 To 90 Step GridAlt
          Dim t_alt As Double = lng
          Dim t_az As Double = Lat
          Dim ScopePierFlip As DeviceInterface.PierSide = myDome.Global_Telescope.SideOfPier
          Dim PartOfTheSky As Object = myDome.Global_Telescope.PartOfTheSky
          Dim s_ha, s_dec, s_Alt As Double
          Astro32.aa_AltAz_To_RaDec(Astro32.degrad(myDome.Global_Telescope.Site_Latitude), Astro32.degrad(myDome.Global_Telescope.Site_Longitude), _
                          myDome.Global_Telescope.Site_Elevation, _
                          Astro32.degrad(t_az), Astro32.degrad(t_alt), _
                          s_ha, s_dec, s_Alt)
          Dim d_az_RaDec As Double = Astro32.raddeg(myDome.TelescopeToDomePosition(t_az, t_alt, s_ha, s_dec, ScopePierFlip, PartOfTheSky))
          ' Wraps negative results into 0..360, e.g. -30 becomes 330.
          If d_az_RaDec < 0 Then d_az_RaDec = 360.0 + d_az_RaDec
          Dim p_az As Double = d_az_RaDec
          Dim flip As Boolean = If(t_alt > 180, True, False)
          add(flip, t_alt, t_az, p_az, t_az, TPointStatus.CalibratedPoint)
          NumberOfPoint += 1
        Next
      Next
    End If
    GenerateDomeMapPoints_Dome = NumberOfPoint
    My.Settings.Def_MapPoint_UseMapPoint = FlagTemp
    MapPointsChanged = True
  End Function

  ''' <summary>
  ''' If the opposite-side lookup reports D_az = -1, it is retried once as the normal side. Any
  ''' runtime error jumps to L0, which sets D_az to -1 as the failure marker.
  ''' </summary>
  Public Function CalculatePosition(ByVal ScopePierFlip As Boolean, ByVal T_az As Double, ByVal T_alt As Double, ByVal accuracy As Double, ByVal radius As Double, ByRef D_az As Double, ByRef D_Alt As Double) As Point
    On Error GoTo L0
    Dim p As Point = DomeMapPointsDLL.calculate(ScopePierFlip, T_az, T_alt, accuracy, radius)
    If p.D_az = -1 And ScopePierFlip = True Then p = DomeMapPointsDLL.calculate(False, T_az, T_alt, accuracy, radius)
    D_Alt = p.D_alt
    D_az = p.D_az
    T1 = DomeMapPointsDLL.T1
    T2 = DomeMapPointsDLL.T2
    T3 = DomeMapPointsDLL.T3
    Return p
L0:
    D_az = -1
    Return (p)
  End Function

End Class
