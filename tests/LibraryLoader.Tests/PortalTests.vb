Imports Library_Loader

''' <summary>
''' Registration, login, places and model downloads through the program's own code, against the
''' parts portal stand-in that test.sh starts.
''' </summary>
Public Class PortalTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test registers under its own random
    ''' 8-hex-digit email.
    ''' </summary>
    ReadOnly email As String = "user" & Guid.NewGuid().ToString("N").Substring(0, 8) & "@example.com"
    ''' <summary>
    ''' Field initializers run before the constructor body, so the window is fetched before the
    ''' settings are rewritten.
    ''' </summary>
    ReadOnly ll As LL = MainWindow()

    Public Sub New()
        WriteMainSettings("DownloadsFolder", Path.GetTempPath(), "webPrefix", "0")
    End Sub

    Private Function FilledRegistration(alias_ As String) As frm_Register
        Dim f As New frm_Register()
        ' OnLoad is protected; calling it through reflection runs the form's load logic without
        ' showing the form.
        CallPrivate(f, "OnLoad", EventArgs.Empty)
        f.cbo_Title.Text = "Ms"
        f.txt_FirstName.Text = "Ann"
        f.txt_LastName.Text = "Lee"
        f.txt_Company.Text = "ACME"
        ' Index 11 is the job role that the login test later reads back as "Student".
        f.cbo_JobRole.SelectedIndex = 11
        f.cbo_Country.SelectedItem = "United Kingdom | GB"
        ' The first state and first town are picked, which the country test shows are England and
        ' Leeds.
        f.cbo_State.SelectedIndex = 0
        f.cbo_Town.SelectedIndex = 0
        f.txt_Email.Text = email
        f.txt_Password.Text = "pw1"
        f.txt_PasswordConfirm.Text = "pw1"
        f.txt_PublicAlias.Text = alias_
        f.cbo_EcadTool.SelectedItem = "KiCad EDA"
        f.chk_terms.Checked = True
        Return f
    End Function

    Private Function Register(f As frm_Register) As List(Of String)
        Using closer As New DialogCloser()
            ' The click handler is run directly, and the DialogCloser accepts any message box it
            ' opens, so nothing blocks.
            CallPrivate(f, "btn_Register_Click", f, EventArgs.Empty)
            Return closer.Seen
        End Using
    End Function

    <Fact>
    Sub Register_checks_each_field_then_stores_the_account()
        Dim alias_ As String = "ann" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim f As frm_Register = FilledRegistration(alias_)
        ' A mismatched confirmation is caught first; the bad email is caught next; each error is
        ' shown in lbl_Required.
        f.txt_PasswordConfirm.Text = "pw2"
        Register(f)
        Assert.Equal("Passwords do not match, please try again.", f.lbl_Required.Text)
        f.txt_PasswordConfirm.Text = "pw1"
        f.txt_Email.Text = "ann@"
        Register(f)
        Assert.Equal("Your Email address is not valid.", f.lbl_Required.Text)
        f.txt_Email.Text = email

        ' The third attempt has every field valid, so the account is stored.
        Register(f)

        ' The stored user ID must be digits only.
        Assert.Matches("^\d+$", ReadSetting("LibraryLoader.xml", "userID"))
        Assert.Equal(email, ReadSetting("LibraryLoader.xml", "emailAddress"))
        Assert.Equal("Leeds", ReadSetting("LibraryLoader.xml", "town"))
        Assert.Equal("User Name: " & email, ll.lbl_Email.Text)
    End Sub

    <Fact>
    Sub A_public_alias_in_use_is_offered_another()
        ' The first registration takes "taken" if it is still free, so the second attempt with
        ' that alias fails either way.
        Register(FilledRegistration("taken"))
        Dim other As String = email
        Dim f As frm_Register = FilledRegistration("taken")
        ' A different email means that only the alias clashes.
        f.txt_Email.Text = "x" & other

        Register(f)

        Assert.Equal("Public Alias already used. Please check and try again.", f.lbl_Required.Text)
        ' The alias offered keeps "taken" as its start but must differ from it.
        Assert.StartsWith("taken", f.txt_PublicAlias.Text)
        Assert.NotEqual("taken", f.txt_PublicAlias.Text)
    End Sub

    <Fact>
    Sub Login_fills_the_settings_from_the_account_and_refuses_a_wrong_password()
        Register(FilledRegistration("ann" & Guid.NewGuid().ToString("N").Substring(0, 6)))
        ' Rewriting clears the account that registration stored, so only the login below can fill
        ' these fields.
        WriteMainSettings("webPrefix", "0")
        Dim f As New frm_Register()
        CallPrivate(f, "OnLoad", EventArgs.Empty)
        f.txt_LoginEmail.Text = email
        f.txt_LoginPassword.Text = "wrong"
        f.cbo_LoginEcadTool.SelectedItem = "EAGLE"
        Using closer As New DialogCloser()
            CallPrivate(f, "btn_Login_Click", f, EventArgs.Empty)
            ' A wrong password must raise exactly one message and save no user ID.
            Assert.Single(closer.Seen)
        End Using
        Assert.Equal("", ReadSetting("LibraryLoader.xml", "userID"))

        f.txt_LoginPassword.Text = "pw1"
        ' No DialogCloser here, so a modal message at this point would block the test.
        CallPrivate(f, "btn_Login_Click", f, EventArgs.Empty)

        Assert.Equal("Ann", ReadSetting("LibraryLoader.xml", "firstName"))
        Assert.Equal("Lee", ReadSetting("LibraryLoader.xml", "lastName"))
        Assert.Equal("Student", ReadSetting("LibraryLoader.xml", "jobRole"))
        Assert.Equal("United Kingdom | GB", ReadSetting("LibraryLoader.xml", "country"))
        Assert.Equal("ACME", ReadSetting("LibraryLoader.xml", "company"))
        Assert.Equal("EAGLE", ReadSetting("LibraryLoader.xml", "YourEcadTool"))
    End Sub

    <Fact>
    Sub Profile_update_changes_the_stored_account()
        Register(FilledRegistration("ann" & Guid.NewGuid().ToString("N").Substring(0, 6)))
        Dim f As New frm_Register()
        CallPrivate(f, "OnLoad", EventArgs.Empty)
        ' Once an account is stored, Load shows the button as "Update".
        Assert.Equal("Update", f.btn_Register.Text)
        f.txt_Company.Text = "Widgets Ltd"
        f.chk_terms.Checked = True
        Register(f)

        Assert.Equal("Widgets Ltd", ReadSetting("LibraryLoader.xml", "company"))
        ' The change is checked both in the settings file and in what a fresh Login returns.
        Assert.Contains("Company: Widgets Ltd", f.Login(email, "pw1"))
    End Sub

    <Fact>
    Sub A_user_ID_with_no_email_logs_in_through_frm_UserDetails()
        Register(FilledRegistration("ann" & Guid.NewGuid().ToString("N").Substring(0, 6)))
        ' A user ID with no email is what sends this case through frm_UserDetails.
        WriteMainSettings("userID", "1", "webPrefix", "0")
        Dim f As New frm_UserDetails()
        f.txt_Email.Text = email
        f.txt_Password.Text = "pw1"

        CallPrivate(f, "btn_OK_Click", f, EventArgs.Empty)

        Assert.Equal("Ann", ReadSetting("LibraryLoader.xml", "firstName"))
        Assert.Equal("Lee", ReadSetting("LibraryLoader.xml", "lastName"))
        Assert.Equal(email, ReadSetting("LibraryLoader.xml", "emailAddress"))
        Assert.Equal("pw1", ReadSetting("LibraryLoader.xml", "password"))
        ' This path fills name, email and password but leaves jobRole empty.
        Assert.Equal("", ReadSetting("LibraryLoader.xml", "jobRole"))
    End Sub

    <Fact>
    Sub A_country_fills_its_states_and_a_state_its_towns()
        Dim f As New frm_Register()
        ' A known country fills the states in order, and an unknown one empties the list.
        f.GetStates("United Kingdom | GB")
        Assert.Equal({"England", "Scotland"}, f.cbo_State.Items.Cast(Of String))
        f.GetTowns(0)
        Assert.Equal({"Leeds", "London"}, f.cbo_Town.Items.Cast(Of String))
        ' cbo_TownCode is kept in step with cbo_Town, so index 0 holds the first town's code.
        Assert.Equal("LDS", f.cbo_TownCode.Items(0))
        f.GetStates("Nowhere | ZZ")
        Assert.Empty(f.cbo_State.Items)
    End Sub

    <Fact>
    Sub GetLibZip_saves_the_model_or_says_the_part_is_not_ready()
        Register(FilledRegistration("ann" & Guid.NewGuid().ToString("N").Substring(0, 6)))
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ll-get-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim url As String = "https://ecadportal.example/ga/model.php?st=10&lt=9&partID="

        ' On success the model is saved as LIB_GET.zip in the given folder.
        ll.GetLibZip(url, "1001", email, "pw1", folder, "0", "TI", "NE555DR", "NE555DR", "6.20")
        Using archive = System.IO.Compression.ZipFile.OpenRead(Path.Combine(folder, "LIB_GET.zip"))
            Assert.Contains(archive.Entries, Function(e) e.FullName = "NE555DR/KICAD/NE555DR.lib")
        End Using

        Using closer As New DialogCloser()
            ' Record.Exception absorbs any throw so the checks still run: an unknown part gives
            ' one message and must create no folder.
            Record.Exception(Sub() ll.GetLibZip(url, "999999", email, "pw1", folder & "/unknown", "0", "TI", "X", "X", "6.20"))
            Assert.StartsWith("Find Alternate, Build or Request", closer.Seen.Single())
        End Using
        Assert.False(Directory.Exists(folder & "/unknown"))
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Sub Each_epw_download_in_turn_is_fetched_loaded_and_reported()
        Register(FilledRegistration("ann" & Guid.NewGuid().ToString("N").Substring(0, 6)))
        ' KICAD.xml is deleted so that the KiCad dialog's settings start out absent.
        File.Delete(SettingsFile("KICAD.xml"))
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ll-epw-" & Guid.NewGuid().ToString("N"))
        Dim exports As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "stand-ins", "portal", "exports.log")
        Dim uid As String = """uid"": """ & ReadSetting("LibraryLoader.xml", "userID") & """"
        ' Counts the lines in exports.log that carry this user's uid; a missing file counts as 0.
        Dim reported = Function() If(File.Exists(exports), File.ReadLines(exports), New String() {}).Count(Function(l) l.Contains(uid))
        ll.txt_watchpath.Text = folder
        ll.StartWatching()
        Using closer As New DialogCloser()
            For n As Integer = 1 To 2
                ' Each .epw gives the part ID, the web prefix, the manufacturer and the part
                ' number on separate lines.
                File.WriteAllText(Path.Combine(folder, n & ".epw"), "p=1001" & vbCrLf & "w=0" & vbCrLf & "mna=TI" & vbCrLf & "mpn=NE555DR" & vbCrLf)
                Dim deadline As Date = Now.AddSeconds(15)
                ' Waits up to 15 s per file, with DoEvents so that the watcher's work and the
                ' DialogCloser timer run on this thread.
                Do While reported() < n AndAlso Now < deadline
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                Loop
            Next
            ' Both downloads must go through without any message box.
            Assert.Empty(closer.Seen)
        End Using
        ll.StopWatching()

        Assert.Equal(2, reported())
        ' Once processed, the .epw is gone and the model sits in a folder named after the part.
        Assert.False(File.Exists(Path.Combine(folder, "2.epw")))
        Assert.True(File.Exists(Path.Combine(folder, "NE555DR", "SOIC8.stp")))
        Assert.Contains("NE555DR loaded for KiCad EDA", ll.txt_folderactivity.Text)
        Directory.Delete(folder, True)
    End Sub

End Class
