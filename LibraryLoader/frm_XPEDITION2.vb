' Lets the user pick a central library file, a common bin folder and symbol, cell and part
' partitions, and keeps those choices in XPEDITION.xml one folder above the user application data
' path. On load the form restores saved values and refills the three partition lists from folders
' beside the library file. Browse refills the lists the same way for a new pick. OK checks that
' every field is set, writes the file and closes the form. Closing by any route appends a status
' line to another form's text box and may open frm_FEM, depending on the fem value read from
' LibraryLoader.xml. Option Compare Text makes every = string comparison here, element names
' included, case-insensitive.
Option Compare Text
Imports System.IO
Imports System.Xml

Public Class frm_XPEDITION2
    ''' <summary>
    ''' Set from the fem element of LibraryLoader.xml during Load and read again in FormClosed.
    ''' </summary>
    Public Property FEM As String

    Private Sub LnkLbl_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked
        LnkLbl_Help.LinkVisited = True

        ' Opens the help page with the system's default handler for web addresses.
        System.Diagnostics.Process.Start("http://www.obratro.example/xpedition/")
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores saved settings when they exist, then always reads the fem flag.
    ''' </summary>
    Private Sub frm_XPEDITION_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim [Lib] As String

        'Check if any settings file exist. If yes, load the settings accordingly
        If File.Exists(Application.UserAppDataPath & "\..\XPEDITION.xml") Then
            ' Elements are applied as they stream by. CentralLibrary comes before the three
            ' partition elements, in the order btn_OK writes them, so each list is filled before
            ' its saved partition name is put into the box.
            Dim reader As New XmlTextReader(Application.UserAppDataPath & "\..\XPEDITION.xml")
            reader.XmlResolver = Nothing
            Do While (reader.Read())
                If reader.NodeType = XmlNodeType.Element Then
                    If reader.Name = "CentralLibrary" Then
                        txt_centralLib.Text = reader.ReadElementContentAsString
                        ' Keeps the path up to and including the last backslash: for
                        ' C:\Libs\Central.lmc, InStrRev gives 8 and Mid gives C:\Libs\, so the
                        ' scans below use C:\Libs\SymbolLibs and so on.
                        [Lib] = Mid(txt_centralLib.Text, 1, InStrRev(txt_centralLib.Text, "\"))
                        cbo_Sym.Items.Clear()
                        ' Symbol partitions are subfolder names, while cell and part partitions
                        ' are top-level *.cel and *.pdb file names without extension. A missing
                        ' folder makes GetDirectories or GetFiles throw.
                        For Each SymDir As String In System.IO.Directory.GetDirectories([Lib] & "SymbolLibs")
                            cbo_Sym.Items.Add(Path.GetFileName(SymDir))
                        Next
                        Dim CelFiles = Directory.GetFiles([Lib] & "CellDBLibs", "*.cel", SearchOption.TopDirectoryOnly)
                        cbo_Cel.Items.Clear()
                        For Each foundFile As String In CelFiles
                            cbo_Cel.Items.Add(Path.GetFileNameWithoutExtension(foundFile))
                        Next
                        Dim PrtFiles = Directory.GetFiles([Lib] & "PartsDBLibs", "*.pdb", SearchOption.TopDirectoryOnly)
                        cbo_Prt.Items.Clear()
                        For Each foundFile As String In PrtFiles
                            cbo_Prt.Items.Add(Path.GetFileNameWithoutExtension(foundFile))
                        Next
                    ElseIf reader.Name = "bin" Then
                        txt_bin.Text = reader.ReadElementContentAsString
                    ElseIf reader.Name = "SymbolsPartition" Then
                        cbo_Sym.Text = reader.ReadElementContentAsString
                    ElseIf reader.Name = "CellsPartition" Then
                        cbo_Cel.Text = reader.ReadElementContentAsString
                    ElseIf reader.Name = "PartsPartition" Then
                        cbo_Prt.Text = reader.ReadElementContentAsString
                    ElseIf reader.Name = "Databook" Then
                        ' Only content of exactly 1 ticks the box; 0, empty or anything else
                        ' clears it.
                        If reader.ReadInnerXml = "1" Then
                            chk_DXDB.Checked = True
                        Else
                            chk_DXDB.Checked = False
                        End If
                    ElseIf reader.Name = "ShowInstruction" Then
                        If reader.ReadInnerXml = "1" Then
                            Chk_ShowInstruction.Checked = True
                        Else
                            Chk_ShowInstruction.Checked = False
                        End If
                    End If
                End If
            Loop
            reader.Close()
        End If

        ' This file is opened without the existence check used above, so it must already exist.
        Dim xmlReader As XmlTextReader = New XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml")
        xmlReader.XmlResolver = Nothing

        Do While (xmlReader.Read())
            If (xmlReader.NodeType = XmlNodeType.Element) Then
                If xmlReader.Name = "fem" Then
                    ' If several fem elements appear, the last one read is kept.
                    FEM = xmlReader.ReadInnerXml
                End If
            End If
        Loop
        xmlReader.Close()
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click

        ' In VB a String compared with Nothing is also equal when empty, so a cleared text box
        ' fails this check.
        If txt_centralLib.Text = Nothing Then
            MsgBox("Please select central library (*.lmc) before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")
            Exit Sub
        End If

        If txt_bin.Text = Nothing Then
            MsgBox("Please select common bin directory before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")
            Exit Sub
        End If

        ' SelectedIndex is checked, not Text, so a typed or restored name that matches no listed
        ' item is rejected.
        If cbo_Sym.SelectedIndex = -1 Then
            MsgBox("Please select symbol partition before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")
            Exit Sub
        End If

        If cbo_Cel.SelectedIndex = -1 Then
            MsgBox("Please select cell partition before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")
            Exit Sub
        End If

        If cbo_Prt.SelectedIndex = -1 Then
            MsgBox("Please select part partition before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")
            Exit Sub
        End If

        ' Write file using XmlWriter
        Dim config As New XmlWriterSettings
        ' Indenting puts a whitespace node after each element. The Load loop's Read after each
        ' ReadElementContentAsString then steps over that node, not over the next element.
        config.Indent = True    'Indent output

        Dim writer As XmlWriter
        ' Overwrites any earlier settings file. The element names must stay the same as the ones
        ' Load looks for.
        writer = XmlWriter.Create(Application.UserAppDataPath & "\..\XPEDITION.xml", config)

        writer.WriteComment("Library Loader Settings for xDX Designer/xPCB Layout")
        writer.WriteStartElement("Settings")

        writer.WriteStartElement("CentralLibrary")
        writer.WriteString(txt_centralLib.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("bin")
        writer.WriteString(txt_bin.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("SymbolsPartition")
        writer.WriteString(cbo_Sym.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("CellsPartition")
        writer.WriteString(cbo_Cel.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("PartsPartition")
        writer.WriteString(cbo_Prt.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("Databook")
        ' 1 and 0 are the values Load maps back to the check states.
        If chk_DXDB.Checked = True Then
            writer.WriteString("1")
        Else
            writer.WriteString("0")
        End If
        writer.WriteEndElement()

        writer.WriteStartElement("ShowInstruction")
        If Chk_ShowInstruction.Checked = True Then
            writer.WriteString("1")
        Else
            writer.WriteString("0")
        End If
        writer.WriteEndElement()

        ' Also closes the still-open Settings element before the writer is closed.
        writer.WriteEndDocument()
        writer.Close()
        writer = Nothing

        ' Closing raises FormClosed, which runs the follow-up steps. Cancel reaches the same
        ' handler without saving anything.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Repeats the folder scan from the CentralLibrary branch of Load, so the two must be changed
    ''' together. A cancelled dialog leaves the text and the lists as they were.
    ''' </summary>
    Private Sub btn_Browse_Click(sender As Object, e As EventArgs) Handles btn_BrowseCL.Click
        Dim [Lib] As String

        ofd.Filter = "Central Libraries (*.lmc)|*.lmc"

        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_centralLib.Text = ofd.FileName
            ' The same Mid/InStrRev step as in Load yields the library's folder with its trailing
            ' backslash.
            [Lib] = Mid(txt_centralLib.Text, 1, InStrRev(txt_centralLib.Text, "\"))
            cbo_Sym.Items.Clear()
            For Each SymDir As String In System.IO.Directory.GetDirectories([Lib] & "SymbolLibs")
                cbo_Sym.Items.Add(Path.GetFileName(SymDir))
            Next
            Dim CelFiles = Directory.GetFiles([Lib] & "CellDBLibs", "*.cel", SearchOption.TopDirectoryOnly)
            cbo_Cel.Items.Clear()
            For Each foundFile As String In CelFiles
                cbo_Cel.Items.Add(Path.GetFileNameWithoutExtension(foundFile))
            Next
            Dim PrtFiles = Directory.GetFiles([Lib] & "PartsDBLibs", "*.pdb", SearchOption.TopDirectoryOnly)

            cbo_Prt.Items.Clear()
            For Each foundFile As String In PrtFiles
                cbo_Prt.Items.Add(Path.GetFileNameWithoutExtension(foundFile))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen folder path as is; btn_OK only checks that it is not empty.
    ''' </summary>
    Private Sub btn_BrowseCB_Click(sender As Object, e As EventArgs) Handles btn_BrowseCB.Click
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_bin.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub frm_XPEDITION2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Invoke runs the append on the thread that owns the text box. This runs however the form
        ' was closed.
        LL.txt_folderactivity.Invoke(Sub()
                                         LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbNewLine & "Now click ""Open ECAD Model"" or ""Search for Parts""" & vbNewLine)
                                     End Sub)

        ' The comparison ignores case, so no or NO also opens frm_FEM modally. Any other value, or
        ' none read, skips it.
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If
    End Sub
End Class
