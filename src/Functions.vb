' Helpers for an updater that checks a server for newer packages and installs them.
' CallInternetServer tests connectivity, downloads a two-line listing file from the base URL held
' in Hauptform.lblUHYDROurlWWW, and parses it into date, version and file-name labels on
' Hauptform. It then compares those against the installed values, using IsNewVersion, to decide
' which update buttons to enable. InstallUpdate stops the running program if the user agrees,
' downloads a named ZIP from the same base URL and extracts it into the folder in
' Hauptform.lblUHYDROpathIST. The form's labels are the only shared state, carrying inputs and
' results between these calls.
Imports Ionic.Zip
Imports System.IO
Imports System.Net

Module functions

#Region "INI-Funktionen"

    ''' <summary>
    ''' The API writes the value into the string passed as lpReturnedString and returns how many
    ''' characters it copied, not counting the terminating null.
    ''' </summary>
    Private Declare Ansi Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (
    ByVal lpApplicationName As String,
    ByVal lpKeyName As String,
    ByVal lpDefault As String,
    ByVal lpReturnedString As String,
    ByVal nSize As Integer,
    ByVal lpFileName As String
) As Integer
    Public Declare Ansi Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (
    ByVal lpApplicationName As String,
    ByVal lpKeyName As String,
    ByVal lpString As String,
    ByVal lpFileName As String
) As Integer
    Public Function GetINIString(ByVal INIFile As String,
                             ByVal Section As String,
                             ByVal Key As String,
                             Optional ByVal DefaultValue As String = "",
                             Optional ByVal BufferSize As Integer = 1024) _
                             As String
        ' Fills the buffer with BufferSize spaces so the API has room to write; values longer than
        ' BufferSize - 1 come back cut short.
        Dim iIniBuffer As String = Space(BufferSize)
        Dim iIniBufferSize As Integer
        iIniBufferSize = GetPrivateProfileString(Section, Key, DefaultValue, iIniBuffer, BufferSize, INIFile)
        ' Keeps only the copied characters; for the value "abc" the API returns 3, and Left$ drops
        ' the remaining 1021 spaces.
        Return Left$(iIniBuffer, iIniBufferSize)
    End Function

#End Region

#Region "Datum-funktionen"

    Public Function GetUnixTimestamp() As Long
        ' The TotalSeconds Double is converted to Long on return, so fractions of a second are
        ' lost.
        Return (DateTime.Now - New DateTime(1970, 1, 1, 0, 0, 0, 0)).TotalSeconds
    End Function

#End Region

#Region "INTERNET / HTTP"
    Public Function InternetAvailable() As Boolean
        If My.Computer.Network.IsAvailable Then
            Try
                ' Assigning to the function name sets the result: True only if the ping answers
                ' within 500 ms; a ping exception yields False.
                InternetAvailable = My.Computer.Network.Ping("www.w3.org", 500)
            Catch
                Return False
            End Try
        Else
            Return False
        End If
    End Function

    Public Function IsURLAvailable(ByVal sURL As String) As Boolean
        ' Every exception yields False, including the WebException that HttpWebRequest raises for
        ' error status codes.
        Try
            Dim request As HttpWebRequest = HttpWebRequest.Create(sURL)
            ' Sends the request through the system proxy, authenticated with the current user's
            ' default credentials.
            request.Proxy = WebRequest.GetSystemWebProxy()
            request.Proxy.Credentials = CredentialCache.DefaultCredentials

            request.GetResponse().Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "ALTE PROCESSEN"
    'S.a. https://stackoverflow.com/questions/10880814/httpwebrequest-in-vb-net
    Function ReadInternetFile(url As String) As String
        Dim getReq As WebRequest = WebRequest.Create(url)
        getReq.Method = WebRequestMethods.Http.Get

        ' GetResponse is outside the Try, so a failed request throws to the caller; the Finally
        ' below closes the reader and response only once a response exists.
        Dim getResp As WebResponse = getReq.GetResponse()
        Dim sr As New StreamReader(getResp.GetResponseStream())
        Dim strResp As String
        Try
            strResp = sr.ReadToEnd()
        Finally
            sr.Close()
            getResp.Close()
        End Try

        Return strResp
    End Function

    Public Function DeleteMDX(myPath As String) As Boolean
        ' Any error jumps to L0 and returns False; files deleted before the error stay deleted.
        On Error GoTo L0
        Dim tFilename As String
        For Each tFilename In Directory.GetFiles(myPath, "*.MDX", SearchOption.TopDirectoryOnly)
            ' ToUpper makes the match case-insensitive; index files ending in PDPETLEX.MDX or
            ' PROJEKTE.MDX are kept and every other .MDX file in the top folder is deleted.
            If (tFilename.ToUpper.EndsWith("PDPETLEX.MDX") Or tFilename.ToUpper.EndsWith("PROJEKTE.MDX")) = False Then
                File.Delete(tFilename)
            End If
        Next tFilename
        Return True
L0:
        Return False
    End Function

    Public Function TestUhydro() As Boolean
        Dim bFound As Boolean = False
        ' Scans every process without stopping early, returning True if any name starts with
        ' "PLUSrun".
        For Each aktProcess As Process In Process.GetProcesses()
            If aktProcess.ProcessName.StartsWith("PLUSrun") Then
                bFound = True
            End If
        Next aktProcess
        Return bFound
    End Function

    Public Function KillUhydro() As Boolean
        For Each aktProcess As Process In Process.GetProcesses()
            If aktProcess.ProcessName.StartsWith("PLUSrun") Then
                ' Kill is not caught here, so a process that cannot be ended throws to the caller;
                ' the function otherwise returns True.
                aktProcess.Kill()
            End If
        Next

        Return True
    End Function
#End Region

#Region "Versionsnummer vergleichen"

    Public Function IsNewVersion(sCurrent As String, sNew As String) As Boolean
        Dim bNew As Boolean = False
        ' A blank value on either side counts as "not newer".
        If Trim(sCurrent) = "" Or Trim(sNew) = "" Then Return False

        Dim sCurrentNumbers() As String = Microsoft.VisualBasic.Split(sCurrent, ".")
        Dim sNewNumbers() As String = Microsoft.VisualBasic.Split(sNew, ".")
        Dim iLastPoint As Integer

        iLastPoint = UBound(sCurrentNumbers)    'letzten Punkt der aktuellen Versionsnummer ermitteln
        ' Only versions with the same number of dot-separated parts are compared; "1.2" against
        ' "1.2.3" returns False.
        If UBound(sNewNumbers) = iLastPoint Then    'wenn Punktzahl gleich, dann Einzelvergleich
            Dim i As Integer
            Dim d As Double
            For i = 0 To iLastPoint
                'leider kann eine Versionsnummer mit Punkt als Text erkannt werden
                'siehe 0.0.289 = 0.0.2.89 = 0.0.2,89 vbGleich vbgroesser
                d = Val(sNewNumbers(i)) - Val(sCurrentNumbers(i))
                If d < 0 Then
                    'dann sind wir hier, weil Neu kleiner als Alt ist, z. B. 3.0.1.2 < 3.1.0.0
                    'also ohne weitern Vergleich raus
                    Exit For
                ElseIf d = 0 Then

                ElseIf d > 0 Then
                    'dann ist Neu größer als Alt, z. B. 3.0.1.2 > 0.1.0.0
                    'also mit Ergebnis raus
                    bNew = True
                    Exit For
                End If
            Next
        End If

        Return bNew
    End Function

#End Region


    Public Function CallInternetServer() As Boolean
        ' Any runtime error jumps to fehler, shows a message and returns False, leaving the labels
        ' as far as they had been set.
        On Error GoTo fehler
        Hauptform.btnUpdUhy.Enabled = False
        Hauptform.btnUpdPD.Enabled = False
        Hauptform.lblWWWUHY_VER.Text = "0.0.0.0"
        Hauptform.lblWWWUHY_DATE.Text = "01.01.2000"
        Hauptform.lblUHYDROpdWWW.Text = "01.01.2000"
        Hauptform.lblPDfile.Text = "<Datei>"
        Hauptform.lblUHYDROfile.Text = "<Datei>"
        Hauptform.lblINFO.Text = "Prüfe auf neue Updates.."
        ' Without a network only the message changes; the server check below still runs and fails
        ' on its own.
        If Not InternetAvailable() Then
            Hauptform.lblINFO.ForeColor = Color.Black
            Hauptform.lblINFO.Text = "keine Internetverbindung verfügbar."
        End If
        ' Appending the current timestamp as TIME gives each request a distinct URL.
        If Not IsURLAvailable(Hauptform.lblUHYDROurlWWW.Text & "current.txt?TIME=" & GetUnixTimestamp.ToString) Then
            Hauptform.lblINFO.ForeColor = Color.Black
            Hauptform.lblINFO.Text = "Internetserver nicht verfügbar."
            Return False
        End If
        Hauptform.lblINFO.Text = "z. Zt. keine Aktualisierungen vorhanden."

        Dim curlWWW As String = ReadInternetFile(Hauptform.lblUHYDROurlWWW.Text & "current.txt?TIME=" & GetUnixTimestamp.ToString)
        'Trennung vom UH32-Teil und PD
        Dim sUHYDROwww As String = curlWWW.Substring(0, curlWWW.IndexOf(vbLf))    'ist der erste Teil, nur UHYDRO-Teil
        ' Everything after the first line feed; the next line then keeps the second line up to its
        ' line feed, dropping the single character just before it.
        Dim sPDwww As String = curlWWW.Substring(curlWWW.IndexOf(vbLf) + 1, curlWWW.Length - curlWWW.IndexOf(vbLf) - 1)  'ist der zweite Teil, nur PD-Teil
        sPDwww = sPDwww.Substring(0, sPDwww.IndexOf(vbLf) - 1)
        ' Only a line whose first field is "UHYDRO" and which does not start with "UHYDRO;;;"
        ' fills the program labels; the same test runs on both lines, so the entry may be in
        ' either.
        If sUHYDROwww.Substring(0, sUHYDROwww.IndexOf(";")) = "UHYDRO" AndAlso sUHYDROwww.Substring(0, 9) <> "UHYDRO;;;" Then
            'Abspalten des UHYDRO-Updates, was aber eine Versionsnummer für den UPDATER bezüglich UHYDRO und die weitere Liste enthält
            Hauptform.lblWWWUHY_DATE.Text = sUHYDROwww.Substring(sUHYDROwww.IndexOf("UHYDRO;") + 6 + 1, sUHYDROwww.IndexOf(";http:") - 7)
            ' A lower-case "zip;" is used only when no upper-case "ZIP;" occurs in the line.
            If sUHYDROwww.IndexOf("ZIP;") = -1 Then
                ' The version is the text after "zip;" with its last two characters left out.
                Hauptform.lblWWWUHY_VER.Text = sUHYDROwww.Substring(sUHYDROwww.IndexOf("zip;") + 3 + 1, sUHYDROwww.Length - sUHYDROwww.IndexOf("zip;") - 6)
                ' Takes the URL from after the semicolon before "http:" through the "p" of ".zip",
                ' then keeps only its file name.
                Hauptform.lblUHYDROfile.Text = System.IO.Path.GetFileName(sUHYDROwww.Substring(sUHYDROwww.IndexOf(";http:") + 1, sUHYDROwww.IndexOf(".zip;") + 3 - sUHYDROwww.IndexOf(";http:")))
            Else
                Hauptform.lblWWWUHY_VER.Text = sUHYDROwww.Substring(sUHYDROwww.IndexOf("ZIP;") + 3 + 1, sUHYDROwww.Length - sUHYDROwww.IndexOf("ZIP;") - 6)
                Hauptform.lblUHYDROfile.Text = System.IO.Path.GetFileName(sUHYDROwww.Substring(sUHYDROwww.IndexOf(";http:") + 1, sUHYDROwww.IndexOf(".ZIP;") + 3 - sUHYDROwww.IndexOf(";http:")))
            End If
        End If
        If sPDwww.Substring(0, sPDwww.IndexOf(";")) = "UHYDRO" AndAlso sPDwww.Substring(0, 9) <> "UHYDRO;;;" Then
            'Abspalten des UHYDRO-Updates, was aber eine Versionsnummer für den UPDATER bezüglich UHYDRO und die weitere Liste enthält
            Hauptform.lblWWWUHY_DATE.Text = sPDwww.Substring(sPDwww.IndexOf("UHYDRO;") + 6 + 1, sPDwww.IndexOf(";http:") - 7)
            If sPDwww.IndexOf("ZIP;") = -1 Then
                Hauptform.lblWWWUHY_VER.Text = sPDwww.Substring(sPDwww.IndexOf("zip;") + 3 + 1, sPDwww.Length - sPDwww.IndexOf("zip;") - 6)
                Hauptform.lblUHYDROfile.Text = System.IO.Path.GetFileName(sPDwww.Substring(sPDwww.IndexOf(";http:") + 1, sPDwww.IndexOf(".zip;") + 3 - sPDwww.IndexOf(";http:")))
            Else
                Hauptform.lblWWWUHY_VER.Text = sPDwww.Substring(sPDwww.IndexOf("ZIP;") + 3 + 1, sPDwww.Length - sPDwww.IndexOf("ZIP;") - 6)
                Hauptform.lblUHYDROfile.Text = System.IO.Path.GetFileName(sPDwww.Substring(sPDwww.IndexOf(";http:") + 1, sPDwww.IndexOf(".ZIP;") + 3 - sPDwww.IndexOf(";http:")))
            End If
        End If

        ' The listing line tagged "PD" supplies the date of the test tables and their file name,
        ' parsed like the program line but after "PD;".
        If sUHYDROwww.Substring(0, sUHYDROwww.IndexOf(";")) = "PD" And sUHYDROwww.Substring(0, 5) <> "PD;;;" Then
            ' Reads from index 3 up to ";http:", giving the date field between "PD;" and the URL.
            Hauptform.lblUHYDROpdWWW.Text = sUHYDROwww.Substring(sUHYDROwww.IndexOf("PD;") + 2 + 1, sUHYDROwww.IndexOf(";http:") - 3)
            If sUHYDROwww.IndexOf("ZIP;") = -1 Then
                Hauptform.lblPDfile.Text = System.IO.Path.GetFileName(sUHYDROwww.Substring(sUHYDROwww.IndexOf(";http:") + 1, sUHYDROwww.IndexOf(".zip;") + 3 - sUHYDROwww.IndexOf(";http:")))
            Else
                Hauptform.lblPDfile.Text = System.IO.Path.GetFileName(sUHYDROwww.Substring(sUHYDROwww.IndexOf(";http:") + 1, sUHYDROwww.IndexOf(".ZIP;") + 3 - sUHYDROwww.IndexOf(";http:")))
            End If
        End If

        If sPDwww.Substring(0, sPDwww.IndexOf(";")) = "PD" And sPDwww.Substring(0, 5) <> "PD;;;" Then
            Hauptform.lblUHYDROpdWWW.Text = sPDwww.Substring(sPDwww.IndexOf("PD;") + 2 + 1, sPDwww.IndexOf(";http:") - 3)
            If sPDwww.IndexOf("ZIP;") = -1 Then
                Hauptform.lblPDfile.Text = System.IO.Path.GetFileName(sPDwww.Substring(sPDwww.IndexOf(";http:") + 1, sPDwww.IndexOf(".zip;") + 3 - sPDwww.IndexOf(";http:")))
            Else
                Hauptform.lblPDfile.Text = System.IO.Path.GetFileName(sPDwww.Substring(sPDwww.IndexOf(";http:") + 1, sPDwww.IndexOf(".ZIP;") + 3 - sPDwww.IndexOf(";http:")))
            End If
        End If

        ' Turns a dd.mm.yyyy date into yyyy.mm.dd so IsNewVersion compares year, then month, then
        ' day; "24.12.2019" becomes "2019.12.24".
        Dim pdist As String = Hauptform.lblUHYDROpdIST.Text.Substring(6, 4) & "." & Hauptform.lblUHYDROpdIST.Text.Substring(3, 3) & Hauptform.lblUHYDROpdIST.Text.Substring(0, 2)
        Dim pdwww As String = Hauptform.lblUHYDROpdWWW.Text.Substring(6, 4) & "." & Hauptform.lblUHYDROpdWWW.Text.Substring(3, 3) & Hauptform.lblUHYDROpdWWW.Text.Substring(0, 2)
        If IsNewVersion(pdist, pdwww) Then
            If Hauptform.lblUHYDROpdIST.Text <> "0.0.0.0" Then
                Hauptform.lblINFO.ForeColor = Color.DarkGreen
                Hauptform.lblINFO.Text = "neue Prüftabellen verfügbar."
            End If
            Hauptform.btnUpdPD.Enabled = True
        End If
        If IsNewVersion(Hauptform.lblISTUHY_VERS.Text, Hauptform.lblWWWUHY_VER.Text) Then
            If Hauptform.lblISTUHY_VERS.Text <> "0.0.0.0" Then
                Hauptform.lblINFO.ForeColor = Color.DarkGreen
                Hauptform.lblINFO.Text = "neue UHYDRO-Version verfügbar."
            End If
            Hauptform.btnUpdUhy.Enabled = True
        End If
        ' Returning here keeps the success path from falling through into the error handler below.
        Return True
fehler:
        MsgBox("Fehler in CallInternetServer")
        Return False
    End Function

    ''' <summary>
    ''' Downloads sFile from the update server and extracts it into the UHYDRO folder, for the test
    ''' tables after deleting their old .MDX indexes. False if UHYDRO is to keep running or the download
    ''' or the extraction fails.
    ''' </summary>
    Public Function InstallUpdate(sFile As String, bPD As Boolean) As Boolean
        If TestUhydro() Then
            If MsgBox("UHYDRO läuft noch. Soll UHYDRO beendet werden?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Return False
            KillUhydro()
        End If
        ' GetTempFileName creates an empty file, which the Finally deletes on every exit from the
        ' Try.
        Dim sTemp As String = Path.GetTempFileName()
        Try
            ' No user name or password and no progress dialog, a 100000 ms timeout, and overwrite
            ' set to True, which is needed because the temp file already exists.
            My.Computer.Network.DownloadFile(Hauptform.lblUHYDROurlWWW.Text & sFile, sTemp, "", "", False, 100000, True)
            ' For test tables, the .MDX index files other than the two kept ones are removed
            ' before extraction; the result of DeleteMDX is not checked.
            If bPD Then DeleteMDX(Hauptform.lblUHYDROpathIST.Text)
            Using zip As ZipFile = ZipFile.Read(sTemp)
                ' Existing files in the target folder are replaced without prompting.
                zip.ExtractAll(Hauptform.lblUHYDROpathIST.Text, ExtractExistingFileAction.OverwriteSilently)
            End Using
            Return True
        Catch
            Hauptform.lblINFO.ForeColor = Color.Black
            Hauptform.lblINFO.Text = "Update konnte nicht installiert werden."
            Return False
        Finally
            File.Delete(sTemp)
        End Try
    End Function

End Module
