' Lets the user choose two options for xDX Designer/xPCB Layout and stores them as XML in the
' folder above the user's application data path. On load, the checkboxes are restored from
' XPEDITION.xml if it exists, and the shared LibraryLoader.xml is read to fill FEM. OK writes
' XPEDITION.xml and closes the form, while Cancel closes it without writing. Either way, closing
' posts a message to LL's activity box and shows frm_FEM modally when FEM is "No".
Option Compare Text

Imports System.IO
Imports System.Xml

Public Class frm_XPEDITION
    ''' <summary>
    ''' Holds the inner XML of the last "fem" element found in LibraryLoader.xml, or Nothing if
    ''' there is none.
    ''' </summary>
    Public Property FEM As String

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub LnkLbl_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.ecad-models.example/xpedition/")
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' create xml settings
        Dim writer_settings As New XmlWriterSettings()
        ' Indent the XML for readability
        writer_settings.Indent = True
        ' Write the xml to a settings file in the user's application data folder
        Dim settings_writer As XmlWriter = XmlWriter.Create(Application.UserAppDataPath + "\..\XPEDITION.xml", writer_settings)

        ' add XPEDITION specific settings
        ' start comment
        settings_writer.WriteComment("Library Loader Settings for xDX Designer/xPCB Layout")
        ' Start settings
        settings_writer.WriteStartElement("Settings")

        ' databook
        settings_writer.WriteStartElement("Databook")
        ' Each checkbox is saved as "1" or "0"; Load treats any value other than "1" as unchecked.
        If (chk_DXDB.Checked = True) Then
            settings_writer.WriteString("1")
        Else
            settings_writer.WriteString("0")
        End If

        settings_writer.WriteEndElement()

        ' show instruction
        settings_writer.WriteStartElement("ShowInstruction")
        If (Chk_ShowInstruction.Checked = True) Then
            settings_writer.WriteString("1")
        Else
            settings_writer.WriteString("0")
        End If

        settings_writer.WriteEndElement()


        ' end settings
        settings_writer.WriteEndDocument()

        ' Closing flushes the writer and releases the file so the next Load can read it.
        settings_writer.Close()
        settings_writer = Nothing

        Me.Close()
    End Sub

    Private Sub frm_XPEDITION_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Load the XPEDITION settings xml
        Dim settings_reader As XmlReader
        ' check if the XPEDITION specific settings files exist
        If (File.Exists(Application.UserAppDataPath + "\..\XPEDITION.xml")) Then
            ' A Nothing resolver stops the reader from fetching external resources such as DTDs.
            settings_reader = New XmlTextReader(Application.UserAppDataPath + "\..\XPEDITION.xml") With {.XmlResolver = Nothing}
            ' Parse the file and read each of the nodes.
            While settings_reader.Read()
                Select Case settings_reader.NodeType
                    Case XmlNodeType.Element
                        Select Case settings_reader.Name
                            Case "Databook"
                                ' ReadInnerXml returns the element's raw content, so the box is
                                ' checked only when that content is exactly "1", with no
                                ' surrounding whitespace or markup.
                                If (settings_reader.ReadInnerXml = "1") Then
                                    chk_DXDB.Checked = True
                                Else
                                    chk_DXDB.Checked = False
                                End If
                            Case "ShowInstruction"
                                If (settings_reader.ReadInnerXml = "1") Then
                                    Chk_ShowInstruction.Checked = True
                                Else
                                    Chk_ShowInstruction.Checked = False
                                End If
                        End Select
                End Select
            End While
            settings_reader.Close()
        End If

        ' read common settings
        settings_reader = New XmlTextReader(Application.UserAppDataPath + "\..\LibraryLoader.xml") With {.XmlResolver = Nothing}
        ' Parse the file and read each of the nodes.
        While settings_reader.Read()
            Select Case settings_reader.NodeType
                Case XmlNodeType.Element
                    Select Case settings_reader.Name
                        ' Because the loop keeps reading, a later "fem" element overwrites an
                        ' earlier one.
                        Case "fem"
                            FEM = settings_reader.ReadInnerXml
                    End Select
            End Select
        End While
        settings_reader.Close()
    End Sub

    ''' <summary>
    ''' Runs after both OK and Cancel, because both buttons close the form.
    ''' </summary>
    Private Sub frm_XPEDITION_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'tell the user to open the library
        LL.txt_folderactivity.Invoke(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" + vbNewLine + "Now click ""Open ECAD Model"" or ""Search for Parts""" + vbNewLine))

        ' show FEM
        If (FEM = "No") Then
            ' Under Option Compare Text, FEM matches "No" in any letter case, for example "no" or
            ' "NO".
            frm_FEM.ShowDialog()
        End If

    End Sub
End Class
