''' <summary>
''' Runs against the stub update server, which the class fixture starts once for all tests here.
''' Each test reopens the main window via Start on a freshly written INI, and its Shown handler
''' performs the server check. The tests cover that server entries appear and enable the buttons,
''' that an empty test-table line is skipped, and that options are saved to the INI and checked
''' again. They also cover that both installs record version or date only when they succeed. All
''' tests share the program folder and its INI, so files they create stay there.
''' </summary>
Public Class UpdateTests
    Implements IClassFixture(Of UpdateServer)

    <Fact>
    Public Sub CheckShowsTheServersEntriesAndEnablesTheUpdates()
        Dim f As Hauptform = Start(UpdateServer.URL)
        Assert.Equal("3.2.0.0", f.lblWWWUHY_VER.Text)
        Assert.Equal("01.12.2026", f.lblWWWUHY_DATE.Text)
        Assert.Equal("uhydro.zip", f.lblUHYDROfile.Text)
        Assert.Equal("01.12.2026", f.lblUHYDROpdWWW.Text)
        Assert.Equal("pd.zip", f.lblPDfile.Text)
        Assert.Equal("neue UHYDRO-Version verfügbar.", f.lblINFO.Text)
        Assert.True(f.btnUpdUhy.Enabled And f.btnUpdPD.Enabled)
    End Sub

    <Fact>
    Public Sub CheckSkipsAnEmptyTestTableEntry()
        Dim sDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sDir)
        ' Each line of current.txt holds semicolon-separated fields; "PD;;;" has an empty date and
        ' file, so only the UHYDRO update should be offered.
        File.WriteAllText(Path.Combine(sDir, "current.txt"), "UHYDRO;01.12.2026;http://127.0.0.1:8733/uhydro.zip;3.2.0.0;" & vbCrLf & "PD;;;" & vbCrLf)
        Using New UpdateServer("-m http.server 8733 --bind 127.0.0.1 --directory " & sDir, "http://127.0.0.1:8733/")
            ' Closes the error MsgBox that a failed check shows, so that the test fails and does not hang.
            Dim tClose As New Windows.Forms.Timer With {.Interval = 2000, .Enabled = True}
            ' A Windows.Forms.Timer ticks through the message loop that a modal box keeps running,
            ' so it can fire while Start is still blocked inside the check.
            AddHandler tClose.Tick, Sub() Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).Last(Function(fm) fm.Modal).Close()
            Dim f As Hauptform = Start("http://127.0.0.1:8733/")
            ' Disposing stops the timer so it cannot close some later modal form.
            tClose.Dispose()
            Assert.Equal("neue UHYDRO-Version verfügbar.", f.lblINFO.Text)
            Assert.True(f.btnUpdUhy.Enabled)
            Assert.False(f.btnUpdPD.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsAreSavedShownAndCheckedAgain()
        Dim f As Hauptform = Start(UpdateServer.URL)
        f.btnOptionen.PerformClick()
        Dim o As Optionform = Global.UHYDRO32Updater.My.MyProject.Forms.Optionform
        Assert.Equal(UpdateServer.URL, o.txtServerURL.Text)
        ' This address gets no answer, so the check that runs again on closing fails, as asserted
        ' below.
        o.txtServerURL.Text = "http://127.0.0.1:9/"
        o.txtWEBSITE.Text = "http://uhydro.example/neu/"
        o.cboUpdateIntervall.Text = "täglich"
        o.btnClose.PerformClick()
        ' Skip(1) passes over the section header; the three keys must be rewritten in place as the
        ' INI's second to fourth lines.
        Assert.Equal({"UPDSERVER=http://127.0.0.1:9/", "WWWSERVER=http://uhydro.example/neu/", "UPDATEINTERVALL=täglich"}, File.ReadAllLines(Ini).Skip(1).Take(3))
        Assert.Equal("http://127.0.0.1:9/", f.lblUHYDROurlWWW.Text)
        Assert.Equal("http://uhydro.example/neu/", f.LinkWWW.Links(0).LinkData)
        Assert.Equal("täglich", f.lblUpdateIntervall.Text)
        Assert.Equal("Internetserver nicht verfügbar.", f.lblINFO.Text)
        Assert.False(f.btnUpdUhy.Enabled Or f.btnUpdPD.Enabled)
    End Sub

    <Fact>
    Public Sub UpdateUhydroInstallsItsFilesAndRecordsTheVersion()
        Dim f As Hauptform = Start(UpdateServer.URL)
        ' Removing the file first means its presence afterwards shows the archive was unpacked
        ' into the program folder.
        File.Delete(Path.Combine(Folder, "LIESMICH.TXT"))
        f.btnUpdUhy.PerformClick()
        Assert.True(File.Exists(Path.Combine(Folder, "LIESMICH.TXT")))
        Assert.Contains("VERSION=3.2.0.0", File.ReadAllLines(Ini))
        Assert.Equal("3.2.0.0", f.lblISTUHY_VERS.Text)
        Assert.False(f.btnUpdUhy.Enabled)
    End Sub

    <Fact>
    Public Sub UpdateTestTablesReplacesTheIndexesAndRecordsTheDate()
        Dim f As Hauptform = Start(UpdateServer.URL)
        For Each sFile As String In {"PDALT.MDX", "PDPETLEX.MDX", "PROJEKTE.MDX"}
            File.WriteAllText(Path.Combine(Folder, sFile), "")
        Next
        f.btnUpdPD.PerformClick()
        ' PDALT.MDX is gone while the two kept indexes remain, and PDPRUEF.DBF comes from the
        ' downloaded archive.
        Assert.Equal({"PDPETLEX.MDX", "PROJEKTE.MDX"}, Directory.GetFiles(Folder, "*.MDX").Select(AddressOf Path.GetFileName).OrderBy(Function(s) s))
        Assert.True(File.Exists(Path.Combine(Folder, "PDPRUEF.DBF")))
        Assert.Contains("PDDATUM=01.12.2026", File.ReadAllLines(Ini))
        Assert.Equal("01.12.2026", f.lblUHYDROpdIST.Text)
        Assert.False(f.btnUpdPD.Enabled)
    End Sub

    <Fact>
    Public Sub FailedDownloadSaysSoAndKeepsTheRecordedDate()
        Dim f As Hauptform = Start(UpdateServer.URL)
        ' A file name the server lacks makes the download fail without changing the stub server.
        f.lblPDfile.Text = "fehlt.zip"
        f.btnUpdPD.PerformClick()
        Assert.Equal("Update konnte nicht installiert werden.", f.lblINFO.Text)
        Assert.Contains("PDDATUM=01.06.2026", File.ReadAllLines(Ini))
        Assert.Equal("01.06.2026", f.lblUHYDROpdIST.Text)
    End Sub
End Class
