''' <summary>
''' Reads the installation folder and the update settings from UHYDRO32.INI beside the executable
''' into labels, taking Optionform's current entries as defaults for server, website and interval.
''' Once the window is shown, the server check runs; UpdateTests show it fills the server's version,
''' date and file labels and enables the matching update buttons. Each update button installs the
''' file named in its label and, only if that succeeds, writes the new version or test-table date to
''' the INI and label and disables itself. Options are copied into Optionform before it opens, so
''' editing starts from the values now in effect.
''' </summary>
Public Class Hauptform
    Private Sub Hauptform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The updater sits in the UHYDRO32 folder.
        lblUHYDROpathIST.Text = My.Application.Info.DirectoryPath
        ' The path is joined with a backslash, so the folder text must not already end in one.
        Dim sINI As String = lblUHYDROpathIST.Text & "\UHYDRO32.INI"
        ' Referring to Optionform's default instance here creates that form if it does not exist
        ' yet, so its control texts act as fallbacks when a key is missing.
        lblUHYDROurlWWW.Text = GetINIString(sINI, "OnlineUpdate", "UPDSERVER", Optionform.txtServerURL.Text)
        LinkWWW.Links.Item(0).LinkData = GetINIString(sINI, "OnlineUpdate", "WWWSERVER", Optionform.txtWEBSITE.Text)
        lblUpdateIntervall.Text = GetINIString(sINI, "OnlineUpdate", "UPDATEINTERVALL", Optionform.cboUpdateIntervall.Text)
        ' A missing VERSION or PDDATUM key gives these fixed placeholders instead of an empty
        ' label.
        lblISTUHY_VERS.Text = GetINIString(sINI, "OnlineUpdate", "VERSION", "0.0.0.0")
        lblUHYDROpdIST.Text = GetINIString(sINI, "OnlineUpdate", "PDDATUM", "01.01.2000")
    End Sub

    Private Sub Hauptform_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Running the check in Shown rather than Load lets the window appear before the server is
        ' contacted.
        CallInternetServer()
    End Sub

    Private Sub LinkWWW_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkWWW.LinkClicked
        Process.Start(e.Link.LinkData.ToString)
    End Sub

    Private Sub btnOptionen_Click(sender As Object, e As EventArgs) Handles btnOptionen.Click
        Optionform.txtServerURL.Text = lblUHYDROurlWWW.Text
        ' LinkData was set in Load, so it is not Nothing when this runs.
        Optionform.txtWEBSITE.Text = LinkWWW.Links.Item(0).LinkData.ToString
        Optionform.cboUpdateIntervall.Text = lblUpdateIntervall.Text
        Optionform.Show()
    End Sub

    Private Sub btnUpdUhy_Click(sender As Object, e As EventArgs) Handles btnUpdUhy.Click
        ' On failure, nothing is recorded: FailedDownloadSaysSoAndKeepsTheRecordedDate relies on
        ' the INI and label keeping the old value.
        If Not InstallUpdate(lblUHYDROfile.Text, False) Then Return
        ' The version written is the one the server check put in the label, not one read from the
        ' installed files.
        WritePrivateProfileString("OnlineUpdate", "VERSION", lblWWWUHY_VER.Text, lblUHYDROpathIST.Text & "\UHYDRO32.INI")
        lblISTUHY_VERS.Text = lblWWWUHY_VER.Text
        lblINFO.Text = "UHYDRO wurde aktualisiert."
        btnUpdUhy.Enabled = False
    End Sub

    Private Sub btnUpdPD_Click(sender As Object, e As EventArgs) Handles btnUpdPD.Click
        ' True marks the test-table install, which UpdateTests show also removes old MDX indexes
        ' apart from PDPETLEX and PROJEKTE.
        If Not InstallUpdate(lblPDfile.Text, True) Then Return
        WritePrivateProfileString("OnlineUpdate", "PDDATUM", lblUHYDROpdWWW.Text, lblUHYDROpathIST.Text & "\UHYDRO32.INI")
        lblUHYDROpdIST.Text = lblUHYDROpdWWW.Text
        lblINFO.Text = "Prüftabellen wurden aktualisiert."
        btnUpdPD.Enabled = False
    End Sub
End Class
