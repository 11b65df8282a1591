' Lets the user choose whether EasyEDA setup instructions keep being shown. On load, it reads the
' checkbox state from EasyEDA.xml and a "fem" value from LibraryLoader.xml, both in the parent of
' the user app data folder. OK saves the checkbox back to EasyEDA.xml. Every close, whether
' through OK or Cancel, then reports to the main form's activity box and may open frm_FEM. Option
' Compare Text makes string comparisons here case-insensitive, including element names.
Option Compare Text

Imports System.Xml

Public Class frm_EasyEDA
    ''' <summary>
    ''' Filled during Load and read in FormClosed to decide whether frm_FEM is shown.
    ''' </summary>
    Dim _FEM As String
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

    Private Sub LnkLbl_Help_Click(sender As Object, e As EventArgs) Handles LnkLbl_Help.Click
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.obratro.example/easyeda-instructions/")
    End Sub

    Private Sub frm_EasyEDA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' If the file is absent, the checkbox keeps its designer default.
        If System.IO.File.Exists(Application.UserAppDataPath & "\..\" & "EasyEDA.xml") Then
            Dim wwwreader As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\" & "EasyEDA.xml")
            Do While (wwwreader.Read())
                If wwwreader.NodeType = XmlNodeType.Element Then
                    If wwwreader.Name = "ShowInstruction" Then
                        ' Only an inner value of exactly "1" checks the box; any other text
                        ' unchecks it.
                        If wwwreader.ReadInnerXml = "1" Then
                            Chk_ShowInstruction.Checked = True
                        Else
                            Chk_ShowInstruction.Checked = False
                        End If
                    End If
                End If
            Loop
            wwwreader.Close()
        End If
        Dim FEMreader As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\" & "LibraryLoader.xml")
        Do While (FEMreader.Read())
            If FEMreader.NodeType = XmlNodeType.Element Then
                If FEMreader.Name = "fem" Then
                    ' If several "fem" elements exist, the last one wins; if there are none, FEM
                    ' stays Nothing.
                    FEM = FEMreader.ReadInnerXml
                End If
            End If
        Loop
        FEMreader.Close()
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Dim s As New XmlWriterSettings
        s.Indent = True
        ' Rewrites the whole file, storing only ShowInstruction under a Settings root.
        Dim w As XmlWriter = XmlWriter.Create(Application.UserAppDataPath & "\..\EasyEDA.xml", s)
        w.WriteComment("Library Loader Settings for EasyEDA")
        w.WriteStartElement("Settings")
        w.WriteStartElement("ShowInstruction")
        If Chk_ShowInstruction.Checked Then
            w.WriteString("1")
        Else
            w.WriteString("0")
        End If
        w.WriteEndElement()

        ' Also closes the still-open Settings element.
        w.WriteEndDocument()
        w.Close()
        w = Nothing

        Me.Close()
    End Sub

    Private Sub frm_EasyEDA_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Invoke runs the append on the thread that owns the text box. A Nothing FEM compares as
        ' empty text, so it does not open frm_FEM.
        LL.txt_folderactivity.Invoke(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbCrLf & "Now click ""Open ECAD Model"" or ""Search for Parts""" & vbCrLf))

        'Display First ECAD Model Screen 
        If FEM = "No" Then frm_FEM.ShowDialog()

    End Sub
End Class
