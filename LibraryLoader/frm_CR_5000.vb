' Edits and stores per-user settings for the CR-5000 library loader. On load the form fills its
' fields from CR-5000.xml, if that file exists, and reads the fem flag from LibraryLoader.xml. OK
' writes every field back to CR-5000.xml under one Settings element and then closes the form. The
' browse buttons only fill text boxes, so nothing is saved until OK, and Cancel closes without
' writing. Because of Option Compare Text, every string = here ignores case, including the
' element-name matches and the FEM check.
Option Compare Text

Public Class frm_CR_5000

    ''' <summary>
    ''' Holds the inner XML of the fem element from LibraryLoader.xml, set in the load handler; when
    ''' it equals No, the close handler shows frm_FEM.
    ''' </summary>
    Public Property FEM As String

    Private Sub btn_BrowseLib_Click(sender As Object, e As EventArgs) Handles btn_BrowseLib.Click
        ' The folder dialog is shared with the 3D-path button. Cancelling leaves the current text
        ' unchanged.
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_symLib.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click

        ' Comparing with Nothing treats Nothing as an empty string, so an empty box stops here.
        ' Only this path and the accurate shape path are required; the three library files and the
        ' layer fields may be saved empty.
        If txt_symLib.Text = Nothing Then
            MsgBox("Please select symbol library path before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")
            Exit Sub
        End If


        If txt_model3D.Text = Nothing Then
            MsgBox("Please select accurate shape part path before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")
            Exit Sub
        End If

        Dim writersettings As New System.Xml.XmlWriterSettings
        ' Indentation must stay on. The loader calls ReadElementContentAsString, which leaves the reader on the
        ' next node, and then Read moves one further. With whitespace between elements, only that
        ' whitespace is skipped; without it, every other setting would be missed.
        writersettings.Indent = True

        ' The file sits one level above UserAppDataPath, whose last folder the framework names
        ' after the application version, so the settings stay in the same place when the version
        ' changes. The load handler reads the same path, and the element names written below must
        ' match the names it checks.
        Dim writer As System.Xml.XmlWriter = Xml.XmlWriter.Create(Windows.Forms.Application.UserAppDataPath & "\..\CR-5000.xml", writersettings)
        writer.WriteComment("Library Loader Settings for CR-5000")
        writer.WriteStartElement("Settings")
        writer.WriteStartElement("LibraryPath")
        writer.WriteString(txt_symLib.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("PartLibrary")
        writer.WriteString(txt_prtLib.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("PackageLibrary")
        writer.WriteString(txt_pkgLib.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("FootprintLibrary")
        writer.WriteString(txt_ftpLib.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("AccurateShapePartPath")
        writer.WriteString(txt_model3D.Text)
        writer.WriteEndElement()

        ' Stored as 1 or 0. The loader checks only for 1, so any other content leaves the box
        ' unchecked.
        writer.WriteStartElement("ShowInstruction")
        If Chk_ShowInstruction.Checked = True Then
            writer.WriteString("1")
        Else
            writer.WriteString("0")
        End If
        writer.WriteEndElement()

        writer.WriteStartElement("Top")
        writer.WriteString(txt_YNT.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("Inner")
        writer.WriteString(txt_YNI.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("Bottom")
        writer.WriteString(txt_YNB.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("CompArea-Top")
        writer.WriteString(txt_YNCT.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("Silk-Top")
        writer.WriteString(txt_YNST.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("Assembly-Top")
        writer.WriteString(txt_YNAT.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("Resist-Top")
        writer.WriteString(txt_YNRT.Text)
        writer.WriteEndElement()


        ' WriteEndDocument closes the still-open Settings element, and Close flushes the written
        ' text to the file.
        writer.WriteEndDocument()
        writer.Close()
        writer = Nothing
        Me.Close()

    End Sub
    ''' <summary>
    ''' Elements are matched by name alone, in any order, and unknown names are skipped. A field
    ''' whose element is absent keeps the value it already has.
    ''' </summary>
    Private Sub frm_CR_8000_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If IO.File.Exists(Windows.Forms.Application.UserAppDataPath & "\..\CR-5000.xml") = True Then
            Dim settingFile As Xml.XmlReader = Xml.XmlReader.Create(Windows.Forms.Application.UserAppDataPath & "\..\CR-5000.xml")
            While settingFile.Read
                If settingFile.NodeType = Xml.XmlNodeType.Element Then
                    If settingFile.Name = "LibraryPath" Then
                        txt_symLib.Text = settingFile.ReadElementContentAsString
                    ElseIf settingFile.Name = "PartLibrary" Then
                        txt_prtLib.Text = settingFile.ReadElementContentAsString
                    ElseIf settingFile.Name = "PackageLibrary" Then
                        txt_pkgLib.Text = settingFile.ReadElementContentAsString
                    ElseIf settingFile.Name = "FootprintLibrary" Then
                        txt_ftpLib.Text = settingFile.ReadElementContentAsString
                    ElseIf settingFile.Name = "AccurateShapePartPath" Then
                        txt_model3D.Text = settingFile.ReadElementContentAsString
                    ElseIf settingFile.Name = "ShowInstruction" Then
                        ' ReadInnerXml returns the raw markup inside the element, which for a
                        ' value written as 1 or 0 is just that digit.
                        If settingFile.ReadInnerXml = "1" Then
                            Chk_ShowInstruction.Checked = True
                        Else
                            Chk_ShowInstruction.Checked = False
                        End If
                    ElseIf settingFile.Name = "Top" Then
                        txt_YNT.Text = settingFile.ReadElementContentAsString
                    ElseIf settingFile.Name = "Inner" Then
                        txt_YNI.Text = settingFile.ReadElementContentAsString
                    ElseIf settingFile.Name = "Bottom" Then
                        txt_YNB.Text = settingFile.ReadElementContentAsString
                    ElseIf settingFile.Name = "CompArea-Top" Then
                        txt_YNCT.Text = settingFile.ReadElementContentAsString
                    ElseIf settingFile.Name = "Silk-Top" Then
                        txt_YNST.Text = settingFile.ReadElementContentAsString
                    ElseIf settingFile.Name = "Assembly-Top" Then
                        txt_YNAT.Text = settingFile.ReadElementContentAsString
                    ElseIf settingFile.Name = "Resist-Top" Then
                        txt_YNRT.Text = settingFile.ReadElementContentAsString
                    End If
                End If
            End While
            settingFile.Close()
        End If

        ' Only the fem element is used. ReadInnerXml returns its content and moves past it, and if
        ' several fem elements appear, the last one wins.
        Dim settingFile3 As Xml.XmlReader = Xml.XmlReader.Create(Windows.Forms.Application.UserAppDataPath & "\..\LibraryLoader.xml")
        While settingFile3.Read
            If settingFile3.NodeType = Xml.XmlNodeType.Element Then
                If settingFile3.Name = "fem" Then
                    FEM = settingFile3.ReadInnerXml
                End If
            End If
        End While
        settingFile3.Close()
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub LnkLbl_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.obratro.com/cr-5000/")
    End Sub

    Private Sub btn_Browse3D_Click(sender As Object, e As EventArgs) Handles btn_Browse3D.Click
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_model3D.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub frm_CR_8000_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Invoke runs the append on the thread that owns the text box. This handler fires after
        ' both OK and Cancel, so the message is added either way.
        LL.txt_folderactivity.Invoke(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbCrLf & "Now click ""Open ECAD Model"" or ""Search for Parts""" & vbCrLf))
        ' With Option Compare Text, no in any letter case also matches. The dialog is modal, so
        ' the user must close it before this handler returns.
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If
    End Sub

    Private Sub btn_BrowsePRT_Click(sender As Object, e As EventArgs) Handles btn_BrowsePRT.Click
        ' The file dialog is shared by the three library buttons, so its start folder, filter and
        ' last file name are reset before each use. On Cancel the text box keeps its value.
        ofd.InitialDirectory = ""

        ofd.Filter = "Part Library Files|*.prt"
        ofd.FileName = Nothing
        If ofd.ShowDialog() = DialogResult.OK Then
            txt_prtLib.Text = ofd.FileName
        End If


    End Sub

    Private Sub btn_BrowsePKG_Click(sender As Object, e As EventArgs) Handles btn_BrowsePKG.Click
        ofd.InitialDirectory = ""

        ' Same reset as the part button, here limiting the dialog to .pkg files.
        ofd.Filter = "Package Library Files|*.pkg"
        ofd.FileName = Nothing
        If ofd.ShowDialog() = DialogResult.OK Then
            txt_pkgLib.Text = ofd.FileName
        End If


    End Sub

    Private Sub btn_BrowseFTP_Click(sender As Object, e As EventArgs) Handles btn_BrowseFTP.Click
        ofd.InitialDirectory = ""

        ' Same reset as the part and package buttons, here limiting the dialog to .ftp files.
        ofd.Filter = "Package Library Files|*.ftp"
        ofd.FileName = Nothing
        If ofd.ShowDialog() = DialogResult.OK Then
            txt_ftpLib.Text = ofd.FileName
        End If
    End Sub


End Class
