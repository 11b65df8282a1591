Option Compare Text

Imports Microsoft
Imports System
Imports System.IO
Imports System.IO.Compression
Imports System.Xml
Imports System.Windows.Forms.SaveFileDialog

Public Class frm_TARGET

    Public CATS As String()

    Dim _FEM As String
    Public Property FEM() As String

        Get
            Return _FEM
        End Get
        Set(value As String)
            _FEM = value
        End Set
    End Property


    Private Sub frm_TARGET_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Dim TARGET As String
        Dim TARGET32 As String
        Dim openCommand = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("T3001file\Shell\open\command\", False)
        ' LL's Settings opens this dialog when either file type is registered.
        If openCommand Is Nothing Then openCommand = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("T3001_auto_file\shell\open\command\", False)

        TARGET = openCommand.GetValue("")

        ' Drops the last five characters of the registry open command to get the program path. For
        ' example, a command ending in a space plus "%1" in quotes loses exactly those five
        ' characters. This runs before On Error Resume Next, so a missing registry key raises an
        ' error out of Load.
        TARGET32 = Mid(TARGET, 1, Len(TARGET) - 5)

        If (isprocessrunning("TarV") = False) Then
            System.Diagnostics.Process.Start(TARGET32)
        End If

        Dim Result As DialogResult
        Result = clsTopMostMessageBox.Show("ObraTro - Library Loader", "Are you running TARGET V20 or later?  If so, Library Loader will no longer work." & vbCrLf & vbCrLf & "Answering Yes will take you to a web page explaining how you can now download components directly from within TARGET 3001!", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If Result = DialogResult.Yes Then

            System.Diagnostics.Process.Start("https://server.ibfriedrich.com/wiki/ibfwikien/index.php?title=Obratro")
            ' Close does not end this method, so it returns here; the clipboard is left alone.
            Me.Close()
            Exit Sub

        End If

        ' From here on, every failing statement is skipped. For example, a missing
        ' LibraryLoader.xml just leaves FEM unset.
        On Error Resume Next

        My.Computer.Clipboard.Clear()

        ' The design program answers this request through the clipboard. The reply is read when
        ' the category box is clicked.
        My.Computer.Clipboard.SetText("$CF_TARGET_CAT_REQ")

        ' UserAppDataPath ends in a version folder, so "\..\" keeps the settings in the parent
        ' folder, shared across versions.
        If File.Exists(Application.UserAppDataPath & "\..\TARGET.xml") Then

            Dim Rdr2 As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\TARGET.xml") With {.XmlResolver = Nothing}

            Dim sCat As String
            Dim sSCat As String
            Dim sCTID As String


            While Rdr2.Read()
                Select Case Rdr2.NodeType
                    Case XmlNodeType.Element
                        If Rdr2.Name = "Category" Then


                            sCat = Rdr2.ReadElementContentAsString

                            If cbo_Cat.Items.Count > 0 Then
                                cbo_Cat.SelectedText = sCat
                            Else
                                ' With an empty list, the saved choice becomes the only item, so
                                ' the last selection shows before any clipboard list is fetched.
                                cbo_Cat.Items.Add(sCat)
                                cbo_Cat.SelectedIndex = 0

                            End If

                        ElseIf Rdr2.Name = "Sub-Category" Then

                            sSCat = Rdr2.ReadElementContentAsString

                            If cbo_SubCat.Items.Count > 0 Then

                                Dim i As Integer
                                For i = 0 To cbo_SubCat.Items.Count
                                    If cbo_SubCat.Items(i) = sSCat Then
                                        cbo_SubCat.SelectedIndex = i
                                        Exit For
                                    End If
                                Next i

                            Else
                                cbo_SubCat.Items.Add(sSCat)
                                cbo_SubCat.SelectedIndex = 0
                            End If

                        ElseIf Rdr2.Name = "Component_Type_Id" Then

                            sCTID = Rdr2.ReadElementContentAsString

                            If cbo_CTID.Items.Count > 0 Then
                                cbo_CTID.SelectedText = sCTID
                            Else
                                cbo_CTID.Items.Add(sCTID)
                                cbo_CTID.SelectedIndex = 0
                            End If

                        End If

                End Select
            End While
            Rdr2.Close()

        End If

        Dim RLibraryLoader As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml") With {.XmlResolver = Nothing}

        While RLibraryLoader.Read()
            Select Case RLibraryLoader.NodeType
                Case XmlNodeType.Element
                    If RLibraryLoader.Name = "fem" Then
                        FEM = RLibraryLoader.ReadInnerXml
                    End If
            End Select
        End While
        RLibraryLoader.Close()

    End Sub

    Private Function isprocessrunning(name As String) As Boolean
        Dim procs As Process() = System.Diagnostics.Process.GetProcesses()

        ' Any process whose name starts with the given prefix counts. StartsWith is
        ' case-sensitive; Option Compare Text does not apply to it.
        For Each proctest As Process In procs

            If proctest.ProcessName.StartsWith(name) Then
                isprocessrunning = True
                Exit Function
            End If

        Next

        isprocessrunning = False

    End Function
    ''' <summary>
    ''' Each click rebuilds all three lists from the clipboard, which discards the preselected saved
    ''' values.
    ''' </summary>
    Private Sub cbo_Cat_Click(sender As Object, e As EventArgs) Handles cbo_Cat.Click

        If My.Computer.Clipboard.ContainsText() Then
            Dim ClipText As String
            ClipText = My.Computer.Clipboard.GetText
            ' Splits on CR only. If the lines end in CR LF, every line after the first starts with
            ' LF. Mid from 6 plus Trim gives the name either way: "$CAT Resistors" and LF + "$CAT
            ' Resistors" both yield "Resistors".
            CATS = ClipText.Split(Chr(13))
            cbo_Cat.Items.Clear()
            cbo_SubCat.Items.Clear()
            cbo_CTID.Items.Clear()

            Dim i As Integer

            For i = 0 To UBound(CATS)
                If InStr(CATS(i), "$CAT ") <> 0 Then
                    cbo_Cat.Items.Add(Trim(Mid(CATS(i), 6)))
                End If
            Next i
        End If

    End Sub

    Private Sub cbo_Cat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_Cat.SelectedIndexChanged

        If CATS IsNot Nothing Then
            ' A category chosen with the keyboard raises no Click, which would clear these.
            cbo_SubCat.Items.Clear()
            cbo_CTID.Items.Clear()

            Dim i As Integer
            Dim x As Integer
            Dim y As String

            For i = 0 To UBound(CATS)

                ' The name is taken as cbo_Cat_Click takes it, so "Res" does not match a line
                ' "$CAT Resistors".
                If InStr(CATS(i), "$CAT ") <> 0 And Trim(Mid(CATS(i), 6)) = cbo_Cat.SelectedItem Then

                    Do
                        If InStr(CATS(i), "$SUB ") <> 0 Then
                            ' A sub-category line is "$SUB name id". The last space separates the
                            ' id, so names may contain spaces but ids may not. For example, in
                            ' "$SUB Chip 0805 42" x is 15, the name is Mid(6, 10) trimmed to "Chip
                            ' 0805", and the id is "42".
                            x = InStrRev(CATS(i), Space(1))
                            y = Mid(CATS(i), x + 1)

                            cbo_SubCat.Items.Add(Trim(Mid(CATS(i), 6, x - 5)))
                            cbo_CTID.Items.Add(y)
                        End If

                        i += 1
                    Loop While i <= UBound(CATS) AndAlso InStr(CATS(i), "$CAT ") = 0
                End If
            Next i
        End If

    End Sub

    Private Sub cbo_SubCat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_SubCat.SelectedIndexChanged
        If CATS IsNot Nothing Then
            cbo_CTID.SelectedIndex = cbo_SubCat.SelectedIndex
        End If
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click

        cbo_Cat.Items.Clear()
        cbo_SubCat.Items.Clear()
        cbo_CTID.Items.Clear()

        Me.Close()

    End Sub
    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click



        ' Only category and sub-category are checked. The id follows the sub-category through the
        ' parallel lists.
        If cbo_Cat.SelectedIndex = -1 Then
            MsgBox("Please select Components Category before clicking OK.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "ObraTro - Library Loader")
            Exit Sub
        ElseIf cbo_SubCat.SelectedIndex = -1 Then
            MsgBox("Please select Components Sub-Category before clicking OK.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "ObraTro - Library Loader")
            Exit Sub
        End If

        Dim settings As XmlWriterSettings = New XmlWriterSettings
        settings.Indent = True
        ' Overwrites the file that Load reads back on the next run.
        Dim wtr As XmlWriter = XmlWriter.Create(Application.UserAppDataPath & "\..\TARGET.xml", settings)

        wtr.WriteComment("Library Loader Settings for TARGET 3001!")
        wtr.WriteStartElement("Settings")
        wtr.WriteStartElement("Components")
        wtr.WriteStartElement("Category")
        wtr.WriteString(cbo_Cat.SelectedItem)
        wtr.WriteEndElement()
        wtr.WriteStartElement("Sub-Category")
        wtr.WriteString(cbo_SubCat.SelectedItem)
        wtr.WriteEndElement()
        wtr.WriteStartElement("Component_Type_Id")
        wtr.WriteString(cbo_CTID.SelectedItem)
        wtr.WriteEndElement()
        wtr.WriteEndElement()
        wtr.WriteEndDocument()
        wtr.Close()

        Me.Close()

    End Sub

    Private Sub frm_TARGET_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        LL.txt_folderactivity.Invoke(Sub()
                                         LL.txt_folderactivity.AppendText("ECAD Tool configured" & Chr(13) & Chr(10) & "Now click " & Chr(34) & "Open ECAD Model" & Chr(34) & " or " & Chr(34) & "Search for Parts" & Chr(34) & Chr(13) & Chr(10))

                                     End Sub)

        ' Option Compare Text makes this comparison case-insensitive, so "no" also opens frm_FEM.
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If



    End Sub


    Private Sub LnkLbl_Help_Click(sender As Object, e As EventArgs) Handles LnkLbl_Help.Click
        LnkLbl_Help.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.obratro.example/target/")
    End Sub
End Class

''' <summary>
''' Shows a message box owned by a hidden TopMost form, so it appears above other windows, including
''' this TopMost dialog.
''' </summary>
Public Class clsTopMostMessageBox
    Public Shared Function Show(ByVal title As String, ByVal message As String, ByVal buttons As MessageBoxButtons, ByVal icons As MessageBoxIcon) As DialogResult
        ' Create a host form that is a TopMost window which will be used as the parent of the message box.
        ' This gives you the TopMost attribute without the need to change the message box itself or write 
        ' our own class just to get it to be on Top.
        Dim topmostForm As New Form
        ' We do not want anyone to see this host form so we will size to nothing 
        topmostForm.Size = New System.Drawing.Size(1, 1)
        ' Put it in a good screen location that should not be seen anyway
        topmostForm.StartPosition = FormStartPosition.Manual
        Dim rect As System.Drawing.Rectangle = SystemInformation.VirtualScreen
        topmostForm.Location = New System.Drawing.Point(rect.Bottom + 10, rect.Right + 10)
        ' Show the form to the user.  
        topmostForm.Show()
        ' Even if you set its internal form TopMost property to be true, it does not show on top if it is not
        ' actually shown by the user (meaning calling the Show method) so this is important to get it to be TopMost
        topmostForm.Focus()
        ' Bring this host from to the front
        topmostForm.BringToFront()
        ' Set the form's internal TopMost property to true so it stays on top even if you click on other forms (non-TopMost).
        topmostForm.TopMost = True
        Dim result As DialogResult
        ' Show the message box with the TopMostForm as the owner.
        result = MessageBox.Show(topmostForm, message, title, buttons, icons)
        ' We are done with the TopMostForm and can close it now.
        topmostForm.Dispose()
        Return result
    End Function
End Class
