Imports ZedGraph
Imports System.IO
Imports DCMLib_3_51
Imports ASCOM.DeviceInterface
Imports ASCOM.Utilities

Imports System.Windows.Forms

Imports System.Drawing.Imaging
Imports ASCOM.Astrometry
Imports ASCOM.Utilities.Serial
Imports ASCOM.SolraVex.Www_MelvaDor_com.Dome_Log

Partial Public Class MiveViaMain
    Inherits System.Windows.Forms.Form

#Region "Diag Tab Definition"
#Region "Declarations"

#Region "Update Power Failure TAB data"
    ''' <summary>
    ''' Each timestamp starts at the moment the form object is created, so any interval measured
    ''' from it counts from form construction.
    ''' </summary>
    Private Timer_Telescope_Info As DateTime = Now
    Private Timer_Telescope_Status As DateTime = Now
    Private Timer_Shutter_Link As DateTime = Now
    Private Timer_InternalSensors As DateTime = Now

    ''' <summary>
    ''' ZedGraph point lists, one per recorded quantity; each starts empty and is public so any part
    ''' of this partial class can add points to it.
    ''' </summary>
    Public List_PowerFailure As New PointPairList()
    Public List_ShutterLinkStrength As New PointPairList()
    Public List_CardBatteryPower As New PointPairList()
    Public List_CardInternalPower As New PointPairList()
    Public List_ShutterBatteryPower As New PointPairList()
    Public List_ShutterInternalPower As New PointPairList()
    Public List_TemperatureInDome As New PointPairList()
    Public List_TemperatureOutSideDome As New PointPairList()
    Public List_TemperatureHumSensor As New PointPairList()
    Public List_Preassure As New PointPairList()
    Public List_Humidity As New PointPairList()
    Public List_DeltaT As New PointPairList()
    Public List_ShutterState As New PointPairList()
    Public List_DomeAzimuth As New PointPairList()
    Public List_Cloud_Sensor_Day_Night As New PointPairList()
    Public List_Cloud_Sensor_Clouds As New PointPairList()
    Public List_Cloud_Sensor_Rain As New PointPairList()
    Public List_Cloud_Sensor_Wind As New PointPairList()
    Public List_Cloud_Sensor_Temperature As New PointPairList()

    Public List_Weather_Station_Wind_Speed As New PointPairList()
    Public List_Weather_Station_Wind_Direction As New PointPairList()
    Public List_Weather_Station_Temp_In As New PointPairList()
    Public List_Weather_Station_Temp_Out As New PointPairList()
    Public List_SQM_Meter As New PointPairList()

    ''' <summary>
    ''' Set to True around each JPG export in FTP_Server_Upload_DomeStatus_Images and forced back to
    ''' False when that method ends, so it reads True only while an export is running.
    ''' </summary>
    Private Local_Img_Export_InProgress As Boolean = False

#End Region
#End Region
#End Region
    '==========================================================================

    Dim FTP_CommandsProcessor_Time As DateTime = Now ' reset reconnection time
    ''' <summary>
    ''' Like the line above, these hold DateTime values initialised to form creation time.
    ''' </summary>
    Dim FTP_DomeStatus_Time As DateTime = Now ' reset reconnection time
    Dim FTP_Html_Time As DateTime = Now ' reset reconnection time
    Dim FTP_LastPhoto_Time As DateTime = Now ' reset reconnection time
    ''' <summary>
    ''' Declared without an As clause, so the field's type is Object.
    ''' </summary>
    Public S_Label_FTP_Text = ""
    Private _lock As Boolean = False

    ''' <summary>
    ''' The separate Object instance below is the kind of value used only as a SyncLock target.
    ''' </summary>
    Private DomeStateOld As Long = 0
    Private _DomeStateDisplay_Lock As New Object
    Public loaded As Boolean = False
    ''' <summary>
    ''' These two limits are also declared without As, so they are Object fields holding boxed
    ''' integers.
    ''' </summary>
    Private formMaxWidth = 468
    Private formMaxHeight = 493
    ''' <summary>
    ''' Field initialisers run before the constructor body, so both states come from the saved
    ''' application settings as soon as the form is created.
    ''' </summary>
    Private FormSizeState As Integer = My.Settings.Def_FormSizeState
    Private FormTopMostState As Boolean = My.Settings.Def_FormTopMostState
    Public Script As New DomeScriptProcesor
    '====================================================================
    Public Sub New()
        ' Initialize the controls
        InitializeComponent()
        '
        ' read config information from the system register.
        '
        myDome.DomeProfile = New ASCOM.Utilities.Profile
        ' The driver ID and description must be set before the registration check, because that
        ' check, the registration and every registry read or write take them as arguments.
        myDome.csDriverID = "ASCOM.SolraVex.DomeLS"
        myDome.csDriverDescription = "SolraVex Local Server"
        ' On the first run the profile is registered, the defaults are restored and saved to
        ' My.Settings, and only then are they written to the registry, so the first stored profile
        ' holds the defaults; on later runs the stored values are loaded instead.
        If Not myDome.AscomProfileIsRegistered(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription) Then
            'Register Profile....
            myDome.DomeProfile.Register(myDome.csDriverID, myDome.csDriverDescription)
            myDome.RestoreMyDefaultsSettings()
            My.Settings.Save()
            myDome.Config_Read_Write_to_Registry(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription, _
                                                myDome.TReadWriteSelector.selSave)

        Else

            ' Loading overwrites the in-memory configuration with the values already stored under
            ' this driver ID.
            myDome.Config_Read_Write_to_Registry(myDome.DomeProfile, myDome.csDriverID, myDome.csDriverDescription, _
                                                myDome.TReadWriteSelector.selLoad)
        End If

    End Sub
#Region "Control done once2Second"


    '====================================================================
    Private Sub Ftp_Server_Commands_Porcessor()

        ' The outer Try catches any failure in building the address, creating the driver or
        ' running the command, and records it in the FTP command log with an ERROR tag instead of
        ' raising it.
        Try
            Dim ftp_command As String = ""

            Dim file_name As String = My.Settings.Def_Ftp_Server_Command_FileName

            ' Get the address from the file name.
            Dim Uri_Addr As Uri = Dome_TopLevel_Command.Ftp_Get_Server_Addres(My.Settings.Def_Ftp_Server_Address _
                                                                                 , file_name)
            Dim Ftp_User_Name As String = My.Settings.Def_Ftp_Server_UserName
            Dim Ftp_Password As String = My.Settings.Def_Ftp_Server_Password

            ' get the string to execute from the ftp.
            Try
                ' A failed download is swallowed here, leaving ftp_command empty, so no command
                ' runs and nothing is logged for that cycle.
                ftp_command = Dome_TopLevel_Command.Ftp_Get_String_From_File_On_FTP_Server(Uri_Addr, Ftp_User_Name, Ftp_Password)
            Catch ex As Exception
            End Try


            If ftp_command <> "" Then

                ' GetObject with an empty path creates a new late-bound instance from the ProgID,
                ' so the command goes through the registered COM driver rather than straight to
                ' myDome.
                Dim myDome_local = GetObject("", "ASCOM.SolraVex.DomeLS")

                myDome_local.CommandString(ftp_command)

                ' Each executed command is appended as "timestamp;command" followed by CRLF.
                myDome.log.FreeLogAdd("c:\MiveVia\FtpCommands.txt", Now & ";" _
                                      & ftp_command & vbCrLf)

            End If
        Catch ex As Exception
            myDome.log.FreeLogAdd("c:\MiveVia\FtpCommands.txt", Now & ";ERROR;" _
                                  & ex.Message & vbCrLf)
        End Try


    End Sub

    Private Sub FTP_Server_Upload_DomeStatus_Images()

        ' All three images are saved next to the HTML template; for example, a template at
        ' C:\web\index.html gives C:\web\Dome_Status_Img.jpg.
        Dim HTMLdir As String = My.Computer.FileSystem.GetParentPath(
                My.Settings.Def_Ftp_Server_HTML_Template_FileName)

        ' A template name with no directory part yields an empty parent path, so the current
        ' directory is used instead.
        If HTMLdir = "" Then
            HTMLdir = CurDir()
        End If
        HTMLdir = HTMLdir + Path.DirectorySeparatorChar

        Dim file_name_status As String
        file_name_status = HTMLdir + "Dome_Status_Img.jpg"
        Dim file_name_sky_condition As String
        file_name_sky_condition = HTMLdir + "Sky_Condition_Img.jpg"
        Dim file_name_Dome_Radar As String
        file_name_Dome_Radar = HTMLdir + "Dome_Radar_Img.jpg"


        Dim Ftp_User_Name As String = My.Settings.Def_Ftp_Server_UserName
        Dim Ftp_Password As String = My.Settings.Def_Ftp_Server_Password

        ' Each of the three exports is switched on by its own setting and has its own Try, so a
        ' failed export does not stop the ones after it.
        If My.Settings.Def_Ftp_Server_HTML_Export_DomeState_JPG = True Then
            ' upload the file on the ftp server.
            Try
                Local_Img_Export_InProgress = True
                ' The image is first written to the local file, then that local file is uploaded
                ' under the same name on the server.
                Dome_TopLevel_Command.FTP_Write_Img_To_Local_File(file_name_status, Local_Dome_Status_Image)
                Dome_TopLevel_Command.Ftp_Write_JPG_File_OnServer(Dome_TopLevel_Command.Ftp_Get_Server_Addres(My.Settings.Def_Ftp_Server_Address _
                                                                                                    , file_name_status) _
                                                                , Ftp_User_Name, Ftp_Password, file_name_status)
                Local_Img_Export_InProgress = False
            Catch ex As Exception

            End Try
        End If

        If My.Settings.Def_Ftp_Server_HTML_Export_SkyCondition_JPG = True Then
            ' upload the file on the ftp server.
            Try
                Local_Img_Export_InProgress = True

                ' The sky-condition image is redrawn from its PictureBox just before export, while
                ' the status and radar exports use the images already stored in their fields.
                Local_Sky_Condition_Image = Draw_SkyCondition(PictureBox_SkyCondition)

                Dome_TopLevel_Command.FTP_Write_Img_To_Local_File(file_name_sky_condition, Local_Sky_Condition_Image)
                Dome_TopLevel_Command.Ftp_Write_JPG_File_OnServer(Dome_TopLevel_Command.Ftp_Get_Server_Addres(My.Settings.Def_Ftp_Server_Address _
                                                                                                    , file_name_sky_condition) _
                                                                , Ftp_User_Name, Ftp_Password, file_name_sky_condition)
                Local_Img_Export_InProgress = False
            Catch ex As Exception

            End Try
        End If


        If My.Settings.Def_Ftp_Server_HTML_Export_DomeRadar_JPG = True Then
            ' upload the file on the ftp server.
            Try
                Local_Img_Export_InProgress = True

                Dome_TopLevel_Command.FTP_Write_Img_To_Local_File(file_name_Dome_Radar, Local_Dome_Radar_Image)
                Dome_TopLevel_Command.Ftp_Write_JPG_File_OnServer(Dome_TopLevel_Command.Ftp_Get_Server_Addres(My.Settings.Def_Ftp_Server_Address _
                                                                                                    , file_name_Dome_Radar) _
                                                                , Ftp_User_Name, Ftp_Password, file_name_Dome_Radar)
                Local_Img_Export_InProgress = False
            Catch ex As Exception

            End Try
        End If
        ' This final reset clears the flag even when an export threw before reaching its own
        ' reset.
        Local_Img_Export_InProgress = False

    End Sub

    Private Sub FTP_Server_Upload_Dome_Status_File()
        Try

            ' The current status must be written to the local file before the upload, so the
            ' server receives the latest state rather than the previous one.
            myDome.log.CurrentStatus_Write_To_File(myDome.DomeAction)

            Dim file_name As Uri = _
                Dome_TopLevel_Command.Ftp_Get_Server_Addres(My.Settings.Def_Ftp_Server_Address _
                                                                                , myDome.log.GetCurrentStatusLogFileName)

            Dim Ftp_User_Name As String = My.Settings.Def_Ftp_Server_UserName
            Dim Ftp_Password As String = My.Settings.Def_Ftp_Server_Password

            ' The remote name is built from the local status file name, and any failure in writing
            ' or uploading is ignored silently.
            Dome_TopLevel_Command.Ftp_Write_Txt_File_OnServer(file_name, Ftp_User_Name, Ftp_Password, _
                                                      myDome.log.GetCurrentStatusLogFileName)
        Catch ex As Exception

        End Try


    End Sub


#End Region
End Class
