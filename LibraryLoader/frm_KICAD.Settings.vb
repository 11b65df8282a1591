Option Compare Text

Imports System.Xml

Partial Public Class frm_KICAD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores the saved settings, reads FEM, then fills the five status boxes from what already
    ''' exists in the saved directory. When KICAD.xml is missing, txt_libDir stays empty, the status
    ''' boxes stay blank, and the checkbox keeps its designer default of checked.
    ''' </summary>
    Private Sub frm_KICAD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' to read content of KICAD.xml file to check if it exists and read custom directory value
        If IO.File.Exists(Application.UserAppDataPath & "\..\KICAD.xml") Then
            Dim xmlFile As XmlReader
            xmlFile = New XmlTextReader(Application.UserAppDataPath & "\..\KICAD.xml") With {.XmlResolver = Nothing}
            Do While (xmlFile.Read())
                If xmlFile.NodeType = XmlNodeType.Element Then
                    ' ReadElementContentAsString moves past the Directory element, so the next
                    ' Read continues after it.
                    If xmlFile.Name = "Directory" Then
                        txt_libDir.Text = xmlFile.ReadElementContentAsString
                    ElseIf xmlFile.Name = "ShowInstruction" Then
                        ' Only the exact text "1" checks the box. Any other value, including an
                        ' empty one, unchecks it.
                        If xmlFile.ReadInnerXml = "1" Then
                            Chk_ShowInstruction.Checked = True
                        Else
                            Chk_ShowInstruction.Checked = False
                        End If
                    End If
                End If
            Loop
            xmlFile.Close()
        End If
        ' to read FEM' value from LibraryLoader.XML
        Dim ll As XmlReader
        ll = New XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml") With {.XmlResolver = Nothing}

        ' This is the same scan as the CADSTAR form: the last fem element in the file sets FEM.
        Do While (ll.Read())
            If ll.NodeType = XmlNodeType.Element Then
                If ll.Name = "fem" Then
                    FEM = ll.ReadInnerXml
                End If
            End If
        Loop
        ll.Close()


        ' to check if folder and libraries exists
        If Not txt_libDir.Text = Nothing Then
            ' These are the same five checks and messages as in getLibPath, so a change to the
            ' file names or texts must be made in both places.
            If IO.File.Exists(txt_libDir.Text & "\" & "ObraTro_Parts.lib") Then
                txt_PRT.Text = "ObraTro_Parts.lib"
            Else
                txt_PRT.Text = "ObraTro_Parts.lib will be created."
            End If
            If IO.File.Exists(txt_libDir.Text & "\" & "ObraTro_Parts.kicad_sym") Then
                txt_SYM.Text = "ObraTro_Parts.kicad_sym"
            Else
                txt_SYM.Text = "ObraTro_Parts.kicad_sym will be created."
            End If
            If IO.Directory.Exists(txt_libDir.Text & "\" & "ObraTro_Parts.pretty") Then
                txt_PCB.Text = "ObraTro_Parts.pretty"
            Else
                txt_PCB.Text = "ObraTro_Parts.pretty folder will be created."
            End If
            If IO.File.Exists(txt_libDir.Text & "\" & "ObraTro_Parts.dcm") Then
                txt_DOC.Text = "ObraTro_Parts.dcm"
            Else
                txt_DOC.Text = "ObraTro_Parts.dcm will be created."
            End If
            If IO.Directory.Exists(txt_libDir.Text & "\" & "ObraTro_Parts.3dshapes") Then
                txt_3D.Text = "ObraTro_Parts.3dshapes"
            Else
                txt_3D.Text = "ObraTro_Parts.3dshapes folder will be created."
            End If
        End If
    End Sub
    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' An empty string also counts as Nothing here. OK is therefore refused until Browse has
        ' set a directory, and in that case the form stays open and nothing is written.
        If txt_libDir.Text = Nothing Then
            clsTopMostMessageBox.Show("ObraTro - Library Loader", "Please complete all KiCad settings.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim writerSettings As New XmlWriterSettings
        writerSettings.Indent = True
        ' Replaces KICAD.xml with the Directory and ShowInstruction elements, which are the two
        ' elements frm_KICAD_Load reads back.
        Dim writer As XmlWriter = XmlWriter.Create(Application.UserAppDataPath & "\..\KICAD.xml", writerSettings)
        writer.WriteComment("Library Loader Settings for KiCad")
        writer.WriteStartElement("Settings")
        writer.WriteStartElement("Directory")
        writer.WriteString(txt_libDir.Text)
        writer.WriteEndElement()
        writer.WriteStartElement("ShowInstruction")
        If Chk_ShowInstruction.Checked Then
            ' The value is stored as "1" or "0" to match the exact "1" test on load.
            writer.WriteString("1")
        Else
            writer.WriteString("0")
        End If
        writer.WriteEndElement()
        ' WriteEndDocument closes the Settings element that is still open.
        writer.WriteEndDocument()
        writer.Close()
        Me.Close()
    End Sub
    ''' <summary>
    ''' StartsWith is a String method, so Option Compare Text does not apply and the prefix match is
    ''' case-sensitive. The method returns True at the first match and False only after checking
    ''' every process.
    ''' </summary>
    Private Function isprocessrunning(ByVal name As String) As Boolean
        Dim processes() As Process
        processes = Process.GetProcesses
        For Each p As Process In processes
            If p.ProcessName.StartsWith(name) Then
                Return True
            End If
        Next
        Return False
    End Function
    Private Sub LnkLbl_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.ecad-parts.example/kicad/")
    End Sub

    Private Sub frm_KICAD_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' This runs on every close, including Cancel, so the status line is added even when
        ' nothing was saved.
        LL.txt_folderactivity.Invoke(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbNewLine _
               & "Now click ""Open ECAD Model"" or ""Search for Parts""" & vbNewLine))
        ' A form that read no fem element has FEM = Nothing, which compares as an empty string and
        ' so never equals "No".
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Shows a message box owned by a short-lived 1x1 helper form that is made TopMost, so the box
    ''' appears above other windows, including this TopMost dialog.
    ''' </summary>
    Public Class clsTopMostMessageBox
        Public Shared Function Show(ByVal title As String, ByVal message As String,
        ByVal buttons As MessageBoxButtons, ByVal icons As MessageBoxIcon) As DialogResult
            Dim topmostForm As Form = New Form()
            topmostForm.Size = New System.Drawing.Size(1, 1)

            topmostForm.StartPosition = FormStartPosition.Manual

            Dim rect As System.Drawing.Rectangle = SystemInformation.VirtualScreen

            ' The location is computed from the virtual screen bounds plus 10 pixels.
            ' StartPosition Manual keeps Windows from moving the form elsewhere.
            topmostForm.Location = New System.Drawing.Point(rect.Bottom + 10, rect.Right + 10)
            topmostForm.Show()
            topmostForm.Focus()
            topmostForm.BringToFront()
            topmostForm.TopMost = True
            ' Passing the helper as owner ties the box to a topmost window. The call blocks until
            ' the user picks a button.
            Dim result As DialogResult = MessageBox.Show(topmostForm, message, title, buttons, icons)
            ' The helper form is disposed only after the box returns, and the chosen button is
            ' returned unchanged.
            topmostForm.Dispose()

            Return result
        End Function
    End Class

End Class
