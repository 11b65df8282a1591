' Runs the main form's tray behaviour, its links and menu items, and a few file helpers.
' Minimizing or a search-link click hides the window behind the tray icon and shows a balloon
' whose title later decides what a balloon click does. Link handlers read LibraryLoader.xml, one
' folder above the per-user application data path, for webPrefix, userID and sfp, and turn the
' prefix into a portal subdomain. GetLibZip downloads a part archive with Basic credentials and
' falls back to the part's web page on any error, while CopyFile, Getnumber and IsZipFileReady
' place or extract files. Option Compare Text makes the = and InStr string tests here ignore case.
Option Compare Text

Imports System.IO
Imports Microsoft.Win32
Imports System.Net
Imports System.Text
Imports System.Xml
Imports System.Web
Imports System.IO.Compression
Imports System.Security.Cryptography

Partial Public Class LL
    Inherits System.Windows.Forms.Form


    Private Sub CheckForUpdateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckForUpdateToolStripMenuItem.Click
        Call Process.Start("https://ecadportal.example/ga/downloads.php")
    End Sub

    Private Sub NotifyIcon1_BalloonTipClicked(sender As Object, e As EventArgs) Handles NotifyIcon1.BalloonTipClicked
        ' Balloons titled as the tray notice or either part warning open nothing; any other title
        ' is taken as an update notice and opens the downloads page.
        If NotifyIcon1.BalloonTipTitle <> "Library Loader is still running..." And NotifyIcon1.BalloonTipTitle <> "Warning - User contributed part!" And NotifyIcon1.BalloonTipTitle <> "Warning - Connector part!" Then
            Call Process.Start("https://ecadportal.example/ga/downloads.php")
        End If

    End Sub

    Private Sub NotifyIcon1_DoubleClick(sender As Object, e As EventArgs) Handles NotifyIcon1.DoubleClick
        ' Brings back a window hidden by LL_SizeChanged or by the search link.
        Me.Visible = True
        Me.Opacity = 100
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub LL_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        'If minimized then send to system tray instead of task bar and inform user
        If Me.WindowState = FormWindowState.Minimized Then
            ' State goes back to Normal before hiding so that a later Visible = True shows a full
            ' window; the SizeChanged this raises fails the Minimized test and does nothing.
            Me.WindowState = FormWindowState.Normal
            Me.Hide()
            NotifyIcon1.BalloonTipTitle = "Library Loader is still running..."
            NotifyIcon1.BalloonTipText = "Downloaded parts will be made available for your ECAD tool."
            ' The timeout is in milliseconds; the system applies its own minimum display time.
            NotifyIcon1.ShowBalloonTip(100)
        End If
    End Sub

    Private Sub LL_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Form1_Closing cancels every close (Mono raises Closing for Application.Exit too); let
        ' Exit, and Windows at logoff or shutdown, close the window.
        If e.CloseReason = CloseReason.ApplicationExitCall Or e.CloseReason = CloseReason.WindowsShutDown Then e.Cancel = False
        ' The notice is shown on every close attempt, including those let through above.
        NotifyIcon1.BalloonTipTitle = "Library Loader is still running..."
        NotifyIcon1.BalloonTipText = "Downloaded parts will be made available for your ECAD tool."
        NotifyIcon1.ShowBalloonTip(100)
    End Sub

    ''' <summary>
    ''' Any failure from here on, including an HTTP error status (GetResponse throws on those) or a
    ''' failed file write, jumps to OpenPartPage and opens the part's portal page instead.
    ''' </summary>
    Sub GetLibZip(ByVal url As String, ByVal partID As String, ByVal username As String, ByVal password As String, ByVal path As String, ByVal webPrefix As String, ByVal epwMAN As String, ByVal epwMPN As String, ByVal epwPNA As String, ByVal LLver As String)
        ' The request address is url with partID appended as is, so url must already end in the
        ' separator the server expects.
        On Error GoTo OpenPartPage
        Dim webReq As HttpWebRequest = CType(WebRequest.Create(url & partID), HttpWebRequest)
        webReq.UserAgent = "LibraryLoaderV" & LLver
        webReq.Method = "GET"
        Dim myCache As CredentialCache = New CredentialCache
        ' Credentials are stored for this exact address and the Basic scheme; HttpWebRequest sends
        ' them after the server answers with a Basic challenge.
        myCache.Add(New Uri(url & partID), "Basic", New NetworkCredential(username, password))
        webReq.Credentials = myCache
        Dim webType As HttpWebResponse = CType(webReq.GetResponse(), HttpWebResponse)
        Dim FullFile As String
        ' Only these two content types, case aside, are saved as a zip; any other body is read as
        ' a text message from the server.
        If webType.ContentType = "application/zip" Or webType.ContentType = "application/x-zip" Then
            ' The whole body is buffered before the file is opened, so a download that fails
            ' midway jumps to OpenPartPage and leaves any earlier LIB_GET.zip untouched.
            Dim ms = New MemoryStream()
            CopyStream(webType.GetResponseStream(), ms)
            ' FileMode.Create replaces a previous LIB_GET.zip in the target folder.
            Dim fs = New FileStream(path & "\LIB_GET.zip", FileMode.Create, FileAccess.Write)
            ms.WriteTo(fs)
            fs.Close()
            ms.Close()
        Else
            Dim sr As New StreamReader(webType.GetResponseStream())
            FullFile = sr.ReadToEnd
            ' Only the first message is trimmed before comparing; the second must equal the whole
            ' body.
            If Trim(FullFile) = "Error: This part ID is not released" Or FullFile = "Error: Data entry for this part ID is not yet complete." Then
                clsTopMostMessageBox.Show("Find Alternate, Build or Request", "This part is almost ready. You have 3 options:" & vbCrLf & vbCrLf & "1. Find Alternate" & vbCrLf & "2. Online Build" & vbCrLf & "3. Request we build it for FREE!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' In VB an empty string equals Nothing, so empty, Nothing and "0" all pick the
                ' plain host; a prefix such as "abc" becomes the subdomain abc.
                If webPrefix = Nothing Or webPrefix = "0" Then
                    ' Manufacturer, part number and name are URL-encoded as UTF-8 so spaces and
                    ' ampersands survive in the query string.
                    Process.Start("https://ecadportal.example/entry_u.php?mna=" & HttpUtility.UrlEncode(epwMAN, System.Text.Encoding.UTF8) & "&mpn=" & HttpUtility.UrlEncode(epwMPN, System.Text.Encoding.UTF8) & "&pna=" & HttpUtility.UrlEncode(epwPNA, System.Text.Encoding.UTF8))
                Else
                    Process.Start("https://" & webPrefix & ".ecadportal.example/entry_u.php?mna=" & HttpUtility.UrlEncode(epwMAN, System.Text.Encoding.UTF8) & "&mpn=" & HttpUtility.UrlEncode(epwMPN, System.Text.Encoding.UTF8) & "&pna=" & HttpUtility.UrlEncode(epwPNA, System.Text.Encoding.UTF8))
                End If
            Else
                ' Any other text reply is shown to the user as an error with the server's own
                ' wording.
                clsTopMostMessageBox.Show("ObraTro - Library Loader", FullFile, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        ' Keeps the normal path from falling into the error handler below.
        Exit Sub
OpenPartPage:
        ' Same prefix rule as above; partID is appended without encoding.
        If webPrefix = Nothing Or webPrefix = "0" Then
            Process.Start("https://ecadportal.example/part.php?partID=" & partID)
        Else
            Process.Start("https://" & webPrefix & ".ecadportal.example/part.php?partID=" & partID)
        End If
    End Sub
    ''' <summary>
    ''' Copies in chunks until Read returns 0, the end of the stream; neither stream is closed or
    ''' rewound here, so the caller owns both.
    ''' </summary>
    Private Shared Sub CopyStream(input As Stream, output As Stream)
        ' A VB array bound of 32767 gives 32768 bytes.
        Dim buffer As Byte() = New Byte(32767) {}
        Dim bytesRead As Integer

        Do
            bytesRead = input.Read(buffer, 0, buffer.Length)

            If bytesRead = 0 Then
                Exit Do
            End If

            output.Write(buffer, 0, bytesRead)
        Loop
    End Sub

    Private Sub lnkLbl_Profile_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkLbl_Profile.LinkClicked
        ' ShowDialog blocks this handler until the registration form closes.
        frm_Register.ShowDialog()
    End Sub


    Private Sub FeedbackToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FeedbackToolStripMenuItem.Click
        Call Process.Start("https://ecadportal.example/ga/feedback.php")
    End Sub

    Private Sub lnkLbl_Feedback_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkLbl_Feedback.LinkClicked
        lnkLbl_Feedback.LinkVisited = True
        Dim webPrefix As String
        ' "0" stays in force when the settings file or its webPrefix element is missing.
        webPrefix = "0"
        If File.Exists(Application.UserAppDataPath & "\..\LibraryLoader.xml") Then
            'Open XML File for various readings
            Dim xmlreader As XmlTextReader = New XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml")
            ' With no resolver, external entities and DTD references in the settings file are not
            ' fetched.
            xmlreader.XmlResolver = Nothing
            Do While (xmlreader.Read())
                If xmlreader.NodeType = XmlNodeType.Element Then
                    Select Case xmlreader.Name
                        Case "webPrefix"
                            ' Every webPrefix element is read in turn, so the last one in the file
                            ' wins.
                            webPrefix = xmlreader.ReadElementContentAsString
                    End Select
                End If
            Loop
            xmlreader.Close()
        End If
        If webPrefix = "0" Then
            Process.Start("https://ecadportal.example/feedback")
        Else
            Call Process.Start("https://" & webPrefix & ".ecadportal.example/ga/feedback.php")

        End If
    End Sub


    Sub launchDSPCB()

        ' The install folder comes from the LastInstall value and the executable name is appended
        ' directly, so the stored folder must end with a separator; a missing key makes OpenSubKey
        ' return Nothing and this line throws.
        Dim FILENAME As String = CType(Registry.LocalMachine.OpenSubKey("SOFTWARE\DesignSpark\DesignSpark PCB\Product\DesignSpark PCB", False).GetValue("LastInstall"), String) & "DesignSpark.exe"

        ' Nothing is started when isprocessrunning reports the program already running.
        If Not isprocessrunning("DesignSpark") Then

            Dim startInfo = Process.Start(FILENAME)
            ' Refresh is needed because MainWindowTitle is cached. The loop spins on the UI thread
            ' until the title starts with the name (it may go on with a version or file name), or
            ' the program has ended.
            Do While InStr(startInfo.MainWindowTitle, "DesignSpark PCB") <> 1 And Not startInfo.HasExited
                startInfo.Refresh()
            Loop

        End If

    End Sub
    Sub launchPULSONIX()
        ' Here the registry value holds the full executable path.
        Dim FILENAME As String = CType(Registry.LocalMachine.OpenSubKey("SOFTWARE\Pulsonix\Pulsonix\", False).GetValue("PATH"), String)
        Dim startInfo As Process
        If Not isprocessrunning("Pulsonix") Then

            startInfo = Process.Start(FILENAME)
            ' Same wait as above: InStr must return 1, so the window title has to begin with the
            ' program's name, or the process must have ended.
            Do While InStr(startInfo.MainWindowTitle, "Pulsonix") <> 1 And Not startInfo.HasExited
                startInfo.Refresh()
            Loop

        End If

    End Sub


    Private Function TrimWhitespace(txt As String) As String
        ' Strips control and upper-range characters from both ends; the ordinary space, code 32,
        ' is not in the set, so leading and trailing spaces stay.
        Return txt.Trim(NonprintingChars)
    End Function

    Private Function NonprintingChars() As Char()

        ' Static keeps the array between calls, so it is built once per form instance.
        Static Nonprintables As Char() = Nothing

        If Nonprintables Is Nothing Then
            ' Upper bound 32 + 255 - 127 = 160 gives 161 slots: 32 for codes 0 to 31 and 129 for
            ' codes 127 to 255.
            ReDim Nonprintables(0 To 32 + 255 - 127)
            For char0 As Integer = 0 To 31
                Nonprintables(char0) = Chr(char0)
            Next
            Dim i As Integer = 32
            For char0 As Integer = 127 To 255
                ' Chr maps codes 128 to 255 through the current ANSI code page, so those
                ' characters depend on system settings.
                Nonprintables(i) = Chr(char0)
                i += 1
            Next
        End If

        Return Nonprintables

    End Function

    Private Sub lnkLbl_OpenEPW_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkLbl_OpenEPW.LinkClicked
        Dim selectedFile As String = Nothing
        Dim fileName As String = Nothing
        OpenFileDialog1.InitialDirectory = txt_watchpath.Text
        ' Lists .epw files plus zips whose names fit the three archive patterns.
        OpenFileDialog1.Filter = "ECAD Model Files|*.epw;LIB_*.zip;*-part*.zip;*-PCB-*.zip"
        OpenFileDialog1.FileName = Nothing
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            selectedFile = OpenFileDialog1.FileName()
            fileName = System.IO.Path.GetFileName(selectedFile)
            ' Copies into the watched folder without overwriting; if the name is taken, a numbered
            ' copy is made.
            CopyFile(selectedFile, txt_watchpath.Text + "\" + fileName, False, True)
        End If

    End Sub

    ''' <summary>
    ''' With OverWrite the copy replaces any target; otherwise an existing target gets a numbered
    ''' name when AppendNumber is set, or a message and no copy when it is not.
    ''' </summary>
    Private Sub CopyFile(oldfilename As String, NewFileName As String, Optional OverWrite As Boolean = True, Optional AppendNumber As Boolean = False)
        If OverWrite Then
            IO.File.Copy(oldfilename, NewFileName, OverWrite)
        Else

            If System.IO.File.Exists(NewFileName) = True AndAlso AppendNumber Then
                Dim sName = IO.Path.GetFileNameWithoutExtension(NewFileName)
                Dim sPath = IO.Path.GetDirectoryName(NewFileName)
                ' Every file whose name starts with the base name is scanned for its highest
                ' number; with part.zip and part-2.zip present the maximum is 2 and the copy
                ' becomes part-3.zip. The set is never empty because NewFileName itself exists and
                ' matches.
                Dim lastNumber As Integer = IO.Directory.EnumerateFiles(sPath, sName & "*", IO.SearchOption.TopDirectoryOnly).Select(Function(f) Getnumber(f)).Max()
                Dim newName = System.IO.Path.Combine(sPath, sName & "-" & (lastNumber + 1).ToString("0") & IO.Path.GetExtension(NewFileName))
                IO.File.Copy(oldfilename, newName)
            ElseIf System.IO.File.Exists(NewFileName) = False Then
                IO.File.Copy(oldfilename, NewFileName)
            Else
                MessageBox.Show("File Already Exists")
            End If
        End If
    End Sub

    ''' <summary>
    ''' FNM is an Object, so the string calls below are late-bound.
    ''' </summary>
    Private Function Getnumber(FNM As Object) As Integer
        FNM = System.IO.Path.GetFileNameWithoutExtension(FNM)
        ' The text after the last hyphen is taken, or the last character when there is no hyphen
        ' past position 0; so "part-12" gives 12, "part" gives "t" and 0, and "part5" gives 5.
        Dim NumStr As String = FNM.Substring(IIf((FNM.LastIndexOf("-") > 0), FNM.LastIndexOf("-") + 1, FNM.Length - 1))
        Dim Num As Integer
        If IsNumeric(NumStr) Then
            Num = NumStr
        Else
            Num = 0
        End If
        Return Num
    End Function

    ''' <summary>
    ''' Extracts each entry whose path contains "/3D/" flat into extractPath, overwriting existing
    ''' files; it returns False on any exception, for example an archive that cannot be opened yet,
    ''' and files already extracted before the failure stay.
    ''' </summary>
    Public Function IsZipFileReady(zipPath As String, extractPath As String) As Boolean
        Try
            Using archive As ZipArchive = ZipFile.OpenRead(zipPath)
                Dim dest = ""
                Dim fname = ""
                For Each zFile As ZipArchiveEntry In archive.Entries
                    ' String.Contains is case-sensitive and unaffected by Option Compare Text, so
                    ' "/3d/" does not match.
                    If zFile.FullName.Contains("/3D/") Then
                        Dim index As Integer = InStrRev(zFile.FullName, "/")
                        ' For "part/3D/model.stp" InStrRev gives 8 and Mid from 9 yields
                        ' "model.stp"; entries with the same file name in different folders
                        ' overwrite each other, the last one winning.
                        fname = Mid(zFile.FullName, index + 1)
                        dest = IO.Path.Combine(extractPath, fname)

                        ' Existing read-only targets go through ChangeAtt first so that the
                        ' overwrite below can proceed.
                        If IO.File.Exists(dest) And IsFileReadOnly(dest) Then
                            ChangeAtt(dest)
                        End If
                        zFile.ExtractToFile(IO.Path.Combine(extractPath, fname), True)
                    End If
                Next
            End Using
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        frm_FEM.Show()

    End Sub

    Private Sub LnkLbl_Updates_Click(sender As Object, e As EventArgs) Handles LnkLbl_Updates.Click
        LnkLbl_Updates.LinkVisited = True
        Call Process.Start("https://ecadportal.example/tools")
    End Sub

    Private Sub LnkLbl_SearchForParts_MouseClick(sender As Object, e As MouseEventArgs) Handles LnkLbl_SearchForParts.MouseClick
        LnkLbl_SearchForParts.LinkVisited = True
        Dim userID As String = Nothing
        Dim webPrefix As String = "0"
        ' "-1" marks that no sfp setting has been saved yet.
        Dim SavedSFP As String = "-1"

        If File.Exists(Application.UserAppDataPath & "\..\LibraryLoader.xml") Then
            'Open XML File for various readings
            Dim xmlreader As XmlTextReader = New XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml")
            xmlreader.XmlResolver = Nothing
            Do While (xmlreader.Read())
                If xmlreader.NodeType = XmlNodeType.Element Then
                    If xmlreader.Name = "userID" Then
                        ' ReadElementContentAsString moves past the element, and the last occurrence in the file
                        ' wins.
                        userID = xmlreader.ReadElementContentAsString
                    End If
                    If xmlreader.Name = "webPrefix" Then
                        webPrefix = xmlreader.ReadElementContentAsString
                    End If
                    If xmlreader.Name = "sfp" Then
                        SavedSFP = xmlreader.ReadElementContentAsString
                    End If
                End If
            Loop
            xmlreader.Close()
        End If

        If SavedSFP = "-1" Then
            ' The choice dialog is shown on first use; afterwards only webPrefix is read again, so
            ' a prefix saved while the dialog was open takes effect.
            frm_SFP.ShowDialog()
            If File.Exists(Application.UserAppDataPath & "\..\LibraryLoader.xml") Then
                'Open XML File for various readings
                Dim xmlreader As XmlTextReader = New XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml")
                xmlreader.XmlResolver = Nothing
                Do While (xmlreader.Read())
                    If xmlreader.NodeType = XmlNodeType.Element Then
                        Select Case xmlreader.Name
                            Case "webPrefix"
                                webPrefix = xmlreader.ReadElementContentAsString
                        End Select
                    End If
                Loop
                xmlreader.Close()
            End If

        End If

        ' An empty userID also equals Nothing here; signed-in users on a branded prefix get the
        ' /ga path, and the prefix "evvero" always opens a separate distributor site.
        If userID = Nothing Then
            If webPrefix = "0" Then
                Call Process.Start("https://ecadportal.example")
            ElseIf webPrefix = "evvero" Then
                Call Process.Start("https://www.partsdistributor.example")
            Else
                Call Process.Start("https://" & webPrefix & ".ecadportal.example")
            End If
        Else
            If webPrefix = "0" Then
                Call Process.Start("https://ecadportal.example/")
            ElseIf webPrefix = "evvero" Then
                Call Process.Start("https://www.partsdistributor.example")
            Else
                Call Process.Start("https://" & webPrefix & ".ecadportal.example/ga")
            End If
        End If
        ' After opening the site the form hides to the tray with the usual notice.
        Me.Hide()
        NotifyIcon1.BalloonTipTitle = "Library Loader is still running..."
        NotifyIcon1.BalloonTipText = "Downloaded parts will be made available for your ECAD tool."
        NotifyIcon1.ShowBalloonTip(100)

    End Sub

    Private Sub LnkLbl_ChangeSFP_MouseClick(sender As Object, e As MouseEventArgs) Handles LnkLbl_ChangeSFP.MouseClick
        frm_SFP.ShowDialog()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Designer components are released only on an explicit Dispose; the Finally makes the
            ' base class clean up even if that throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
