''' <summary>
''' Port 9 on the loopback address gets no answer, so this test sees Load copy the INI that Start
''' wrote, then the failed check's message with both update buttons left disabled.
''' </summary>
Public Class MainWindowTests
    <Fact>
    Public Sub ShowsTheInstallationOfItsIniAndThatNoServerAnswers()
        Dim f As Hauptform = Start("http://127.0.0.1:9/")
        Assert.Equal(Folder.TrimEnd("/"c), f.lblUHYDROpathIST.Text)
        Assert.Equal("3.1.0.0", f.lblISTUHY_VERS.Text)
        Assert.Equal("01.06.2026", f.lblUHYDROpdIST.Text)
        Assert.Equal("http://127.0.0.1:9/", f.lblUHYDROurlWWW.Text)
        Assert.Equal("monatlich", f.lblUpdateIntervall.Text)
        Assert.Equal("http://uhydro.example/", f.LinkWWW.Links(0).LinkData)
        Assert.Equal("Internetserver nicht verfügbar.", f.lblINFO.Text)
        Assert.False(f.btnUpdUhy.Enabled Or f.btnUpdPD.Enabled)
    End Sub
End Class
