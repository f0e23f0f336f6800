' Declares the main window of the program as a Windows Forms class. It holds the controls built by
' the designer, four BackgroundWorker components, status-strip labels, and private fields for
' images, camera objects, a detected card type and weather status. Each control is held in a
' Friend WithEvents field, so methods that name the field in a Handles clause attach to its events
' whenever the field is assigned. No methods are declared here. The fields are state for the
' class's code to read and update.
#Region "Imports"
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Math
Imports System.Xml.XPath
Imports ASCOM
Imports ASCOM.Astrometry
Imports ASCOM.Astrometry.AstroUtils
Imports ASCOM.DeviceInterface
Imports ASCOM.Utilities

Imports ZedGraph
Imports System.Threading

Imports System.Drawing.Imaging

Imports System.Windows.Forms.VisualStyles
Imports System.Runtime.InteropServices

Imports Microsoft
#End Region

#Region "Declarations"
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MiveViaMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets any code in the same assembly reach each control. WithEvents means that
    ''' assigning a new object to the field moves every Handles-bound handler from the old object to
    ''' the new one.
    ''' </summary>
    Friend WithEvents Button_Add_Line As System.Windows.Forms.Button
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents Shutter_2_Counter_Reset As System.Windows.Forms.Button
    Friend WithEvents Shutter_1_Counter_Reset As System.Windows.Forms.Button
    Friend WithEvents Label_Shutter_2_Counter_Value As System.Windows.Forms.Label
    Friend WithEvents Label_Shutter_2_Counter_MaxValue As System.Windows.Forms.Label
    Friend WithEvents Label_Shutter_1_Counter_MaxValue As System.Windows.Forms.Label
    Friend WithEvents Label_Shutter_1_Counter_Value As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label_Shutter_1_Position_In_Degree As System.Windows.Forms.Label
    Friend WithEvents DriverRegistrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label_SwitchStatus As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Button_Shutter_2_Off As System.Windows.Forms.Button
    Friend WithEvents Button_Shutter_2_On As System.Windows.Forms.Button
    Friend WithEvents Button_Shuter_2_Stop As System.Windows.Forms.Button
    Friend WithEvents Label_Shutter_2_Position_In_Degree As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Shutter_2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Ascom_Shutter_Status As System.Windows.Forms.Label
    Friend WithEvents Label_Shutter_2_State_Txt As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents GoTo_Encoder_Value As System.Windows.Forms.TextBox
    Friend WithEvents Button_ENC_GoTo As System.Windows.Forms.Button
    Friend WithEvents ButtonWindSync As System.Windows.Forms.Button
    Friend WithEvents Button_ASCOM_Shutter_Open As System.Windows.Forms.Button
    Friend WithEvents Button_ASCOM_Shutter_Stop As System.Windows.Forms.Button
    Friend WithEvents Button_ASCOM_Shutter_Close As System.Windows.Forms.Button
    Friend WithEvents Button_Weather_Protect As System.Windows.Forms.Button
    Friend WithEvents Shutter_1_Angle_GoTo As System.Windows.Forms.TextBox
    Friend WithEvents Button_Shutter_1_Angle_GoTo As System.Windows.Forms.Button
    Friend WithEvents Label_Shutter_1_Counter_Value_In_Degree As System.Windows.Forms.Label
    Friend WithEvents Shutter_2_Angle_GoTo As System.Windows.Forms.TextBox
    Friend WithEvents Button_Shutter_2_Angle_GoTo As System.Windows.Forms.Button
    Friend WithEvents Label_Shutter_2_Counter_Value_In_Degree As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    ''' <summary>
    ''' A BackgroundWorker runs DoWork on a thread-pool thread, so DoWork must not touch the form's
    ''' controls directly. ProgressChanged and RunWorkerCompleted are raised on the thread that
    ''' called RunWorkerAsync, so control updates belong there when that thread is the UI thread.
    ''' </summary>
    Friend WithEvents BackGround_Dome_Command As System.ComponentModel.BackgroundWorker
    Friend WithEvents ASCOMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label_Mode As System.Windows.Forms.Label
    ''' <summary>
    ''' Calling RunWorkerAsync while this worker is still busy throws InvalidOperationException.
    ''' Each worker therefore runs one job at a time, and a caller should check IsBusy first.
    ''' </summary>
    Friend WithEvents BackGround_Dome_State As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button_Restart_USB_Card As System.Windows.Forms.Button
    Friend WithEvents Label_WeatherStationData As System.Windows.Forms.Label
    Friend WithEvents Scope_Pier_Side As System.Windows.Forms.Label
    ''' <summary>
    ''' As with the other workers, cancellation only works if WorkerSupportsCancellation is set and
    ''' DoWork checks CancellationPending. Calling CancelAsync does not stop DoWork by itself.
    ''' </summary>
    Friend WithEvents BackGround_Telescope_State As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackGround_Ftp As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label_DomeRadar As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem_Scripts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_RotateLimits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_MapPoint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem_Setup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VersionHistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox_ShutterLink As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_Shutter_1_Sensors As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Shutter_2_Sensors As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The ToolStripStatusLabel fields below are ToolStripItem objects, not Controls. They have no
    ''' window handle of their own and appear only once they are added to a strip's Items
    ''' collection.
    ''' </summary>
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents S_Label_FTP_Status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents S_Label_Error As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents S_Label_Dome_Counter_Az As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents S_Label_Dome_Counter_Rotate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents S_Label_Dome_Command_Progress As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents S_Label_Dome_Status_progress As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents S_Label_Scope_Status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonScript_Load As System.Windows.Forms.Button
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label_Shutter_Emergency_Error As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label

#Region "Run Time Variables"

  '-------------------------------------------------------------------------
  'VARIABLES Visibles from the whole application.
  '-------------------------------------------------------------------------

  Private Local_Dome_Status_Image As System.Drawing.Image
  ''' <summary>
  ''' Local_Sky_Condition_Image and Local_SkyCondition_Image (declared below) are separate fields
  ''' despite their near-identical names. Assigning to one leaves the other unchanged.
  ''' </summary>
  Private Local_Sky_Condition_Image As System.Drawing.Image
  Private Local_Dome_Radar_Image As System.Drawing.Image
  Private Local_Shutter_Signal_Image As System.Drawing.Image

  ''' <summary>
  ''' An Image holds unmanaged GDI+ resources. When one of these fields is replaced, the old Image
  ''' stays alive until it is disposed or collected, unless code disposes it first.
  ''' </summary>
  Private Local_SkyCondition_Image As System.Drawing.Image
  Private Local_SkyCondition_Small_Image As System.Drawing.Image

  ''' <summary>
  ''' Declared As Object, so member calls on this field and CCDMaximApp are late-bound. Member names
  ''' are resolved only at run time, a misspelt member fails when the call executes rather than at
  ''' compile time, and such calls compile only with Option Strict Off.
  ''' </summary>
  Public CCDCamera As Object
  Public CCDMaximApp As Object
  ''' <summary>
  ''' Being Public, this string can be read and replaced by any other class, with no check on the
  ''' text stored.
  ''' </summary>
  Public CCD_Document_Date As String

#End Region

#Region "Work Variables"

  '******************************************************************
  '******************** MAIN FORM VARIABLES *************************
  '******************************************************************

  'Local Dome lock variable

  Private m_Detected_Card_Type As CardIo.TCardTypes

  '******************************************************************

  'USED FOR THE TASK RUN DURING THE SKIPPING TIME

  '******************************************************************

  '******************************************************************
  Private CloudSensorStatus As Weather.TCloudSensorStatus           'Variable to save status of the cloud sensor
  ''' <summary>
  ''' Uses the same type as CloudSensorStatus, so values can be assigned or compared between the two
  ''' fields directly without conversion.
  ''' </summary>
  Private WeatherStationStatus As Weather.TCloudSensorStatus          'Variable to save status of the weather station

#End Region
End Class
#End Region
