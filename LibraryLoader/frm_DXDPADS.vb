' Lets the user pick a symbols folder and two library names for the PCB decals and part types, and
' saves them to DXDPADS.xml in the parent of the per-user application data folder. On load it
' finds the install folder from the registry and starts the layout program if no matching process
' is found. It then fills both combo boxes from the [Library_List] section of powerpcb.ini and
' restores the saved choices, so the list must exist before the selections are reapplied. It also
' reads the fem value from LibraryLoader.xml, which the close handler uses to decide whether to
' show frm_FEM.
Option Compare Text
Imports System
Imports System.ComponentModel
Imports System.Runtime
Imports System.Runtime.CompilerServices
Imports Microsoft.Win32
Imports System.Xml
Public Class frm_DXDPADS
    ''' <summary>
    ''' Set from the fem element during Load and checked in FormClosed; Option Compare Text makes
    ''' that "No" test ignore case.
    ''' </summary>
    Public Property FEM As String

    Private Sub btn_Browse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Browse.Click

        If dlgOpenDir.ShowDialog() = DialogResult.OK Then

            Dim selectedPath As String = dlgOpenDir.SelectedPath

            ' Mid from Len-3 yields the last four characters, so "C:\Lib\sym" (length 10) gives
            ' Mid(s, 7) = "\sym". A chosen folder already ending in \sym (any case) is used as is;
            ' otherwise a sym subfolder is used and created if needed.
            If Len(selectedPath) > 3 AndAlso Mid(selectedPath, Len(selectedPath) - 3) = "\sym" Then
                txt_symDir.Text = selectedPath
                Exit Sub
            End If

            If System.IO.Directory.Exists(selectedPath & "\sym") = False Then
                System.IO.Directory.CreateDirectory(selectedPath & "\sym")
            End If

            txt_symDir.Text = selectedPath & "\sym"

        End If

    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click

        If txt_symDir.Text = Nothing Then

            MsgBox("Please select Symbols directory before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")

        ElseIf cbo_PcbLib.SelectedIndex = -1 Then

            MsgBox("Please select PCB Decals library before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")

        ElseIf cbo_PrtLib.SelectedIndex = -1 Then

            MsgBox("Please select Part Types library before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")

        Else

            Dim settings As XmlWriterSettings = New XmlWriterSettings()
            settings.Indent = True

            Dim writer As XmlWriter
            ' The "\..\" puts the file in the parent of UserAppDataPath, the same path Load reads
            ' back.
            writer = XmlWriter.Create(Application.UserAppDataPath & "\..\DXDPADS.xml", settings)

            writer.WriteComment("Library Loader Settings for xDX Designer/PADS Layout")
            writer.WriteStartElement("Settings")

            writer.WriteStartElement("Libraries")

            writer.WriteStartElement("Symbols")
            writer.WriteString(txt_symDir.Text)
            writer.WriteEndElement()

            writer.WriteStartElement("DataBook")
            ' Stored as "1" or "0", the exact value Load compares against to restore the checkbox.
            If chk_DXDB.Checked = True Then
                writer.WriteString("1")
            Else
                writer.WriteString("0")
            End If
            writer.WriteEndElement()

            writer.WriteStartElement("Decals")
            writer.WriteString(cbo_PcbLib.SelectedItem)
            writer.WriteEndElement()

            writer.WriteStartElement("Parts")
            writer.WriteString(cbo_PrtLib.SelectedItem)
            writer.WriteEndElement()

            writer.WriteEndElement()

            writer.WriteEndDocument()
            ' Close flushes the closed elements to disk before the form closes.
            writer.Close()
            writer = Nothing

            Me.Close()

        End If

    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click

        Me.Close()

    End Sub

    Private Sub frm_DXDPADS_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim padsPath As String
        Dim quoteEnd As Integer

        Dim Temp As String, result As Integer, desired As String
        Dim tmppath As String

        ' Get the path and variable for xDX
        padsPath = Registry.ClassesRoot.OpenSubKey("PowerPCB.Design\shell\open\command", False).GetValue("")
        ' Drops the last five characters of the registered open command so the rest can be started
        ' as a program path.
        padsPath = Mid(padsPath, 1, Len(padsPath) - 5)
        result = InStr(padsPath, "SDD_HOME", CompareMethod.Text)
        Temp = padsPath
        ' InStr is 1-based and "SDD_HOME" is 8 characters, so result + 7 keeps everything up to
        ' and including it; if it starts at position 4, Mid keeps characters 1 to 11.
        desired = Mid(Temp, 1, result + 7)

        If isprocessrunning("powerpcb") = True Then
            ' xDX is running
        Else

            Process.Start(padsPath)

        End If

        tmppath = desired & "\Programs\powerpcb.ini"

        ' Dir returns an empty string for a missing file; Len gives 0, which equals Nothing
        ' converted to Integer.
        If Len(Dir(tmppath)) = Nothing Then

            MessageBox.Show(tmppath & " does not exist", "ObraTro - Library Loader", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub

        Else

            Dim str As String, str_temp As Integer, str_list As String
            Dim fname As String
            Dim Finished As Boolean = False

            Dim sr As System.IO.StreamReader
            sr = New System.IO.StreamReader(tmppath, System.Text.Encoding.Default)

            cbo_PcbLib.Items.Clear()
            cbo_PrtLib.Items.Clear()

            Do
                str = sr.ReadLine

                If InStr(1, str, "[Library_List]", CompareMethod.Text) <> 0 Then

                    str = sr.ReadLine

                    str_list = Nothing

                    ' Only the lines immediately after the section header are read, and the loop
                    ' stops at the first line starting with neither prefix; the comparison ignores
                    ' case.
                    Do While Mid(str, 1, 3) = "Lib" Or Mid(str, 1, 12) = "Synchronize="

                        If Mid(str, 1, 12) = "Synchronize=" Then
                            ' do nothing
                        Else

                            ' The name is the text between the first two double quotes: for
                            ' Lib1="abc" the quotes are at 6 and 10, so Mid(str, 7, 3) = "abc".
                            str_temp = InStr(1, str, Chr(34), CompareMethod.Text)
                            quoteEnd = InStr(str_temp + 1, str, Chr(34), CompareMethod.Text)

                            fname = Mid(str, str_temp + 1, (quoteEnd - str_temp - 1))
                            ' Names are joined as ":a:b", so the checks below search for ":name:"
                            ' and match only whole names.
                            str_list = str_list & ":" & fname
                            cbo_PcbLib.Items.Add(fname)
                            cbo_PrtLib.Items.Add(fname)
                        End If

                        str = sr.ReadLine

                    Loop

                    ' Clears any combo text that is not one of the names just loaded.
                    If InStr(1, str_list & ":", ":" & cbo_PcbLib.Text & ":", CompareMethod.Text) = 0 Then
                        cbo_PcbLib.Text = Nothing
                    End If

                    If InStr(1, str_list & ":", ":" & cbo_PrtLib.Text & ":", CompareMethod.Text) = 0 Then
                        cbo_PrtLib.Text = Nothing
                    End If

                    Finished = True

                End If

            Loop Until Finished = True Or str Is Nothing
            sr.Close()

        End If

        ' Runs after the combos are filled so the saved names can be matched to list items.
        If System.IO.File.Exists(Application.UserAppDataPath & "\..\DXDPADS.xml") Then

            Dim xmlrxDX As XmlReader
            xmlrxDX = New XmlTextReader(Application.UserAppDataPath & "\..\DXDPADS.xml")

            Do While (xmlrxDX.Read)

                If xmlrxDX.NodeType = XmlNodeType.Element Then

                    If (xmlrxDX.Name = "Symbols") Then
                        ' ReadElementContentAsString moves past the element, so the next Read continues after
                        ' it.
                        txt_symDir.Text = xmlrxDX.ReadElementContentAsString()
                    ElseIf (xmlrxDX.Name = "DataBook") Then
                        ' ReadInnerXml also moves the reader past the element, like
                        ' ReadElementContentAsString.
                        If (xmlrxDX.ReadInnerXml() = "1") Then
                            chk_DXDB.Checked = True
                        Else
                            chk_DXDB.Checked = False
                        End If
                    ElseIf (xmlrxDX.Name = "Decals") Then
                        cbo_PcbLib.SelectedItem = xmlrxDX.ReadElementContentAsString()
                    ElseIf (xmlrxDX.Name = "Parts") Then
                        cbo_PrtLib.SelectedItem = xmlrxDX.ReadElementContentAsString()
                    End If

                End If

            Loop

            xmlrxDX.Close()

        End If

        Dim xmlr As XmlReader
        xmlr = New XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml")

        Do While (xmlr.Read)

            If xmlr.NodeType = XmlNodeType.Element Then
                If (xmlr.Name = "fem") Then
                    ' If several fem elements appear, the last one read wins.
                    FEM = xmlr.ReadInnerXml()
                End If
            End If

        Loop

        xmlr.Close()

    End Sub

    Private Function isprocessrunning(ByVal name As String) As Boolean
        Dim prs = System.Diagnostics.Process.GetProcesses()
        For Each pr As System.Diagnostics.Process In prs
            ' StartsWith is a case-sensitive prefix test, so "powerpcb" matches "powerpcb" and
            ' longer names starting with it, but not "PowerPCB".
            If pr.ProcessName.StartsWith(name) Then Return True
        Next
        Return False
    End Function

    Private Sub LnkLbl_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.obratro.example/xdxd_padslayout_nelist-libraries/")
    End Sub

    Private Sub frm_DXDPADS_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' start "doing stuff" for xDX Designer
        LL.txt_folderactivity.Invoke(New Action(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbCrLf & "Now click """ & "Open ECAD Model" & """ or """ & "Search for Parts" & """" & vbCrLf)))

        If FEM = "No" Then

                frm_FEM.ShowDialog()

        End If
    End Sub
End Class
