' Lets the user pick a folder for a parts library, creates an empty .lbr library XML file there if
' none exists, and saves the folder and an instruction checkbox to an XML settings file. On load,
' frm_EAGLE_Load restores those two settings, updates the name label with the same existence check
' that txt_libDir_TextChanged uses, and reads the fem value from a second settings file into FEM.
' btn_OK_Click writes what frm_EAGLE_Load reads, so the element names Directory and
' ShowInstruction must stay the same in both. Closing the form by any route appends a status line
' and lets FEM decide whether frm_FEM is shown. Option Compare Text makes each = test between
' strings here case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Reflection.Emit
Imports System.Windows
Imports System.Xml

Public Class frm_EAGLE
    ''' <summary>
    ''' Backing store for FEM. Within this form it is set only by frm_EAGLE_Load from the fem
    ''' element, and it is read in frm_EAGLE_FormClosed.
    ''' </summary>
    Private _FEM As String
    Public Class clsTopMostMessageBox
        ''' <summary>
        ''' Shows a modal message box whose owner is a temporary 1x1 TopMost form, so the box comes
        ''' up above other windows instead of behind them. It returns the button the user pressed.
        ''' </summary>
        Public Shared Function Show(title As String, message As String, buttons As MessageBoxButtons, icons As MessageBoxIcon) As DialogResult
            ' Create a host form that is a TopMost window which will be the parent
            ' of the MessageBox.
            Dim topmostForm As Form = New Form() With
            {
            .Size = New System.Drawing.Size(1, 1),
            .StartPosition = FormStartPosition.Manual
            }
            Dim rect As System.Drawing.Rectangle = SystemInformation.VirtualScreen
            topmostForm.Location = New System.Drawing.Point(rect.Bottom + 10, rect.Right + 10)
            topmostForm.Show()
            ' Make this form the active form and make it TopMost
            topmostForm.Focus()
            topmostForm.BringToFront()
            topmostForm.TopMost = True
            ' Finally show the MessageBox with the form just created as its owner
            Dim result As DialogResult = Global.System.Windows.Forms.MessageBox.Show(topmostForm, message, title, buttons, icons)
            ' The host form exists only to own the box, so it is disposed as soon as
            ' MessageBox.Show returns; the result has already been captured.
            topmostForm.Dispose()
            Return result
        End Function
    End Class

    ''' <summary>
    ''' Close still raises FormClosed, so the status message and the frm_FEM check run even when the
    ''' user cancels.
    ''' </summary>
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub


    Private Sub btn_Browse_Click(sender As Object, e As EventArgs) Handles btn_Browse.Click
        If dlgOpenDir.ShowDialog() = DialogResult.OK Then
            Dim Dir As String = dlgOpenDir.SelectedPath
            ' Assigning the text raises txt_libDir_TextChanged, which refreshes the library-name
            ' label.
            txt_libDir.Text = Dir
        End If
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' Comparing a String with Nothing through = treats Nothing as an empty string, so an empty
        ' box gives True and shows the prompt; a box holding only spaces passes.
        If (txt_libDir.Text = Nothing) Then
            clsTopMostMessageBox.Show("ObraTro - Library Loader", "Please complete all EAGLE settings.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            ' The path is built by plain concatenation, so "C:\libs" checks for the library file
            ' directly inside that folder. An existing file is never rewritten, which keeps any
            ' parts already stored in it.
            If File.Exists(txt_libDir.Text + "\ObraTro_Parts.lbr") = False Then
                ' Legacy VB file number 1 opened for output creates the file, and each PrintLine
                ' writes one line ending in a newline. FileOpen fails if number 1 is already open,
                ' and FileClose(1) below releases it.
                FileOpen(1, txt_libDir.Text + "\ObraTro_Parts.lbr", OpenMode.Output)
                ' Writes a complete but empty library document: header, settings, grid, layer
                ' table, then empty packages, symbols and devicesets sections. Start and end tags
                ' are spread over separate lines, so an edit must keep them paired and in order or
                ' the file stops being well-formed XML.
                PrintLine(1, "<?xml version=""1.0"" encoding=""utf-8""?>")
                PrintLine(1, "<!DOCTYPE eagle SYSTEM ""eagle.dtd"">")
                PrintLine(1, "<eagle version=""7.7.0"">")
                PrintLine(1, "<drawing>")
                PrintLine(1, "<settings>")
                PrintLine(1, "<setting alwaysvectorfont=""no""/>")
                PrintLine(1, "<setting verticaltext=""up""/>")
                PrintLine(1, "</settings>")
                PrintLine(1, "<grid distance=""0.1"" unitdist=""inch"" unit=""inch"" style=""lines"" multiple=""1"" display=""no"" altdistance=""0.01"" altunitdist=""inch"" altunit=""inch""/>")
                PrintLine(1, "<layers>")
                PrintLine(1, "<layer number=""1"" name=""Top"" color=""4"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""16"" name=""Bottom"" color=""1"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""17"" name=""Pads"" color=""2"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""18"" name=""Vias"" color=""2"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""19"" name=""Unrouted"" color=""6"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""20"" name=""Dimension"" color=""15"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""21"" name=""tPlace"" color=""7"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""22"" name=""bPlace"" color=""7"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""23"" name=""tOrigins"" color=""15"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""24"" name=""bOrigins"" color=""15"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""25"" name=""tNames"" color=""7"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""26"" name=""bNames"" color=""7"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""27"" name=""tValues"" color=""7"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""28"" name=""bValues"" color=""7"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""29"" name=""tStop"" color=""7"" fill=""3"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""30"" name=""bStop"" color=""7"" fill=""6"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""31"" name=""tCream"" color=""7"" fill=""4"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""32"" name=""bCream"" color=""7"" fill=""5"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""33"" name=""tFinish"" color=""6"" fill=""3"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""34"" name=""bFinish"" color=""6"" fill=""6"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""35"" name=""tGlue"" color=""7"" fill=""4"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""36"" name=""bGlue"" color=""7"" fill=""5"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""37"" name=""tTest"" color=""7"" fill=""1"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""38"" name=""bTest"" color=""7"" fill=""1"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""39"" name=""tKeepout"" color=""4"" fill=""11"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""40"" name=""bKeepout"" color=""1"" fill=""11"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""41"" name=""tRestrict"" color=""4"" fill=""10"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""42"" name=""bRestrict"" color=""1"" fill=""10"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""43"" name=""vRestrict"" color=""2"" fill=""10"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""44"" name=""Drills"" color=""7"" fill=""1"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""45"" name=""Holes"" color=""7"" fill=""1"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""46"" name=""Milling"" color=""3"" fill=""1"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""47"" name=""Measures"" color=""7"" fill=""1"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""48"" name=""Document"" color=""7"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""49"" name=""Reference"" color=""7"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""51"" name=""tDocu"" color=""7"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""52"" name=""bDocu"" color=""7"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""90"" name=""Modules"" color=""5"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""91"" name=""Nets"" color=""2"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""92"" name=""Busses"" color=""1"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""93"" name=""Pins"" color=""2"" fill=""1"" visible=""no"" active=""yes""/>")
                PrintLine(1, "<layer number=""94"" name=""Symbols"" color=""4"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""95"" name=""Names"" color=""7"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""96"" name=""Values"" color=""7"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""97"" name=""Info"" color=""7"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "<layer number=""98"" name=""Guide"" color=""6"" fill=""1"" visible=""yes"" active=""yes""/>")
                PrintLine(1, "</layers>")
                PrintLine(1, "<library>")
                ' The description text is escaped (&lt; and so on), so it stays character data
                ' inside the description element and does not become child elements.
                PrintLine(1, "<description>&lt;b&gt;https://parts-finder.example&lt;/b&gt;&lt;p&gt;")
                PrintLine(1, "&lt;author&gt;Created by ObraTro&lt;/author&gt;</description>")
                PrintLine(1, "<packages>")
                PrintLine(1, "</packages>")
                PrintLine(1, "<symbols>")
                PrintLine(1, "</symbols>")
                PrintLine(1, "<devicesets>")
                PrintLine(1, "</devicesets>")
                PrintLine(1, "</library>")
                PrintLine(1, "</drawing>")
                PrintLine(1, "</eagle>")
                FileClose(1)
            End If
            Dim writersettings As New XmlWriterSettings
            ' Indenting puts whitespace nodes between elements. frm_EAGLE_Load relies on this,
            ' because ReadElementContentAsString leaves its reader on the next node and the loop's Read then
            ' steps past it.
            writersettings.Indent = True
            ' The file goes one folder above Application.UserAppDataPath, the same path
            ' frm_EAGLE_Load checks. XmlWriter.Create replaces any existing settings file rather
            ' than merging into it.
            Dim writer As XmlWriter = XmlWriter.Create(Application.UserAppDataPath + "\..\EAGLE.xml", writersettings)
            writer.WriteComment("Library Loader Settings for EAGLE")
            writer.WriteStartElement("Settings")
            writer.WriteStartElement("Libraries")
            writer.WriteStartElement("Directory")
            writer.WriteString(txt_libDir.Text)
            writer.WriteEndElement()

            ' Libraries is still open, so ShowInstruction becomes its child next to Directory:
            ' Settings > Libraries > Directory, ShowInstruction.
            writer.WriteStartElement("ShowInstruction")
            ' Stored as "1" or "0"; the load handler treats only "1" as checked.
            If (Chk_ShowInstruction.Checked) Then
                writer.WriteString("1")
            Else
                writer.WriteString("0")
            End If
            writer.WriteEndElement()

            ' WriteEndDocument closes the elements still open, Libraries and Settings, in that
            ' order.
            writer.WriteEndDocument()
            ' Close flushes the buffered output; until it runs, the file on disk can be
            ' incomplete.
            writer.Close()

            writer = Nothing
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Restores the saved folder and checkbox, labels whether the library file exists, then reads
    ''' FEM. The settings loop reacts to an element named Directory or ShowInstruction at any depth,
    ''' and a missing settings file leaves both controls at their designer defaults.
    ''' </summary>
    Private Sub frm_EAGLE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If File.Exists(Application.UserAppDataPath + "\..\EAGLE.xml") Then
            Dim readertts As XmlReader = New XmlTextReader(Application.UserAppDataPath + "\..\EAGLE.xml")
            While (readertts.Read())
                If (readertts.NodeType = XmlNodeType.Element) Then
                    If (readertts.Name = "Directory") Then
                        txt_libDir.Text = readertts.ReadElementContentAsString()
                    ElseIf (readertts.Name = "ShowInstruction") Then
                        ' ReadInnerXml returns the raw content, so exactly "1" checks the box and
                        ' anything else, such as " 1" or an empty element, clears it.
                        If (readertts.ReadInnerXml() = "1") Then
                            Chk_ShowInstruction.Checked = True
                        Else : Chk_ShowInstruction.Checked = False
                        End If
                    End If
                End If
            End While
            readertts.Close()
        End If
        ' Repeats the TextChanged check because assigning an unchanged Text, such as empty when no
        ' settings were saved, raises no TextChanged event; without this the label would keep its
        ' designer text.
        If (File.Exists(txt_libDir.Text + "\ObraTro_Parts.lbr")) Then
            txt_Name.Text = "ObraTro_Parts.lbr"
        Else
            txt_Name.Text = "ObraTro_Parts.lbr will be created."
        End If

        ' Each fem element overwrites FEM, so it ends up with the inner content of the last one
        ' found, or keeps its earlier value if there is none.
        Dim reader As XmlReader = New XmlTextReader(Application.UserAppDataPath + "\..\LibraryLoader.xml")
        While (reader.Read())
            If (reader.NodeType = XmlNodeType.Element) Then
                If (reader.Name = "fem") Then
                    FEM = reader.ReadInnerXml()
                End If
            End If
        End While
        reader.Close()
    End Sub
    ''' <summary>
    ''' Case-sensitive prefix match over the name of each running process; for example, name "abc"
    ''' matches a process called "abcd". ProcessName has no .exe extension, so name should not
    ''' include one.
    ''' </summary>
    Private Function isprocessrunning(name As String) As Boolean
        For Each clsProcess As Process In Process.GetProcesses()
            If clsProcess.ProcessName.StartsWith(name) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Runs on each keystroke and on each programmatic assignment, so the label always reflects
    ''' whether the library file exists in the folder currently typed.
    ''' </summary>
    Private Sub txt_libDir_TextChanged(sender As Object, e As EventArgs) Handles txt_libDir.TextChanged
        If (File.Exists(txt_libDir.Text + "\ObraTro_Parts.lbr")) Then
            txt_Name.Text = "ObraTro_Parts.lbr"
        Else
            txt_Name.Text = "ObraTro_Parts.lbr will be created."
        End If
    End Sub

    Private Sub LnkLbl_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_Help.LinkClicked
        ' Marks the link as visited, then opens the help page with the shell's default handler for
        ' the address.
        LnkLbl_Help.LinkVisited = True
        Process.Start("http://www.ecad-vendor.example/eagle/")
    End Sub

    ''' <summary>
    ''' Plain wrapper over _FEM. When its value equals "No", compared without regard to case,
    ''' frm_FEM is shown as this form closes.
    ''' </summary>
    Public Property FEM As String
        Get
            Return _FEM
        End Get
        Set(value As String)
            _FEM = value
        End Set
    End Property

    Private Sub frm_EAGLE_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Invoke runs the append on the thread that owns LL.txt_folderactivity. The text is
        ' appended however the form was closed: OK, Cancel or the window's close box.
        LL.txt_folderactivity.Invoke(Sub() LL.txt_folderactivity.AppendText("ECAD Tool configured" + vbNewLine + "Now click ""Open ECAD Model"" or ""Search for Parts""" + vbNewLine))
        If (FEM = "No") Then
            ' ShowDialog is modal, so this handler returns only after frm_FEM closes.
            frm_FEM.ShowDialog()
        End If


    End Sub
End Class
