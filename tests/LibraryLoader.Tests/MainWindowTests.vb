''' <summary>
''' Drives real forms on the test thread to check the settings file rewrite, hiding on close and
''' quitting from the tray menu, first-start web prefix detection, the auto-start Run value,
''' numbered copies and the search choice dialog. Most tests first rebuild LibraryLoader.xml with
''' WriteMainSettings and then use the window from MainWindow or a new LL. Calls that block in
''' ShowDialog, Show or Application.Run are only ended by WinForms timers started beforehand, whose
''' ticks run on this same thread. Watching is stopped and temporary folders are deleted before the
''' final assertion, so cleanup still happens when that assertion fails.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Sub UpdateXML_keeps_the_fields_it_does_not_edit()
        ' The "&" in town checks that XML escaping survives the rewrite, and fem "No" replaces the
        ' "Yes" that WriteMainSettings puts in by default.
        WriteMainSettings("userID", "42", "emailAddress", "ann@example.com", "webPrefix", "rs", "fem", "No", "town", "Stoke & Trent")
        Dim ll = MainWindow()
        ll.txt_watchpath.Text = "/tmp/dl"
        ll.cbo_EcadTool.SelectedItem = "EAGLE"

        ' Only the downloads folder and the ECAD tool are set on screen; the later checks on
        ' userID, email, web prefix, fem and town show that fields UpdateXML does not edit come
        ' through unchanged.
        ll.UpdateXML()

        Assert.Equal("/tmp/dl", ReadSetting("LibraryLoader.xml", "DownloadsFolder"))
        Assert.Equal("EAGLE", ReadSetting("LibraryLoader.xml", "YourEcadTool"))
        Assert.Equal("42", ReadSetting("LibraryLoader.xml", "userID"))
        Assert.Equal("ann@example.com", ReadSetting("LibraryLoader.xml", "emailAddress"))
        Assert.Equal("rs", ReadSetting("LibraryLoader.xml", "webPrefix"))
        Assert.Equal("No", ReadSetting("LibraryLoader.xml", "fem"))
        Assert.Equal("Stoke & Trent", ReadSetting("LibraryLoader.xml", "town"))
    End Sub

    ''' <summary>
    ''' Set by ShownMainWindow so that each test can stop watching and delete its own folder
    ''' afterwards.
    ''' </summary>
    Private downloads As String

    ''' <summary>
    ''' The main window of a registered user, shown as the program shows it, watching a folder of
    ''' its own.
    ''' </summary>
    Private Function ShownMainWindow() As Library_Loader.LL
        ' A GUID in "N" format is 32 hex digits with no hyphens, so each run gets a new folder
        ' name.
        downloads = Path.Combine(Path.GetTempPath(), "ll-exit-" & Guid.NewGuid().ToString("N"))
        ' A user ID and an email are given so that start-up is not treated as a first start.
        WriteMainSettings("DownloadsFolder", downloads, "userID", "7", "emailAddress", "ann@example.com")
        Dim ll = MainWindow()
        ll.Show()
        Return ll
    End Function

    <Fact>
    Sub Close_hides_the_window_and_Exit_in_the_tray_menu_ends_the_message_loop()
        Dim ll = ShownMainWindow()
        ll.Close()
        ' Or evaluates both sides, and the window must be neither visible nor disposed, so Close
        ' only hid it.
        Assert.False(ll.Visible Or ll.IsDisposed)
        Dim stillRunning As Boolean = False
        ' If Exit fails to end the loop within 5 s, the watchdog flags it and ends the loop
        ' itself, so the test fails rather than hangs.
        Dim watchdog As New Timer With {.Interval = 5000}
        AddHandler watchdog.Tick, Sub()
                                      stillRunning = True
                                      Application.ExitThread()
                                  End Sub
        ' The tick only fires once Application.Run is pumping messages, and Stop makes it click
        ' just once.
        Dim click As New Timer With {.Interval = 100}
        AddHandler click.Tick, Sub()
                                   click.Stop()
                                   ll.ExitToolStripMenuItem.PerformClick()
                               End Sub
        click.Start()
        watchdog.Start()
        ' With no form given, Run returns only when ExitThread ends the loop, either from the menu
        ' item or from the watchdog.
        Application.Run()
        watchdog.Dispose()
        ll.StopWatching()
        Directory.Delete(downloads, True)
        Assert.False(stillRunning)
    End Sub

    <Fact>
    Sub Closing_Account_Registration_without_registering_closes_the_main_window()
        Dim ll = ShownMainWindow()
        Dim register As New Library_Loader.frm_WebRegister()
        ' ShowDialog blocks, so the close has to be scheduled on a timer before the dialog is
        ' shown.
        Dim close As New Timer With {.Interval = 100}
        AddHandler close.Tick, Sub()
                                   close.Stop()
                                   register.Close()
                               End Sub
        close.Start()
        register.ShowDialog()
        close.Dispose()
        ' Read before Dispose below, which would make IsDisposed true in any case.
        Dim closed As Boolean = ll.IsDisposed
        ll.StopWatching()
        ll.Dispose()
        Directory.Delete(downloads, True)
        Assert.True(closed)
    End Sub

    ''' <summary>
    ''' First start (no user ID) with a part zip in the downloads folder, the window shown as the
    ''' program shows it; returns the web prefix that Load hands to Register. The dialogs are closed
    ''' with a user ID saved, as after registering, so that closing Register doesn't quit.
    ''' </summary>
    Private Function FirstStartWebPrefix(ParamArray entries() As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ll-first-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' The downloads folder holds one part zip with the given name and entry pairs for Load to
        ' look through.
        NewZip(Path.Combine(folder, "x-pcb-part-libraries.zip"), entries)
        WriteMainSettings("DownloadsFolder", folder)
        ' Called only so the default instance and its text box handle exist before the new LL
        ' loads.
        MainWindow()
        Dim webPrefix As String = Nothing
        Dim close As New Timer With {.Interval = 100}
        AddHandler close.Tick, Sub()
                                   ' Every modal form open at a tick is accepted. Before Register
                                   ' closes, its WebPrefix is taken and a user ID is saved, so
                                   ' that closing it is not taken as quitting.
                                   For Each form As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                       If TypeOf form Is Library_Loader.frm_Register Then
                                           webPrefix = DirectCast(form, Library_Loader.frm_Register).WebPrefix
                                           WriteMainSettings("DownloadsFolder", folder, "userID", "7")
                                       End If
                                       form.DialogResult = DialogResult.OK
                                   Next
                               End Sub
        close.Start()
        ' A new instance rather than the default one, so that Show runs its Load as a real first
        ' start.
        Dim first As New Library_Loader.LL()
        Try
            first.Show()
        Finally
            close.Dispose()
            first.StopWatching()
            first.Dispose()
        End Try
        ' Load must leave the folder with just the zip, with nothing extracted or added.
        Assert.Equal({"x-pcb-part-libraries.zip"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)))
        Directory.Delete(folder, True)
        Return webPrefix
    End Function

    <Fact>
    Sub First_start_takes_the_web_prefix_from_the_epw_in_the_newest_part_zip()
        ' A zip whose .epw holds "w=uk" gives "uk"; a zip with no .epw entry at all gives "0".
        Assert.Equal("uk", FirstStartWebPrefix("wizard\R1.epw", "p=1" & vbCrLf & "w=uk"))
        Assert.Equal("0", FirstStartWebPrefix("R1/KICAD/R1.lib", "EESchema-LIBRARY"))
    End Sub

    Private Function RunValue() As Object
        ' Returns Nothing when the current user's Run key has no value named after the product.
        Return Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue(Application.ProductName)
    End Function

    <Fact>
    Sub Auto_Start_writes_and_removes_the_Run_value_and_the_setting_follows()
        WriteMainSettings()
        Dim ll = MainWindow()
        ' It starts unchecked, so the first click below has to add the value and the second has to
        ' remove it.
        ll.AutoStartToolStripMenuItem.Checked = False

        CallPrivate(ll, "AutoStartToolStripMenuItem_Click", ll, EventArgs.Empty)
        ' The Run value is the quoted executable path followed by /minimized, and the setting is
        ' saved as the text "True" or "False".
        Assert.Equal("""" & Application.ExecutablePath & """ /minimized", RunValue())
        Assert.Equal("True", ReadSetting("LibraryLoader.xml", "AutoStart"))

        CallPrivate(ll, "AutoStartToolStripMenuItem_Click", ll, EventArgs.Empty)
        Assert.Null(RunValue())
        Assert.Equal("False", ReadSetting("LibraryLoader.xml", "AutoStart"))
    End Sub

    <Fact>
    Sub Installer_uninstall_removes_the_Run_value()
        ' A dummy value is planted for Uninstall to remove; the second Uninstall below has no
        ' assertion and must only cope with the value already being gone.
        Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True).SetValue("Library Loader", "x")
        Dim installer As New Library_Loader.OffLine.Installer.InstallerClass()
        installer.Uninstall(New Hashtable())
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue("Library Loader"))
        installer.Uninstall(New Hashtable())
    End Sub

    <Fact>
    Sub Open_ECAD_Model_copies_into_the_downloads_folder_numbering_a_name_in_use()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ll-copy-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim source As String = Path.Combine(Path.GetTempPath(), "part.epw")
        File.WriteAllText(source, "p=1")
        Dim ll = MainWindow()

        For i As Integer = 1 To 3
            ' Three copies to one target name: the first keeps it, and the next two become part-1
            ' and part-2.
            CallPrivate(ll, "CopyFile", source, Path.Combine(folder, "part.epw"), False, True)
        Next

        ' Ordinal order puts '-' (0x2D) before '.' (0x2E), so part-1.epw and part-2.epw sort ahead
        ' of part.epw.
        Assert.Equal({"part-1.epw", "part-2.epw", "part.epw"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Sub Search_for_Parts_choice_shows_the_saved_one_and_asks_when_none_is_picked()
        WriteMainSettings("sfp", "2")
        ' A saved sfp of "2" must already be chosen in the combo when the dialog opens.
        Dim seen = WithDialog(Of Library_Loader.frm_SFP)(Sub(f) Assert.Equal("RS Components", f.cbo_SFP.Text))
        ' The setting is reset to "2" so the second half starts from the same file.
        WriteMainSettings("sfp", "2")
        Dim sfp As New Library_Loader.frm_SFP()
        Using closer As New DialogCloser()
            sfp.Show()
            ' Index -1 clears the choice, so OK must raise exactly one message and leave the
            ' stored sfp at "2".
            sfp.cbo_SFP.SelectedIndex = -1
            Click(sfp, "btn_OK")
            Assert.Equal({"ObraTro - Library Loader: Please select where you would like to Search for Parts before clicking OK."}, closer.Seen)
        End Using
        Assert.Equal("2", ReadSetting("LibraryLoader.xml", "sfp"))
    End Sub

End Class
