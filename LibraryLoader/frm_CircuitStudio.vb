' Provides a settings dialog with one checkbox for showing instructions, stored in
' CircuitStudio.xml, and it also reads the "fem" value from LibraryLoader.xml. On load it fills
' the checkbox and FEM, and OK writes the checkbox back before closing. Every close, whether
' through OK, Cancel or otherwise, appends a status message to LL's activity box and may show
' frm_FEM. Option Compare Text makes the string tests here case-insensitive.
Option Compare Text

Imports System.Xml
Imports System.IO


Public Class frm_CircuitStudio

    Private _FEM As String
    Public Property FEM() As String
        Get
            Return _FEM
        End Get
        Set(ByVal value As String)
            _FEM = value
        End Set
    End Property

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub LnkLbl_Help_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked
        ' Specify that the link was visited.
        Me.LnkLbl_Help.LinkVisited = True
        ' Navigate to a URL.
        System.Diagnostics.Process.Start("http://www.ecad-parts.example/circuitstudio-libraries/")
    End Sub

    Private Sub frm_CircuitStudio_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim reader As XmlReader
        ' The flag file is optional; when it is absent the checkbox keeps its initial state.
        If File.Exists(Application.UserAppDataPath & "\..\CircuitStudio.xml") Then
            ' check if settings file exists

            reader = New XmlTextReader(Application.UserAppDataPath & "\..\CircuitStudio.xml")
            ' With no resolver, the reader does not fetch external DTDs or entities referenced by
            ' the file.
            DirectCast(reader, XmlTextReader).XmlResolver = Nothing
            Do While (reader.Read())
                Select Case reader.NodeType
                    Case XmlNodeType.Element
                        If reader.Name = "ShowInstruction" Then
                            ' ReadInnerXml returns the element's content and moves past it; any
                            ' value other than "1", including an empty element, unchecks the box.
                            If reader.ReadInnerXml = "1" Then
                                Me.Chk_ShowInstruction.Checked = True
                            Else
                                Me.Chk_ShowInstruction.Checked = False
                            End If
                        End If
                End Select
            Loop

            reader.Close()

            reader = Nothing

        End If

        reader = New XmlTextReader(Application.UserAppDataPath() & "\..\LibraryLoader.xml")
        DirectCast(reader, XmlTextReader).XmlResolver = Nothing

        Do While (reader.Read())
            Select Case reader.NodeType
                Case XmlNodeType.Element
                    ' Each "fem" element overwrites FEM, so the last one wins; with none, FEM
                    ' stays Nothing and the close handler skips frm_FEM.
                    If reader.Name = "fem" Then
                        Me.FEM = reader.ReadInnerXml
                    End If
            End Select
        Loop

        reader.Close()

    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' write xml settings to file
        Dim xmlsettings As New XmlWriterSettings()
        xmlsettings.Indent = True
        ' "\..\" points one folder above UserAppDataPath, the same place the load handler reads
        ' from.
        Dim writer As XmlWriter = Xml.XmlWriter.Create(Application.UserAppDataPath & "\..\CircuitStudio.xml", xmlsettings) ' save settings to an xml file

        writer.WriteComment("Library Loader Settings for CircuitStudio")


        ' Write root element
        writer.WriteStartElement("Settings")


        ' Stored as "1" or "0" to match the load check.
        writer.WriteStartElement("ShowInstruction")
        If Me.Chk_ShowInstruction.Checked Then
            writer.WriteString("1")
        Else
            writer.WriteString("0")
        End If
        writer.WriteEndElement()


        ' WriteEndDocument also closes the still-open Settings element.
        writer.WriteEndDocument()
        writer.Close()

        writer = Nothing


        Me.Close()
    End Sub


    Private Sub frm_CircuitStudio_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Invoke runs the append on the thread that owns the text box.
        LL.txt_folderactivity.Invoke(Sub()
                                         LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbNewLine & "Now click ""Open ECAD Model"" or ""Search for Parts""" & vbNewLine)
                                     End Sub)

        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If
    End Sub
End Class
