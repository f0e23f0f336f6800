' Draws the main dome-control window's status graphics and handles its buttons and menus. Each
' PictureBox Paint handler asks a Draw_ function for a fresh bitmap built from the shared myDome
' state (card, azimuth, weather, telescope) and copies it onto the box; each Draw_ function also
' keeps its bitmap in a Local_ field. Window size and always-on-top are small state machines whose
' current values are written to My.Settings. The script editor turns text into named scripts that
' are saved before they run. The track-sky, wind-sync and weather-protect routines set a
' CheckState on myDome.card, either toggling it or forcing it.
Imports ASCOM.DeviceInterface
Imports ASCOM.Utilities
Imports System.Drawing
Imports ZedGraph

Partial Public Class MiveViaMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies FormSizeState: 1 is full width and height, 2 is narrow but full height, 3 is narrow
    ''' and short with the small dome-mode label shown. Any other value falls back to full size.
    ''' </summary>
    Private Sub MinMaxInterface()

        Dim s As Size = New Size

        Dim Height_Smal As Integer = 278
        Dim Width_Small As Integer = 235

        ' The full size comes from the formMaxHeight and formMaxWidth fields, so the window never
        ' grows past what they hold.
        Dim Height_Max As Integer = CInt(formMaxHeight)
        Dim Width_Max As Integer = CInt(formMaxWidth)

        Select Case FormSizeState

            Case 1  'Form in maximum size

                s.Height = Height_Max
                s.Width = Width_Max
                Me.DomeModeLabelSmallSize.Visible = False
                Me.ButtonMinMaxInterface.BackgroundImage = My.Resources.ArrowLeft
                Me.Size = s

            Case 2  'Form in small size

                s.Height = Height_Max
                s.Width = Width_Small
                Me.DomeModeLabelSmallSize.Visible = False
                Me.ButtonMinMaxInterface.BackgroundImage = My.Resources.ArrowLeft

            Case 3  'Form in small size

                s.Height = Height_Smal
                s.Width = Width_Small
                Me.DomeModeLabelSmallSize.Visible = True
                Me.ButtonMinMaxInterface.BackgroundImage = My.Resources.ArrowRight

            Case Else

                s.Height = Height_Max
                s.Width = Width_Max
                Me.DomeModeLabelSmallSize.Visible = False
                Me.ButtonMinMaxInterface.BackgroundImage = My.Resources.ArrowLeft
                Me.Size = s

        End Select

        ' Size is assigned here for every case, including case 2, which does not set it inside the
        ' Select.
        Me.Size = s
        ' Stores the state so that the same layout can be chosen again from the settings.
        My.Settings.Def_FormSizeState = FormSizeState

    End Sub

    Private Sub ButtonMinMaxInterface_Click(sender As System.Object, e As System.EventArgs) Handles ButtonMinMaxInterface.Click

        ' Steps through the three layouts in order: 1 to 2, 2 to 3, then 3 back to 1.
        FormSizeState = FormSizeState + 1
        If FormSizeState > 3 Then FormSizeState = 1
        MinMaxInterface()

    End Sub

    ''' <summary>
    ''' The button arrow points down when the form is on top and up when it is not, and the flag is
    ''' written to settings.
    ''' </summary>
    Private Sub SetTopMost()

        TopMost = FormTopMostState
        If FormTopMostState = True Then
            ButtonTopMost.BackgroundImage = My.Resources.ArrowDown
        Else
            ButtonTopMost.BackgroundImage = My.Resources.ArrowUp
        End If

        My.Settings.Def_FormTopMostState = FormTopMostState

    End Sub

    Private Sub ButtonTopMost_Click(sender As System.Object, e As System.EventArgs) Handles ButtonTopMost.Click

        FormTopMostState = Not FormTopMostState
        SetTopMost()

    End Sub

    Private Sub PictureBox_SkyCondition_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_SkyCondition.Paint

        ' Each paint rebuilds the bitmap from current state, so a repaint alone is enough to show
        ' new sensor or dome values.
        e.Graphics.DrawImage(Draw_SkyCondition(PictureBox_SkyCondition), 0, 0)
        MyBase.OnPaint(e)

    End Sub

    Private Sub PictureBox_SkyCondition_Small_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_SkyCondition_Small.Paint

        e.Graphics.DrawImage(Draw_SkyCondition_Small(PictureBox_SkyCondition_Small), 0, 0)
        MyBase.OnPaint(e)

    End Sub

    Private Sub PictureBox_ShutterLink_Paint(sender As System.Object, e As PaintEventArgs) Handles PictureBox_ShutterLink.Paint

        e.Graphics.DrawImage(Draw_Shutter_Link(PictureBox_ShutterLink), 0, 0)
        MyBase.OnPaint(e)

    End Sub

    Private Sub PictureBox_Radar_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_Radar.Paint

        e.Graphics.DrawImage(Draw_Dome_Radar(PictureBox_Radar), 0, 0)
        MyBase.OnPaint(e)

    End Sub

    Private Sub PictureBox_DomeImage_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_DomeImage.Paint

        e.Graphics.DrawImage(Draw_Dome_State(PictureBox_DomeImage), 0, 0)
        MyBase.OnPaint(e)

    End Sub

    ''' <summary>
    ''' Scales the weather icon to the box's own size, unlike Draw_SkyCondition, which draws it at
    ''' its natural size.
    ''' </summary>
    Private Function Draw_SkyCondition_Small(PictureBox As PictureBox) As Image

        Dim bm As Bitmap = New Bitmap(PictureBox.Width, PictureBox.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(bm)

        Dim i As Integer = 0
        Dim j As Integer = 0

        ' Writes every pixel one at a time to prepare the background before the icon is drawn over
        ' it.
        For i = 0 To PictureBox.Width - 1
            For j = 0 To PictureBox.Height - 1
                bm.SetPixel(i, j, Color.Transparent)
            Next
        Next

        ' An unlisted sensor status draws no icon, and only the filled background is returned.
        Select Case CloudSensorStatus

            Case Weather.TCloudSensorStatus.stUnknown

                g.DrawImage(My.Resources.unknown_weather, 0, 0, PictureBox.Width, PictureBox.Height)

            Case Weather.TCloudSensorStatus.stCloudy

                g.DrawImage(My.Resources.cloudy, 0, 0, PictureBox.Width, PictureBox.Height)

            Case Weather.TCloudSensorStatus.stClear

                g.DrawImage(My.Resources.clear, 0, 0, PictureBox.Width, PictureBox.Height)

            Case Weather.TCloudSensorStatus.stPartialCloudy

                g.DrawImage(My.Resources.partial_cloudy, 0, 0, PictureBox.Width, PictureBox.Height)

            Case Else

        End Select

        Draw_SkyCondition_Small = bm
        ' The bitmap is kept in a field as well as returned, so other code can read the last image
        ' drawn.
        Local_SkyCondition_Small_Image = Draw_SkyCondition_Small

    End Function

    Private Function Draw_SkyCondition(PictureBox As System.Windows.Forms.PictureBox) As Image

        Dim bm As Bitmap = New Bitmap(PictureBox.Width, PictureBox.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(bm)

        Dim i As Integer = 0
        Dim j As Integer = 0

        For i = 0 To PictureBox.Width - 1
            For j = 0 To PictureBox.Height - 1
                bm.SetPixel(i, j, Color.Transparent)
            Next
        Next

        Select Case CloudSensorStatus

            Case Weather.TCloudSensorStatus.stUnknown

                g.DrawImage(My.Resources.unknown_weather, 0, 0)
                ' Also sets the small box's Image property as a side effect, so drawing the large
                ' icon changes the small box too.
                PictureBox_SkyCondition_Small.Image = My.Resources.unknown_weather

            Case Weather.TCloudSensorStatus.stCloudy

                g.DrawImage(My.Resources.cloudy, 0, 0)
                PictureBox_SkyCondition_Small.Image = My.Resources.cloudy

            Case Weather.TCloudSensorStatus.stClear

                g.DrawImage(My.Resources.clear, 0, 0)
                PictureBox_SkyCondition_Small.Image = My.Resources.clear

            Case Weather.TCloudSensorStatus.stPartialCloudy

                g.DrawImage(My.Resources.partial_cloudy, 0, 0)
                PictureBox_SkyCondition_Small.Image = My.Resources.partial_cloudy

            Case Else

        End Select

        Draw_SkyCondition = bm
        Local_SkyCondition_Image = Draw_SkyCondition

    End Function

    ''' <summary>
    ''' Shows link strength as up to five horizontal bars. Each threshold of 0, 20, 40, 60 and 80
    ''' adds one bar that is 5 px longer and 3 px higher than the one before it.
    ''' </summary>
    Private Function Draw_Shutter_Link(PictureBox As System.Windows.Forms.PictureBox) As Image

        Dim bm As Bitmap = New Bitmap(PictureBox.Width, PictureBox.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(bm)

        Dim i As Integer = 0
        Dim j As Integer = 0

        For i = 0 To PictureBox.Width - 1
            For j = 0 To PictureBox.Height - 1
                bm.SetPixel(i, j, Color.Transparent)
            Next
        Next

        ' The clip width less 1 is the base for the bars' vertical positions, so the lowest bar
        ' sits 4 px above that edge.
        Dim width As Single = g.VisibleClipBounds.Width - 1
        Dim height As Single = g.VisibleClipBounds.Height

        Dim font As New Font("Arial", 7, FontStyle.Bold)
        Dim brush As System.Drawing.Brush
        brush = Brushes.Maroon
        Dim GraphicColor As System.Drawing.Color = Color.LightSlateGray

        Dim GraphicColorR As Byte = GraphicColor.R
        Dim GraphicColorG As Byte = GraphicColor.G
        Dim GraphicColorB As Byte = GraphicColor.B
        Dim GraphicColorA As Byte = GraphicColor.A
        ' With no card there is no link: -1 draws no bars.
        Dim currentSignalStrangth As Integer = -1
        If myDome.card IsNot Nothing Then currentSignalStrangth = myDome.card.Multimeter_LinkStrength_Get

        ' Color.FromArgb takes an alpha of 0–255 only, so the strength is held to that range.
        GraphicColor = Color.FromArgb(Math.Max(0, Math.Min(255, currentSignalStrangth)), GraphicColorR, GraphicColorG, GraphicColorB)

        ' The five pens have fixed alphas that rise from 40 to 120 in steps of 20, so stronger
        ' bars draw more solidly; they do not use GraphicColor.
        Dim midSignalPen As New Pen(Color.FromArgb(40, GraphicColorR, GraphicColorG, GraphicColorB), 2)
        Dim midSignal_up_Pen As New Pen(Color.FromArgb(60, GraphicColorR, GraphicColorG, GraphicColorB), 2)
        Dim midSignal_up_up_Pen As New Pen(Color.FromArgb(80, GraphicColorR, GraphicColorG, GraphicColorB), 2)
        Dim high_Pen As New Pen(Color.FromArgb(100, GraphicColorR, GraphicColorG, GraphicColorB), 2)
        Dim high_High_Pen As New Pen(Color.FromArgb(120, GraphicColorR, GraphicColorG, GraphicColorB), 2)

        ' A strength under the configured minimum recolours the first bar maroon and writes "Bad
        ' Link" on two lines at the top left. With no card the strength is -1, so the warning
        ' still shows whenever that minimum is zero or more.
        If currentSignalStrangth < My.Settings.Def_Shutter_Link_Minimal_Value Then
            midSignalPen.Color = Color.Maroon
            g.DrawString("Bad", font, brush, 0, 0)
            g.DrawString("Link", font, brush, 0, 10)
        End If

        ' The bar's x runs from height down to height-5, so the bars start at a point set by the
        ' box height and extend left. Example: a strength of 45 passes the 0, 20 and 40 tests and
        ' draws three bars, 5, 10 and 15 px long, at y = width-4, width-7 and width-10.
        If currentSignalStrangth >= 0 Then
            ' Draw a line in the PictureBox
            g.DrawLine(midSignalPen, height, width - 2 - 2, height - 5, width - 2 - 2)
        End If
        If currentSignalStrangth >= 20 Then
            ' Draw a line in the PictureBox
            g.DrawLine(midSignal_up_Pen, height, width - 2 - 5, height - 10, width - 2 - 5)
        End If
        If currentSignalStrangth >= 40 Then
            ' Draw a line in the PictureBox
            g.DrawLine(midSignal_up_up_Pen, height, width - 2 - 8, height - 15, width - 2 - 8)
        End If
        If currentSignalStrangth >= 60 Then
            ' Draw a line in the PictureBox
            g.DrawLine(high_Pen, height, width - 2 - 11, height - 20, width - 2 - 11)
        End If
        If currentSignalStrangth >= 80 Then
            ' Draw a line in the PictureBox
            g.DrawLine(high_High_Pen, height, width - 2 - 14, height - 25, width - 2 - 14)
        End If

        Draw_Shutter_Link = bm
        Local_Shutter_Signal_Image = Draw_Shutter_Link

    End Function

    ''' <summary>
    ''' Chooses one picture from shutter state and rotation direction. An open or closed shutter
    ''' combines with stop, CW or CCW to pick the image. Any other shutter state draws the error
    ''' image.
    ''' </summary>
    Private Function Draw_Dome_State(PictureBox As System.Windows.Forms.PictureBox) As Image

        Dim bm As Bitmap = New Bitmap(PictureBox.Width, PictureBox.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(bm)

        Dim i As Integer = 0
        Dim j As Integer = 0

        For i = 0 To PictureBox.Width - 1
            For j = 0 To PictureBox.Height - 1
                bm.SetPixel(i, j, Color.Transparent)
            Next
        Next

        ' Without a card nothing is drawn, and the returned bitmap holds only the filled
        ' background.
        If myDome.card IsNot Nothing Then
            Select Case myDome.card.Shutter_1_State

                Case CardIo.TShutterState.ShutterIsOpen

                    ' When the shutter is open or closed but the dome state is none of the three
                    ' listed, no image is drawn.
                    Select Case myDome.card.DomeState

                        Case CardIo.TDomeState.DomeStop

                            g.DrawImage(My.Resources.dome_Stop_shutter_Open, 0, 0)

                        Case CardIo.TDomeState.DomeRotateCCW

                            g.DrawImage(My.Resources.dome_CCW_shutter_Open, 0, 0)

                        Case CardIo.TDomeState.DomeRotateCW

                            g.DrawImage(My.Resources.dome_CW_shutter_Open, 0, 0)

                        Case Else

                    End Select

                Case CardIo.TShutterState.ShutterIsClose

                    Select Case myDome.card.DomeState

                        Case CardIo.TDomeState.DomeStop

                            g.DrawImage(My.Resources.dome_Stop_shutter_Close, 0, 0)


                        Case CardIo.TDomeState.DomeRotateCW

                            g.DrawImage(My.Resources.dome_CW_shutter_Close, 0, 0)

                        Case CardIo.TDomeState.DomeRotateCCW

                            g.DrawImage(My.Resources.dome_CCW_shutter_Close, 0, 0)

                        Case Else

                    End Select

                Case Else

                    g.DrawImage(My.Resources.dome_shutter_Error, 0, 0)

            End Select
        End If

        Draw_Dome_State = bm
        Local_Dome_Status_Image = Draw_Dome_State

    End Function

    ''' <summary>
    ''' Builds a top-down compass view with north up, east right, south down and west left, the same
    ''' layout as the letters drawn below. GDI+ pie angles run clockwise from the +x axis, so an
    ''' angle of -90 points north.
    ''' </summary>
    Private Function Draw_Dome_Radar(ByVal PictureBox As System.Windows.Forms.PictureBox) As Image

        Dim bm As Bitmap = New Bitmap(PictureBox.Width, PictureBox.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(bm)

        Dim i As Integer = 0
        Dim j As Integer = 0

        For i = 0 To PictureBox.Width - 1
            For j = 0 To PictureBox.Height - 1
                bm.SetPixel(i, j, Color.Transparent)
            Next
        Next

        i = 0
        j = 0

        Dim Width As Single = g.VisibleClipBounds.Width
        Dim Height As Single = g.VisibleClipBounds.Height

        ' x and y are the centre of the drawing area. The telescope transform and the tick marks
        ' rotate around this point.
        Dim x As Integer = CInt(Width / 2)
        Dim y As Integer = CInt(Height / 2)

        Dim azimuth As Integer = CInt(myDome.DomeAz)
        Dim DomeHomePosition As Integer = CInt(My.Settings.Def_DomeHomePosition)
        ' The rotate counter is converted to an angle by myDome.GetDomeRotateAngle. The result is
        ' both the pie sweep and the number printed at the top.
        Dim DomeRotateCounter As Integer = CInt(myDome.GetDomeRotateAngle(CInt(myDome.DomeRotateCounter)))

        Dim DomeAzFillBrush As Brush = Brushes.PaleGoldenrod
        Dim DomeFillBrush As Brush = Brushes.LightSteelBlue
        Dim DomeFontStyle As Font = New Font("Arial", 7, FontStyle.Regular)
        Dim DomeFontBrush As Brush = Brushes.Black
        Dim ScopeFontBrush As Brush = Brushes.Maroon

        ' Once the dome has turned more than a full turn either way from home on a cable-powered
        ' shutter, the colours change to maroon and brown.
        If ((DomeRotateCounter < -360) Or (DomeRotateCounter > 360)) And My.Settings.Def_Shutter_Powered_By_Cable Then
            DomeAzFillBrush = Brushes.Maroon
            DomeFillBrush = Brushes.Brown
            DomeFontBrush = Brushes.Black
        End If

        ' Starts at the home position, measured from north, and sweeps by the rotate angle; a
        ' negative angle sweeps counter-clockwise. For example, home 30 and angle -90 fills from
        ' 30° back to -60°.
        If My.Settings.Def_Shutter_Powered_By_Cable Then g.FillPie(Brushes.Lavender, CSng(i), CSng(j), Width, Height, CSng(-90 + DomeHomePosition), CSng(DomeRotateCounter))

        ' A 40° wedge centred on the dome azimuth. It starts at az-110 and ends at az-70, which
        ' centres it on az-90 in GDI+ terms. Example: az 90 spans -20 to 20, pointing east.
        g.FillPie(DomeFillBrush, i, j, Width, Height, CSng(-110 + azimuth), 40)

        If My.Settings.Def_Weather_StationType <> "None" Then
            If myDome.m_Weather IsNot Nothing Then
                ' An 8° wedge centred on the wind direction. It is drawn only when a weather
                ' station type is set and a weather object exists.
                g.FillPie(Brushes.DarkRed, CSng(i), CSng(j), Width, Height, CSng(myDome.m_Weather.WindDirection - 4 - 90), 8)
            End If
        End If

        'Telescope
        If (myDome.Global_Telescope IsNot Nothing) Then
            ' The telescope marker is drawn only when a telescope object exists and reports it is
            ' connected.
            If (myDome.Global_Telescope.Connect) Then
                ' Move to center
                g.TranslateTransform(x, y)
                ' Rotate
                g.RotateTransform(CSng(180 + myDome.Global_Telescope.Az))
                ' The rectangles lie along +y, which points down the screen. The 180° turn makes
                ' azimuth 0 point north, and larger azimuths turn clockwise. Example: Az 90
                ' rotates by 270 and points east.
                g.FillRectangle(Brushes.Gray, -3, 8, 7, 20)
                g.FillRectangle(Brushes.DarkGray, -4, 17, 9, 3) ' Declination
                ' The transform is reset so that the labels and rings after it are drawn in plain
                ' bitmap coordinates.
                g.ResetTransform()
            End If
        End If

        Dim z1 As Integer = 0
        ' Moves the number left by 3 px for each character after the first, to roughly centre it.
        ' Example: "-45" has 3 characters, so z1 is 6 and the text starts at x-11.
        z1 = (CInt(DomeRotateCounter.ToString.Length - 1)) * 3

        g.DrawString(DomeRotateCounter.ToString, New Font("Arial", 8, FontStyle.Bold), DomeFontBrush, CInt(x - z1 - 5), 12)   'Dome rotation stamp 

        g.DrawString("W", DomeFontStyle, ScopeFontBrush, 5, y - 5)
        g.DrawString("E", DomeFontStyle, ScopeFontBrush, Width - 13, y - 5)
        g.DrawString("N", DomeFontStyle, ScopeFontBrush, x - 5, 4)
        g.DrawString("S", DomeFontStyle, ScopeFontBrush, x - 5, Height - 16)

        ' A 3 px light-grey ring with a 1 px white ring on top, both inset 4 px, forms the dome's
        ' outer edge.
        g.DrawEllipse(New Pen(Color.LightGray, 3), i + 4, j + 4, Width - 8, Height - 8)
        g.DrawEllipse(New Pen(Color.White, 1), i + 4, j + 4, Width - 8, Height - 8)
        ' A small circle and a cross of lines mark the centre.
        g.DrawEllipse(New Pen(Color.LightGray, 1), x - 7, y - 7, 14, 14)

        g.DrawLine(New Pen(Color.LightGray, 1), x, y - 10, x, y + 10)
        g.DrawLine(New Pen(Color.LightGray, 1), x - 10, y, x + 10, y)

        ' Major ticks every 90°, each drawn by rotating about the centre and going from 1 px
        ' outside the radius to 5 px inside it. The step to 360 ends on the same spot as 0.
        For z As Integer = 0 To 360 Step 90

            g.TranslateTransform(x, y)
            g.RotateTransform(CSng(z))
            g.DrawLine(New Pen(Color.DarkGray, 2), CSng(Width / 2 + 1), 0, CSng(Width / 2 - 5), 0)
            g.ResetTransform()

        Next z

        ' Minor ticks every 30°, drawn from 1 px outside the radius to 2 px inside it.
        For z As Integer = 0 To 360 Step 30
            g.TranslateTransform(x, y)
            g.RotateTransform(CSng(z))
            g.DrawLine(New Pen(Color.DarkGray, 1), CSng(Width / 2 + 1), 0, CSng(Width / 2 - 2), 0)
            g.ResetTransform()
        Next z

        Draw_Dome_Radar = bm
        Local_Dome_Radar_Image = Draw_Dome_Radar

    End Function

    'Global form handles

    Private Sub Oposite_Position_CheckedChanged(sender As Object, e As EventArgs) Handles Oposite_Position.CheckedChanged

        ' Copies the checkbox state straight into the dome's opposite-position flag.
        If Me.Oposite_Position.Checked Then
            myDome.DomeInOpisitPosition = True
        Else
            myDome.DomeInOpisitPosition = False
        End If

    End Sub

    Private Sub CheckBox_Map_Standard_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Map_Standard.CheckedChanged

        ' CBool of a CheckState is False only for Unchecked. Checked and Indeterminate both store
        ' True.
        My.Settings.Def_MapPoint_UseMapPoint = CBool(CheckBox_Map_Standard.CheckState)

    End Sub

    Private Sub Button_ScriptClear_Click(sender As System.Object, e As System.EventArgs) Handles Button_ScriptClear.Click

        ScriptRichTextBox.Text = ""

    End Sub

    ''' <summary>
    ''' The editor text is saved under the selected name before the run, because ExecuteScript is
    ''' given only the name.
    ''' </summary>
    Private Sub Button_Script_Run_Click(sender As System.Object, e As System.EventArgs) Handles Button_Script_Run.Click

        Dim ScriptProcess As New DomeScriptProcesor
        ' A fresh processor is used only for the save, so the shared Script object is left as it
        ' was.
        ScriptProcess.Script_Save_From_RichTextBox(Me.ScriptName.Text, ScriptRichTextBox)

        Dome_TopLevel_Command.ExecuteScript(ScriptName.Text)

    End Sub

    ''' <summary>
    ''' Clears the editor and reloads the chosen script with a new processor. Each line is rebuilt
    ''' as command, parameter 1 and parameter 2, separated by spaces.
    ''' </summary>
    Private Sub ScriptName_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ScriptName.SelectedIndexChanged

        ScriptRichTextBox.Text = ""

        Dim ScriptProcess As New DomeScriptProcesor
        ScriptProcess.ScriptLoad(ScriptName.Text, ScriptProcess)

        For Each scr_line As DomeScriptProcesor.TScriptLine In ScriptProcess.m_Script
            ScriptRichTextBox.Text = ScriptRichTextBox.Text & scr_line.ScriptCommand & " " & scr_line.CommandParam1 & " " & scr_line.CommandParam2 & vbCrLf
        Next

    End Sub

    Private Sub ButtonScript_Save_Click(sender As System.Object, e As System.EventArgs) Handles ButtonScript_Save.Click

        ' Save goes through the shared Script object, not a new processor.
        Script.Script_Save_From_RichTextBox(Me.ScriptName.Text, ScriptRichTextBox)

    End Sub

    Private Sub Button_Add_Line_Click(sender As System.Object, e As System.EventArgs) Handles Button_Add_Line.Click

        ' Builds the line in the same "command p1 p2" form that loading produces, so lines typed
        ' and lines loaded look alike.
        Dim script_line As String = Me.ComboBox_Script_Command.Text & " " & ComboBoxScript_Parameter1.Text & " " & ComboBoxScript_Parameter2.Text

        ScriptRichTextBox.Text = ScriptRichTextBox.Text & script_line & vbCrLf

    End Sub

    Private Sub ComboBox_Script_Command_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBox_Script_Command.SelectedIndexChanged

        ' Clears both parameters when the command changes, so values from the last command are not
        ' carried over.
        ComboBoxScript_Parameter1.Text = ""
        ComboBoxScript_Parameter2.Text = ""

    End Sub

    Private Sub ButtonScript_Load_Click(sender As System.Object, e As System.EventArgs) Handles ButtonScript_Load.Click

        ' Appends to the editor text without clearing it first. It uses the shared Script
        ' object, which Save also uses; its lines from an earlier load are dropped first.
        Script.m_Script.Clear()
        Script.ScriptLoad(ScriptName.Text, Script)

        For Each scr_line As DomeScriptProcesor.TScriptLine In Script.m_Script
            ScriptRichTextBox.Text = ScriptRichTextBox.Text & scr_line.ScriptCommand & " " & scr_line.CommandParam1 & " " & scr_line.CommandParam2 & vbCrLf
        Next

    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AboutToolStripMenuItem.Click

        Dim About As MiveViaAboutBox = New MiveViaAboutBox
        About.Show()

    End Sub

    ''' <summary>
    ''' Starts a browser executable from the Program Files folder with the address as its argument,
    ''' in a maximised and focused window.
    ''' </summary>
    Private Sub MiveViaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MiveViaToolStripMenuItem.Click

        Shell(My.Computer.FileSystem.SpecialDirectories.ProgramFiles & "\Internet Explorer\iexplore.exe http://www.vendor.example", AppWinStyle.MaximizedFocus)

    End Sub

    Private Sub ASCOMToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ASCOMToolStripMenuItem.Click

        Shell(My.Computer.FileSystem.SpecialDirectories.ProgramFiles & "\Internet Explorer\iexplore.exe http://www.ascom-standards.org", AppWinStyle.MaximizedFocus)

    End Sub

    Private Sub HelpToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles HelpToolStripMenuItem1.Click

        ' Opens the help file named by myDome.HelpFileName, with this form as the owner.
        Help.ShowHelp(Me, myDome.HelpFileName)

    End Sub

    Private Sub DriverRegistrationToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DriverRegistrationToolStripMenuItem.Click

        Dim Show_Register_Window As New Driver_Register
        Show_Register_Window.Show()

    End Sub

    Private Sub ConfigToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConfigToolStripMenuItem.Click

        OpenConfigWindow()

    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        Close()

    End Sub

    Private Sub ToolStripMenuOnOffAll_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuOnOffAll.Click

        OnOffAllRelays()

    End Sub

    Private Sub SyncWithScopeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SyncWithScopeToolStripMenuItem.Click

        Dome_TopLevel_Command.myDome_Sync_Scope_Top(CheckState.Checked)

    End Sub

    ''' <summary>
    ''' MouseDown starts the rotation and the matching MouseUp stops it, so the dome turns only
    ''' while the item is held down.
    ''' </summary>
    Private Sub CCWToolStripMenuItem_MouseDown(sender As System.Object, e As System.EventArgs) Handles CCWToolStripMenuItem.MouseDown

        Dome_TopLevel_Command.myDome_MoveCCW_Top()

    End Sub

    Private Sub CCWToolStripMenuItem_MouseUp(sender As System.Object, e As System.EventArgs) Handles CCWToolStripMenuItem.MouseUp

        Dome_TopLevel_Command.MyDome_Stop_Top()

    End Sub

    Private Sub CWToolStripMenuItem_MouseDown(sender As System.Object, e As System.EventArgs) Handles CWToolStripMenuItem.MouseDown

        Dome_TopLevel_Command.myDome_MoveCW_Top()

    End Sub

    Private Sub CWToolStripMenuItem_MouseUp(sender As System.Object, e As System.EventArgs) Handles CWToolStripMenuItem.MouseUp

        Dome_TopLevel_Command.MyDome_Stop_Top()

    End Sub

    Private Sub HomeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HomeToolStripMenuItem.Click

        Dome_TopLevel_Command.myDome_GoTo_Home_Top()

    End Sub

    Private Sub ParkToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ParkToolStripMenuItem.Click

        Dome_TopLevel_Command.myDome_Park_Top()

    End Sub

    Private Sub DomeStopToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DomeStopToolStripMenuItem.Click

        Dome_TopLevel_Command.MyDome_Stop_Top()

    End Sub

    Private Sub ShutterOnToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ShutterOnToolStripMenuItem.Click

        ' Shutter open and close are added to the action list with zero or empty arguments.
        ' Shutter stop goes straight through Dome_TopLevel_Command for shutter 1.
        DomeAction_List_Add_Command(CardIo.TAction.Shutter_1_Open, 0, 0, "")

    End Sub

    Private Sub ShutterOffToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ShutterOffToolStripMenuItem.Click

        DomeAction_List_Add_Command(CardIo.TAction.Shutter_1_Close, 0, 0, "")

    End Sub

    Private Sub ShutterStopToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ShutterStopToolStripMenuItem.Click

        Dome_TopLevel_Command.myDomeShutter_Stop_Top(1)

    End Sub

    Private Sub GoToToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GoToToolStripMenuItem.Click

        GoToList()

    End Sub

    Private Sub ToolStripMenuItem_RotateLimits_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem_RotateLimits.Click

        ' The document paths are built from the parent of the current directory, so the result
        ' depends on the working directory when the item is clicked.
        System.Diagnostics.Process.Start(My.Computer.FileSystem.GetParentPath(CurDir) & "\Doc\Dome_Rotate_Limits_EN.pdf")

    End Sub

    Private Sub ToolStripMenuItem_Scripts_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem_Scripts.Click

        System.Diagnostics.Process.Start(My.Computer.FileSystem.GetParentPath(CurDir) & "\Doc\Scripts_Guide_ENG.pdf")

    End Sub

    Private Sub ToolStripMenuItem_MapPoint_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem_MapPoint.Click

        System.Diagnostics.Process.Start(My.Computer.FileSystem.GetParentPath(CurDir) & "\Doc\MapPoint_EN.pdf")

    End Sub

    Private Sub ToolStripMenuItem_Setup_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem_Setup.Click

        System.Diagnostics.Process.Start(My.Computer.FileSystem.GetParentPath(CurDir) & "\Driver_LS\Setup.exe")

    End Sub

    Private Sub VersionHistoryToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VersionHistoryToolStripMenuItem.Click
        ' Unlike the PDF items, this path uses the current directory itself, not its parent.
        System.Diagnostics.Process.Start(CurDir() & "\Version.txt")


    End Sub

    'ASCOM Dome SubRoutines

    'One action by click MyDome Stop
    Public Sub myDome_Stop_Click()

        ' The mode is set to stop first, then the sync modes are turned off, then the ASCOM stop
        ' command is issued.
        myDome.Mode = CardIo.TAction.DomeStop
        Dome_TopLevel_Command.Disable_Sync_Modes_Top()
        Dome_TopLevel_Command.Ascom_Dome_Stop_Top()

    End Sub

    'One action by click MyDome Track Sky
    Public Sub myDome_TrackSky_Click(Optional ByVal RelayState As CheckState = CheckState.Indeterminate)

        ' The start azimuth is recorded before the pause and again after it, so tracking measures
        ' from where the dome is once the 500 ms pause has ended.
        Dome_TopLevel_Command.TrackSkyStartAz = myDome.DomeAz
        myDome.Mode = CardIo.TAction.Dome_SyncWithSky_On

        ' Indeterminate, the default, toggles the current TrackSky state. Checked or Unchecked
        ' sets it directly.
        Select Case RelayState
            Case CheckState.Indeterminate
                myDome.card.TrackSky = Dome_TopLevel_Command.ToggleCheckstate(myDome.card.TrackSky)
            Case Else
                myDome.card.TrackSky = RelayState
        End Select

        Dome_TopLevel_Command.Pause_Soft(500)
        Dome_TopLevel_Command.TrackSkyStartAz = myDome.DomeAz

        ' Turning tracking off resets the mode, sends the stop command, and sets the card's dome
        ' command to stop. The mode was set to sky sync above even on this path.
        If myDome.card.TrackSky = CheckState.Unchecked Then
            myDome.Mode = CardIo.TAction.DomeStop
            Dome_TopLevel_Command.MyDome_Stop_Top()
            myDome.card.DomeCommand = CardIo.TDomeState.DomeStop
        End If

    End Sub

    'One action by click MyDome Wind Sync
    Public Sub myDome_WindSync_Click(Optional ByVal RelayState As CheckState = CheckState.Indeterminate)

        ' Works like track sky, without the start azimuth. The mode is set to wind sync first and
        ' is reset to stop if WindSync ends up unchecked.
        myDome.Mode = CardIo.TAction.Dome_SyncWithWind_On

        Select Case RelayState

            Case CheckState.Indeterminate
                myDome.card.WindSync = Dome_TopLevel_Command.ToggleCheckstate(myDome.card.WindSync)

            Case Else
                myDome.card.WindSync = RelayState

        End Select

        Dome_TopLevel_Command.Pause_Soft(500)

        ' After the pause, an unchecked WindSync stops the dome through both the top-level stop
        ' and the card's dome command.
        If myDome.card.WindSync = CheckState.Unchecked Then

            myDome.Mode = CardIo.TAction.DomeStop
            Dome_TopLevel_Command.MyDome_Stop_Top()
            myDome.card.DomeCommand = CardIo.TDomeState.DomeStop

        End If

    End Sub

    'One action by click MyDome Weather Protect
    Public Sub myDome_Weather_Protect_Click(Optional ByVal RelayState As CheckState = CheckState.Indeterminate)

        ' Only the card's WeatherProtect flag changes, followed by the 500 ms pause. The mode is
        ' left as it was and no stop is sent.
        Select Case RelayState

            Case CheckState.Indeterminate
                myDome.card.WeatherProtect = Dome_TopLevel_Command.ToggleCheckstate(myDome.card.WeatherProtect)

            Case Else
                myDome.card.WeatherProtect = RelayState

        End Select

        Dome_TopLevel_Command.Pause_Soft(500)

    End Sub

End Class  'Class MiveviaMain
