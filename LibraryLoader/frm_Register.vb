Option Compare Text
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Xml

''' <summary>
''' The form collects registration or login details, checks them, posts them to the parts web
''' service, saves the reply into LibraryLoader.xml and, on close, may start a library download.
''' Because of Option Compare Text, every = and &lt;&gt; between strings in this class ignores case.
''' A Nothing string also compares equal to "", so tests such as userID = Nothing are true for both.
''' </summary>
Public Class frm_Register
    ''' <summary>
    ''' Two-letter country code taken from the end of the country text in GetStates; the state and
    ''' town queries both use it.
    ''' </summary>
    Public Property CountryCode As String
    ''' <summary>
    ''' Code of the chosen state, set by GetTowns and by the register click from the parallel
    ''' cbo_StateCode list; it keeps its last value when no state is selected.
    ''' </summary>
    Public Property StateCode As String
    Public Property TownCode As String
    ''' <summary>
    ''' Flag shared by IsValidEmail and DomainMapper. IsValidEmail clears it, DomainMapper sets it
    ''' when a domain can't be converted, and IsValidEmail reads it after the replace.
    ''' </summary>
    Dim invalid As Boolean = False
    ''' <summary>
    ''' Filled from the server reply in the register and login clicks and reread from the settings
    ''' file in FormClosed; empty there means neither succeeded.
    ''' </summary>
    Dim userID As String = Nothing
    ''' <summary>
    ''' Second word of the first reply line; FormClosed reports a pending account confirmation when
    ''' it is "u".
    ''' </summary>
    Dim validation As String = Nothing
    ''' <summary>
    ''' Optional host prefix: empty or "0" means the plain host, and any other value is put in front
    ''' of the host name followed by a dot.
    ''' </summary>
    Public Property WebPrefix As String
    Public Property partID As String
    ''' <summary>
    ''' GetLibZip URL-encodes this, epwMPN and epwPNA into the entry page it opens when a download
    ''' fails, so a caller sets them before a download.
    ''' </summary>
    Public Property epwMAN As String
    Public Property epwMPN As String
    Public Property epwPNA As String

    ''' <summary>
    ''' Set by typing in the email box; Load resets it after filling the box so the loaded value
    ''' does not count as a change.
    ''' </summary>
    Public Property emailChanged As Boolean

    Public Class clsTopMostMessageBox
        ''' <summary>
        ''' Shows a message box owned by a throwaway top-most form, so the dialog appears above
        ''' other windows even when this application lacks focus; the call blocks until the user
        ''' answers and returns the chosen button.
        ''' </summary>
        Public Shared Function Show(ByVal title As String, ByVal message As String, ByVal buttons As MessageBoxButtons, ByVal icons As MessageBoxIcon) As DialogResult
            ' Create a host form that is a TopMost window which will be the parent of the MessageBox
            Dim topmostForm As Form = New Form()
            ' Create a tiny form that is as small as possible
            topmostForm.Size = New System.Drawing.Size(1, 1)
            topmostForm.StartPosition = FormStartPosition.Manual
            Dim rect As System.Drawing.Rectangle = SystemInformation.VirtualScreen
            ' The tiny form is placed from the virtual screen's bottom and right edges plus 10
            ' pixels; on a 1920 by 1080 screen that is (1090, 1930), below the visible area, so
            ' only the dialog is seen.
            topmostForm.Location = New System.Drawing.Point(rect.Bottom + 10, rect.Right + 10)

            ' Show the form
            topmostForm.Show()
            ' Activate the form and set it as topmost
            topmostForm.Focus()
            topmostForm.BringToFront()
            ' TopMost is set after Show and before MessageBox.Show so the owner is already a
            ' top-most window when the dialog opens over it.
            topmostForm.TopMost = True
            Dim result As DialogResult = MessageBox.Show(topmostForm, message, title, buttons, icons)
            ' Dispose runs only after the modal dialog returns, so the owner lives exactly as long
            ' as the message box.
            topmostForm.Dispose() ' Clean it up all the way
            Return result
        End Function
    End Class

    ''' <summary>
    ''' Returns False for null or empty input, for a domain that cannot be converted to ASCII, for a
    ''' regex timeout, or when the address fails the pattern; otherwise True.
    ''' </summary>
    Public Function IsValidEmail(ByVal strIn As String) As Boolean ' validate email address not RFC compliant
        invalid = False
        If [String].IsNullOrEmpty(strIn) Then
            Return False
        End If

        ' Use IdnMapping class to convert Unicode domain names.
        Try
            ' The pattern matches from the first @ to the end, and DomainMapper rewrites that
            ' domain to its ASCII (IDNA) form, so the later pattern only has to accept ASCII
            ' labels.
            strIn = Regex.Replace(strIn, "(@)(.+)$", AddressOf Me.DomainMapper, RegexOptions.None, TimeSpan.FromMilliseconds(200))
        Catch ex As RegexMatchTimeoutException
            Return False
        End Try

        ' DomainMapper sets invalid during the Replace above, so it must be read after it; the
        ' flag was cleared at the start of this call so an earlier failure can't leak in.
        If invalid Then
            Return False
        End If

        ' Return true if strIn is in valid e-mail format.
        Try
            ' The local part is either a quoted string or characters with no two dots in a row
            ' that end in a letter or digit before the @. The domain is either a bracketed
            ' four-number address or dotted labels whose last label has 2 to 24 letters, digits or
            ' hyphens and starts and ends with a letter or digit.
            Return Regex.IsMatch(strIn, "^(?(" & Chr(34) & ")(" & Chr(34) & ".+?(?<!\\)" & Chr(34) & "@)|(([0-9a-z]((\.(?!\.))|[-!#\$%&'\*\+/=\?\^`\{\}\|~\w])*)(?<=[0-9a-z])@))(?(\[)(\[(\d{1,3}\.){3}\d{1,3}\])|(([0-9a-z][-\w]*[0-9a-z]*\.)+[a-z0-9][\-a-z0-9]{0,22}[a-z0-9]))$", RegexOptions.IgnoreCase, TimeSpan.FromMilliseconds(250))
        Catch ex As RegexMatchTimeoutException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Match evaluator for IsValidEmail. Group 1 is the @ and group 2 the domain, so the result is
    ''' the @ followed by the domain's ASCII form.
    ''' </summary>
    Private Function DomainMapper(ByVal match As Match) As String
        ' IdnMapping class with default property values.
        Dim idn As New IdnMapping()

        Dim domainName As String = match.Groups(2).Value
        Try
            domainName = idn.GetAscii(domainName)
        Catch ex As ArgumentException
            ' The domain is returned unchanged here; the flag is what makes IsValidEmail reject
            ' the address.
            invalid = True
        End Try
        Return match.Groups(1).Value + domainName
    End Function

    Private Sub lnklbl_Terms_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnklbl_Terms.LinkClicked

        Process.Start("https://vendor.example/terms/")

    End Sub

    ''' <summary>
    ''' Runs on every close, but only does work in first-use mode, when the button is not "Update".
    ''' It rereads the settings file to learn whether register or login saved a user ID. Without
    ''' one, it disposes LL.NotifyIcon1, deletes the settings file and exits the application. With
    ''' one, it logs the outcome, shows a follow-up dialog and, if a part ID is pending, downloads
    ''' its library.
    ''' </summary>
    Private Sub frm_Register_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dim schematicTool As String = Nothing
        Dim layoutTool As String = Nothing
        If btn_Register.Text <> "Update" Then
            ' The settings file sits one folder above Application.UserAppDataPath; Load and both
            ' success paths use the same path.
            Dim reader As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml")
            Dim ecadTool As String = Nothing
            While reader.Read()
                Select Case reader.NodeType
                    Case XmlNodeType.Element
                        If reader.Name = "toolDialog" Then
                            Dim toolDialog As String = reader.ReadElementContentAsString
                        End If
                        If reader.Name = "DownloadsFolder" Then
                            Dim watchFolder As String = reader.ReadElementContentAsString
                        End If
                        If reader.Name = "YourEcadTool" Then
                            ' The tool name comes from the saved file rather than the combo boxes,
                            ' so the ids sent with the download match what was stored.
                            ecadTool = reader.ReadElementContentAsString
                        End If
                        If reader.Name = "userID" Then
                            ' This writes the field, not a local, so the click handler's value is
                            ' replaced by what was actually saved.
                            userID = reader.ReadElementContentAsString
                        End If
                End Select
            End While
            reader.Close()
            ' An ID that is Nothing or "" both land here, since either compares equal to Nothing.
            If userID = Nothing Then
                LL.NotifyIcon1.Dispose()
                Kill(Application.UserAppDataPath & "\..\LibraryLoader.xml")
                Application.Exit()
                Exit Sub
            End If
            If validation = "u" Then
                ' Invoke runs the append on the thread that created the text box and waits for it
                ' to finish.
                LL.txt_folderactivity.Invoke(Sub()
                                                 LL.txt_folderactivity.AppendText("Registration started" & vbCrLf & "Account confirmation email sent" & vbCrLf)
                                             End Sub)

            Else
                LL.txt_folderactivity.Invoke(Sub()
                                                 LL.txt_folderactivity.AppendText("Registration complete" & vbCrLf)
                                             End Sub)
            End If

            ' Both combos are checked because the register tab fills one and the login tab the
            ' other; "3D Only" in either takes the second path.
            If cbo_EcadTool.Text <> "3D Only" And cbo_LoginEcadTool.Text <> "3D Only" Then
                frm_ES.ShowDialog()
            Else
                LL.btn_Settings.Enabled = False
                frm_FEM.ShowDialog()
            End If
            Dim toolIds() As String = getSchPcbToolIds(ecadTool)
            schematicTool = toolIds(0)
            layoutTool = toolIds(1)
            ' btn_Login_Click clears partID before closing, so no download follows a login.
            If partID <> Nothing Then
                processEPW(partID, txt_Email.Text, txt_Password.Text, schematicTool, layoutTool, WebPrefix)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Maps a tool name to a pair {schematic id, layout id}; an unknown name or Nothing gives
    ''' {"99","99"}. The comparisons ignore case under Option Compare Text. Two names share
    ''' schematic id 3 but differ in layout id (2 and 16), so callers must use both elements.
    ''' </summary>
    Public Function getSchPcbToolIds(ecadTool As String) As String()
        Dim toolIds() As String = {"99", "99"}
        If ecadTool = "DesignSpark PCB" Then
            toolIds = {"1", "1"}
        ElseIf ecadTool = "PADS Logic/Layout" Then
            toolIds = {"2", "2"}
        ElseIf ecadTool = "xDX Designer/PADS Layout (Netlist)" Then
            toolIds = {"3", "2"}
        ElseIf ecadTool = "TARGET 3001!" Then
            toolIds = {"8", "7"}
        ElseIf ecadTool = "Pulsonix" Then
            toolIds = {"7", "6"}
        ElseIf ecadTool = "CADSTAR" Then
            toolIds = {"6", "5"}
        ElseIf ecadTool = "CR-5000" Then
            toolIds = {"9", "8"}
        ElseIf ecadTool = "CR-8000" Then
            toolIds = {"14", "12"}
        ElseIf ecadTool = "OrCAD Capture/Allegro" Then
            toolIds = {"5", "3"}
        ElseIf ecadTool = "Altium Designer" Then
            toolIds = {"4", "4"}
        ElseIf ecadTool = "KiCAD EDA" Then
            toolIds = {"10", "9"}
        ElseIf ecadTool = "Ultiboard" Then
            toolIds = {"11", "10"}
        ElseIf ecadTool = "EAGLE" Then ' these are all from datasheet
            toolIds = {"12", "11"}
        ElseIf ecadTool = "Proteus" Then
            toolIds = {"17", "13"}
        ElseIf ecadTool = "DipTrace" Then
            toolIds = {"18", "14"}
        ElseIf ecadTool = "Easy-PC" Then
            toolIds = {"19", "15"}
        ElseIf ecadTool = "xDX Designer/xPCB Layout" Then
            toolIds = {"3", "16"}
        ElseIf ecadTool = "EasyEDA" Then
            toolIds = {"20", "20"}
        End If
        Return toolIds
    End Function
    ''' <summary>
    ''' Does nothing when partID is empty. Otherwise it first deletes any LIB_GET.zip left in the
    ''' watch folder, so afterwards the file exists only if this request returned an archive. The
    ''' query carries both tool ids and ends with partID=, to which GetLibZip appends the part ID.
    ''' </summary>
    Public Function processEPW(partID As String, username As String, password As String, schematicTool As String, layoutTool As String, webPrefix As String) 'Check Download now, build button same function
        Dim path As String = LL.txt_watchpath.Text
        If partID <> Nothing Then
            If IO.File.Exists(path & "\LIB_GET.zip") Then
                Kill(path & "\LIB_GET.zip")
            End If
            GetLibZip("https://partsearch.example/ga/model.php?st=" & schematicTool & "&lt=" & layoutTool & "&partID=", partID, username, password, path, webPrefix)
        End If
    End Function
    ''' <summary>
    ''' Requests url plus partID with Basic credentials and saves a zip reply as LIB_GET.zip in
    ''' path. A text reply is shown to the user, and two known not-ready messages also open the part
    ''' request page. Any runtime error, including an HTTP error status raised by GetResponse, jumps
    ''' to PartIDProblem.
    ''' </summary>
    Public Sub GetLibZip(ByVal url As String, ByVal partID As String, ByVal username As String, ByVal password As String, ByVal path As String, ByVal webPrefix As String)
        On Error GoTo PartIDProblem
        Dim req As HttpWebRequest = HttpWebRequest.Create(url & partID)
        req.Method = "GET"
        Dim cache As New CredentialCache()
        ' The credential is registered for exactly this URI and the Basic scheme, so it is offered
        ' only to that address.
        cache.Add(New Uri(url & partID), "Basic", New NetworkCredential(username, password)) ' put url, username and password in .netcache
        req.Credentials = cache
        Dim resp As HttpWebResponse
        resp = req.GetResponse()
        ' Either zip content type is accepted; anything else is read as a text message.
        If resp.ContentType = "application/zip" Or resp.ContentType = "application/x-zip" Then
            ' The whole body is buffered in memory before the file is opened, so an error during
            ' the read jumps away before LIB_GET.zip is created.
            Dim inStrm As New MemoryStream()
            CopyStream(resp.GetResponseStream(), inStrm)
            Dim outStrm As New FileStream(path & "\LIB_GET.zip", FileMode.Create, FileAccess.Write)
            inStrm.WriteTo(outStrm)
            outStrm.Close()
            inStrm.Close()
        Else
            Dim reader As New StreamReader(resp.GetResponseStream())
            Dim message As String = reader.ReadToEnd()
            If Trim(message) = "Error: This part ID is not released" Or message = "Error: Data entry for this part ID is not yet complete." Then
                clsTopMostMessageBox.Show("Find Alternate, Build or Request", "This part is almost ready. You have 3 options:" & vbCrLf & vbCrLf & "1. Find Alternate" & vbCrLf & "2. Online Build" & vbCrLf & "3. Request we build it for FREE!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Empty or "0" means the plain host, the same convention login stores.
                If webPrefix = Nothing Or webPrefix = "0" Then
                    Process.Start("http://www.partsearch.example/partRequest.html?partID=" & partID)
                Else
                    Process.Start("http://" & webPrefix & ".partsearch.example/partRequest.html?partID=" & partID)
                End If
            Else
                clsTopMostMessageBox.Show("ObraTro - Library Loader", message, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        Exit Sub
' The entry page is built from epwMAN, epwMPN and epwPNA, URL-encoded so that spaces or & in them
' don't break the query; partID is not used here.
PartIDProblem:
        If webPrefix = Nothing Or webPrefix = "0" Then
            Process.Start("https://partsearch.example/entry_u.php?mna=" & HttpUtility.UrlEncode(epwMAN) & "&mpn=" & HttpUtility.UrlEncode(epwMPN) & "&pna=" & HttpUtility.UrlEncode(epwPNA))
        Else
            Process.Start("https://" & webPrefix & ".partsearch.example/entry_u.php?mna=" & HttpUtility.UrlEncode(epwMAN) & "&mpn=" & HttpUtility.UrlEncode(epwMPN) & "&pna=" & HttpUtility.UrlEncode(epwPNA))
        End If
    End Sub
    ''' <summary>
    ''' Copies in 32 KB chunks until Read returns 0. Only bytesRead bytes are written because the
    ''' last read may be short. For example, a 70000-byte body is read as 32768, 32768 and 4464
    ''' bytes, and then 0 ends the loop.
    ''' </summary>
    Private Shared Sub CopyStream(input As Stream, output As Stream)
        Dim buffer As Byte() = New Byte(32 * 1024 - 1) {}
        While True
            Dim bytesRead As Integer = input.Read(buffer, 0, buffer.Length)
            If bytesRead = 0 Then
                Exit While
            End If

            output.Write(buffer, 0, bytesRead)
        End While
    End Sub
    ''' <summary>
    ''' Checks the fields in screen order and stops at the first problem, showing it in
    ''' lbl_Required. A field holding only spaces counts as empty, because removing the spaces
    ''' leaves "", which equals Nothing.
    ''' </summary>
    Private Sub btn_Register_Click(sender As Object, e As EventArgs) Handles btn_Register.Click
        lbl_Required.Text = Nothing
        If Replace(cbo_Title.Text, Space(1), Nothing) = Nothing Then
            lbl_Required.Text = "Please select your Title."
            Exit Sub
        End If
        If Replace(txt_FirstName.Text, Space(1), Nothing) = Nothing Then
            lbl_Required.Text = "Please enter your First Name."
            Exit Sub
        End If
        If Replace(txt_LastName.Text, Space(1), Nothing) = Nothing Then
            lbl_Required.Text = "Please enter your Last Name."
            Exit Sub
        End If
        If Replace(txt_Company.Text, Space(1), Nothing) = Nothing Then
            lbl_Required.Text = "Please enter your Company."
            Exit Sub
        End If
        If Replace(cbo_JobRole.Text, Space(1), Nothing) = Nothing Then
            lbl_Required.Text = "Please select your Job Role."
            Exit Sub
        End If
        If Replace(cbo_Country.Text, Space(1), Nothing) = Nothing Then
            lbl_Required.Text = "Please select your Country."
            Exit Sub
        End If
        ' State and town are required only when their lists have entries; an empty or failed place
        ' lookup leaves the list empty and skips the check.
        If Replace(cbo_State.Text, Space(1), Nothing) = Nothing And cbo_State.Items.Count <> 0 Then
            lbl_Required.Text = "Please select your State."
            Exit Sub
        End If
        If Replace(cbo_Town.Text, Space(1), Nothing) = Nothing And cbo_Town.Items.Count <> 0 Then
            lbl_Required.Text = "Please select your Town."
            Exit Sub
        End If
        If Replace(txt_Email.Text, Space(1), Nothing) = Nothing Then
            lbl_Required.Text = "Please enter your Email address."
            Exit Sub
        Else
            If IsValidEmail(txt_Email.Text) = False Then
                lbl_Required.Text = "Your Email address is not valid."
                Exit Sub
            End If
        End If

        If Replace(txt_Password.Text, Space(1), Nothing) = Nothing Then
            lbl_Required.Text = "Please set your Password."
            Exit Sub
        End If
        If Replace(txt_PasswordConfirm.Text, Space(1), Nothing) = Nothing Then
            lbl_Required.Text = "Please confirm your Password."
            Exit Sub
        End If
        ' Under Option Compare Text this comparison ignores case, so "Abc" and "abc" count as
        ' matching.
        If txt_Password.Text <> txt_PasswordConfirm.Text Then
            lbl_Required.Text = "Passwords do not match, please try again."
            Exit Sub
        End If
        If Replace(txt_PublicAlias.Text, Space(1), Nothing) = Nothing Then
            lbl_Required.Text = "Please set your Public Alias."
            Exit Sub
        End If
        If Replace(cbo_EcadTool.Text, Space(1), Nothing) = Nothing Then
            lbl_Required.Text = "Please select your ECAD tool."
            Exit Sub
        End If
        If chk_terms.Checked = False Then
            lbl_Required.Text = "Please accept our terms before registering."
            Exit Sub
        End If

        ' Every failed check exits above, so this is reached only with an empty label.
        If lbl_Required.Text = Nothing Or lbl_Required.Text = "Public Alias already used. Please check and try again." Then
            Dim result As String
            ' The country text must contain " | ", and the part after it is sent; for example,
            ' "France | FR" gives "FR".
            Dim Country As String = Split(cbo_Country.Text, " | ")(1)
            ' cbo_StateCode holds the codes in the same order as cbo_State holds the names, so the
            ' selected index picks the matching code.
            If cbo_State.SelectedIndex <> -1 Then
                StateCode = cbo_StateCode.Items(cbo_State.SelectedIndex)
            End If
            If cbo_Town.SelectedIndex <> -1 Then
                TownCode = cbo_TownCode.Items(cbo_Town.SelectedIndex)
            End If
            ' The ids come back as strings and are converted to Integer by Register's parameters;
            ' "99" becomes 99.
            Dim toolIds() As String = getSchPcbToolIds(cbo_EcadTool.Text)
            Dim schematicTool As String = toolIds(0)
            Dim layoutTool As String = toolIds(1)
            Console.WriteLine(StateCode & " - " & TownCode)
            ' "0" sends no prefix; any other value is sent with a dot appended, ready to go in
            ' front of the host name.
            If WebPrefix = "0" Then
                result = Register(cbo_Title.Text, txt_FirstName.Text, txt_LastName.Text, cbo_JobRole.Text, txt_Email.Text, txt_PublicAlias.Text, txt_Password.Text, Nothing, Country, StateCode, TownCode, txt_Company.Text, schematicTool, layoutTool)
            Else
                result = Register(cbo_Title.Text, txt_FirstName.Text, txt_LastName.Text, cbo_JobRole.Text, txt_Email.Text, txt_PublicAlias.Text, txt_Password.Text, WebPrefix & ".", Country, StateCode, TownCode, txt_Company.Text, schematicTool, layoutTool)
            End If
            ' Line feeds are removed so the last word of the reply carries no newline when it is
            ' compared with the typed alias.
            result = Replace(result, Chr(10), Nothing)
            ' A success reply is "Success: " (9 characters) followed by three space-separated
            ' words: user ID, validation state and public alias. For example, "Success: 42 u
            ' alias1" gives userID 42, validation u and alias alias1.
            If Mid(result, 1, 9) = "Success: " Then
                Dim xmlDoc As XmlDocument = New XmlDocument()
                Dim x As Object = Mid(result, 10).Split(Space(1))
                userID = x(0)
                validation = x(1)
                Dim pubAlias As String = x(2)
                ' A returned alias different from the typed one means the server offers another,
                ' and the settings are saved only when the two agree.
                If txt_PublicAlias.Text = pubAlias Then
                    xmlDoc.Load(Application.UserAppDataPath & "\..\LibraryLoader.xml")
                    Dim settingsNode As XmlNode = xmlDoc.SelectSingleNode("/Settings")
                    ' Settings are addressed by child position under /Settings, so the file must
                    ' keep its elements in this order; positions 0, 2, 11, 15 and 16 are left
                    ' untouched.
                    settingsNode.ChildNodes(1).InnerText = cbo_EcadTool.Text
                    settingsNode.ChildNodes(3).InnerText = userID
                    settingsNode.ChildNodes(4).InnerText = cbo_Title.Text
                    settingsNode.ChildNodes(5).InnerText = txt_FirstName.Text
                    settingsNode.ChildNodes(6).InnerText = txt_LastName.Text
                    settingsNode.ChildNodes(7).InnerText = cbo_JobRole.Text
                    settingsNode.ChildNodes(8).InnerText = txt_Email.Text
                    LL.lbl_Email.Text = "User Name: " & txt_Email.Text ' was in login now in register
                    settingsNode.ChildNodes(9).InnerText = txt_Password.Text
                    settingsNode.ChildNodes(10).InnerText = txt_PublicAlias.Text
                    settingsNode.ChildNodes(12).InnerText = WebPrefix
                    settingsNode.ChildNodes(13).InnerText = cbo_Country.Text
                    settingsNode.ChildNodes(14).InnerText = txt_Company.Text
                    settingsNode.ChildNodes(17).InnerText = cbo_State.Text
                    settingsNode.ChildNodes(18).InnerText = cbo_Town.Text
                    Dim writer As XmlTextWriter = New XmlTextWriter(Application.UserAppDataPath & "\..\LibraryLoader.xml", System.Text.Encoding.UTF8)
                    writer.Formatting = Formatting.Indented
                    xmlDoc.WriteContentTo(writer)
                    writer.Close()
                    LL.cbo_EcadTool.Text = cbo_EcadTool.Text
                    ' Close raises FormClosed, which rereads the saved user ID and carries on from
                    ' there.
                    Me.Visible = False
                    Me.Close()
                Else
                    ' Setting this text fires txt_PublicAlias_TextChanged, which clears
                    ' lbl_Required, so the message is set afterwards. The offered alias stays in
                    ' the box for the user to accept by clicking again.
                    txt_PublicAlias.Text = pubAlias
                    lbl_Required.Text = "Public Alias already used. Please check and try again."
                End If
            Else 'already registered
                ' Any other reply, such as a server error text, is shown as it came.
                clsTopMostMessageBox.Show("ObraTro - Library Loader", result, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Sends data as a form-encoded POST and returns the whole response body as text. Errors are
    ''' not caught here, so they reach the caller's On Error handler. The user agent carries the
    ''' first four characters of the product version.
    ''' </summary>
    Public Function POST(url As String, data As String) As String
        Dim Req As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
        Req.Method = "POST"
        Req.UserAgent = "Library Loader V" & Mid(Application.ProductVersion, 1, 4)
        Req.Credentials = New NetworkCredential("YOUR_SERVICE_USERNAME", "YOUR_SERVICE_PASSWORD") 'not to be give username and password here
        'this identifies web requests from the LL and grants access to limited part of website (user register and login).
        Dim postData As String = data
        ' ContentLength must be the UTF-8 byte count, not the character count; an "é" in data adds
        ' 2 bytes, not 1.
        Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)

        Req.ContentType = "application/x-www-form-urlencoded"
        Req.ContentLength = byteArray.Length
        Dim dataStream As Stream = Req.GetRequestStream()
        dataStream.Write(byteArray, 0, byteArray.Length)
        dataStream.Close()
        Dim Resp As WebResponse = Req.GetResponse()
        Console.WriteLine((DirectCast(Resp, HttpWebResponse)).StatusDescription)
        dataStream = Resp.GetResponseStream()
        Dim reader As New StreamReader(dataStream)
        ' Assigning to the function name sets the return value, and the Return below hands back
        ' the same text after the streams are closed.
        POST = reader.ReadToEnd()
        reader.Close()
        dataStream.Close()
        Resp.Close()
        Return POST
    End Function
    ''' <summary>
    ''' Posts every registration field, URL-encoded, to the host with the given prefix, with the
    ''' tool ids as numbers. If POST throws, a timeout message is shown and the function returns
    ''' Nothing.
    ''' </summary>
    Public Function Register(ByVal title As String, ByVal firstName As String, ByVal lastName As String, ByVal jobRole As String, ByVal emailAddress As String, ByVal publicAlias As String, ByVal password As String, ByVal webPrefix As String, ByVal country As String, ByVal state As String, ByVal town As String, ByVal company As String, schematicTool As Integer, layoutTool As Integer) As String
        On Error GoTo ConnectionError
        Return POST("https://" & webPrefix & "partsearch.example/r/u2.php", "t=" & HttpUtility.UrlEncode(title) & "&f=" & HttpUtility.UrlEncode(firstName) & "&l=" & HttpUtility.UrlEncode(lastName) & "&co=" & HttpUtility.UrlEncode(company) & "&j=" & HttpUtility.UrlEncode(jobRole) & "&c=" & HttpUtility.UrlEncode(country) & "&s=" & HttpUtility.UrlEncode(state) & "&to=" & HttpUtility.UrlEncode(town) & "&e=" & HttpUtility.UrlEncode(emailAddress) & "&a=" & HttpUtility.UrlEncode(publicAlias) & "&p=" & HttpUtility.UrlEncode(password) & "&st=" & schematicTool & "&lt=" & layoutTool)
' Reached only on an error, because a successful POST returns above.
ConnectionError:
        clsTopMostMessageBox.Show("ObraTro - Library Loader", "Database connection timed out, please try again later...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Function
    End Function
    ''' <summary>
    ''' Sends a GET or POST and returns the body only for status 200; any other status or any
    ''' exception returns "". The ServicePointManager settings apply to every later request in the
    ''' process, not just this one.
    ''' </summary>
    Public Function WRequest(ByVal URL As String, ByVal method As String, ByVal POSTdata As String) As String
        Dim responseData As String = ""
        ServicePointManager.Expect100Continue = True
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Dim hwrequest As Net.HttpWebRequest
        Dim hwresponse As Net.HttpWebResponse
        Try
            ' A new cookie container on each call means no cookies carry over between calls.
            Dim cookieJar As New CookieContainer
            hwrequest = DirectCast(Net.HttpWebRequest.Create(URL), Net.HttpWebRequest)
            hwrequest.CookieContainer = cookieJar
            hwrequest.Accept = "*/*"
            hwrequest.AllowAutoRedirect = True
            hwrequest.UserAgent = "http_requester/0.1"
            ' The timeout is in milliseconds, so 60000 is 60 seconds.
            hwrequest.Timeout = 60000
            hwrequest.Method = method
            If hwrequest.Method = "POST" Then
                hwrequest.ContentType = "application/x-www-form-urlencoded"
                ' POST data is encoded as ASCII, so it must already be URL-encoded; non-ASCII
                ' characters would become ?.
                Dim encoding As New ASCIIEncoding 'Use UTF8Encoding for XML requests
                Dim postByteArray() As Byte = encoding.GetBytes(POSTdata)
                hwrequest.ContentLength = postByteArray.Length
                Dim postStream As Stream = hwrequest.GetRequestStream()
                postStream.Write(postByteArray, 0, postByteArray.Length)
                postStream.Close()
            End If
            hwresponse = DirectCast(hwrequest.GetResponse(), Net.HttpWebResponse)
            If hwresponse.StatusCode = HttpStatusCode.OK Then
                Dim responseStream As StreamReader = _
                  New StreamReader(hwresponse.GetResponseStream())
                responseData = responseStream.ReadToEnd()

            End If
            hwresponse.Close()
        Catch e As Exception
            ' The callers read the reply as place lines, so the error is not returned as one.
            Console.WriteLine("An error occurred: " & e.Message)
        End Try
        Return responseData
    End Function
    ''' <summary>
    ''' Posts the email and password to the login page. On any error it shows the timeout message
    ''' and returns Nothing.
    ''' </summary>
    Public Function Login(ByVal emailAddress As String, ByVal password As String) As String
        On Error GoTo ConnectionError
        Return POST("https://partsearch.example/q/u2.php", "e=" & HttpUtility.UrlEncode(emailAddress) & "&p=" & HttpUtility.UrlEncode(password))
ConnectionError:
        clsTopMostMessageBox.Show("ObraTro - Library Loader", "Database connection timed out, please try again later...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Function
    End Function

    Private Sub txt_FirstName_TextChanged(sender As Object, e As EventArgs) Handles txt_FirstName.TextChanged
        lbl_Required.Text = Nothing
    End Sub

    Private Sub txt_LastName_TextChanged(sender As Object, e As EventArgs) Handles txt_LastName.TextChanged
        lbl_Required.Text = Nothing
    End Sub

    Private Sub txt_Email_TextChanged(sender As Object, e As EventArgs) Handles txt_Email.TextChanged
        emailChanged = True
        lbl_Required.Text = Nothing
    End Sub

    Private Sub txt_Password_TextChanged(sender As Object, e As EventArgs) Handles txt_Password.TextChanged
        lbl_Required.Text = Nothing
    End Sub

    Private Sub txt_PasswordConfirm_TextChanged(sender As Object, e As EventArgs) Handles txt_PasswordConfirm.TextChanged
        lbl_Required.Text = Nothing
    End Sub

    Private Sub txt_PublicAlias_TextChanged(sender As Object, e As EventArgs) Handles txt_PublicAlias.TextChanged
        lbl_Required.Text = Nothing
    End Sub

    Private Sub chk_terms_CheckedChanged(sender As Object, e As EventArgs) Handles chk_terms.CheckedChanged
        lbl_Required.Text = Nothing
    End Sub

    ''' <summary>
    ''' Fills both tabs' fields from the settings file. Elements are matched by name in any order,
    ''' and missing ones stay Nothing, leaving their control empty. A saved user ID switches the
    ''' form to profile mode, which also makes FormClosed skip its first-use steps.
    ''' </summary>
    Private Sub frm_Register_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim reader As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\LibraryLoader.xml")
        Dim title As String = Nothing
        Dim firstName As String = Nothing
        Dim lastName As String = Nothing
        Dim jobRole As String = Nothing
        Dim emailAddress As String = Nothing
        Dim password As String = Nothing
        Dim publicAlias As String = Nothing
        Dim ecadTool As String = Nothing
        ' This local shadows the userID field and only decides profile mode; FormClosed reads the
        ' file itself.
        Dim userID As String = Nothing
        Dim country As String = Nothing
        Dim company As String = Nothing
        Dim state As String = Nothing
        Dim town As String = Nothing

        lbl_Required.Text = Nothing
        While reader.Read()
            Select Case reader.NodeType
                Case XmlNodeType.Element
                    If reader.Name = "userID" Then
                        userID = reader.ReadElementContentAsString
                    End If
                    If reader.Name = "title" Then
                        title = reader.ReadElementContentAsString
                    End If
                    If reader.Name = "firstName" Then
                        firstName = reader.ReadElementContentAsString
                    End If
                    If reader.Name = "lastName" Then
                        lastName = reader.ReadElementContentAsString
                    End If
                    If reader.Name = "jobRole" Then
                        jobRole = reader.ReadElementContentAsString
                    End If
                    If reader.Name = "emailAddress" Then
                        emailAddress = reader.ReadElementContentAsString
                    End If
                    If reader.Name = "password" Then
                        password = reader.ReadElementContentAsString
                    End If
                    If reader.Name = "publicAlias" Then
                        publicAlias = reader.ReadElementContentAsString
                    End If
                    If reader.Name = "YourEcadTool" Then
                        ecadTool = reader.ReadElementContentAsString
                    End If
                    If reader.Name = "webPrefix" Then
                        ' This writes the property rather than a local, so later registrations use
                        ' the saved prefix.
                        WebPrefix = reader.ReadElementContentAsString
                    End If
                    If reader.Name = "country" Then
                        country = reader.ReadElementContentAsString
                    End If
                    If reader.Name = "company" Then
                        company = reader.ReadElementContentAsString
                    End If
                    If reader.Name = "state" Then
                        state = reader.ReadElementContentAsString
                    End If
                    If reader.Name = "town" Then
                        town = reader.ReadElementContentAsString
                    End If
            End Select
        End While
        reader.Close()
        If IO.File.Exists(Application.UserAppDataPath & "\..\DSPCB.xml") And ecadTool = Nothing Then
            cbo_EcadTool.Text = "DesignSpark PCB"
        Else
            cbo_EcadTool.Text = ecadTool
        End If
        cbo_Title.Text = title
        txt_FirstName.Text = firstName
        txt_LastName.Text = lastName
        cbo_JobRole.Text = jobRole
        txt_Email.Text = emailAddress
        txt_Password.Text = password
        ' The password fills both boxes so the match check passes when updating without retyping
        ' it.
        txt_PasswordConfirm.Text = password
        txt_PublicAlias.Text = publicAlias
        cbo_EcadTool.Text = ecadTool
        cbo_Country.Text = country
        txt_Company.Text = company
        ' The state list for the loaded country is fetched before the saved state name is set, so
        ' the name can select an entry; towns are fetched only when it does.
        GetStates(country)
        cbo_State.Text = state
        If cbo_State.SelectedIndex <> -1 Then
            GetTowns(cbo_State.SelectedIndex)
        End If
        cbo_Town.Text = town
        ' Reset after txt_Email was filled, because that assignment raised TextChanged and set the
        ' flag.
        emailChanged = False
        If userID <> Nothing Then
            lbl_AR.Visible = False
            TabControl1.TabPages(0).Text = "Profile"
            btn_Register.Text = "Update"
        End If
    End Sub

    Private Sub cbo_Title_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_Title.SelectedIndexChanged
        lbl_Required.Text = Nothing
    End Sub

    Private Sub cbo_JobRole_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_JobRole.SelectedIndexChanged
        lbl_Required.Text = Nothing
    End Sub

    Public Sub cbo_Country_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_Country.SelectedIndexChanged
        'Find states associated with country
        GetStates(cbo_Country.Text)
    End Sub
    ''' <summary>
    ''' Clears all four state and town lists and refills the state pair from the place service. Each
    ''' reply line becomes a code and a name, added at the same index in cbo_StateCode and
    ''' cbo_State. An empty or failed reply leaves both lists empty.
    ''' </summary>
    Public Sub GetStates(Country As String)
        lbl_Required.Text = Nothing
        cbo_StateCode.Items.Clear()
        cbo_State.Items.Clear()
        cbo_TownCode.Items.Clear()
        cbo_Town.Items.Clear()
        ' The last two characters of the country text, so "France | FR" gives "FR". GetTowns
        ' relies on this value, so states must be fetched before towns.
        CountryCode = Microsoft.VisualBasic.Right(Country, 2) ' to use in registration
        Dim Place As String
        Dim Comma As Integer
        Dim Code As String
        ' The reply is split on line feeds, and empty pieces, such as the one after a final
        ' newline, are skipped below.
        Dim Places() As String = Split(WRequest("https://partsearch.example/placesList.php?fetch=States&locatedIn=" & CountryCode & "&format=CSV", "GET", ""), Chr(10))
        For Each State As String In Places
            If State <> Nothing Then
                ' The code runs from the second character up to just before the first comma, and
                ' the name is the rest. For example, xAB,Name gives Comma 4, code AB and name
                ' Name. Each non-empty line needs its comma at position 2 or later, since an
                ' earlier one gives Mid a negative length.
                Comma = InStr(State, ",")
                Code = Mid(State, 2, Comma - 2)
                Place = Mid(State, Comma + 1)
                ' A name starting with a quote loses its first and last characters, so a quoted
                ' New Name becomes New Name.
                If Mid(Place, 1, 1) = Chr(34) Then
                    Place = Mid(Place, 2, Len(Place) - 2)
                End If
                cbo_StateCode.Items.Add(Code)
                cbo_State.Items.Add(Place)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks the login fields, posts them and, on success, copies the returned profile into the
    ''' settings file and closes the form. Email and password are trimmed in the boxes themselves,
    ''' so what is checked, sent and saved has no outer spaces.
    ''' </summary>
    Private Sub btn_Login_Click(sender As Object, e As EventArgs) Handles btn_Login.Click
        Dim jobRole As Integer
        txt_LoginEmail.Text = Trim(txt_LoginEmail.Text)
        txt_LoginPassword.Text = Trim(txt_LoginPassword.Text)
        Dim country As String = Nothing
        If Replace(txt_LoginEmail.Text, Space(1), Nothing) = Nothing Then
            lbl_LoginRequired.Text = "Please enter your Email address as your user name."
            Exit Sub
        End If
        If IsValidEmail(txt_LoginEmail.Text) = False Then
            lbl_LoginRequired.Text = "Your Email address is not valid."
            Exit Sub
        End If
        If Replace(txt_LoginPassword.Text, Space(1), Nothing) = Nothing Then
            lbl_LoginRequired.Text = "Please enter your Password."
            Exit Sub
        End If
        If Replace(cbo_LoginEcadTool.Text, Space(1), Nothing) = Nothing Then
            lbl_LoginRequired.Text = "Please select your ECAD tool."
            Exit Sub
        End If
        If lbl_LoginRequired.Text = Nothing Then

            Dim result As String = Login(txt_LoginEmail.Text, txt_LoginPassword.Text) 'CSV
            If Mid(result, 1, 9) = "Success: " Then
                Dim xmlDoc As XmlDocument = New XmlDocument()
                ' After the 9-character "Success: " prefix, the reply has one value per line. The
                ' first line holds user ID, validation and alias separated by spaces, and the next
                ' seven lines each have their value read from a fixed character position.
                Dim x As Object = Mid(result, 10).Split(vbCrLf)
                Dim i As Integer
                Dim userInfo As Object = x(0).split(Space(1))
                userID = userInfo(0)
                validation = userInfo(1)
                Dim publicAlias As String = userInfo(2) 'even with invalid validation return alias 
                Dim firstName As String = Mid(x(1), 14)
                Dim lastName As String = Mid(x(2), 13)
                Dim title As String = Mid(x(3), 9)
                ' A job role line shorter than 13 characters leaves jobRole at 0, so the first job
                ' role is saved. The reply counts from 1, so a value of 3 selects item 2 of
                ' cbo_JobRole.
                If Len(x(4)) >= 13 Then 'sometimes jobrole has no return
                    jobRole = CInt(Mid(x(4), 13)) - 1 'CSV
                End If
                Dim webPrefix As String = Mid(x(5), 13)
                Dim countryISO As String = Mid(x(6), 15)
                Dim company As String = Mid(x(7), 11)
                ' The chosen country is the entry that contains " | " plus the returned code. With
                ' no match, country stays Nothing; with several, the last one wins.
                For i = 0 To cbo_Country.Items.Count - 1
                    If InStr(cbo_Country.Items(i), " | " & countryISO) <> 0 Then
                        country = cbo_Country.Items(i)
                    End If
                Next
                ' An empty prefix is stored as "0", the value the register and download code read
                ' as the plain host.
                If webPrefix = Nothing Then
                    webPrefix = "0"
                End If

                xmlDoc.Load(Application.UserAppDataPath & "\..\LibraryLoader.xml")
                Dim settingsNode As XmlNode = xmlDoc.SelectSingleNode("/Settings")
                ' Same child positions as the register path, except 17 and 18 (state and town),
                ' which login leaves as they were.
                settingsNode.ChildNodes(1).InnerText = cbo_LoginEcadTool.Text
                settingsNode.ChildNodes(3).InnerText = userID
                settingsNode.ChildNodes(4).InnerText = title
                settingsNode.ChildNodes(5).InnerText = firstName
                settingsNode.ChildNodes(6).InnerText = lastName
                settingsNode.ChildNodes(7).InnerText = cbo_JobRole.Items(jobRole) 'JobRole
                settingsNode.ChildNodes(8).InnerText = txt_LoginEmail.Text
                LL.lbl_Email.Text = "User Name: " & txt_LoginEmail.Text
                settingsNode.ChildNodes(9).InnerText = txt_LoginPassword.Text
                settingsNode.ChildNodes(10).InnerText = publicAlias
                settingsNode.ChildNodes(12).InnerText = webPrefix
                settingsNode.ChildNodes(13).InnerText = country
                settingsNode.ChildNodes(14).InnerText = company
                Dim writer As XmlTextWriter = New XmlTextWriter(Application.UserAppDataPath & "\..\LibraryLoader.xml", System.Text.Encoding.UTF8)
                writer.Formatting = Formatting.Indented
                xmlDoc.WriteContentTo(writer)
                writer.Close()
                LL.cbo_EcadTool.Text = cbo_LoginEcadTool.Text
                ' Cleared so FormClosed does not start a download after a login.
                partID = Nothing
                Me.Close()
            Else
                clsTopMostMessageBox.Show("ObraTro - Library Loader", result, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

    Private Sub txt_LoginEmail_TextChanged(sender As Object, e As EventArgs) Handles txt_LoginEmail.TextChanged
        lbl_LoginRequired.Text = Nothing
    End Sub

    Private Sub txt_LoginPassword_TextChanged(sender As Object, e As EventArgs) Handles txt_LoginPassword.TextChanged
        lbl_LoginRequired.Text = Nothing
    End Sub

    Private Sub LnkLbl_ForgotPassword_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_ForgotPassword.LinkClicked
        LnkLbl_ForgotPassword.LinkVisited = True
        Process.Start("https://partsearch.example/resetPassword.php")
    End Sub

    Private Sub cbo_LoginEcadTool_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_LoginEcadTool.SelectedIndexChanged
        lbl_LoginRequired.Text = Nothing
    End Sub

    Private Sub cbo_State_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_State.SelectedIndexChanged
        GetTowns(cbo_State.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Sets StateCode from the code list at the given index, then refills both town lists with the
    ''' same parsing as GetStates, using the CountryCode from the last GetStates call. The index
    ''' must point at a state; -1 makes the Items lookup throw, which is why Load checks
    ''' SelectedIndex first.
    ''' </summary>
    Public Sub GetTowns(State As Integer)
        lbl_Required.Text = Nothing
        StateCode = cbo_StateCode.Items(State) ' to use in registration
        cbo_TownCode.Items.Clear()
        cbo_Town.Items.Clear()
        Dim Place As String
        Dim Comma As Integer
        Dim Code As String
        Dim Places() As String = Split(WRequest("https://partsearch.example/placesList.php?fetch=Towns&locatedIn=" & CountryCode & "&state=" & StateCode & "&format=CSV", "GET", ""), Chr(10))
        For Each Town As String In Places
            If Town <> Nothing Then
                Comma = InStr(Town, ",")
                Code = Mid(Town, 2, Comma - 2)
                Place = Mid(Town, Comma + 1)
                If Mid(Place, 1, 1) = Chr(34) Then
                    Place = Mid(Place, 2, Len(Place) - 2)
                End If
                cbo_TownCode.Items.Add(Code)
                cbo_Town.Items.Add(Place)
            End If
        Next
    End Sub

    Private Sub cbo_Town_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_Town.SelectedIndexChanged
        lbl_Required.Text = Nothing 'leave for timezone regional help
    End Sub

    ''' <summary>
    ''' This only shows a hint; the click still opens the list.
    ''' </summary>
    Private Sub cbo_State_MouseClick(sender As Object, e As MouseEventArgs) Handles cbo_State.MouseClick
        If cbo_Country.SelectedIndex = -1 Then
            lbl_Required.Text = "Please select Country before choosing your State"
        End If
    End Sub

    Private Sub cbo_Town_MouseClick(sender As Object, e As MouseEventArgs) Handles cbo_Town.MouseClick
        If cbo_State.SelectedIndex = -1 Then
            lbl_Required.Text = "Please select State before choosing your Town"
        End If
    End Sub

End Class
