' Lets the user choose schematic-symbol, PCB-symbol and component libraries and a STEP model
' directory for the ECAD application, and saves these choices to PULSONIX.xml one folder above the
' user app-data path. On load it reads saved settings from that file and the FEM flag from
' LibraryLoader.xml. In "9.1 or later" mode it starts the application through COM and fills the
' three library lists from plxLibList.LibraryList.getlib. STEP directories come from the current
' user's registry. Changing the version re-runs the same read-and-fill steps, OK writes the file,
' and closing reports to LL's activity box. Option Compare Text makes every = and InStr comparison
' here case-insensitive.
Option Compare Text

Imports System.Xml

Public Class frm_PULSONIX
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the inner XML of the last "fem" element in LibraryLoader.xml; FormClosed opens frm_FEM
    ''' when it equals "No" (in any letter case).
    ''' </summary>
    Property FEM() As String
    ''' <summary>
    ''' Reads the install path from the HKLM value PATH and starts it only when no running process
    ''' name begins with "Pulsonix", then waits until the main window title is exactly "Pulsonix".
    ''' </summary>
    Public Sub launchPULSONIX()
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim PULPATH As String
        regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Pulsonix\Pulsonix\", False)
        PULPATH = regKey.GetValue("PATH")
        If Not isprocessrunning("Pulsonix") Then
            Dim p As Process = Process.Start(PULPATH)
            ' Refresh is needed because Process caches MainWindowTitle; without it the loop would
            ' keep re-reading the title captured at start.
            While p.MainWindowTitle <> "Pulsonix"
                p.Refresh()
            End While
        End If
    End Sub
    Private Sub frm_PULSONIX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim inputarray() As String
        Dim Ver, Sch, Pcb, Comp, Step_Path As String
        Ver = Nothing
        Sch = Nothing
        Pcb = Nothing
        Comp = Nothing
        Step_Path = Nothing

        ' Default used when no settings file exists or it has no Version element, so a first run
        ' opens in 9.1 mode.
        Ver = "9.1 or later"
        If IO.File.Exists(Application.UserAppDataPath & "\..\PULSONIX.xml") Then
            Dim reader11 As XmlReader = XmlReader.Create(Application.UserAppDataPath & "\..\PULSONIX.xml")
            ' ReadElementContentAsString moves the reader past each matched element, and the loop
            ' continues from there; if a name occurs twice, the last value wins.
            While (reader11.Read())
                If reader11.NodeType = XmlNodeType.Element Then
                    If reader11.Name = "Schematic" Then
                        Sch = reader11.ReadElementContentAsString
                    ElseIf reader11.Name = "PCB" Then
                        Pcb = reader11.ReadElementContentAsString
                    ElseIf reader11.Name = "Components" Then
                        Comp = reader11.ReadElementContentAsString
                    ElseIf reader11.Name = "Version" Then
                        Ver = reader11.ReadElementContentAsString
                    ElseIf reader11.Name = "ShowInstruction" Then
                        ' Any value other than "1", including "0" or empty, leaves the box
                        ' unchecked.
                        If reader11.ReadInnerXml = "1" Then
                            Chk_ShowInstruction.Checked = True
                        Else
                            Chk_ShowInstruction.Checked = False
                        End If
                    ElseIf reader11.Name = "StepDirectory" Then
                        Step_Path = reader11.ReadElementContentAsString
                    End If
                End If
            End While
            reader11.Close()
        End If
        ' Only FEM is taken from the shared LibraryLoader.xml; the last "fem" element found is
        ' kept.
        Dim reader22 As XmlReader = XmlReader.Create(Application.UserAppDataPath & "\..\LibraryLoader.xml")
        While (reader22.Read())
            If reader22.NodeType = XmlNodeType.Element Then
                If reader22.Name = "fem" Then
                    FEM = reader22.ReadInnerXml
                End If
            End If
        End While
        reader22.Close()

        ' When Ver is in the list and differs from the current selection, this raises
        ' cbo_Version_SelectedIndexChanged, which rereads the file and fills the lists itself.
        cbo_Version.SelectedItem = Ver
        If Ver = "9.1 or later" Then
            GroupBox1.Enabled = True
            ' From here on, any error jumps to loaderror2, so the form still opens with the
            ' library group disabled instead of failing to load.
            On Error GoTo loaderror2
            Dim PlxApp As Object
            ' Late-bound COM object; FinalReleaseComObject drops the runtime wrapper's references
            ' once Show and SetUserCtrl have run.
            PlxApp = CreateObject("pulsonix.application")
            PlxApp.Show()
            PlxApp.SetUserCtrl()
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(PlxApp)

            cbo_PrtLib.Items.Clear()
            ' getlib returns a slash-separated list, e.g. "Lib A/Lib B" becomes two items; index 1
            ' feeds components, 2 PCB symbols, 3 schematic symbols.
            inputarray = Split(plxLibList.LibraryList.getlib(1), "/")
            cbo_PrtLib.Items.AddRange(inputarray)

            cbo_PcbLib.Items.Clear()
            inputarray = Split(plxLibList.LibraryList.getlib(2), "/")
            cbo_PcbLib.Items.AddRange(inputarray)

            cbo_SymLib.Items.Clear()
            inputarray = Split(plxLibList.LibraryList.getlib(3), "/")
            cbo_SymLib.Items.AddRange(inputarray)

            ' The lists were just cleared, so a saved name no longer present leaves the index at
            ' -1, and OK then refuses to save.
            cbo_SymLib.SelectedItem = Sch
            cbo_PcbLib.SelectedItem = Pcb
            cbo_PrtLib.SelectedItem = Comp

            ' In 9.1 mode the instruction option is forced off and locked; it is editable only in
            ' the other version mode.
            Chk_ShowInstruction.Checked = False
            Chk_ShowInstruction.Enabled = False

        Else
loaderror2:
            GroupBox1.Enabled = False
            Chk_ShowInstruction.Enabled = True
        End If
        cbo_STEP.Items.Clear()
        ' Reads each HKCU SOFTWARE\Pulsonix subkey whose name contains "Pulsonix" and collects
        ' every value under Libraries\STEPmodels\Dirs; FindStringExact skips a directory already
        ' listed, so two installations sharing one folder add it once.
        For Each ss As String In Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Pulsonix", False).GetSubKeyNames
            If InStr(ss, "Pulsonix") <> 0 Then

                Dim regKey As Microsoft.Win32.RegistryKey
                regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Pulsonix\" & ss & "\Libraries\STEPmodels\Dirs", False)

                If Not regKey Is Nothing Then
                    For Each st As String In regKey.GetValueNames
                        If cbo_STEP.FindStringExact(regKey.GetValue(st)) = -1 Then
                            cbo_STEP.Items.Add(regKey.GetValue(st))
                        End If
                    Next
                End If
            End If
        Next
        ' A String compared with Nothing is treated as "", so this skips both a missing and an
        ' empty StepDirectory; it is reapplied here because Items.Clear above dropped any
        ' selection made earlier.
        If Step_Path <> Nothing Then
            cbo_STEP.SelectedItem = Step_Path
        End If
    End Sub
    Private Sub btn_OK_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' The three library selections are required only in 9.1 mode; otherwise whatever is
        ' selected, possibly nothing, is saved.
        If cbo_Version.SelectedItem = "9.1 or later" Then
            If cbo_SymLib.SelectedIndex = -1 Then
                MsgBox("Please select Schematic Symbols library before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")
                Exit Sub
            End If
            If cbo_PcbLib.SelectedIndex = -1 Then
                MsgBox("Please select PCB Symbols library before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")
                Exit Sub
            End If
            If cbo_PrtLib.SelectedIndex = -1 Then
                MsgBox("Please select Components library before clicking OK.", MsgBoxStyle.Information, "ObraTro - Library Loader")
                Exit Sub
            End If
        End If

        Dim writer As XmlWriter
        Dim settings As XmlWriterSettings = New XmlWriterSettings()
        settings.Indent = True
        ' Overwrites the settings file; readers match element names at any depth, so the
        ' Settings/Libraries nesting is not relied on when loading.
        writer = XmlWriter.Create(Application.UserAppDataPath & "\..\PULSONIX.xml", settings)
        writer.WriteComment("Library Loader Settings for Pulsonix")
        writer.WriteStartElement("Settings")
        writer.WriteStartElement("Libraries")

        writer.WriteStartElement("Version")
        ' An unselected combo gives Nothing, which writes no text, so the element is read back as
        ' an empty string.
        writer.WriteString(cbo_Version.SelectedItem)
        writer.WriteEndElement()

        writer.WriteStartElement("ShowInstruction")
        If Chk_ShowInstruction.Checked Then
            writer.WriteString("1")
        Else
            writer.WriteString("0")
        End If
        writer.WriteEndElement()

        writer.WriteStartElement("Schematic")
        writer.WriteString(cbo_SymLib.SelectedItem)
        writer.WriteEndElement()

        writer.WriteStartElement("PCB")
        writer.WriteString(cbo_PcbLib.SelectedItem)
        writer.WriteEndElement()

        writer.WriteStartElement("Components")
        writer.WriteString(cbo_PrtLib.SelectedItem)
        writer.WriteEndElement()

        writer.WriteStartElement("StepDirectory")
        writer.WriteString(cbo_STEP.SelectedItem)
        writer.WriteEndElement()

        ' Closes Libraries; WriteEndDocument then closes the still-open Settings element.
        writer.WriteEndElement()
        writer.WriteEndDocument()
        writer.Close()
        writer = Nothing
        ' Closing raises FormClosed, which posts the status message.
        Me.Close()

    End Sub
    ''' <summary>
    ''' StartsWith is a case-sensitive method call unaffected by Option Compare Text, and it matches
    ''' prefixes, so "PulsonixViewer" would also count.
    ''' </summary>
    Private Function isprocessrunning(ByVal name As String) As Boolean
        Dim processes As Process()
        processes = Process.GetProcesses
        For Each Process As Process In processes
            If Process.ProcessName.StartsWith(name) Then
                Return True
            End If
        Next
        Return False
    End Function
    Private Sub btn_Cancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub
    Private Sub lnklbl_Help_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklbl_Help.LinkClicked
        lnklbl_Help.LinkVisited = True
        ' Opens the instructions page through the shell's default handler.
        System.Diagnostics.Process.Start("http://www.obratro.com/pulsonix-library-instructions/")
    End Sub

    ''' <summary>
    ''' Rereads the saved file on every version change, so switching back to 9.1 restores the saved
    ''' names instead of the lists' first entries.
    ''' </summary>
    Private Sub cbo_Version_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_Version.SelectedIndexChanged
        Dim inputarray() As String
        Dim Sch, Pcb, Comp As String
        Sch = Nothing
        Pcb = Nothing
        Comp = Nothing
        If IO.File.Exists(Application.UserAppDataPath & "\..\PULSONIX.xml") Then
            Dim reader11 As XmlReader = XmlReader.Create(Application.UserAppDataPath & "\..\PULSONIX.xml")
            While (reader11.Read())
                If reader11.NodeType = XmlNodeType.Element Then
                    If reader11.Name = "Schematic" Then
                        Sch = reader11.ReadElementContentAsString
                    ElseIf reader11.Name = "PCB" Then
                        Pcb = reader11.ReadElementContentAsString
                    ElseIf reader11.Name = "Components" Then
                        Comp = reader11.ReadElementContentAsString
                    ElseIf reader11.Name = "ShowInstruction" Then
                        If reader11.ReadInnerXml = "1" Then
                            Chk_ShowInstruction.Checked = True
                        Else
                            Chk_ShowInstruction.Checked = False
                        End If
                    ElseIf reader11.Name = "StepDirectory" Then
                        ' Applied directly; during the first load this can run before cbo_STEP is
                        ' filled, which is why the Load handler sets the STEP selection again
                        ' afterwards.
                        cbo_STEP.SelectedItem = reader11.ReadElementContentAsString
                    End If
                End If
            End While
            reader11.Close()
        End If
        ' CStr turns the selected object into a String for the comparison; Nothing becomes "".
        If CStr(cbo_Version.SelectedItem) = "9.1 or later" Then
            On Error GoTo LoadError
            Dim PlxApp As Object
            PlxApp = CreateObject("pulsonix.application")
            PlxApp.Show()
            PlxApp.SetUserCtrl()
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(PlxApp)

            cbo_PrtLib.Items.Clear()
            inputarray = Split(plxLibList.LibraryList.getlib(1), "/")
            cbo_PrtLib.Items.AddRange(inputarray)
            ' True when Components was absent or empty; the first list entry is then preselected,
            ' and Split of an empty string still returns one element, so index 0 exists.
            If Comp = Nothing Then
                cbo_PrtLib.SelectedItem = inputarray(0)
            Else
                cbo_PrtLib.SelectedItem = Comp
            End If

            cbo_PcbLib.Items.Clear()
            inputarray = Split(plxLibList.LibraryList.getlib(2), "/")
            cbo_PcbLib.Items.AddRange(inputarray)
            If Pcb = Nothing Then
                cbo_PcbLib.SelectedItem = inputarray(0)
            Else
                cbo_PcbLib.SelectedItem = Pcb
            End If

            cbo_SymLib.Items.Clear()
            inputarray = Split(plxLibList.LibraryList.getlib(3), "/")
            cbo_SymLib.Items.AddRange(inputarray)
            If Sch = Nothing Then
                cbo_SymLib.SelectedItem = inputarray(0)
            Else
                cbo_SymLib.SelectedItem = Sch
            End If

            GroupBox1.Enabled = True
            Chk_ShowInstruction.Checked = False
            Chk_ShowInstruction.Enabled = False
        Else
            GroupBox1.Enabled = False
            Chk_ShowInstruction.Enabled = True
        End If
        ' Keeps the normal path from running into the error handler below.
        Exit Sub
' Reached from any error after the On Error line; closing the form also runs FormClosed, so the
' status message is still appended.
LoadError:
        MessageBox.Show("Unable to launch/connect to Pulsonix 9.1 or higher." & vbCrLf & vbCrLf & "Please check Pulsonix installation and Library Loader settings, and try again.", "ObraTro - Library Loader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Me.Close()
    End Sub

    Private Sub frm_PULSONIX_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Invoke runs the append on the textbox's owning thread; the message is added on every
        ' close, including Cancel and failed connection.
        LL.txt_folderactivity.Invoke(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" & vbCrLf & "Now click ""Open ECAD Model"" or ""Search for Parts""" & vbCrLf))
        If FEM = "No" Then
            frm_FEM.ShowDialog()
        End If
    End Sub
End Class
