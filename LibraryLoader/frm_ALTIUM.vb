' A dialog that saves one Altium setting, the ShowInstruction checkbox, to ALTIUM.xml in the
' parent folder of the user app-data path. On load it restores the checkbox from that file if the
' file exists, then copies the "fem" value from LibraryLoader.xml in the same folder into FEM. OK
' writes the file and closes the form, while Cancel closes it without writing. Either way,
' FormClosed logs a status line to LL's activity box and opens frm_FEM modally when FEM is "No".
Option Compare Text

Imports System.IO

Public Class frm_ALTIUM
    Private _FEM As String

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Dim mySettings As New Xml.XmlWriterSettings()
        mySettings.Indent = True
        Dim w As Xml.XmlWriter = Xml.XmlWriter.Create(Application.UserAppDataPath & "\..\ALTIUM.xml", mySettings)
        w.WriteComment("Library Loader Settings for Altium Designer")
        w.WriteStartElement("Settings")

        w.WriteStartElement("ShowInstruction")
        ' Writes "1" or "0", the same values the Load handler checks for.
        if chk_ShowInstruction.Checked then 
            w.WriteString("1")
        Else
            w.WriteString("0")
        End If
        w.WriteEndElement()

        w.WriteEndDocument()
        w.Close()
        w = Nothing
        Me.Close
    End Sub

    Private Sub frm_ALTIUM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim myReader As Xml.XmlReader

        If File.Exists(Application.UserAppDataPath & "\..\ALTIUM.xml") Then
            'assume that everything in the xml file is valid
            myReader = New Xml.XmlTextReader(Application.UserAppDataPath & "\..\ALTIUM.xml")

            ' Read each node in turn.
            Do While (myReader.Read)

                If myReader.NodeType = Xml.XmlNodeType.Element Then

                    ' Option Compare Text makes this name test, and the FEM test on close, ignore
                    ' case.
                    If (myReader.Name = "ShowInstruction") Then
                        ' ReadInnerXml moves the reader past this element. Any text other than "1"
                        ' clears the box.
                        If (myReader.ReadInnerXml() = "1") Then
                            chk_ShowInstruction.Checked =  True
                        Else
                            chk_ShowInstruction.Checked =  False
                        End If
                    End If

                End If

            Loop

            myReader.Close()
        End If

        myReader = New Xml.XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml")
        Do While (myReader.Read)
            If myReader.NodeType = Xml.XmlNodeType.Element Then

                If (myReader.Name = "fem") Then
                    ' If several "fem" elements exist, the last one read wins.
                    FEM = myReader.ReadInnerXml()
                End If

            End If
        Loop

        myReader.Close()
        
    End Sub

    Private Sub LnkLbl_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.componentvendor.example/altium-designer-library-instructions/")
    End Sub

    Private Sub frm_ALTIUM_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Invoke runs the append on the thread that owns the text box.
        LL.txt_folderactivity.Invoke(New Action(Sub () LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbNewLine & "Now click ""Open ECAD Model"" or ""Search for Parts""" & vbNewLine)))
        If FEM="No" Then
            frm_FEM.ShowDialog
        End if
    End Sub

    Public Property FEM As String
        Get
            Return _FEM
        End Get
        Set(value As String)
            _FEM = value
        End Set
    End Property
End Class
