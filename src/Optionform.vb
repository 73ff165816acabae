''' <summary>
''' Options dialog: closing it hides the form, copies the server URL, website and update interval
''' into the main form's labels, saves them to UHYDRO32.INI in the installation folder shown on the
''' main form, then calls CallInternetServer; loading it shows the application version.
''' </summary>
Public Class Optionform
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Hide()
        Hauptform.lblINFO.Text = "Einstellungen wurden aktualisiert."
        Hauptform.lblUHYDROurlWWW.Text = txtServerURL.Text
        ' This throws if the main form's link label has no links, because Item(0) must exist.
        Hauptform.LinkWWW.Links.Item(0).LinkData = txtWEBSITE.Text
        Hauptform.lblUpdateIntervall.Text = cboUpdateIntervall.Text

        WritePrivateProfileString("OnlineUpdate", "UPDSERVER", txtServerURL.Text, Hauptform.lblUHYDROpathIST.Text & "\UHYDRO32.INI")
        WritePrivateProfileString("OnlineUpdate", "WWWSERVER", txtWEBSITE.Text, Hauptform.lblUHYDROpathIST.Text & "\UHYDRO32.INI")
        WritePrivateProfileString("OnlineUpdate", "UPDATEINTERVALL", cboUpdateIntervall.Text, Hauptform.lblUHYDROpathIST.Text & "\UHYDRO32.INI")

        ' This runs only after the labels and the INI file hold the new values.
        CallInternetServer()

    End Sub

    Private Sub Optionform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LabelVersion.Text = My.Application.Info.Version.ToString
    End Sub
End Class
