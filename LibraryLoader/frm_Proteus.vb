Option Compare Text

Imports System.Xml

''' <summary>
''' Dialog that saves whether the Proteus instructions are shown to Proteus.xml, beside
''' LibraryLoader.xml one folder above UserAppDataPath; on any close it writes to LL's activity box
''' and may open frm_FEM.
''' </summary>
Public Class frm_Proteus

    ''' <summary>
    ''' Set in Load from the last fem element of LibraryLoader.xml; it stays Nothing if there is
    ''' none, and then FormClosed skips frm_FEM.
    ''' </summary>
    Public Property FEM As String

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub LnkLbl_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.obratro.example/proteus-instructions/")
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Dim settings As New XmlWriterSettings()
        settings.Indent = True
        ' Create overwrites any earlier Proteus.xml, so the file only ever holds this one setting.
        Dim writer As XmlWriter = XmlWriter.Create(Application.UserAppDataPath + "\..\Proteus.xml", settings)
        writer.WriteComment("Library Loader Settings for Proteus")
        writer.WriteStartElement("Settings")
        writer.WriteStartElement("ShowInstruction")
        ' The box is stored as "1" or "0"; Load treats only "1" as checked, so any other text
        ' reads back as unchecked.
        If Chk_ShowInstruction.Checked = True Then
            writer.WriteString("1")
        Else
            writer.WriteString("0")
        End If
        writer.WriteEndElement()
        ' WriteEndDocument also closes the Settings element, which is still open here.
        writer.WriteEndDocument()
        writer.Close()
        ' Closing raises FormClosed, so OK and Cancel both end with the same message and fem
        ' check.
        Me.Close()
    End Sub

    Private Sub frm_Proteus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If System.IO.File.Exists(Application.UserAppDataPath + "\..\Proteus.xml") Then
            Dim reader As XmlReader = New XmlTextReader(Application.UserAppDataPath + "\..\Proteus.xml")
            While (reader.Read())
                ' Option Compare Text makes this name test case-insensitive, and with several
                ' ShowInstruction elements the last one wins.
                If reader.NodeType = XmlNodeType.Element AndAlso reader.Name = "ShowInstruction" Then
                    Chk_ShowInstruction.Checked = (reader.ReadInnerXml() = "1")
                End If
            End While
            reader.Close()
        End If

        Dim LlReader As XmlReader = New XmlTextReader(Application.UserAppDataPath + "\..\LibraryLoader.xml")
        While (LlReader.Read())
            If LlReader.NodeType = XmlNodeType.Element AndAlso LlReader.Name = "fem" Then
                FEM = LlReader.ReadInnerXml()
            End If
        End While
        LlReader.Close()
    End Sub

    Private Sub frm_Proteus_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Invoke runs the append on the thread that owns the text box, so that box's handle must
        ' already exist.
        LL.txt_folderactivity.Invoke(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbNewLine & "Now click ""Open ECAD Model"" or ""Search for Parts""" & vbNewLine))
        ' Under Option Compare Text "no" or "NO" also matches, while an empty or missing value
        ' does not.
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If
    End Sub

End Class
