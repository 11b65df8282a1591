' Windows Forms dialog that loads and saves OrCAD/Allegro settings in CADENCE.xml, in the folder
' just above the per-user application data path. On load it restores the saved values into the
' controls and reads the "fem" value from LibraryLoader.xml in the same folder into FEM. OK
' overwrites CADENCE.xml from the controls and closes the form. Closing appends a status message
' to LL's activity box and, when FEM is "No", opens frm_FEM modally. The Version combo enables the
' path group only for "Allegro 17 or later".
Option Compare Text

Imports System.Xml

Public Class frm_CADENCE
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Dim xmlsetting As New System.Xml.XmlWriterSettings
        xmlsetting.Indent = True

        Dim xmlfile As XmlWriter
        ' The "\..\" segment points at the parent of UserAppDataPath, the same location Load reads
        ' from, so both sides must build the path identically.
        xmlfile = XmlWriter.Create(Application.UserAppDataPath() + "\..\CADENCE.xml", xmlsetting)
        xmlfile.WriteComment("Library Loader Settings for OrCAD/Allegro")

        xmlfile.WriteStartElement("Settings")
            xmlfile.WriteStartElement("Version")
            ' The stored text must match a combo item exactly for Load to reselect it later.
            xmlfile.WriteString(cbo_Version.SelectedItem)
            xmlfile.WriteEndElement()

            xmlfile.WriteStartElement("ShowInstruction")
            If Chk_ShowInstruction.Checked = True Then
                ' Load treats only an exact "1" as checked; anything else unchecks the box.
                xmlfile.WriteString("1")
            Else
                xmlfile.WriteString("0")
            End If
            xmlfile.WriteEndElement()

            xmlfile.WriteStartElement("padpath")
            xmlfile.WriteString(txt_pad.Text)
            xmlfile.WriteEndElement()

            xmlfile.WriteStartElement("psmpath")
            xmlfile.WriteString(txt_psm.Text)
            xmlfile.WriteEndElement()

            xmlfile.WriteStartElement("steppath")
            xmlfile.WriteString(txt_stp.Text)
            xmlfile.WriteEndElement()
        ' WriteEndDocument also closes the still-open Settings element, so no explicit
        ' WriteEndElement is needed for it.
        xmlfile.WriteEndDocument()
        xmlfile.Close()
        xmlfile = Nothing
        Me.Close()
    End Sub

    Private Sub frm_CADENCE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Default used when CADENCE.xml is absent or has no Version element; it also decides
        ' whether the path group is enabled below.
        Dim tmp_version As String = "Allegro 17 or later"
        Dim xml_read As System.Xml.XmlTextReader
        If IO.File.Exists(Application.UserAppDataPath() + "\..\CADENCE.xml") Then
            xml_read = New XmlTextReader(Application.UserAppDataPath() + "\..\CADENCE.xml")
            ' With no resolver, external DTDs or entities referenced by the file are not fetched.
            xml_read.XmlResolver = Nothing
            Do While (xml_read.Read())
                If (xml_read.NodeType = XmlNodeType.Element) Then
                    ' Option Compare Text makes these element-name matches case-insensitive.
                    If (xml_read.Name = "ShowInstruction") Then
                        If (xml_read.ReadInnerXml = "1") Then
                            Chk_ShowInstruction.Checked = True
                        Else
                            Chk_ShowInstruction.Checked = False
                        End If
                    ElseIf (xml_read.Name = "Version") Then
                        tmp_version = xml_read.ReadElementContentAsString
                    Else
                        If (xml_read.Name = "padpath") Then
                            txt_pad.Text = xml_read.ReadElementContentAsString
                        ElseIf (xml_read.Name = "psmpath") Then
                            txt_psm.Text = xml_read.ReadElementContentAsString
                        ElseIf (xml_read.Name = "steppath") Then
                            txt_stp.Text = xml_read.ReadElementContentAsString
                        End If
                    End If
                End If
            Loop
            xml_read.Close()
        End If
        ' Only the fem element is used here; if it appears more than once, the last one wins.
        xml_read = New XmlTextReader(Application.UserAppDataPath() + "\..\LibraryLoader.xml")
        xml_read.XmlResolver = Nothing
        Do While (xml_read.Read())
            If (xml_read.NodeType = XmlNodeType.Element) Then
                If (xml_read.Name = "fem") Then
                    FEM = xml_read.ReadInnerXml
                End If
            End If
        Loop
        xml_read.Close()
        ' Assigning SelectedItem raises SelectedIndexChanged, which also sets grp_Paths.Enabled.
        cbo_Version.SelectedItem = tmp_version
        If tmp_version = "Allegro 17 or later" Then
            grp_Paths.Enabled = True
        End If
    End Sub

    Private Sub LnkLbl_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.vendor.example/orcad-allegro-libraries/")
    End Sub

    Private Sub frm_CADENCE_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Invoke runs the append on the thread that owns LL's textbox.
        LL.txt_folderactivity.Invoke(Sub()
                                         LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbCrLf & _
                                                                         "Now click ""Open ECAD Model"" or ""Search for Parts""" + vbCrLf)
                                     End Sub)
        ' FEM was filled during Load, so an exact "No" in LibraryLoader.xml triggers the follow-up
        ' dialog after this form closes.
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If
    End Sub
    Public Property FEM() As String


    Private Sub btn_BrowsePAD_Click(sender As Object, e As EventArgs) Handles btn_BrowsePAD.Click
        ' One folder dialog is shared by all three browse buttons; cancelling leaves the textbox
        ' unchanged.
        If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txt_pad.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub btn_BrowsePSM_Click(sender As Object, e As EventArgs) Handles btn_BrowsePSM.Click
        If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txt_psm.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub btn_BrowseSTP_Click(sender As Object, e As EventArgs) Handles btn_BrowseSTP.Click
        If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txt_stp.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub cbo_Version_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_Version.SelectedIndexChanged
        ' CStr turns an empty selection into an empty string, which falls to the disabled branch.
        If CStr(cbo_Version.SelectedItem) = "Allegro 17 or later" Then
            grp_Paths.Enabled = True
        Else
            grp_Paths.Enabled = False
        End If
    End Sub
End Class
