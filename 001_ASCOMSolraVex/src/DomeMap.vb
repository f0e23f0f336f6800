''' <summary>
''' Dome map window (Button_DomeMap, MiveViaMain.DriverControl.Control.vb): the telescope's
''' position and the dome azimuth that myDome.TelescopeToDomePosition gives for it. While the
''' dome is in scope-sync the main window refreshes it on each telescope pass.
''' </summary>
Public Class DomeMap

    Private m_ScopePosition_Valid As Boolean = False
    Private m_Alt As Double
    Private m_Az As Double
    Private m_HourAngle As Double
    Private m_Dec As Double
    Private m_SideOfPier As ASCOM.DeviceInterface.PierSide
    Private m_PartOfTheSky As Object

    Private Sub DomeMap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Get_Current_Scope_Position()
        Calculate_Dome_Position()
    End Sub

    ''' <summary>
    ''' Only one dome map is kept (myDome.F_DomeMap): closing by the user hides it, so the next
    ''' click shows the same window again.
    ''' </summary>
    Private Sub DomeMap_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Reads the position of the connected telescope (myDome.Global_Telescope); without one the
    ''' labels show "--".
    ''' </summary>
    Public Sub Get_Current_Scope_Position()
        m_ScopePosition_Valid = False
        If myDome.Global_Telescope IsNot Nothing AndAlso myDome.Global_Telescope.Connect Then
            m_Alt = myDome.Global_Telescope.Alt
            m_Az = myDome.Global_Telescope.Az
            m_HourAngle = myDome.Global_Telescope.HourAngle
            m_Dec = myDome.Global_Telescope.Dec
            m_SideOfPier = myDome.Global_Telescope.SideOfPier
            m_PartOfTheSky = myDome.Global_Telescope.PartOfTheSky
            m_ScopePosition_Valid = True
            Label_Scope_Alt.Text = myDome.Global_Telescope.Alt_Txt
            Label_Scope_Az.Text = myDome.Global_Telescope.Az_Txt
            Label_Scope_HourAngle.Text = myDome.Global_Telescope.HourAngle_Txt
            Label_Scope_Dec.Text = myDome.Global_Telescope.Dec_Txt
            Label_Scope_SideOfPier.Text = myDome.Global_Telescope.SideOfPier_ToString(m_SideOfPier)
        Else
            Label_Scope_Alt.Text = "--"
            Label_Scope_Az.Text = "--"
            Label_Scope_HourAngle.Text = "--"
            Label_Scope_Dec.Text = "--"
            Label_Scope_SideOfPier.Text = "--"
        End If
    End Sub

    ''' <summary>
    ''' Dome azimuth for the last telescope position read; TelescopeToDomePosition gives radians.
    ''' </summary>
    Public Sub Calculate_Dome_Position()
        If m_ScopePosition_Valid Then
            Label_Dome_Az.Text = Format(raddeg(myDome.TelescopeToDomePosition(m_Alt, m_Az, m_HourAngle, m_Dec, m_SideOfPier, m_PartOfTheSky)), "0.00") & "°"
        Else
            Label_Dome_Az.Text = "--"
        End If
    End Sub

End Class
