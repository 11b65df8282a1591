Imports System.Xml.Linq
Imports Library_Loader

''' <summary>
''' Each ECAD tool's settings dialog, shown as LL's Settings shows it: OK writes the tool's XML
''' beside LibraryLoader.xml, and the next Load reads it back.
''' </summary>
Public Class SettingsDialogTests

    ReadOnly ll As LL = MainWindow()
    ''' <summary>
    ''' Temp folder holding "&amp;" and "-", used as the directory the dialogs are given and must
    ''' save back.
    ''' </summary>
    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "ll-settings-R&D-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Built from HOME; the frm_PULSONIX test expects this path's "Pulsonix/STEP" folder as the
    ''' only STEP choice.
    ''' </summary>
    ReadOnly cad As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "stand-ins", "cad")

    Public Sub New()
        ' With "fem" set to "Yes", the first-use message is not expected; the test for frm_FEM
        ' sets it to "No" to see it.
        WriteMainSettings("fem", "Yes")
        Directory.CreateDirectory(folder)
    End Sub

    ''' <summary>
    ''' Deleting the tool's XML makes its dialog start from defaults, e.g. Chk_ShowInstruction
    ''' checked.
    ''' </summary>
    Private Sub Forget(file As String)
        System.IO.File.Delete(SettingsFile(file))
    End Sub

    ''' <summary>
    ''' Each row pairs a dialog type with the XML file its OK writes; these dialogs are driven only
    ''' through Chk_ShowInstruction and btn_OK.
    ''' </summary>
    <Theory>
    <InlineData(GetType(frm_ALTIUM), "ALTIUM.xml")>
    <InlineData(GetType(frm_EasyEDA), "EasyEDA.xml")>
    <InlineData(GetType(frm_SWPCB), "SWPCB.xml")>
    <InlineData(GetType(frm_CircuitStudio), "CircuitStudio.xml")>
    <InlineData(GetType(frm_Quadcept), "Quadcept.xml")>
    <InlineData(GetType(frm_Proteus), "Proteus.xml")>
    Sub Instruction_only_dialogs_save_and_reload(dialogType As Type, file As String)
        Forget(file)
        ' Cleared so the StartsWith check can only match the message written by this OK.
        ll.txt_folderactivity.Clear()
        ' Activator gives a fresh instance, so the later reopen really reloads from the saved file
        ' rather than reusing this form's state.
        Dim dialog As Form = DirectCast(Activator.CreateInstance(dialogType), Form)
        Using closer As New DialogCloser()
            dialog.Show()
            Assert.True(Find(Of CheckBox)(dialog, "Chk_ShowInstruction").Checked)
            Find(Of CheckBox)(dialog, "Chk_ShowInstruction").Checked = False
            Click(dialog, "btn_OK")
        End Using
        ' An unchecked box is stored as the text "0".
        Assert.Equal("0", ReadSetting(file, "ShowInstruction"))
        Assert.StartsWith("ECAD Tool configured", ll.txt_folderactivity.Text)

        dialog = DirectCast(Activator.CreateInstance(dialogType), Form)
        dialog.Show()
        ' The new instance reads the file on Show, so the unchecked state survives the reopen.
        Assert.False(Find(Of CheckBox)(dialog, "Chk_ShowInstruction").Checked)
        dialog.Dispose()
    End Sub

    <Fact>
    Sub KiCad_asks_for_a_directory_then_saves_it()
        Forget("KICAD.xml")
        ' The first OK comes with an empty directory and must be refused with a reminder; the
        ' second, after the folder is set, saves.
        Dim seen = WithDialog(Of frm_KICAD)(Sub(f)
                                                Click(f, "btn_OK")
                                                f.txt_libDir.Text = folder
                                                f.Chk_ShowInstruction.Checked = False
                                                Click(f, "btn_OK")
                                            End Sub)
        ' Only one message, so the second OK passed its checks without any further dialog.
        Assert.Equal({"ObraTro - Library Loader: Please complete all KiCad settings."}, seen)
        Assert.Equal(folder, ReadSetting("KICAD.xml", "Directory"))
        WithDialog(Of frm_KICAD)(Sub(f)
                                     Assert.Equal(folder, f.txt_libDir.Text)
                                     Assert.False(f.Chk_ShowInstruction.Checked)
                                     ' The chosen folder holds no library yet, so the dialog
                                     ' reports the file will be created.
                                     Assert.Equal("ObraTro_Parts.lib will be created.", f.txt_PRT.Text)
                                 End Sub)
    End Sub

    <Fact>
    Sub First_use_shows_frm_FEM_whose_OK_records_it()
        WriteMainSettings("fem", "No")
        ' Even when the dialog is cancelled, the first-use message is the single dialog seen.
        Dim seen = WithDialog(Of frm_KICAD)(Sub(f) Click(f, "btn_Cancel"))
        Assert.Equal({"Loading your First ECAD Model: "}, seen)
        Dim fem As New frm_FEM()
        fem.Show()
        ' OK in frm_FEM writes "Yes" back to "fem" in LibraryLoader.xml.
        Click(fem, "btn_OK")
        Assert.Equal("Yes", ReadSetting("LibraryLoader.xml", "fem"))
    End Sub

    <Fact>
    Sub EAGLE_OK_creates_the_parts_library_and_saves_the_directory()
        WithDialog(Of frm_EAGLE)(Sub(f)
                                     f.txt_libDir.Text = folder
                                     Click(f, "btn_OK")
                                 End Sub)
        ' The created library's root must have exactly one child, named "drawing".
        Assert.Equal("drawing", XDocument.Load(Path.Combine(folder, "ObraTro_Parts.lbr")).Root.Elements().Single().Name.LocalName)
        ' On reopen, the dialog shows the library file name found in the saved directory.
        WithDialog(Of frm_EAGLE)(Sub(f) Assert.Equal("ObraTro_Parts.lbr", f.txt_Name.Text))
    End Sub

    <Fact>
    Sub Altium_Designer_X_saves_its_directory()
        Forget("AD.xml")
        Dim seen = WithDialog(Of frm_AD)(Sub(f)
                                             Click(f, "btn_OK")
                                             f.txt_libDir.Text = folder
                                             Click(f, "btn_OK")
                                         End Sub)
        ' Exactly one dialog: the reminder from the first OK with no directory.
        Assert.Single(seen)
        WithDialog(Of frm_AD)(Sub(f) Assert.Equal(folder, f.txt_libDir.Text))
    End Sub

    <Fact>
    Sub OrCAD_Allegro_saves_its_paths()
        WithDialog(Of frm_CADENCE)(Sub(f)
                                       f.txt_pad.Text = folder & "/pad"
                                       f.txt_psm.Text = folder & "/psm"
                                       f.txt_stp.Text = folder & "/stp"
                                       Click(f, "btn_OK")
                                   End Sub)
        WithDialog(Of frm_CADENCE)(Sub(f)
                                       Assert.Equal(folder & "/psm", f.txt_psm.Text)
                                       ' No version was chosen, so "Allegro 17 or later" is the
                                       ' value shown after reloading.
                                       Assert.Equal("Allegro 17 or later", f.cbo_Version.Text)
                                   End Sub)
    End Sub

    <Fact>
    Sub DipTrace_saves_its_3D_folder()
        WithDialog(Of frm_DIPTRACE)(Sub(f)
                                        f.txt_3D.Text = folder
                                        Click(f, "btn_OK")
                                    End Sub)
        WithDialog(Of frm_DIPTRACE)(Sub(f) Assert.Equal(folder, f.txt_3D.Text))
    End Sub

    <Theory>
    <InlineData(GetType(frm_CR_5000), "CR-5000.xml")>
    <InlineData(GetType(frm_CR_8000), "CR-8000.xml")>
    Sub CR_dialogs_ask_for_the_symbol_path_then_save_paths_and_layer_names(dialogType As Type, file As String)
        Forget(file)
        Dim dialog As Form = DirectCast(Activator.CreateInstance(dialogType), Form)
        Using closer As New DialogCloser()
            dialog.Show()
            Click(dialog, "btn_OK")
            ' The first OK, with no symbol path, gives this one message and saves nothing.
            Assert.Equal({"ObraTro - Library Loader: Please select symbol library path before clicking OK."}, closer.Seen)
            Find(Of TextBox)(dialog, "txt_symLib").Text = folder
            Find(Of TextBox)(dialog, "txt_model3D").Text = folder & "/3d"
            Find(Of TextBox)(dialog, "txt_YNST").Text = "SILK_A"
            Click(dialog, "btn_OK")
        End Using
        ' The value typed in txt_YNST is stored under the "Silk-Top" key.
        Assert.Equal("SILK_A", ReadSetting(file, "Silk-Top"))
        dialog = DirectCast(Activator.CreateInstance(dialogType), Form)
        dialog.Show()
        Assert.Equal(folder & "/3d", Find(Of TextBox)(dialog, "txt_model3D").Text)
        Assert.Equal("SILK_A", Find(Of TextBox)(dialog, "txt_YNST").Text)
        dialog.Dispose()
    End Sub

    <Fact>
    Sub PADS_lists_the_libraries_of_its_ini_and_saves_the_choice()
        WithDialog(Of frm_PADS)(Sub(f)
                                    ' The three entries come from the ini file the dialog reads.
                                    Assert.Equal(3, f.cbo_SymLib.Items.Count)
                                    f.cbo_SymLib.SelectedIndex = 2
                                    f.cbo_PcbLib.SelectedIndex = 1
                                    f.cbo_PrtLib.SelectedIndex = 0
                                    Click(f, "btn_OK")
                                End Sub)
        ' Index 2 of the symbol list is saved under "Logic" and ends in "Passives".
        Assert.EndsWith("Passives", ReadSetting("PADS.xml", "Logic"))
        WithDialog(Of frm_PADS)(Sub(f) Assert.Equal(1, f.cbo_PcbLib.SelectedIndex))
    End Sub

    <Fact>
    Sub PADS_Layout_netlist_asks_for_the_symbols_folder_then_saves()
        Dim seen = WithDialog(Of frm_DXDPADS)(Sub(f)
                                                  ' The folder box is emptied so the first OK must hit
                                                  ' the missing-folder check.
                                                  f.txt_symDir.Text = ""
                                                  Click(f, "btn_OK")
                                                  f.txt_symDir.Text = folder
                                                  f.cbo_PcbLib.SelectedIndex = 0
                                                  f.cbo_PrtLib.SelectedIndex = 1
                                                  Click(f, "btn_OK")
                                              End Sub)
        Assert.Equal({"ObraTro - Library Loader: Please select Symbols directory before clicking OK."}, seen)
        WithDialog(Of frm_DXDPADS)(Sub(f)
                                       Assert.Equal(folder, f.txt_symDir.Text)
                                       Assert.Equal(1, f.cbo_PrtLib.SelectedIndex)
                                   End Sub)
    End Sub

    <Fact>
    Sub Pulsonix_falls_back_to_the_9_0_layout_here_and_saves_the_STEP_folder()
        Forget("PULSONIX.xml")
        WithDialog(Of frm_PULSONIX)(Sub(f)
                                        ' Here the dialog uses the 9.0-or-earlier layout, with
                                        ' GroupBox1 disabled and one STEP folder offered.
                                        Assert.False(f.GroupBox1.Enabled)
                                        Assert.Equal({cad & "/Pulsonix/STEP"}, f.cbo_STEP.Items.Cast(Of String))
                                        f.cbo_Version.SelectedItem = "9.0 or earlier"
                                        f.cbo_STEP.SelectedIndex = 0
                                        f.btn_OK.PerformClick()
                                    End Sub)
        Assert.Equal(cad & "/Pulsonix/STEP", ReadSetting("PULSONIX.xml", "StepDirectory"))
    End Sub

    <Fact>
    Sub TARGET_gets_its_categories_from_the_program_and_saves_the_choice()
        Forget("TARGET.xml")
        WithDialog(Of frm_TARGET)(Sub(f)
                                      Dim waited As Integer = 0
                                      ' Waits for the "$CAT " reply on the clipboard: the loop
                                      ' ends once waited reaches 101, so at most 101 sleeps of 100
                                      ' ms, about 10 s. If the reply never comes, the list asserts
                                      ' below fail.
                                      Do Until Clipboard.GetText().Contains("$CAT ") Or waited > 100
                                          Threading.Thread.Sleep(100)
                                          waited += 1
                                      Loop
                                      ' The private click handler is called by reflection to fill
                                      ' cbo_Cat from the clipboard reply.
                                      CallPrivate(f, "cbo_Cat_Click", f, EventArgs.Empty)
                                      Assert.Equal({"Capacitors", "Integrated Circuits", "Resistors"}, f.cbo_Cat.Items.Cast(Of String))
                                      ' Index 2 is "Resistors"; selecting it fills cbo_SubCat.
                                      f.cbo_Cat.SelectedIndex = 2
                                      Assert.Equal({"Chip 0603", "Chip 0805"}, f.cbo_SubCat.Items.Cast(Of String))
                                      f.cbo_SubCat.SelectedIndex = 1
                                      Click(f, "btn_OK")
                                  End Sub)
        ' Resistors with "Chip 0805" maps to type id "32", which is saved rather than the names
        ' alone.
        Assert.Equal("32", ReadSetting("TARGET.xml", "Component_Type_Id"))
        WithDialog(Of frm_TARGET)(Sub(f) Assert.Equal("Chip 0805", f.cbo_SubCat.Text))
    End Sub

    <Fact>
    Sub xPCB_Layout_lists_the_partitions_of_the_central_library_and_saves()
        ' Lays out a central library beside Central.lmc: two symbol partitions, one cell partition
        ' and one parts partition.
        For Each subFolder As String In {"SymbolLibs/Analog", "SymbolLibs/Digital", "CellDBLibs", "PartsDBLibs"}
            Directory.CreateDirectory(Path.Combine(folder, subFolder))
        Next
        System.IO.File.WriteAllText(Path.Combine(folder, "CellDBLibs", "Resistors.cel"), "")
        System.IO.File.WriteAllText(Path.Combine(folder, "PartsDBLibs", "Resistors.pdb"), "")
        ' The CentralLibrary path is joined with a backslash; the partitions are still found in
        ' the folders next to it.
        Dim settings As New XElement("Settings", New XElement("CentralLibrary", folder & "\Central.lmc"))
        settings.Save(SettingsFile("XPEDITION.xml"))
        Dim seen = WithDialog(Of frm_XPEDITION2)(Sub(f)
                                                     ' Sorted before comparing, as the directory listing
                                                     ' order is not relied on.
                                                     Assert.Equal({"Analog", "Digital"}, f.cbo_Sym.Items.Cast(Of String).OrderBy(Function(x) x))
                                                     ' OK before txt_bin is set must raise the common-bin
                                                     ' reminder.
                                                     Click(f, "btn_OK")
                                                     f.txt_bin.Text = folder
                                                     f.cbo_Sym.SelectedIndex = 0
                                                     f.cbo_Cel.SelectedIndex = 0
                                                     f.cbo_Prt.SelectedIndex = 0
                                                     Click(f, "btn_OK")
                                                 End Sub)
        Assert.Equal({"ObraTro - Library Loader: Please select common bin directory before clicking OK."}, seen)
        ' The saved parts partition is the .pdb file's name without its extension.
        Assert.Equal("Resistors", ReadSetting("XPEDITION.xml", "PartsPartition"))
    End Sub

    <Fact>
    Sub CADSTAR_Edit_changes_the_lists_in_step_and_OK_saves_them()
        Forget("CADSTAR.xml")
        WithDialog(Of frm_CADSTAR)(Sub(f)
                                       ' Choosing attribute 1 moves cbo_yourAttrName to the same
                                       ' index.
                                       f.cbo_attrName.SelectedIndex = 1
                                       Assert.Equal(1, f.cbo_yourAttrName.SelectedIndex)
                                       Dim edit As New frm_editAttrsCS()
                                       edit.Show()
                                       Assert.Equal("Manufacturer_Part_Number", edit.txt_ourAttrName.Text)
                                       edit.txt_yourAttrName.Text = "MPN"
                                       edit.cbo_attrUsage.Text = "Components"
                                       Click(edit, "btn_OK")
                                       ' Only item 1 of both lists changes after the edit dialog's
                                       ' OK; item 0 keeps its default.
                                       Assert.Equal("MPN", f.cbo_yourAttrName.Items(1))
                                       Assert.Equal("Components", f.cbo_attrUsage.Items(1))
                                       Assert.Equal("Manufacturer_Name", f.cbo_yourAttrName.Items(0))
                                       Click(f, "btn_OK")
                                   End Sub, Library_Loader.My.MyProject.Forms.frm_CADSTAR)
        WithDialog(Of frm_CADSTAR)(Sub(f)
                                       ' After OK and reopening, both edited lists are read back
                                       ' from CADSTAR.xml.
                                       Assert.Equal({"Manufacturer_Name", "MPN"}, f.cbo_yourAttrName.Items.Cast(Of String))
                                       Assert.Equal({"Parts Library", "Components"}, f.cbo_attrUsage.Items.Cast(Of String))
                                   End Sub)
    End Sub

End Class
