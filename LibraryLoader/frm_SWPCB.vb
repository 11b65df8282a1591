Option Compare Text

Imports System.IO
Imports System.Xml

''' <summary>
''' Settings dialog for SOLIDWORKS PCB. It keeps one choice in SWPCB.xml, in the folder above
''' Application.UserAppDataPath, and reports the next step when it closes.
''' </summary>
Public Class frm_SWPCB
    ''' <summary>
    ''' Text of the last "fem" element read from LibraryLoader.xml. It stays Nothing if there is
    ''' none, and then the check on close does not match.
    ''' </summary>
    Public Property FEM As String

    ''' <summary>
    ''' Cancel writes nothing, so SWPCB.xml keeps its earlier values. FormClosed still runs.
    ''' </summary>
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rewrites the whole file with a single Settings element on every OK.
    ''' </summary>
    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' create xml settings
        Dim writer_settings As New XmlWriterSettings()
        ' Indent the XML for readability
        writer_settings.Indent = True
        ' Write the xml to a settings file in the user's application data folder
        Dim settings_writer As XmlWriter = XmlWriter.Create(Application.UserAppDataPath + "\..\SWPCB.xml", writer_settings)

        ' add SWPCB specific settings
        ' start comment
        settings_writer.WriteComment("Library Loader Settings for SOLIDWORKS PCB")
        ' Start settings
        settings_writer.WriteStartElement("Settings")

        ' show instruction
        settings_writer.WriteStartElement("ShowInstruction")
        ' Stored as "1" or "0". Load treats any value other than "1" as unchecked.
        If (Chk_ShowInstruction.Checked = True) Then
            settings_writer.WriteString("1")
        Else
            settings_writer.WriteString("0")
        End If

        settings_writer.WriteEndElement()


        ' end settings
        settings_writer.WriteEndDocument()

        ' Close flushes the buffered XML and frees the file. Without it the file can be left
        ' incomplete or locked for the next Load.
        settings_writer.Close()
        settings_writer = Nothing

        Me.Close()
    End Sub

    Private Sub LblLnk_Help_Click(sender As Object, e As EventArgs) Handles LblLnk_Help.Click
        LblLnk_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.ecad-models.example/solidworks-pcb-libraries/")
    End Sub

    ''' <summary>
    ''' File values override the designer default. If SWPCB.xml is missing, the box stays checked.
    ''' </summary>
    Private Sub frm_SWPCB_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Load the SOLIDWORKS PCB settings xml
        Dim settings_reader As XmlReader
        ' check if the SOLIDWORKS PCB specific settings files exist
        If (File.Exists(Application.UserAppDataPath + "\..\SWPCB.xml")) Then
            ' With no resolver, DTDs and external entities in the file are not fetched.
            settings_reader = New XmlTextReader(Application.UserAppDataPath + "\..\SWPCB.xml") With {.XmlResolver = Nothing}
            ' Parse the file and read each of the nodes.
            While settings_reader.Read()
                Select Case settings_reader.NodeType
                    Case XmlNodeType.Element
                        Select Case settings_reader.Name
                            Case "ShowInstruction"
                                ' ReadInnerXml moves the reader past this element's end tag, so
                                ' the loop carries on after it.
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
                        Case "fem"
                            FEM = settings_reader.ReadInnerXml
                    End Select
            End Select
        End While
        settings_reader.Close()
    End Sub

    Private Sub frm_SWPCB_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'tell the user to open the library
        LL.txt_folderactivity.Invoke(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" + vbNewLine + "Now click ""Open ECAD Model"" or ""Search for Parts""" + vbNewLine))

        ' show FEM
        If (FEM = "No") Then
            ' Option Compare Text makes this test case-insensitive, so "no" also matches.
            ' ShowDialog blocks until frm_FEM closes.
            frm_FEM.ShowDialog()
        End If

    End Sub
End Class
