' Case-insensitive string comparison applies to every "=" test below, so element names, the "1"
' flag and the "No" value match regardless of letter case. On load the form attaches to the PCB
' application through late-bound COM, fills three library combo boxes from slash-separated lists,
' then restores earlier choices from a settings XML one folder above the user app-data path and
' reads an fem value from a second XML. OK writes the same element names back to that settings
' file, which the next load reads. Closing reports status to LL's activity box and may chain to
' frm_FEM.
Option Compare Text

Imports System.Xml

Public Class frm_DS
    Public Property FEM() As String

    Private Sub frm_DS_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Any failure in this handler, including COM creation or either XML read, jumps to the
        ' warning and closes the form.
        On Error GoTo noapplication

        Dim objDSPCB = CreateObject("dspcb.application")
        objDSPCB.Show()
        objDSPCB.SetUserCtrl()
        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(objDSPCB)

        cbo_PrtLib.Items.Clear()
        ' Index 1 feeds the parts list, 2 the PCB list and 3 the symbol list; a list like "A/B/C"
        ' becomes three items, and a trailing "/" would add an empty item.
        Dim mySplt As String() = Split(dspcbLibList.LibraryList.getlib(1), "/")
        cbo_PrtLib.Items.AddRange(mySplt)

        cbo_PcbLib.Items.Clear()
        mySplt = Split(dspcbLibList.LibraryList.getlib(2), "/")
        cbo_PcbLib.Items.AddRange(mySplt)

        cbo_SymLib.Items.Clear()
        mySplt = Split(dspcbLibList.LibraryList.getlib(3), "/")
        cbo_SymLib.Items.AddRange(mySplt)

        ' Selections are restored only after the combo boxes are filled, since SelectedItem can
        ' only pick an existing item.
        If IO.File.Exists(Application.UserAppDataPath & "\..\DSPCB.xml") Then
            Dim reader As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\DSPCB.xml")
            Dim PathtoLib

            While reader.Read
                If reader.NodeType = XmlNodeType.Element Then
                    If reader.Name = "Schematic" Then
                        ' ReadElementContentAsString moves the reader past this element, so the next Read
                        ' continues with the following node.
                        PathtoLib = reader.ReadElementContentAsString
                        cbo_SymLib.SelectedItem = PathtoLib
                    ElseIf reader.Name = "PCB" Then
                        PathtoLib = reader.ReadElementContentAsString
                        cbo_PcbLib.SelectedItem = PathtoLib
                    ElseIf reader.Name = "Components" Then
                        PathtoLib = reader.ReadElementContentAsString
                        cbo_PrtLib.SelectedItem = PathtoLib
                    ElseIf reader.Name = "SuppressOverwrite" Then
                        Dim TempString As String = reader.ReadElementContentAsString
                        If TempString = "1" Then
                            chk_SuppressOverwrite.Checked = True
                        Else
                            chk_SuppressOverwrite.Checked = False
                        End If
                    End If
                End If
            End While
            reader.Close()
        End If

        ' This file is opened without an existence check, so a missing file ends in the error
        ' handler.
        Dim reader2 As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml")
        While reader2.Read
            If reader2.NodeType = XmlNodeType.Element Then
                If reader2.Name = "fem" Then
                    ' Only the first fem element is read; its inner markup becomes FEM, which
                    ' FormClosed compares with "No".
                    FEM = reader2.ReadInnerXml
                    Exit While
                End If
            End If
        End While
        reader2.Close()

        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(objDSPCB)
        Exit Sub

noapplication:
        MessageBox.Show("Unable to launch/connect to DesignSpark PCB." & vbCrLf & vbCrLf &
                        "Please check installation, and try again.",
                        "ObraTro - Library Loader", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Me.Close()
    End Sub

    Sub launchDSPCB()
        ' The registry value must end with a path separator, because the executable name is
        ' appended directly.
        Dim strPathName As String = CType(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\DesignSpark\DesignSpark PCB\Product\DesignSpark PCB", False).GetValue("LastInstall"), String) & "DesignSpark.exe"
        If Not isprocessrunning("DesignSpark") Then
            Dim procProc As Process
            procProc = Process.Start(strPathName)
            ' MainWindowTitle is cached by the Process object, so Refresh on each pass is what
            ' lets this wait loop see the window appear.
            Do Until procProc.MainWindowTitle = "DesignSpark PCB"
                procProc.Refresh()
            Loop
        End If
    End Sub

    Private Sub btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles btn_OK.Click
        Dim writerSettings As New XmlWriterSettings
        writerSettings.Indent = True

        ' The elements written here must keep the names the Load handler looks for, or saved
        ' choices will not be restored.
        Dim writer As XmlWriter = XmlWriter.Create(Application.UserAppDataPath & "\..\DSPCB.xml", writerSettings)
        writer.WriteComment("Library Loader Settings for Design Spark PCB")

        'Write settings to file
        writer.WriteStartElement("Settings")
        writer.WriteStartElement("Libraries")
        writer.WriteStartElement("Schematic")
        writer.WriteString(cbo_SymLib.SelectedItem)
        writer.WriteEndElement()
        writer.WriteStartElement("PCB")
        writer.WriteString(cbo_PcbLib.SelectedItem)
        writer.WriteEndElement()
        writer.WriteStartElement("Components")
        writer.WriteString(cbo_PrtLib.SelectedItem)
        writer.WriteEndElement()        'End Components
        writer.WriteEndElement()        'End Libraries

        ' The flag is stored as "1" or "0", the values the Load handler tests.
        writer.WriteStartElement("SuppressOverwrite")
        If chk_SuppressOverwrite.Checked = True Then
            writer.WriteString("1")
        Else
            writer.WriteString("0")
        End If
        writer.WriteEndElement()        'End chk_SuppressOverwrite
        ' WriteEndDocument also closes the still-open Settings element.
        writer.WriteEndDocument()
        writer.Close()
        writer = Nothing

        Me.Close()
    End Sub

    ''' <summary>
    ''' Matches by prefix, so any process whose name starts with the given text counts; if none
    ''' match, the function returns its default False.
    ''' </summary>
    Private Function isprocessrunning(ByVal name As String) As Boolean
        Dim processes() As Process = Process.GetProcesses()
        For Each clsProcess As Process In processes
            If (clsProcess.ProcessName.StartsWith(name)) Then
                isprocessrunning = True
                Exit Function
            End If
        Next clsProcess
    End Function

    Private Sub frm_DS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            System.Diagnostics.Process.Start("http://www.obratro.com/library-loader-help/")
        End If
    End Sub

    Private Sub frm_DS_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Invoke runs the append on the thread that owns the text box; this handler runs on every
        ' close, including Cancel and the error path.
        LL.txt_folderactivity.Invoke(DirectCast(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbCrLf & "Now click ""Open ECAD Model"" or ""Search for Parts""" & vbCrLf), System.Action))
        ' FEM stays Nothing if loading failed before it was read, which does not equal "No", so
        ' frm_FEM is skipped then.
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If
    End Sub

    Private Sub LnkLbl_Help_Click(sender As Object, e As EventArgs) Handles LnkLbl_Help.Click
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.obratro.com/dspcb/")
    End Sub


    Public Class clsTopMostMessageBox
        ''' <summary>
        ''' A message box stays above other windows only when its owner is topmost, so a tiny
        ''' temporary topmost form is created as that owner.
        ''' </summary>
        Public Shared Function Show(ByVal title As String, ByVal message As String, ByVal buttons As MessageBoxButtons, ByVal icons As MessageBoxIcon) As System.Windows.Forms.DialogResult
            ' Create a host form that is a TopMost window which will be (or not depending upon set location) 1 pixel by 1 pixel in size.
            Dim topmostForm As New Form() With {.Size = New System.Drawing.Size(1, 1), .StartPosition = FormStartPosition.Manual}

            'Set the location of the form so it's out of view by the user, even if it glitches and is visable.
            Dim rect = SystemInformation.VirtualScreen
            topmostForm.Location = New Point(rect.Bottom + 10, rect.Right + 10)

            ' The form must be shown before it can be focused and made topmost.
            topmostForm.Show()

            'Make this form the active form and make it TopMost
            topmostForm.Focus()
            topmostForm.BringToFront()
            topmostForm.TopMost = True

            'Finally show the MessageBox with the form just created as its owner
            Dim result As DialogResult = MessageBox.Show(topmostForm, message, title, buttons, icons)
            topmostForm.Dispose() 'clean it up all the way

            Return result 'return result 
        End Function
    End Class
End Class
