' Edits the library paths, 3D part path, instruction flag and seven layer text values stored in an
' XML settings file in the parent of the per-version user app-data folder. Load fills the controls
' from that file when it exists, then reads FEM from a second file in the same folder. OK
' validates the two required paths, rewrites the whole settings file from the controls and closes
' the form. Closing by any route reports to LL's activity box and may open frm_FEM, depending on
' the FEM value read during Load.
Option Compare Text

Imports System.IO
Imports System.Xml

Public Class frm_CR_8000
    ''' <summary>
    ''' Set only during Load from the last "fem" element found, and read in FormClosed; it stays
    ''' Nothing when no such element exists.
    ''' </summary>
    Public Property FEM As String

    ''' <summary>
    ''' The folder dialog fbd is shared with btn_Browse3D, so it opens wherever the last folder
    ''' choice left it.
    ''' </summary>
    Private Sub btn_BrowseLib_Click(sender As Object, e As EventArgs) Handles btn_BrowseLib.Click
        If fbd.ShowDialog = DialogResult.OK Then
            txt_symLib.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' In VB an empty Text compares equal to Nothing, so an empty box fails this test and
        ' nothing is written.
        If txt_symLib.Text = Nothing Then
            MsgBox("Please select symbol library path before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")
            Exit Sub
        End If
        ' Only the symbol library and 3D part path are required; the other fields are saved even
        ' when empty.
        If txt_model3D.Text = Nothing Then
            MsgBox("Please select accurate shape part path before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")
            Exit Sub
        End If

        Dim xmlSW As XmlWriter
        Dim xmlSett As New XmlWriterSettings()
        xmlSett.Indent = True

        ' Going up one level from UserAppDataPath leaves the version-specific folder.
        ' XmlWriter.Create overwrites any existing file, so every element must be rewritten on
        ' each save.
        xmlSW = XmlWriter.Create(Application.UserAppDataPath & "\..\CR-8000.xml", xmlSett)

        xmlSW.WriteComment("Library Loader Settings for CR-8000")

        ' Load matches elements by name rather than position, so the order of the children below
        ' is not required for reading back.
        xmlSW.WriteStartElement("Settings")

        xmlSW.WriteStartElement("LibraryPath")
        xmlSW.WriteString(txt_symLib.Text)
        xmlSW.WriteEndElement()

        xmlSW.WriteStartElement("PartLibrary")
        xmlSW.WriteString(txt_prtLib.Text)
        xmlSW.WriteEndElement()

        xmlSW.WriteStartElement("PackageLibrary")
        xmlSW.WriteString(txt_pkgLib.Text)
        xmlSW.WriteEndElement()

        xmlSW.WriteStartElement("FootprintLibrary")
        xmlSW.WriteString(txt_ftpLib.Text)
        xmlSW.WriteEndElement()

        xmlSW.WriteStartElement("AccurateShapePartPath")
        xmlSW.WriteString(txt_model3D.Text)
        xmlSW.WriteEndElement()

        xmlSW.WriteStartElement("ShowInstruction")
        ' Stored as "1" or "0"; Load treats anything other than "1" as unchecked.
        If Chk_ShowInstruction.Checked = True Then
            xmlSW.WriteString("1")
        Else
            xmlSW.WriteString("0")
        End If
        xmlSW.WriteEndElement()

        xmlSW.WriteStartElement("Top")
        xmlSW.WriteString(txt_YNT.Text)
        xmlSW.WriteEndElement()

        xmlSW.WriteStartElement("Inner")
        xmlSW.WriteString(txt_YNI.Text)
        xmlSW.WriteEndElement()

        xmlSW.WriteStartElement("Bottom")
        xmlSW.WriteString(txt_YNB.Text)
        xmlSW.WriteEndElement()

        xmlSW.WriteStartElement("CompArea-Top")
        xmlSW.WriteString(txt_YNCT.Text)
        xmlSW.WriteEndElement()

        xmlSW.WriteStartElement("Silk-Top")
        xmlSW.WriteString(txt_YNST.Text)
        xmlSW.WriteEndElement()

        xmlSW.WriteStartElement("Assembly-Top")
        xmlSW.WriteString(txt_YNAT.Text)
        xmlSW.WriteEndElement()

        xmlSW.WriteStartElement("Resist-Top")
        xmlSW.WriteString(txt_YNRT.Text)
        xmlSW.WriteEndElement()

        ' WriteEndDocument closes the still-open Settings element before Close flushes the file.
        xmlSW.WriteEndDocument()
        xmlSW.Close()
        xmlSW = Nothing
        Me.Close()
    End Sub

    Private Sub frm_CR_8000_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' With no settings file the controls keep their designer defaults.
        If File.Exists(Application.UserAppDataPath & "\..\CR-8000.xml") Then
            'Load data from existing settings file
            Dim xlr1 As XmlTextReader = New XmlTextReader(Application.UserAppDataPath & "\..\CR-8000.xml")
            ' Clearing the resolver stops the reader from fetching external DTDs or entities while
            ' parsing.
            xlr1.XmlResolver = Nothing
            Do While (xlr1.Read())
                If (xlr1.NodeType = XmlNodeType.Element) Then
                    If xlr1.Name = "LibraryPath" Then
                        ' Option Compare Text makes these name tests case-insensitive.
                        ' ReadElementContentAsString moves the reader past the element before the next Read.
                        txt_symLib.Text = xlr1.ReadElementContentAsString
                    ElseIf xlr1.Name = "PartLibrary" Then
                        txt_prtLib.Text = xlr1.ReadElementContentAsString
                    ElseIf xlr1.Name = "PackageLibrary" Then
                        txt_pkgLib.Text = xlr1.ReadElementContentAsString
                    ElseIf xlr1.Name = "FootprintLibrary" Then
                        txt_ftpLib.Text = xlr1.ReadElementContentAsString
                    ElseIf xlr1.Name = "AccurateShapePartPath" Then
                        txt_model3D.Text = xlr1.ReadElementContentAsString

                    ElseIf xlr1.Name = "ShowInstruction" Then
                        ' ReadInnerXml returns the raw inner markup and advances past the element,
                        ' so only the exact content "1" sets the box.
                        If xlr1.ReadInnerXml = "1" Then
                            Chk_ShowInstruction.Checked = True
                        Else
                            Chk_ShowInstruction.Checked = False
                        End If

                    ElseIf xlr1.Name = "Top" Then
                        txt_YNT.Text = xlr1.ReadElementContentAsString
                    ElseIf xlr1.Name = "Inner" Then
                        txt_YNI.Text = xlr1.ReadElementContentAsString
                    ElseIf xlr1.Name = "Bottom" Then
                        txt_YNB.Text = xlr1.ReadElementContentAsString
                    ElseIf xlr1.Name = "CompArea-Top" Then
                        txt_YNCT.Text = xlr1.ReadElementContentAsString
                    ElseIf xlr1.Name = "Silk-Top" Then
                        txt_YNST.Text = xlr1.ReadElementContentAsString
                    ElseIf xlr1.Name = "Assembly-Top" Then
                        txt_YNAT.Text = xlr1.ReadElementContentAsString
                    ElseIf xlr1.Name = "Resist-Top" Then
                        txt_YNRT.Text = xlr1.ReadElementContentAsString
                    End If
                End If
            Loop
            xlr1.Close()
        End If
        'The code below has been added to get latest FEM information from stored XML location
        'so that if an eCAD model is opened CR-8000 settings can set FEM accordingly
        Dim xlr2 As XmlTextReader

        ' Read even when the first settings file is absent, so FEM reflects the current value on
        ' each load.
        xlr2 = New XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml")
        xlr2.XmlResolver = Nothing
        Do While (xlr2.Read())
            If (xlr2.NodeType = XmlNodeType.Element) Then
                If xlr2.Name = "fem" Then
                    ' If several "fem" elements exist, the last one wins because the loop keeps
                    ' overwriting FEM.
                    FEM = xlr2.ReadInnerXml
                End If
            End If
        Loop
        xlr2.Close()
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub LnkLbl_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.obratro.example/cr-8000/")
    End Sub

    Private Sub btn_Browse3D_Click(sender As Object, e As EventArgs) Handles btn_Browse3D.Click
        If fbd.ShowDialog = DialogResult.OK Then
            txt_model3D.Text = fbd.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Runs after OK, Cancel or the window's close button alike, so the activity message appears
    ''' even when nothing was saved.
    ''' </summary>
    Private Sub frm_CR_8000_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Invoke runs the append on the thread that owns LL's text box, since this form may be on
        ' another thread.
        LL.txt_folderactivity.Invoke(Sub()
                                         LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbNewLine & "Now click ""Open ECAD Model"" or ""Search for Parts""" & vbNewLine)
                                     End Sub)
        ' Option Compare Text makes this match "no" in any case; a Nothing FEM compares as an
        ' empty string and skips the dialog.
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If
    End Sub

    Private Sub btn_BrowsePRT_Click(sender As Object, e As EventArgs) Handles btn_BrowsePRT.Click
        ' The shared ofd keeps its last directory, filter and file name; resetting them each time
        ' stops a previous library choice from leaking into this dialog.
        ofd.InitialDirectory = ""
        ofd.Filter = "Part Library Files|*.prt"
        ofd.FileName = Nothing
        If ofd.ShowDialog() = DialogResult.OK Then
            txt_prtLib.Text = ofd.FileName
        End If
    End Sub

    Private Sub btn_BrowsePKG_Click(sender As Object, e As EventArgs) Handles btn_BrowsePKG.Click
        ofd.InitialDirectory = ""
        ' Same reset as the part browser, with the filter limited to one extension.
        ofd.Filter = "Package Library Files|*.pkg"
        ofd.FileName = Nothing
        If ofd.ShowDialog() = DialogResult.OK Then
            txt_pkgLib.Text = ofd.FileName
        End If
    End Sub

    Private Sub btn_BrowseFTP_Click(sender As Object, e As EventArgs) Handles btn_BrowseFTP.Click
        ' Same reset pattern; only the chosen file's full path is stored, not its folder.
        ofd.InitialDirectory = ""
        ofd.Filter = "Footprint Library Files|*.ftp"
        ofd.FileName = Nothing
        If ofd.ShowDialog() = DialogResult.OK Then
            txt_ftpLib.Text = ofd.FileName
        End If
    End Sub
End Class
