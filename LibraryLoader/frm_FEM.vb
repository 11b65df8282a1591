Imports System.Xml

''' <summary>
''' Clicking OK loads LibraryLoader.xml from one folder above the per-version data path, sets one
''' Settings child to "Yes", saves the file back as indented UTF-8, and closes the form.
''' </summary>
Public Class frm_FEM

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Dim doc As New XmlDocument()
        doc.Load(Application.UserAppDataPath & "\..\" & "LibraryLoader.xml")
        ' The index below is zero-based, so it selects the sixteenth child, and comment nodes
        ' count toward that position.
        Dim root As XmlNode = doc.SelectSingleNode("/Settings")
        ' Writes by position, so the child order of LibraryLoader.xml must stay fixed.
        root.ChildNodes(15).InnerText = "Yes"
        Dim fileWriter As New XmlTextWriter(Application.UserAppDataPath & "\..\" & "LibraryLoader.xml", System.Text.Encoding.UTF8)
        fileWriter.Formatting = Formatting.Indented
        doc.WriteContentTo(fileWriter)
        fileWriter.Close()
        Me.Close()

    End Sub
End Class
