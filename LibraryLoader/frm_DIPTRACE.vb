' Lets the user set two DipTrace options, the instruction checkbox and a 3D models folder, and
' keeps them in DIPTRACE.xml one folder above the user app data path. On load it fills the
' controls from that file if it exists, then reads the fem value from LibraryLoader.xml into FEM.
' OK writes the file and closes the form, while Cancel only closes it. Either way, closing appends
' a message to the text box on LL and shows frm_FEM modally when FEM is "No".
Option Compare Text

Imports System.IO
Imports System.Xml

Public Class frm_DIPTRACE

    ''' <summary>
    ''' Set only by the load handler and checked when the form closes.
    ''' </summary>
    Public Property FEM As String

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click

        Me.Close()

    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click

        Dim setting = New XmlWriterSettings()
        setting.Indent = True

        ' Create overwrites any existing file, so each save replaces the whole settings document.
        Dim textWriter = XmlWriter.Create(Application.UserAppDataPath & "\..\DIPTRACE.xml", setting)
        textWriter.WriteComment("Library Loader Settings for DipTrace")

        textWriter.WriteStartElement("Settings")

        textWriter.WriteStartElement("ShowInstruction")

        '0 = don't check checkbox
        '1 = check checkbox
        If Chk_ShowInstruction.Checked Then
            textWriter.WriteString("1")
        Else
            textWriter.WriteString("0")
        End If

        textWriter.WriteEndElement()
        '3D Models folder
        textWriter.WriteStartElement("models3d")
        textWriter.WriteString(txt_3D.Text)
        textWriter.WriteEndElement()

        ' This also closes the still-open Settings element.
        textWriter.WriteEndDocument()
        textWriter.Close()
        textWriter = Nothing

        Me.Close()

    End Sub

    Private Sub DIPTRACE_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If File.Exists(Application.UserAppDataPath & "\..\DIPTRACE.xml") Then
            Dim xmlreader As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\DIPTRACE.xml") With {.XmlResolver = Nothing}

            Do While (xmlreader.Read())
                Select Case xmlreader.NodeType
                    Case XmlNodeType.Element
                        If xmlreader.Name = "ShowInstruction" Then

                            '0 = don't check checkbox
                            '1 = check checkbox
                            If xmlreader.ReadInnerXml() = "1" Then
                                Chk_ShowInstruction.Checked = True
                            Else
                                Chk_ShowInstruction.Checked = False
                            End If

                        '3d models folder
                        ElseIf xmlreader.Name = "models3d" Then
                            txt_3D.Text = xmlreader.ReadElementContentAsString()
                        End If

                End Select
            Loop
            xmlreader.Close()
        End If

        ' Only elements named fem are used, and if there are several, the last one wins.
        Dim xmlreader1 As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml") With {.XmlResolver = Nothing}

        Do While (xmlreader1.Read())
            Select Case xmlreader1.NodeType
                Case XmlNodeType.Element

                    If xmlreader1.Name = "fem" Then
                        FEM = xmlreader1.ReadInnerXml()
                    End If

            End Select
        Loop
        xmlreader1.Close()

    End Sub

    Private Sub LnkLbl_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked

        LnkLbl_Help.LinkVisited = True
        Process.Start("http://www.ecadvendor.example/diptrace/")

    End Sub

    Private Sub frm_DIPTRACE_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Invoke runs the append on the thread that owns the text box.
        LL.txt_folderactivity.Invoke(
            Sub()
                LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbCrLf &
                                                 "Now click ""Open ECAD Model"" or ""Search for Parts""" _
                                                 & vbCrLf)
            End Sub
        )


        ' Option Compare Text makes this match ignore case, and an unset FEM never matches.
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If

    End Sub

    Private Sub btn_Browse3D_Click(sender As Object, e As EventArgs) Handles btn_Browse3D.Click
        ' The chosen path is written to disk only when OK is clicked.
        If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txt_3D.Text = fbd.SelectedPath
        End If
    End Sub
End Class
