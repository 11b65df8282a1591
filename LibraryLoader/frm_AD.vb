Option Compare Text
Imports System.Windows
Imports System.IO
Imports System.Xml
Partial Public Class frm_AD
    Public Class clsTopMostMessageBox
        ''' <summary>
        ''' This form is TopMost, so the message box gets its own TopMost owner to stay in front of
        ''' it.
        ''' </summary>
        Public Shared Function Show(ByVal title As String, _
                                   ByVal message As String, _
                                   ByVal buttons As MessageBoxButtons, _
                                   ByVal icons As MessageBoxIcon) As System.Windows.Forms.DialogResult
            'Create a host form that is a TopMost window which will be the
            'parent of the MessageBox.
            Dim topmostForm As Form = New Form()
            'Create a rectangle that represents the size and location of 
            'the MessageBox host form.
            Dim rect As Rectangle = SystemInformation.VirtualScreen

            With topmostForm
                'Make this form 1 x 1 pixels in size.
                .Size = New System.Drawing.Size(1, 1)
                'Place the rectangle at the bottom right hand corner of 
                'the screen. 
                .StartPosition = FormStartPosition.Manual
                .Location = New System.Drawing.Point(rect.Bottom + 10, _
                                     rect.Right + 10)
                'Show the form
                .Show()
                'Activate the form.
                .Focus()
                'Bring the form to the front of the Z-Order.
                .BringToFront()
                'Set this form to be the top most window.
                .TopMost = True
            End With

            'Display the MessageBox as a dialog having no owner window.
            'Pass the TopMost form as the first parameter of the Show
            'Command which forces the MessageBox to use the TopMost window 
            'as its parent.
            Dim result As DialogResult = MessageBox.Show(topmostForm, message, _
                                                    title, buttons, icons)
            'Clean up the form.
            topmostForm.Dispose()

            Return result
        End Function
    End Class
    Private Sub btn_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Browse.Click
        If dlgOpenDir.ShowDialog() = DialogResult.OK Then
            txt_libDir.Text = dlgOpenDir.SelectedPath
        End If
    End Sub
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        ' Closing without writing leaves any saved file unchanged.
        Me.Close()
    End Sub
    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' VB compares Nothing to a string as an empty string, so an empty directory is rejected.
        ' The box is read-only and is filled only by Browse or by loading.
        If txt_libDir.Text = Nothing Then
            clsTopMostMessageBox.Show("ObraTro - Library Loader", _
                        "Please complete all EAGLE settings.", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim xmlSettings As New XmlWriterSettings()
            ' Indenting puts whitespace between elements, which the load loop depends on.
            ' ReadElementContentAsString already moves to the next node, so without that whitespace the
            ' following element would be skipped.
            xmlSettings.Indent = True
            ' UserAppDataPath ends in a product version folder, so the "\..\" keeps the file in
            ' the parent folder for every version. The load code must use the same path.
            Dim xmlFileName As String = Application.UserAppDataPath & "\..\AD.xml"
            Dim xmlWriter As XmlWriter = XmlWriter.Create(xmlFileName, xmlSettings)

            xmlWriter.WriteComment("Library Loader Settings for Altium Designer")

            xmlWriter.WriteStartElement("Settings")

            xmlWriter.WriteStartElement("Directory") : xmlWriter.WriteString(txt_libDir.Text) : xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("ShowInstruction")
            ' Load treats any value other than "1" as unchecked.
            If Chk_ShowInstruction.Checked = True Then xmlWriter.WriteString("1") Else xmlWriter.WriteString("0")
            xmlWriter.WriteEndElement()

            ' WriteEndDocument closes the still-open Settings element.
            xmlWriter.WriteEndDocument() : xmlWriter.Close() : xmlWriter = Nothing
            Me.Close()
        End If
    End Sub
    Private Sub frm_AD_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' With no file, the designer defaults stay: an empty directory and the checkbox checked.
        If File.Exists(Application.UserAppDataPath & "\..\AD.xml") = True Then
            Dim xtr As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\AD.xml")
            While (xtr.Read())
                If xtr.NodeType = XmlNodeType.Element Then
                    If xtr.Name = "Directory" Then
                        txt_libDir.Text = xtr.ReadElementContentAsString
                    ElseIf xtr.Name = "ShowInstruction" Then
                        If xtr.ReadInnerXml = "1" Then
                            Chk_ShowInstruction.Checked = True
                        Else
                            Chk_ShowInstruction.Checked = False
                        End If
                    End If
                End If
            End While
            xtr.Close()
        End If
    End Sub
End Class
