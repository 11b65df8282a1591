Option Compare Text

Imports System.Xml

''' <summary>
''' Lets the user review CADSTAR attribute mappings kept in three parallel combo boxes, and saves
''' them as XML next to the application's user data folder. On load the lists are filled from
''' CADSTAR.xml when it exists, otherwise from two default attributes. The first entry is then
''' selected, and the selection handler moves the other two lists to the same index. Load also scans
''' LibraryLoader.xml for a fem element and keeps its text in FEM. OK rewrites CADSTAR.xml from the
''' lists in index order and closes the form; every close appends a status line and shows frm_FEM
''' when FEM is "No".
''' </summary>
Public Class frm_CADSTAR

    ''' <summary>
    ''' Holds the text of the last fem element found during Load. Option Compare Text makes the "No"
    ''' test case-insensitive, so "no" also matches.
    ''' </summary>
    Public Property FEM As String

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub LnkLbl_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.obratro.com/cadstar/")
    End Sub

    ''' <summary>
    ''' The three lists share indexes: our name, your name and usage of one attribute.
    ''' </summary>
    Private Sub cbo_attrName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_attrName.SelectedIndexChanged
        ' An index past the end of a shorter list would throw, so the three lists must always hold
        ' the same number of items, which AddAttribute keeps true.
        cbo_yourAttrName.SelectedIndex = cbo_attrName.SelectedIndex
        cbo_attrUsage.SelectedIndex = cbo_attrName.SelectedIndex
    End Sub

    Private Sub btn_Edit_Click(sender As Object, e As EventArgs) Handles btn_Edit.Click
        ' SelectedIndex is -1 when the list is empty or nothing is chosen, so the editor opens
        ' only for a real row.
        If cbo_attrName.SelectedIndex <> -1 Then
            frm_editAttrsCS.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' This is the only place that adds items, and it adds to all three lists together, so a row's
    ''' index means the same thing in each list.
    ''' </summary>
    Private Sub AddAttribute(ourName As String, yourName As String, usage As String)
        cbo_attrName.Items.Add(ourName)
        cbo_yourAttrName.Items.Add(yourName)
        cbo_attrUsage.Items.Add(usage)
    End Sub

    Private Sub frm_CADSTAR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clearing first means the lists hold only what this Load adds.
        cbo_attrName.Items.Clear()
        cbo_yourAttrName.Items.Clear()
        cbo_attrUsage.Items.Clear()
        ' The "\.." climbs out of the version-specific user data folder, so every version of the
        ' application shares the same file.
        If System.IO.File.Exists(Application.UserAppDataPath + "\..\CADSTAR.xml") Then
            Dim doc As New XmlDocument With {.XmlResolver = Nothing}
            doc.Load(Application.UserAppDataPath + "\..\CADSTAR.xml")
            For Each attr As XmlNode In doc.SelectNodes("/Settings/Attributes/Attribute")
                ' Each Attribute element needs Name, YourName and Usage children; if one is
                ' missing, SelectSingleNode returns Nothing and InnerText throws.
                AddAttribute(attr.SelectSingleNode("Name").InnerText, attr.SelectSingleNode("YourName").InnerText, attr.SelectSingleNode("Usage").InnerText)
            Next
        Else
            ' These defaults are used only when no settings file exists: two attributes whose own
            ' name and user name match, both with usage Parts Library.
            AddAttribute("Manufacturer_Name", "Manufacturer_Name", "Parts Library")
            AddAttribute("Manufacturer_Part_Number", "Manufacturer_Part_Number", "Parts Library")
        End If
        If cbo_attrName.Items.Count > 0 Then
            ' Setting index 0 raises SelectedIndexChanged, which aligns the other two lists.
            cbo_attrName.SelectedIndex = 0
        End If

        ' Every element is scanned, so when several fem elements exist the last one wins.
        ' ReadInnerXml moves the reader past the element it reads.
        Dim LlReader As XmlReader = New XmlTextReader(Application.UserAppDataPath + "\..\LibraryLoader.xml")
        While (LlReader.Read())
            If LlReader.NodeType = XmlNodeType.Element AndAlso LlReader.Name = "fem" Then
                FEM = LlReader.ReadInnerXml()
            End If
        End While
        LlReader.Close()
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Dim settings As New XmlWriterSettings()
        settings.Indent = True
        ' XmlWriter.Create replaces any existing CADSTAR.xml, so the file holds exactly the
        ' current list contents.
        Dim writer As XmlWriter = XmlWriter.Create(Application.UserAppDataPath + "\..\CADSTAR.xml", settings)
        writer.WriteComment("Library Loader Settings for CADSTAR")
        writer.WriteStartElement("Settings")
        writer.WriteStartElement("Attributes")
        ' Rows are written by index across all three lists, which is the same pairing that Load
        ' restores.
        For i As Integer = 0 To cbo_attrName.Items.Count - 1
            writer.WriteStartElement("Attribute")
            writer.WriteElementString("Name", cbo_attrName.Items(i))
            writer.WriteElementString("YourName", cbo_yourAttrName.Items(i))
            writer.WriteElementString("Usage", cbo_attrUsage.Items(i))
            writer.WriteEndElement()
        Next
        ' WriteEndDocument also closes the Attributes and Settings elements that are still open.
        writer.WriteEndDocument()
        writer.Close()
        ' Closing raises FormClosed, which appends the status text and may show frm_FEM.
        Me.Close()
    End Sub

    Private Sub frm_CADSTAR_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Invoke runs the append on the thread that owns the text box.
        LL.txt_folderactivity.Invoke(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbNewLine & "Now click ""Open ECAD Model"" or ""Search for Parts""" & vbNewLine))
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If
    End Sub

End Class
