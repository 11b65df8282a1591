' Handles the main tray form's settings actions and keeps the settings XML file in step with the
' window. The Settings button first calls UpdateXML, then opens a per-tool dialog or web page
' chosen by the tool combo's text. UpdateXML reads the account fields already in the file and
' rewrites the whole file with them plus the current folder, tool and auto-start state. Browsing
' for a folder and toggling auto-start both end by calling UpdateXML. Option Compare Text makes
' every "=" string comparison below case-insensitive, including the combo text, the XML element
' names and the "/minimized" argument.
Option Compare Text

Imports System.IO
Imports WebBrowser = System.Windows.Forms.WebBrowser
Imports System.IO.Compression
Imports System.Xml
Imports System.ComponentModel
Imports System.Security.AccessControl
Imports Microsoft.Win32

Partial Public Class LL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Forwards only the new name and full path from the rename event to processdownload; the old
    ''' name in the event args is ignored.
    ''' </summary>
    Public Sub logrename(source As Object, e As System.IO.RenamedEventArgs)
        processdownload(e.Name, e.FullPath)
    End Sub
    ''' <summary>
    ''' Hashes the ASCII bytes of the text and appends each byte as two lowercase hex digits, so the
    ''' result is always 32 characters; a byte of 10 becomes "0a". ASCII encoding turns any
    ''' non-ASCII character into "?", so such characters hash alike. sum starts as Nothing, which
    ''' concatenation treats as an empty string.
    ''' </summary>
    Public Function MD5(ByRef strText As String) As String
        Dim m As System.Security.Cryptography.MD5CryptoServiceProvider
        Dim b() As Byte
        Dim sum As String = Nothing
        m = New System.Security.Cryptography.MD5CryptoServiceProvider
        b = m.ComputeHash(System.Text.Encoding.ASCII.GetBytes(strText))
        For Each by As Byte In b
            sum += by.ToString("x2")
        Next
        MD5 = sum
    End Function
    ''' <summary>
    ''' Puts a header line on the clipboard, then a STEP line only when stpFile is set, then
    ''' cxfContent. Compared with "&lt;&gt;", an empty stpFile equals Nothing, so it also takes the
    ''' Else branch. Clipboard errors are swallowed by On Error Resume Next.
    ''' </summary>
    Private Sub MyAsyncTask()
        On Error Resume Next
        My.Computer.Clipboard.Clear()
        If stpFile <> Nothing Then
            My.Computer.Clipboard.SetText("$CF_TARGET_CXF" & vbNewLine & "STEP=" & stpFile & vbNewLine & cxfContent)
        Else
            My.Computer.Clipboard.SetText("$CF_TARGET_CXF" & vbNewLine & cxfContent)
        End If
    End Sub
    Private Sub btnSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Settings.Click
        ' Saving first means the file already holds the current folder and tool when the chosen
        ' dialog opens. If the combo text matches no branch, nothing else happens.
        UpdateXML()
        If cbo_EcadTool.Text = "DesignSpark PCB" Then
            frm_DS.ShowDialog()
        ElseIf cbo_EcadTool.Text = "DesignSpark PCB PRO" Then
            frm_DSPCBPRO.ShowDialog()
        ElseIf cbo_EcadTool.Text = "PADS Logic/Layout" Then
            ' A tool is treated as installed only if its file-association command key exists under
            ' HKEY_CLASSES_ROOT; without it the user sees a warning and no dialog opens.
            Dim PADS_Logic As RegistryKey = Registry.ClassesRoot.OpenSubKey("PowerLogic.Schematic\shell\open\command", False)
            If PADS_Logic Is Nothing Then
                clsTopMostMessageBox.Show("ObraTro - Library Loader",
                                   "PADS Logic does not appear to be installed." & vbNewLine & vbNewLine &
                                   "Please install PADS Logic, and try again.",
                                   MessageBoxButtons.OK,
                                   MessageBoxIcon.Warning)
            Else
                frm_PADS.ShowDialog()
            End If
        ElseIf cbo_EcadTool.Text = "TARGET 3001!" Then
            ' Two association keys are tried in turn, and either one being present is enough to
            ' open the dialog.
            Dim TARGET3001 As RegistryKey = Registry.ClassesRoot.OpenSubKey("T3001file\Shell\open\command\", False)
            If TARGET3001 Is Nothing Then
                'No key
                TARGET3001 = Registry.ClassesRoot.OpenSubKey("T3001_auto_file\shell\open\command\", False)
                If TARGET3001 Is Nothing Then
                    'No key
                    clsTopMostMessageBox.Show("ObraTro - Library Loader",
                                               "TARGET 3001! does not appear to be installed." & vbNewLine & vbNewLine &
                                               "Please install TARGET 3001!, and try again.",
                                               MessageBoxButtons.OK,
                                               MessageBoxIcon.Warning)
                Else
                    'OK
                    frm_TARGET.ShowDialog()
                End If
            Else
                'OK
                frm_TARGET.ShowDialog()
            End If
        ElseIf cbo_EcadTool.Text = "CADSTAR" Then
            ' The error handler switched on here stays active for the rest of this call. This
            ' branch uses the modeless Show, unlike the other branches.
            On Error Resume Next
            frm_CADSTAR.Show()
        ElseIf cbo_EcadTool.Text = "Pulsonix" Then
            frm_PULSONIX.ShowDialog()
        ElseIf cbo_EcadTool.Text = "Altium Designer" Then
            frm_ALTIUM.ShowDialog()
        ElseIf cbo_EcadTool.Text = "Altium Designer X" Then
            frm_AD.ShowDialog()
        ElseIf cbo_EcadTool.Text = "EasyEDA" Then
            frm_EasyEDA.ShowDialog()
        ElseIf cbo_EcadTool.Text = "SOLIDWORKS PCB" Then
            frm_SWPCB.ShowDialog()
        ElseIf cbo_EcadTool.Text = "xDX Designer/PADS Layout (Netlist)" Then
            Dim PADS_Layout As RegistryKey = Registry.ClassesRoot.OpenSubKey("PowerPCB.Design\shell\open\command", False)
            If PADS_Layout Is Nothing Then
                clsTopMostMessageBox.Show("ObraTro - Library Loader",
                                   "PADS Layout does not appear to be installed." & vbNewLine & vbNewLine &
                                   "Please install PADS Layout, and try again.",
                                   MessageBoxButtons.OK,
                                   MessageBoxIcon.Warning)
            Else
                frm_DXDPADS.ShowDialog()
            End If
        ElseIf cbo_EcadTool.Text = "xDX Designer/xPCB Layout" Then
            frm_XPEDITION2.ShowDialog()
        ElseIf cbo_EcadTool.Text = "CR-5000" Then
            frm_CR_5000.ShowDialog()
        ElseIf cbo_EcadTool.Text = "CR-8000" Then
            frm_CR_8000.ShowDialog()
        ElseIf cbo_EcadTool.Text = "OrCAD Capture/Allegro" Then
            frm_CADENCE.ShowDialog()
        ElseIf cbo_EcadTool.Text = "KiCad EDA" Then
            frm_KICAD.ShowDialog()
        ElseIf cbo_EcadTool.Text = "CircuitStudio" Then
            frm_CircuitStudio.ShowDialog()
        ElseIf cbo_EcadTool.Text = "Quadcept" Then
            frm_Quadcept.ShowDialog()
        ElseIf cbo_EcadTool.Text = "Ultiboard" Then
            ' For this choice and "Other", a web page opens in the default browser instead of a
            ' settings dialog.
            System.Diagnostics.Process.Start("http://www.obratro.com/ultiboard/")
        ElseIf cbo_EcadTool.Text = "EAGLE" Then
            frm_EAGLE.ShowDialog()
        ElseIf cbo_EcadTool.Text = "Proteus" Then
            frm_Proteus.ShowDialog()
        ElseIf cbo_EcadTool.Text = "DipTrace" Then
            frm_DIPTRACE.ShowDialog()
        ElseIf cbo_EcadTool.Text = "Easy-PC" Then
            frm_EPC.ShowDialog()
        ElseIf cbo_EcadTool.Text = "Other" Then
            System.Diagnostics.Process.Start("http://www.obratro.com/other-ecad-tools/")
        End If
    End Sub

    Private Sub btn_Browse_Click(sender As Object, e As EventArgs) Handles btn_Browse.Click

        ' Watching is paused while the folder dialog is open and restarted afterwards even when
        ' the dialog is cancelled, in which case the old path in txt_watchpath is watched again.
        StopWatching()


        If dlgOpenDir.ShowDialog() = DialogResult.OK Then
            txt_watchpath.Text = dlgOpenDir.SelectedPath
            UpdateXML()
        End If

        StartWatching()

    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Disposing the tray icon before exiting removes it from the notification area at once.
        NotifyIcon1.Dispose()
        Application.Exit()
    End Sub
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        WindowState = FormWindowState.Normal
        Me.Show()
    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Closing only hides the window, so the app keeps running in the tray; only the Exit menu
        ' item, or Windows' logoff or shutdown, ends it (LL_FormClosing).
        e.Cancel = True
        Me.Hide()
    End Sub

    Sub UpdateXML()
        Dim userid, title, firstname, lastname, jobrole, emailAddress, password, publicalias As String
        Dim toolDialog, webPrefix, country, company As String
        Dim fem, sfp As String
        Dim state, town As String


        ' Account fields that are absent from the file stay Nothing, and WriteString writes no
        ' content for them, so they come back as empty elements. On the next read,
        ' ReadElementContentAsString returns "" for them.
        userid = Nothing


        title = Nothing


        firstname = Nothing


        lastname = Nothing


        jobrole = Nothing


        emailAddress = Nothing


        password = Nothing


        publicalias = Nothing
        ' toolDialog and fem default to "No" when the file has no such element.
        toolDialog = "No"


        ' "0" is written when the file has no webPrefix element. sfp works the same way.
        webPrefix = "0"


        country = Nothing


        company = Nothing
        fem = "No"


        sfp = "0"


        state = Nothing


        town = Nothing


        ' UserAppDataPath ends in a version folder, so "\.." places the file one level up, where
        ' every version of the program shares it.
        If File.Exists(Application.UserAppDataPath & "\..\LibraryLoader.xml") Then
            ' A null XmlResolver stops the reader from fetching any external DTD or entity that
            ' the file refers to.
            Dim mXmlReader As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml") With {.XmlResolver = Nothing}

            ' ReadElementContentAsString leaves the reader just past the element's end tag, and the loop's next
            ' Read then steps over one more node. That node is whitespace only because the writer
            ' below indents its output.
            While mXmlReader.Read
                ' DownloadsFolder, YourEcadTool and AutoStart are not read here, because they are
                ' rebuilt from the controls and the registry. If an element appears twice, the
                ' later value wins.
                If (mXmlReader.NodeType = XmlNodeType.Element) Then
                    If mXmlReader.Name = "userID" Then
                        userid = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "title" Then
                        title = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "firstName" Then
                        firstname = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "lastName" Then
                        lastname = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "jobRole" Then
                        jobrole = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "emailAddress" Then
                        emailAddress = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "password" Then
                        password = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "publicAlias" Then
                        publicalias = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "toolDialog" Then
                        toolDialog = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "webPrefix" Then
                        webPrefix = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "country" Then
                        country = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "company" Then
                        company = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "fem" Then
                        fem = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "sfp" Then
                        sfp = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "state" Then
                        state = mXmlReader.ReadElementContentAsString
                    End If

                    If mXmlReader.Name = "town" Then
                        town = mXmlReader.ReadElementContentAsString
                    End If

                End If
            End While
            ' The reader must be closed before XmlWriter.Create opens the same file for writing.
            mXmlReader.Close()
        End If
        Dim oSettings As XmlWriterSettings
        oSettings = New XmlWriterSettings
        ' Keep indentation on. The reader above relies on the whitespace between elements, so that
        ' ReadElementContentAsString followed by Read never skips a sibling element.
        oSettings.Indent = True
        Dim oXmlTW As XmlWriter
        ' Create replaces the file completely, so any element that is not written below is lost.
        oXmlTW = XmlWriter.Create(Application.UserAppDataPath & "\..\LibraryLoader.xml", oSettings)

        Dim autoStart As String
        ' AutoStart reflects whether the Run value exists, not the menu check mark. Any value at
        ' all, even an empty one, counts as "True".
        Dim Runatstartup = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True).GetValue(Application.ProductName)
        If Runatstartup Is Nothing Then
            autoStart = "False"
        Else
            autoStart = "True"
        End If

        oXmlTW.WriteComment("Library Loader")
        oXmlTW.WriteStartElement("Settings")
        oXmlTW.WriteStartElement("DownloadsFolder")
        oXmlTW.WriteString(txt_watchpath.Text)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("YourEcadTool")
        ' SelectedItem is converted to a String, so with nothing selected the element is written
        ' empty even if the combo shows typed text.
        oXmlTW.WriteString(cbo_EcadTool.SelectedItem)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("AutoStart")
        oXmlTW.WriteString(autoStart)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("userID")
        oXmlTW.WriteString(userid)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("title")
        oXmlTW.WriteString(title)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("firstName")
        oXmlTW.WriteString(firstname)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("lastName")
        oXmlTW.WriteString(lastname)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("jobRole")
        oXmlTW.WriteString(jobrole)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("emailAddress")
        oXmlTW.WriteString(emailAddress)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("password")
        oXmlTW.WriteString(password)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("publicAlias")
        oXmlTW.WriteString(publicalias)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("toolDialog")
        oXmlTW.WriteString(toolDialog)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("webPrefix")
        oXmlTW.WriteString(webPrefix)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("country")
        oXmlTW.WriteString(country)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("company")
        oXmlTW.WriteString(company)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("fem")
        oXmlTW.WriteString(fem)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("sfp")
        oXmlTW.WriteString(sfp)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("state")
        oXmlTW.WriteString(state)
        oXmlTW.WriteEndElement()
        oXmlTW.WriteStartElement("town")
        oXmlTW.WriteString(town)
        oXmlTW.WriteEndElement()
        ' WriteEndDocument also closes the still-open Settings element before the writer is
        ' closed.
        oXmlTW.WriteEndDocument()
        oXmlTW.Close()
    End Sub


    Private Sub LnkLbl_SearchForParts_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub ComponentSearchEngineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the public component search site in the default browser.
        System.Diagnostics.Process.Start("https://componentsearchengine.com/")
    End Sub

    ''' <summary>
    ''' The check mark and the Run value are flipped together. DeleteValue is called with True, so
    ''' it throws if the value is already missing.
    ''' </summary>
    Private Sub AutoStartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoStartToolStripMenuItem.Click
        If AutoStartToolStripMenuItem.Checked = True Then
            AutoStartToolStripMenuItem.Checked = False
            My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue(Application.ProductName, True)
        Else
            AutoStartToolStripMenuItem.Checked = True
            ' The executable path is quoted so that paths with spaces survive, and "/minimized" is
            ' the flag that Form1_Shown looks for.
            My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).SetValue(Application.ProductName, """" & Application.ExecutablePath & """ /minimized")
        End If
        ' Saving afterwards makes AutoStart in the file match the registry state just set.
        UpdateXML()
    End Sub

    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' args(0) is the executable path, so a Count other than 1 means at least one real
        ' argument, and only args(1) is checked. Hiding happens in Shown, after the form has
        ' appeared once, so the window flashes briefly before the app drops to the tray.
        Dim args As String() = System.Environment.GetCommandLineArgs
        If args.Count <> 1 Then
            If args(1) = "/minimized" Then
                Me.Hide()
            End If
        End If
    End Sub

    Private Sub LnkLbl_Help_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked
        ' Marks the link as visited, which changes its colour.
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.obratro.com/library-loader-help/")
    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.obratro.com/library-loader-help/")
    End Sub

    ''' <summary>
    ''' Matches by prefix: a name of "abc" is found in a process called "abcdef". StartsWith is a
    ''' String method, so Option Compare Text does not apply and the match is case-sensitive under
    ''' the current culture.
    ''' </summary>
    Private Function isprocessrunning(ByVal name As String) As Boolean
        ' loop through the array of processes and search for the name.
        For Each tempProcess As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses()
            ' write a diag line to help with debugging.
            Console.WriteLine(tempProcess.ProcessName)
            Console.ReadLine()
            ' check the name of the process.
            If tempProcess.ProcessName.StartsWith(name) Then
                isprocessrunning = True
                Exit Function
            End If
        Next

        ' the function will get here if the name is not found.
        isprocessrunning = False

    End Function

End Class
