' Lets the user pick the schematic tool's logic, decal and part libraries and saves the choice. On
' load, the form reads the tool's open command from the registry and starts the tool if no
' matching process is running. It then fills the combo boxes from the [Library_List] section of
' the tool's ini file and restores earlier choices from PADS.xml and the FEM flag from
' LibraryLoader.xml. OK writes the choices back to PADS.xml; closing by either button posts a
' status line and may open frm_FEM. Option Compare Text makes the = string comparisons here
' case-insensitive.
Option Compare Text
Imports Microsoft.Win32
Imports System.Xml
Imports System

Public Class frm_PADS

    ''' <summary>
    ''' Shows a message box above all other windows by giving it a 1x1 TopMost owner form placed
    ''' past the virtual screen, so the owner stays out of sight; the owner is disposed once the
    ''' dialog returns.
    ''' </summary>
    Public Class clsTopMostMessageBox

        Public Shared Function Show(ByVal title As String, ByVal message As String, ByVal buttons As MessageBoxButtons, ByVal icons As MessageBoxIcon) As System.Windows.Forms.DialogResult

            ' Create a host form that is a TopMost window which will be invisible.
            Dim topmostForm As Form = New Form With {
            .Size = New System.Drawing.Size(1, 1),
            .StartPosition = FormStartPosition.Manual
        }
            Dim rect As System.Drawing.Rectangle = SystemInformation.VirtualScreen
            topmostForm.Location = New System.Drawing.Point(rect.Bottom + 10, rect.Right + 10)
            topmostForm.Show()

            ' Make this form the active form and make it TopMost
            topmostForm.Focus()
            topmostForm.BringToFront()
            topmostForm.TopMost = True

            ' Finally show the MessageBox with the form just created as its owner
            Dim result As DialogResult = MessageBox.Show(topmostForm, message, title, buttons, icons)
            topmostForm.Dispose() ' clean it up all the way
            Return result
        End Function
    End Class

    ''' <summary>
    ''' Closes without writing PADS.xml; FormClosed still runs, so the status message and the FEM
    ''' check happen on cancel too.
    ''' </summary>
    Private Sub btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles btn_Cancel.Click
        Close()

    End Sub
    Public Property FEM As String


    Private Sub frm_PADS_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim runcommand As String
        ' The default value of this key is the full command line the shell uses to launch the
        ' schematic tool.
        runcommand = Registry.ClassesRoot.OpenSubKey("PowerLogic.Schematic\shell\open\command", False).GetValue("")

        ' Drops the last five characters of the command, which is then used both to start the tool
        ' and to locate SDD_HOME.
        runcommand = Mid(runcommand, 1, Len(runcommand) - 5)
        ' InStr gives the 1-based start of the eight-letter SDD_HOME token, so adding 7 keeps the
        ' path through its last letter: for C:\X\SDD_HOME\Programs\app.exe, InStr is 6 and Mid
        ' keeps the first 13 characters, C:\X\SDD_HOME.
        Dim SDD_HOME As String = Mid(runcommand, 1, InStr(runcommand, "SDD_HOME", CompareMethod.Text) + 7)

        If Not isprocessrunning("powerlogic") Then
            Process.Start(runcommand)
        End If

        Dim Filename As String = SDD_HOME & "\Programs\powerlogic.ini"
        ' Dir returns an empty string when no normal file matches, so a missing ini file also
        ' skips restoring the saved choices and reading the FEM flag.
        If Len(Dir(Filename, FileAttribute.Normal)) = 0 Then
            MessageBox.Show(Filename & " does not exist", "ObraTro - Library Loader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim objReader As New System.IO.StreamReader(Filename, System.Text.Encoding.Default)
        Dim sLine As String
        Dim st As Integer
        Dim en As Integer
        Dim result As String
        Dim varEndFile As Boolean = False
        Dim srcLibs As String


        cbo_SymLib.Items.Clear()
        cbo_PrtLib.Items.Clear()
        ' Reads until the first [Library_List] section has been handled or ReadLine returns
        ' Nothing at end of file.
        Do
            sLine = objReader.ReadLine()
            If InStr(1, sLine, "[Library_List]", CompareMethod.Text) Then
                sLine = objReader.ReadLine()
                srcLibs = Nothing
                ' The section runs while lines start with Lib or Synchronize=; the first other
                ' line ends it, and Synchronize= lines are skipped.
                Do While Mid(sLine, 1, 3) = "Lib" Or Mid(sLine, 1, 12) = "Synchronize="
                    If Mid(sLine, 1, 12) <> "Synchronize=" Then
                        ' The name is the text between the first two double quotes: for
                        ' Lib1="Common", st is 6, en is 13 and result is Common.
                        st = InStr(1, sLine, Chr(34), CompareMethod.Text)
                        en = InStr(st + 1, sLine, Chr(34), CompareMethod.Text)
                        result = Mid(sLine, st + 1, en - st - 1)
                        ' Names are gathered as :A:B so that whole names can be matched below.
                        srcLibs = srcLibs & ":" & result
                        cbo_SymLib.Items.Add(result)
                        cbo_PcbLib.Items.Add(result)
                        cbo_PrtLib.Items.Add(result)
                    End If
                    sLine = objReader.ReadLine()
                Loop
                ' Clears typed text that is not a listed library: with srcLibs :A:B, the search
                ' string is :A:B:, so text A becomes :A: and is found, while AB is not.
                If InStr(1, srcLibs & ":", ":" & cbo_SymLib.Text & ":", CompareMethod.Text) = 0 Then
                    cbo_SymLib.Text = Nothing
                End If

                If InStr(1, srcLibs & ":", ":" & cbo_PrtLib.Text & ":", CompareMethod.Text) = 0 Then
                    cbo_PrtLib.Text = Nothing
                End If

                varEndFile = True
            End If
        Loop Until varEndFile = True Or sLine Is Nothing
        objReader.Close()


        ' Restores the choices that btn_OK_Click saved in the parent folder of UserAppDataPath.
        If System.IO.File.Exists(Application.UserAppDataPath & "\..\" & "PADS.xml") Then
            Dim xmlStructure As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\" & "PADS.xml") With {.DtdProcessing = DtdProcessing.Ignore}

            ' Elements are matched by name at any depth, so the nesting written by btn_OK_Click
            ' does not matter here.
            While (xmlStructure.Read())
                If xmlStructure.NodeType = XmlNodeType.Element Then
                    If xmlStructure.Name = "Logic" Then
                        ' ReadElementContentAsString returns the element's text and moves the
                        ' reader past its end tag.
                        cbo_SymLib.SelectedItem = xmlStructure.ReadElementContentAsString()
                    ElseIf xmlStructure.Name = "Decals" Then
                        cbo_PcbLib.SelectedItem = xmlStructure.ReadElementContentAsString()
                    ElseIf xmlStructure.Name = "Parts" Then
                        cbo_PrtLib.SelectedItem = xmlStructure.ReadElementContentAsString()
                    ElseIf xmlStructure.Name = "SuppressOverwrite" Then
                        ' "1" is the only value that means checked, matching what btn_OK_Click
                        ' writes.
                        If xmlStructure.ReadInnerXml() = "1" Then
                            chk_SuppressOverwrite.Checked = True
                        Else
                            chk_SuppressOverwrite.Checked = False
                        End If
                    End If

                End If
            End While
            xmlStructure.Close()
        End If
        ' The inner XML of the fem element becomes FEM, which FormClosed compares with No.
        Dim xmlSettings As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\" & "LibraryLoader.xml") With {.DtdProcessing = DtdProcessing.Ignore}
        While (xmlSettings.Read())
            If xmlSettings.NodeType = XmlNodeType.Element Then
                If xmlSettings.Name = "fem" Then
                    FEM = xmlSettings.ReadInnerXml()
                End If

            End If
        End While
        xmlSettings.Close()

    End Sub


    ''' <summary>
    ''' Scans every running process and returns True at the first one whose name begins with name.
    ''' </summary>
    Private Function isprocessrunning(ByVal name As String) As Boolean
        Dim procName As Process
        Dim ProcessList() As Process
        ProcessList = Process.GetProcesses
        For Each procName In ProcessList
            ' StartsWith is case-sensitive whatever Option Compare Text says.
            If procName.ProcessName.StartsWith(name) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Overwrites PADS.xml with Logic, Decals and Parts inside Settings/Libraries and a
    ''' SuppressOverwrite element holding 1 or 0, the layout and values frm_PADS_Load reads back,
    ''' then closes the form.
    ''' </summary>
    Private Sub btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles btn_OK.Click
        Dim xmlSettings = New System.Xml.XmlWriterSettings()
        xmlSettings.Indent = True
        Dim xmlSrcDb = Xml.XmlWriter.Create(Application.UserAppDataPath & "\..\" & "PADS.xml", xmlSettings)


        ' Write a Comment
        xmlSrcDb.WriteComment("Library Loader Settings for " & "PADS")


        ' Write the Root Element
        xmlSrcDb.WriteStartElement("Settings")

        xmlSrcDb.WriteStartElement("Libraries")
        xmlSrcDb.WriteStartElement("Logic")
        xmlSrcDb.WriteString(cbo_SymLib.SelectedItem)
        xmlSrcDb.WriteEndElement()

        xmlSrcDb.WriteStartElement("Decals")
        xmlSrcDb.WriteString(cbo_PcbLib.SelectedItem)
        xmlSrcDb.WriteEndElement()

        xmlSrcDb.WriteStartElement("Parts")
        xmlSrcDb.WriteString(cbo_PrtLib.SelectedItem)
        xmlSrcDb.WriteEndElement()

        ' Ends Libraries, so SuppressOverwrite is written as its sibling under Settings.
        xmlSrcDb.WriteEndElement()
        xmlSrcDb.WriteStartElement("SuppressOverwrite")
        If chk_SuppressOverwrite.Checked Then
            xmlSrcDb.WriteString("1")
        Else
            xmlSrcDb.WriteString("0")
        End If
        xmlSrcDb.WriteEndElement()

        ' Close any open elements and the document
        xmlSrcDb.WriteEndDocument()
        ' WriteEndDocument has already closed the open Settings element; Close flushes the
        ' indented output to the file.
        xmlSrcDb.Close()

        xmlSrcDb = Nothing

        Close()
    End Sub

    Private Sub frm_PADS_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Invoke runs the append on the thread that owns the text box.
        LL.txt_folderactivity.Invoke(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbCrLf & "Now click ""Open ECAD Model"" or ""Search for Parts""" & vbCrLf))

        ' Because of Option Compare Text, no or NO also matches here.
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Marks the link as visited and opens the help page through the shell's default handler.
    ''' </summary>
    Private Sub LnkLbl_Help_Click(sender As System.Object, e As System.EventArgs) Handles LnkLbl_Help.Click
        LnkLbl_Help.LinkVisited = True
        Process.Start("http://www.obratro.com/pads/")
    End Sub
End Class
