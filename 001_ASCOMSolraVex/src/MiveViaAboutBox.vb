' Fills an about dialog on load from the application's assembly info and the version from myDome.
' When a card check passes, it also shows the card's firmware, DLL and device name, read from
' myDome.card. The remaining handlers close the dialog or each launch a browser at a fixed web
' page. The form reads shared state in myDome and keeps none of its own.
Partial Public NotInheritable Class MiveViaAboutBox
    Private Sub MiveViaAboutBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Set the title of the form.
        Dim ApplicationTitle As String
        ' An empty assembly title falls back to the assembly name without its extension, so the
        ' caption never reads just "About ".
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        ' Example: a title of "Dome" gives the caption "About Dome".
        Me.Text = String.Format("About {0}", ApplicationTitle)
        ' Initialize all of the text displayed on the About Box.
        LabelProductName.Text = My.Application.Info.ProductName
        ' The version number comes from myDome rather than the assembly info, so this label can
        ' differ from the assembly's own version.
        LabelVersion.Text = "Ver. " + myDome.getVersionNumber
        LabelCopyright.Text = My.Application.Info.Copyright
        LabelCompanyName.Text = My.Application.Info.CompanyName
        TextBoxDescription.Text = My.Application.Info.Description

        ' The three card labels are set only when MiveViaUSB_cardExists_Top returns True for
        ' myDome.card; otherwise they keep whatever text the designer gave them.
        If (MiveViaUSB_cardExists_Top(myDome.card)) Then
            ' If it was possible to connect to the card
            ' get FTDI name, Firmware and Dll version

            Label_FirmwareVersion.Text = ("Card Firmware ver. Main: " + myDome.card.CardVersionFirmware + " | Rotary: " + myDome.card.CardVersionFirmwareRotary)

            Label_DllVersion.Text = ("Card Dll ver.: " + myDome.card.CardVersionDll)

            Label_FTDIName.Text = ("FTDI Card Name: " + myDome.card.FTDIDeviceName)
        End If
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        ' Closing only dismisses this form; it does not touch the card or myDome.
        Me.Close()
    End Sub

    Private Sub AscomButton_Click(sender As Object, e As EventArgs) Handles AscomButton.Click
        ' open the web page in Internet Explorer

        Call Shell(My.Computer.FileSystem.SpecialDirectories.ProgramFiles + "\Internet Explorer\iexplore.exe http://ascom-standards.org/", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Link_CCD_AutoPilot.LinkClicked
        ' Each link handler from here on repeats the same Shell call with only the page address
        ' changed, so changing the browser means editing every one of them.
        Call Shell(My.Computer.FileSystem.SpecialDirectories.ProgramFiles + "\Internet Explorer\iexplore.exe http://www.ccdware.com/products/ccdap5/", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Link_TheSkyX.LinkClicked
        Call Shell(My.Computer.FileSystem.SpecialDirectories.ProgramFiles + "\Internet Explorer\iexplore.exe http://www.bisque.com/sc/pages/TheSkyX-Professional-Edition.aspx", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Link_TheSky6.LinkClicked
        Call Shell(My.Computer.FileSystem.SpecialDirectories.ProgramFiles + "\Internet Explorer\iexplore.exe http://www.bisque.com/sc/pages/TheSkyX-Professional-Edition.aspx", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Link_AAG.LinkClicked
        Call Shell(My.Computer.FileSystem.SpecialDirectories.ProgramFiles + "\Internet Explorer\iexplore.exe http://lunatico.es/site/ourproducts/aag-cloudwatcher.html", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub Link_ASCOM_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Link_ASCOM.LinkClicked
        Call Shell(My.Computer.FileSystem.SpecialDirectories.ProgramFiles + "\Internet Explorer\iexplore.exe http://ascom-standards.org/", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub Link_CDC_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Link_CDC.LinkClicked
        Call Shell(My.Computer.FileSystem.SpecialDirectories.ProgramFiles + "\Internet Explorer\iexplore.exe http://www.ap-i.net/skychart/en/start/", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub Link_ACP_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Link_ACP.LinkClicked
        Call Shell(My.Computer.FileSystem.SpecialDirectories.ProgramFiles + "\Internet Explorer\iexplore.exe http://acp.dc3.com", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub Link_Audele_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_Audele.LinkClicked
        ' Like the others, this starts the browser without waiting for it, and the process ID that
        ' Shell returns is discarded.
        Call Shell(My.Computer.FileSystem.SpecialDirectories.ProgramFiles + "\Internet Explorer\iexplore.exe http://www.audela.org/", AppWinStyle.MaximizedFocus)

    End Sub
End Class
