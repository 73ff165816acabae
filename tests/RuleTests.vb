''' <summary>
''' Tests two helpers directly: IsNewVersion, where the first differing dot-separated part decides,
''' and DeleteMDX, which removes top-level MDX files except PDPETLEX and PROJEKTE.
''' </summary>
Public Class RuleTests
    <Theory>
    <InlineData("3.1.0.0", "3.2.0.0", True)>
    <InlineData("3.1.0.0", "3.1.0.0", False)>
    <InlineData("3.1.9.9", "3.1.0.0", False)>
    <InlineData("1.2", "1.2.0", False)>
    <InlineData(" ", "1.2", False)>
    <InlineData("1.x", "1.1", True)>
    Public Sub IsNewVersionLetsTheFirstDifferingPartDecide(sCurrent As String, sNew As String, bNew As Boolean)
        Assert.Equal(bNew, IsNewVersion(sCurrent, sNew))
    End Sub

    <Fact>
    Public Sub DeleteMDXKeepsPDPETLEXAndPROJEKTEAndTheSubfolders()
        Dim sDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(sDir, "SUB"))
        For Each sFile As String In {"PDALT.MDX", "pdpetlex.MDX", "PROJEKTE.MDX", "PDALT.DBF", Path.Combine("SUB", "ALT.MDX")}
            File.WriteAllText(Path.Combine(sDir, sFile), "")
        Next
        Assert.True(DeleteMDX(sDir))
        ' Ordinal ordering puts the upper-case names before "pdpetlex.MDX", so the expected array
        ' is in that order; keeping it shows the PDPETLEX match ignores case.
        Assert.Equal({"PDALT.DBF", "PROJEKTE.MDX", "pdpetlex.MDX"}, Directory.GetFiles(sDir).Select(AddressOf Path.GetFileName).OrderBy(Function(s) s, StringComparer.Ordinal))
        Assert.True(File.Exists(Path.Combine(sDir, "SUB", "ALT.MDX")))
        ' A folder that does not exist makes DeleteMDX return False.
        Assert.False(DeleteMDX(Path.Combine(sDir, "FEHLT")))
    End Sub
End Class
