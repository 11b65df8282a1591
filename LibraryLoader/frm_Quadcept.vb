' Lets the user set one Quadcept option, whether to show instructions, which is stored as 1 or 0
' in Quadcept.xml next to LibraryLoader.xml. Loading restores the checkbox and copies the fem
' value from LibraryLoader.xml into FEM; OK rewrites Quadcept.xml; closing by either button posts
' a status line and, when FEM is No, shows frm_FEM modally. Option Compare Text makes every string
' comparison here case-insensitive, so a fem value of no still matches.
Option Compare Text

Imports System.Windows.Forms
Imports System.Xml

Public Class frm_Quadcept

    ''' <summary>
    ''' Set only by the load handler, from the last fem element found. It stays Nothing when there
    ''' is none, and then frm_FEM is not shown on close.
    ''' </summary>
    Public Property FEM As String

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub LnkLbl_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.partslibrary.example/quadcept-libraries/")
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        'Save Settings
        Dim settings As New XmlWriterSettings()
        settings.Indent = True
        ' The path climbs one level out of the per-version user data folder. XmlWriter.Create
        ' replaces any existing Quadcept.xml, so only the elements written below survive.
        Dim writer As XmlWriter = XmlWriter.Create(Application.UserAppDataPath + "\..\Quadcept.xml", settings)
        writer.WriteComment("Library Loader Settings for Quadcept")
        writer.WriteStartElement("Settings")

        writer.WriteStartElement("ShowInstruction")
        If Chk_ShowInstruction.Checked = True Then
            writer.WriteString("1")
        Else
            writer.WriteString("0")
        End If
        writer.WriteEndElement()


        ' This also closes the Settings element, which is still open.
        writer.WriteEndDocument()
        writer.Close()
        writer = Nothing
        Me.Close()
    End Sub

    Private Sub frm_Quadcept_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Read Quadcept.xml
        If System.IO.File.Exists(Application.UserAppDataPath + "\..\Quadcept.xml") Then
            Dim reader As XmlReader = New XmlTextReader(Application.UserAppDataPath + "\..\Quadcept.xml")

            While (reader.Read())
                If reader.NodeType = XmlNodeType.Element Then
                    If reader.Name = "ShowInstruction" Then
                        ' ReadInnerXml moves past the element. Any text other than 1, including
                        ' empty text, clears the checkbox; with no file, the checkbox keeps its
                        ' designer default.
                        If reader.ReadInnerXml() = "1" Then
                            Chk_ShowInstruction.Checked = True
                        Else
                            Chk_ShowInstruction.Checked = False
                        End If
                    End If
                End If
            End While
            reader.Close()
        End If


        'Check if FEM field is displayed
        Dim LlReader As XmlReader = New XmlTextReader(Application.UserAppDataPath + "\..\LibraryLoader.xml")
        While (LlReader.Read())
            If LlReader.NodeType = XmlNodeType.Element Then
                If LlReader.Name = "fem" Then
                    FEM = LlReader.ReadInnerXml()
                End If
            End If
        End While
        LlReader.Close()
    End Sub

    Private Sub frm_Quadcept_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' OK and Cancel both close the form, so this runs after either. Invoke does the append on
        ' the thread that owns the text box.
        LL.txt_folderactivity.Invoke(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbNewLine & "Now click ""Open ECAD Model"" or ""Search for Parts""" & vbNewLine))
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If
    End Sub

End Class
