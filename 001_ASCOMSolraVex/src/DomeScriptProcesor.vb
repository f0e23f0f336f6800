' Runs simple text scripts of dome and telescope commands. A script file is named from the
' configured script directory. Each line is split into a command word and up to two parameters,
' and a parameter in single quotes is kept whole. ScriptCommandProcesor then walks the lines in
' order and hands each known command, matched case-insensitively, to DomeAction_List_Add_Command
' or a shutter/relay helper. Progress is published through shared fields so other code can show it
' or cancel. RunScript ties these together: existence check, clear, load, process.
Option Explicit On

Imports System.Windows.Forms

Public Class DomeScriptProcesor

  ''' <summary>
  ''' Shared across instances; updated per line so other code can see which line is running and set
  ''' CancelScriptExecution.
  ''' </summary>
  Public Shared CurrentScriptLine As TScriptLine
  Public Shared CurrentScriptName As String = ""
  Public Shared CurrentLineNumber As Integer = 0
  Public Shared CancelScriptExecution As Boolean = False

  Public m_Script As New List(Of TScriptLine)
  Public m_ScriptName As String = ""

  Public Structure TScriptLine
    Public ScriptCommand As String
    Public CommandParam1 As String
    Public CommandParam2 As String
  End Structure

  Public Property ScriptName As String
    Get
      Return m_ScriptName
    End Get
    Set(value As String)
      m_ScriptName = value
    End Set
  End Property
  ''' <summary>
  ''' Takes the next token from s and removes it. A token starting with "'" runs to the next "'" and
  ''' keeps both quotes. For "'Hello world' 5" this returns "'Hello world'" and leaves "5".
  ''' Otherwise the token ends at the first space.
  ''' </summary>
  Private Function ReadNextSpaceValue(ByRef s As String) As String
    Dim x As Integer = s.IndexOf(" ")
    If s(0) = "'" Then
      x = s.IndexOf("'", 1)
      Dim key As String = s.Substring(0, x + 1)
      s = If(x + 2 <= Len(s), s.Substring(x + 2, Len(s) - x - 2).Trim, "")
      ReadNextSpaceValue = key
    Else
      s = s.Trim : x = s.IndexOf(" ")
      If x > 0 Then
        Dim key As String = s.Substring(0, x)
        s = s.Substring(x + 1, Len(s) - x - 1)
        ReadNextSpaceValue = key
      Else
        Dim key As String = s : s = "" : ReadNextSpaceValue = key
      End If
    End If
  End Function
  ''' <summary>
  ''' Each non-empty line becomes a TScriptLine appended to this instance's m_Script. With fewer
  ''' than three words, the later token calls fail on the empty string, and On Error Resume Next
  ''' leaves those parameters empty.
  ''' </summary>
  Public Sub ScriptLoad(ScriptName As String, Script As DomeScriptProcesor)
    On Error Resume Next
    Dim ScriptFile As String = GetScriptFileName(ScriptName)
    Dim SR As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(ScriptFile)
    Script.ScriptName = ScriptName
    If My.Computer.FileSystem.FileExists(ScriptFile) = True Then
      While Not SR.EndOfStream
        Dim c1, c2, c3 As String : c1 = "" : c2 = "" : c3 = ""
        Dim s As String = SR.ReadLine
        Dim tl As New TScriptLine
        c1 = ReadNextSpaceValue(s).Trim
        c2 = ReadNextSpaceValue(s).Trim
        c3 = ReadNextSpaceValue(s).Trim
        tl.ScriptCommand = c1 : tl.CommandParam1 = c2 : tl.CommandParam2 = c3
        If c1 <> "" Then m_Script.Add(tl)
        tl = Nothing
      End While
      SR.Dispose()
      SR = Nothing
    End If
  End Sub

  ''' <summary>
  ''' Unknown commands fall through the Select and are skipped. The status text has the form "3/10 |
  ''' GOTO | name". The cancel flag is checked after each line; when set, it is cleared and the
  ''' remaining lines are dropped.
  ''' </summary>
  Public Sub ScriptCommandProcesor(Script As DomeScriptProcesor)
    CurrentLineNumber = 0
    CancelScriptExecution = False
    For Each tl As TScriptLine In Script.m_Script
      Mode = TAction.Script_Execution
      CurrentScriptLine = tl
      CurrentLineNumber += 1
      Dim s As String = CType(CurrentLineNumber, String) + "/" + CType(Script.m_Script.Count, String) + " | " + tl.ScriptCommand + " | " + Script.ScriptName
      Select Case tl.ScriptCommand.ToUpper
        Case "GOTO" : DomeAction_List_Add_Command(TAction.Dome_GoToAzPosition, tl.CommandParam1, 0, s)
        Case "ENCGOTO" : DomeAction_List_Add_Command(TAction.Dome_GoToEncoderValue, tl.CommandParam1, 0, s)
        Case "STOP" : DomeAction_List_Add_Command(TAction.DomeStop, 0, 0, s)
        Case "FINDHOME" : DomeAction_List_Add_Command(TAction.Dome_GoToHomePosition, 0, 0, s)
        Case "PARK" : DomeAction_List_Add_Command(TAction.Dome_GoToParkPosition, 0, 0, s)
        Case "DEROTATE" : DomeAction_List_Add_Command(TAction.Dome_Derotate, 0, 0, s)

        Case "SCOPECONNECT" : DomeAction_List_Add_Command(TAction.Info_Scope_Connect, 0, 0, s)
        Case "SCOPEDISCONNECT" : DomeAction_List_Add_Command(TAction.Info_Scope_Disconnect, 0, 0, s)
        Case "SCOPEPARK" : DomeAction_List_Add_Command(TAction.Info_Scope_Park, 0, 0, s)
        Case "SCOPEUNPARK" : DomeAction_List_Add_Command(TAction.Info_Scope_UnPark, 0, 0, s)
        Case "SCOPEGOTOALTAZ" : DomeAction_List_Add_Command(TAction.Info_Scope_GoToAltAz, tl.CommandParam1, tl.CommandParam2, s)
        Case "SCOPEGOTORADEC" : DomeAction_List_Add_Command(TAction.Info_Scope_GoToRaDec, tl.CommandParam1, tl.CommandParam2, s)
        Case "SCOPEWAITFOROPERATIONFINISH" : DomeAction_List_Add_Command(TAction.Info_Scope_Wait_For_Operation_Finish, tl.CommandParam1, tl.CommandParam2, s)
        Case "SCOPEHOME" : DomeAction_List_Add_Command(TAction.Info_Scope_Home, 0, 0, s)

        Case "SCOPEGOTOCURRENTMOONPOSITION"
          Dim Moon_Planet As Planet_Struct = Get_Planet("MOON")
          Calculate_Current_Sun_Moon_Position(Moon_Planet, Now)
          DomeAction_List_Add_Command(TAction.Info_Scope_GoToRaDec, Moon_Planet.Ra, Moon_Planet.Dec, s)
        Case "SCOPEGOTOCURRENTSUNPOSITION"
          Dim Sun_Planet As Planet_Struct = Get_Planet("SUN")
          Calculate_Current_Sun_Moon_Position(Sun_Planet, Now)
          DomeAction_List_Add_Command(TAction.Info_Scope_GoToRaDec, Sun_Planet.Ra, Sun_Planet.Dec, s)

        Case "ScopeSetRates".ToUpper : DomeAction_List_Add_Command(TAction.Info_Scope_SetRates, tl.CommandParam1, tl.CommandParam2, s)

        Case "SYNCSCOPE_ON" : DomeAction_List_Add_Command(TAction.Dome_SyncWithScope_On, 0, 0, s)
        Case "SYNCSCOPE_OFF" : DomeAction_List_Add_Command(TAction.Dome_SyncWithScope_Off, 0, 0, s)

        Case "GOTOTELESCOPEPOSITION"
          If Not (Global_Telescope Is Nothing) Then
            ' The dome azimuth from TelescopeToDomePosition is converted to degrees, kept in
            ' DomeGoToAz and queued as a normal GOTO.
            DomeGoToAz = Raddeg(TelescopeToDomePosition(Global_Telescope.Alt, Global_Telescope.Az, Global_Telescope.HourAngle, Global_Telescope.Dec, Global_Telescope.SideOfPier, Global_Telescope.PartOfTheSky))
            DomeAction_List_Add_Command(TAction.Dome_GoToAzPosition, CType(DomeGoToAz, String), 0, s)
          End If
        Case "SHUTTER1" : myDomeShutter_Top_For_Scripts(1, tl.CommandParam1, tl.CommandParam2, s)
        Case "SHUTTER2" : myDomeShutter_Top_For_Scripts(2, tl.CommandParam1, tl.CommandParam2, s)
        Case "RELAY" : Relay_On_Off_ForScriptOperations(Relay_Name_To_Relay(tl.CommandParam1), tl.CommandParam2, s)
        Case "WAIT" : DomeAction_List_Add_Command(TAction.Wait, tl.CommandParam1, 0, s)

        Case "WEATHERPROTECT_ON" : DomeAction_List_Add_Command(TAction.Dome_Weather_Protect_On, 0, 0, s)
        Case "WEATHERPROTECT_OFF" : DomeAction_List_Add_Command(TAction.Dome_Weather_Protect_Off, 0, 0, s)
        Case "MESSAGE" : DomeAction_List_Add_Command(TAction.Message, tl.CommandParam1, tl.CommandParam2, s)
        Case "CARDRECONNECT" : DomeAction_List_Add_Command(TAction.CardReconnect, tl.CommandParam1, tl.CommandParam2, s)
        Case "Exit".ToUpper : DomeAction_List_Add_Command(TAction.Info_ProgramEnd, tl.CommandParam1, tl.CommandParam2, s)
      End Select
      If CancelScriptExecution = True Then CancelScriptExecution = False : Exit Sub
    Next
  End Sub

  ''' <summary>
  ''' For example, a script named "Open" maps to "&lt;Def_Script_Directory&gt;\Open.txt".
  ''' </summary>
  Public Function GetScriptFileName(ScriptName As String) As String
    GetScriptFileName = My.Settings.Def_Script_Directory + "\" + ScriptName + ".txt"
  End Function
  ''' <summary>
  ''' Writes the box's lines joined with CR/LF, replacing any existing file.
  ''' </summary>
  Public Sub Script_Save_From_RichTextBox(ScriptName As String, ScriptRichTextBox As RichTextBox)
    Dim ScriptFile As String = GetScriptFileName(ScriptName)
    Dim Combine As String = ""
    Dim LineNumber As Integer = 0
    For Each s In ScriptRichTextBox.Lines
      Combine += ScriptRichTextBox.Lines(LineNumber) + vbCrLf
      LineNumber += 1
    Next
    My.Computer.FileSystem.WriteAllText(ScriptFile, Combine, False)
  End Sub

  ''' <summary>
  ''' True only when the file exists and is not empty, so RunScript skips zero-length scripts.
  ''' </summary>
  Default Public ReadOnly Property ScriptExists(ScriptName As String) As Boolean
    Get
      Dim ScriptFile As String = GetScriptFileName(ScriptName)
      ScriptExists = False
      If My.Computer.FileSystem.FileExists(ScriptFile) = True Then
        Dim fi As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(ScriptFile)
        If fi.Length > 0 Then ScriptExists = True
      End If
    End Get
  End Property
  ''' <summary>
  ''' Clears the previous lines before loading, so repeated runs do not pile up commands.
  ''' </summary>
  Public Sub RunScript(Script As DomeScriptProcesor)
    If ScriptExists(Script.ScriptName) = True Then
      m_Script.Clear()
      ScriptLoad(Script.ScriptName, Script)
      ScriptCommandProcesor(Script)
    End If
  End Sub
End Class
