Imports System.Xml.Linq
Imports Library_Loader

''' <summary>
''' A file landing in the downloads folder, handed to processdownload as the watcher does.
''' </summary>
Public Class ProcessDownloadTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folders under the temp path, named with a fresh GUID, so
    ''' parallel tests and leftovers from an earlier run do not share files.
    ''' </summary>
    ReadOnly downloads As String = Path.Combine(Path.GetTempPath(), "ll-downloads-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The library folder name carries "&amp;" and "-", so every library path written by
    ''' processdownload runs through those characters.
    ''' </summary>
    ReadOnly library As String = Path.Combine(Path.GetTempPath(), "ll-library-R&D-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The main window whose processdownload method the tests call directly and whose
    ''' folder-activity text box they read afterwards.
    ''' </summary>
    ReadOnly ll As LL = MainWindow()

    ''' <summary>
    ''' A minimal legacy symbol library holding one "DEF R1" block and ending in "#End Library"; the
    ''' first test merges it twice and expects one definition and that marker still last.
    ''' </summary>
    Const KicadLib As String = "EESchema-LIBRARY Version 2.4" & vbLf & "#encoding utf-8" & vbLf & "DEF R1 R 0 0 N Y 1 F N" & vbLf & "F0 ""R"" 0 0 50 H V C CNN" & vbLf & "ENDDEF" & vbLf & "#End Library" & vbLf

    ''' <summary>
    ''' xUnit builds a new instance for each test and calls Dispose after it, so both folders exist
    ''' before any drop and are removed recursively with everything extracted into them.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(downloads)
        Directory.CreateDirectory(library)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(downloads, True)
        Directory.Delete(library, True)
    End Sub

    ''' <summary>
    ''' Settings arrive as name/value pairs, so an odd count would index past the end at settings(i
    ''' + 1); for example "Directory", library, "ShowInstruction", "0" saves
    ''' &lt;Settings&gt;&lt;Directory&gt;…&lt;/Directory&gt;&lt;ShowInstruction&gt;0&lt;/ShowInstruction&gt;&lt;/Settings&gt;.
    ''' With toolFile Nothing, no tool file is written.
    ''' </summary>
    Private Sub UseTool(tool As String, toolFile As String, ParamArray settings() As String)
        WriteMainSettings("DownloadsFolder", downloads, "YourEcadTool", tool, "userID", "7", "webPrefix", "0")
        If toolFile IsNot Nothing Then
            Dim doc As New XElement("Settings")
            For i As Integer = 0 To settings.Length - 1 Step 2
                doc.Add(New XElement(settings(i), settings(i + 1)))
            Next
            doc.Save(SettingsFile(toolFile))
        End If
    End Sub

    ''' <summary>
    ''' Builds a zip in the downloads folder from path/content pairs and passes its bare name and
    ''' full path to processdownload. It returns what the DialogCloser saw during the call, so an
    ''' empty list means no message box appeared.
    ''' </summary>
    Private Function Drop(name As String, ParamArray entries() As String) As List(Of String)
        Using closer As New DialogCloser()
            ll.processdownload(name, NewZip(Path.Combine(downloads, name), entries))
            Return closer.Seen
        End Using
    End Function

    <Fact>
    Sub KiCad_model_is_merged_into_the_parts_library_without_doubles()
        UseTool("KiCad EDA", "KICAD.xml", "Directory", library, "ShowInstruction", "0")
        Dim entries() As String = {"R1/KICAD/R1.lib", KicadLib, "R1/KICAD/R1.kicad_sym", "(kicad_symbol_lib (version 1)" & vbLf & "  (symbol ""R1"" (pin ""a (b)"" ))" & vbLf & ")",
                                   "R1/KICAD/R0603.kicad_mod", "(module R0603)", "R1/3D/R0603.stp", "ISO-10303-21;"}
        ' The same zip is dropped twice, so the merge must not add a second R1 or raise any dialog
        ' on the repeat.
        Assert.Empty(Drop("LIB_R1.zip", entries))
        Assert.Empty(Drop("LIB_R1.zip", entries))

        Dim libText As String = File.ReadAllText(Path.Combine(library, "ObraTro_Parts.lib"))
        ' The trailing space keeps a line such as "DEF R10" from being counted.
        Assert.Equal(1, libText.Split(vbLf).Count(Function(l) l.StartsWith("DEF R1 ")))
        Assert.EndsWith("#End Library", libText.TrimEnd())
        Dim sym As String = File.ReadAllText(Path.Combine(library, "ObraTro_Parts.kicad_sym"))
        ' Splitting on the symbol header gives one piece more than the number of headers, hence
        ' the "- 1".
        Assert.Equal(1, sym.Split({"(symbol ""R1"""}, StringSplitOptions.None).Length - 1)
        ' Equal counts of "(" and ")" show the merged symbol file is still balanced, including the
        ' quoted pin name "a (b)".
        Assert.Equal(sym.Count(Function(c) c = "("c), sym.Count(Function(c) c = ")"c))
        Assert.True(File.Exists(Path.Combine(library, "ObraTro_Parts.pretty", "R0603.kicad_mod")))
        Assert.True(File.Exists(Path.Combine(library, "ObraTro_Parts.3dshapes", "R0603.stp")))
        Assert.Contains("R1 loaded for KiCad EDA", ll.txt_folderactivity.Text)
    End Sub

    <Fact>
    Sub EAGLE_part_is_added_into_the_library_the_dialog_created()
        UseTool("EAGLE", "EAGLE.xml", "Directory", library, "ShowInstruction", "0")
        ' OK in frm_EAGLE creates the parts .lbr first; the drops then add into that file.
        WithDialog(Of frm_EAGLE)(Sub(f) Click(f, "btn_OK"))
        Dim part As String = "<?xml version=""1.0""?><eagle><drawing><library><packages><package name=""R0603""/></packages>" &
                             "<symbols><symbol name=""R""/></symbols><devicesets><deviceset name=""R1""/></devicesets></library></drawing></eagle>"

        Drop("LIB_R1.zip", "R1/EAGLE/R1.lbr", part)
        Drop("LIB_R1.zip", "R1/EAGLE/R1.lbr", part)

        Dim lbr As XDocument = XDocument.Load(Path.Combine(library, "ObraTro_Parts.lbr"))
        Assert.Single(lbr.Descendants("package"), Function(p) p.Attribute("name").Value = "R0603")
        Assert.Single(lbr.Descendants("symbol"))
        Assert.Single(lbr.Descendants("deviceset"))
        ' The dropped part has no layer elements, so any layer found here comes from the library
        ' the dialog created.
        Assert.NotEmpty(lbr.Descendants("layer"))
    End Sub

    <Fact>
    Sub TARGET_part_goes_to_the_clipboard_with_its_category_and_any_STEP_file()
        ' No Directory is given for this tool; the part goes to the clipboard with these category
        ' values.
        UseTool("TARGET 3001!", "TARGET.xml", "Category", "Resistors", "Sub-Category", "SMD", "Component_Type_Id", "12")
        Drop("LIB_R1.zip", "R1/TARGET/R1.cxf", "[Component]" & vbCrLf & "Name=R1", "R1/3D/R0603.stp", "ISO-10303-21;")

        Assert.Equal("Resistors", ll.cat)
        Assert.Equal("12", ll.CTID)
        ' The STEP file is extracted into a downloads subfolder named after the part's folder in
        ' the zip.
        Dim stp As String = Path.Combine(downloads, "R1", "R0603.stp")
        Assert.Equal(stp, ll.stpFile)
        Assert.True(File.Exists(stp))
        ' The clipboard holds the format marker, then a STEP line with the extracted path, then
        ' the .cxf text unchanged.
        Assert.Equal("$CF_TARGET_CXF" & vbCrLf & "STEP=" & stp & vbCrLf & "[Component]" & vbCrLf & "Name=R1", Clipboard.GetText())

        ' A part without a 3D entry gets no STEP line and raises no dialog.
        Assert.Empty(Drop("LIB_R2.zip", "R2/TARGET/R2.cxf", "[Component]" & vbCrLf & "Name=R2"))
        Assert.Equal("$CF_TARGET_CXF" & vbCrLf & "[Component]" & vbCrLf & "Name=R2", Clipboard.GetText())
    End Sub

    <Fact>
    Sub A_tool_with_no_destination_gets_the_part_in_a_folder_named_after_it()
        ' Passing Nothing writes no tool file, so this tool has no destination folder configured.
        UseTool("Altium Designer", Nothing)
        Drop("R1-part-1.zip", "R1/ALTIUM/R1.SchLib", "schematic", "R1/KICAD/R1.lib", KicadLib, "R1/3D/R0603.stp", "ISO-10303-21;")

        ' Only the tool's own files and the 3D model reach the part folder; the KICAD entries in
        ' the same zip are left out.
        Assert.Equal({"R0603.stp", "R1.SchLib"}, Directory.GetFiles(Path.Combine(downloads, "R1")).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
    End Sub

    <Fact>
    Sub A_part_wizard_zip_gives_its_epw_files_to_the_downloads_folder()
        UseTool("KiCad EDA", Nothing)
        Drop("x-ecad-part-wizard-1.zip", "wizard/R1.epw", "p=1")
        ' The .epw lands directly in downloads, without its "wizard/" folder.
        Assert.Equal("p=1", File.ReadAllText(Path.Combine(downloads, "R1.epw")))
    End Sub

    <Fact>
    Sub Files_of_other_kinds_and_broken_zips()
        UseTool("KiCad EDA", Nothing)
        ' A non-zip file and a file with a .zip name but no zip content are both handed over like
        ' watcher events.
        File.WriteAllText(Path.Combine(downloads, "notes.txt"), "x")
        File.WriteAllText(Path.Combine(downloads, "LIB_bad.zip"), "not a zip")
        Using closer As New DialogCloser()
            ll.processdownload("notes.txt", Path.Combine(downloads, "notes.txt"))
            Assert.Empty(closer.Seen)
            ll.processdownload("LIB_bad.zip", Path.Combine(downloads, "LIB_bad.zip"))
            ' The broken zip raises exactly one dialog, while the text file raised none.
            Assert.Single(closer.Seen)
        End Using
        ' Neither input is deleted and nothing else is left in downloads.
        Assert.Equal({"LIB_bad.zip", "notes.txt"}, Directory.GetFileSystemEntries(downloads).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
    End Sub

End Class
