''' <summary>
''' Message shown for a few seconds by MyMessageWindow (Dome_TopLevel_Command.vb), which writes
''' Label_Info and counts the seconds down in the title.
''' </summary>
Public Class Message_Form

End Class
