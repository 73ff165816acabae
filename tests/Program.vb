''' <summary>
''' Opens the main window as the program starts it, on a UHYDRO32.INI written into its folder.
''' </summary>
Module Program
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly Ini As String = Path.Combine(Folder, "UHYDRO32.INI")

    Public Function Start(sServer As String) As Hauptform
        File.WriteAllText(Ini, "[OnlineUpdate]" & vbCrLf & "UPDSERVER=" & sServer & vbCrLf & "WWWSERVER=http://uhydro.example/" & vbCrLf &
                          "UPDATEINTERVALL=monatlich" & vbCrLf & "VERSION=3.1.0.0" & vbCrLf & "PDDATUM=01.06.2026" & vbCrLf)
        Global.UHYDRO32Updater.My.MyProject.Forms.Hauptform = Nothing
        Global.UHYDRO32Updater.My.MyProject.Forms.Hauptform.Show()
        Windows.Forms.Application.DoEvents()
        Return Global.UHYDRO32Updater.My.MyProject.Forms.Hauptform
    End Function
End Module

''' <summary>
''' The stand-in update server of stubs/update-server, on a port of its own for the tests.
''' </summary>
Public Class UpdateServer
    Implements IDisposable
    Public Const URL As String = "http://127.0.0.1:8732/"
    Private ReadOnly Server As Process

    Public Sub New()
        Me.New(Path.Combine(Folder, "..", "..", "..", "..", "stubs", "update-server", "serve.py") & " 8732", URL)
    End Sub

    ''' <summary>Any other server that python3 starts with these arguments and that serves current.txt at sURL.</summary>
    Friend Sub New(sArguments As String, sURL As String)
        Server = Process.Start(New ProcessStartInfo("python3", sArguments) With {.UseShellExecute = False, .RedirectStandardError = True})
        For i As Integer = 1 To 50
            If IsURLAvailable(sURL & "current.txt") Then Exit For
            Threading.Thread.Sleep(100)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
    End Sub
End Class
