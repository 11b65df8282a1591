Option Compare Text

Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Web
Imports System.Xml
Imports System.Text.RegularExpressions
Imports System.Globalization

''' <summary>
''' Signs a user in with an email and password, then saves the returned account details to the local
''' settings file. Clicking OK checks the fields in order and posts them to the account service only
''' when every check passes. IsValidEmail shares the invalid field with DomainMapper, which it runs
''' through Regex.Replace. A reply beginning "Success: " is split into user ID, validation code,
''' alias and names, which are written by child position into the settings XML before the form
''' closes. Any other reply, including an exception message, is shown in a topmost message box.
''' </summary>
Public Class frm_UserDetails
    Dim invalid As New Boolean
    Dim userID As String = Nothing
    Dim firstName As String = Nothing
    Dim validation As String = Nothing
    Public Property WebPrefix As String
    Public Property partID As String
    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' Under Option Compare Text, Nothing compares equal to an empty string, so an entry made
        ' only of spaces counts as blank; tabs and other whitespace are not removed.
        If Replace(txt_Email.Text, Space(1), Nothing) = Nothing Then
            lbl_Required.Text = "Please enter your Email address."
            Exit Sub
        End If
        If IsValidEmail(txt_Email.Text) = False Then
            lbl_Required.Text = "Your Email address is not valid."
            Exit Sub
        End If
        If Replace(txt_Password.Text, Space(1), Nothing) = Nothing Then
            lbl_Required.Text = "Please set your Password."
            Exit Sub
        End If

        ' Goes on only when no message is showing; the TextChanged handlers clear the label
        ' whenever either field is edited.
        If lbl_Required.Text = Nothing Then
            Dim result As String = checkUserDetails(txt_Email.Text, txt_Password.Text)
            ' Option Compare Text makes this prefix test case-insensitive. Example: a first line
            ' of "Success: 42 k9 Bob" gives userID 42, validation k9 and alias Bob. The names come
            ' from lines two and three, after their fixed-width leading text.
            If Mid(result, 1, 9) = "Success: " Then
                Dim publicAlias As String = Nothing
                Dim lastName As String = Nothing
                Dim xmlDoc As New XmlDocument()
                Dim spvalues As Object = Mid(result, 10).Split(vbCr)
                Dim iFields As Object = spvalues(0).Split(Space(1))
                userID = iFields(0)
                validation = iFields(1)
                publicAlias = iFields(2)
                firstName = Mid(spvalues(1), 14)
                lastName = Mid(spvalues(2), 13)

                'load existing
                xmlDoc.Load(Application.UserAppDataPath & "\..\LibraryLoader.xml")
                ' fill in the account's elements
                Dim settingsNode As XmlNode = xmlDoc.SelectSingleNode("/Settings")
                ' Elements are addressed by position under Settings, so any added or reordered
                ' child shifts these indices. The Load above also needs the file to exist in the
                ' folder above the version-specific UserAppDataPath.
                settingsNode.ChildNodes(3).InnerText = userID
                settingsNode.ChildNodes(5).InnerText = firstName
                settingsNode.ChildNodes(6).InnerText = lastName
                settingsNode.ChildNodes(8).InnerText = txt_Email.Text
                LL.lbl_Email.Text = "User Name: " & txt_Email.Text
                settingsNode.ChildNodes(9).InnerText = txt_Password.Text
                settingsNode.ChildNodes(10).InnerText = publicAlias
                ' The whole document is rewritten in place with indentation, and closing the
                ' writer flushes it before the form closes.
                Dim xmlWriter As New XmlTextWriter(Application.UserAppDataPath & "\..\LibraryLoader.xml", System.Text.Encoding.ASCII)
                xmlWriter.Formatting = Formatting.Indented
                xmlDoc.WriteContentTo(xmlWriter)
                xmlWriter.Close()
                Me.Close()
            Else
                ' Server error text and exception messages from checkUserDetails both reach the
                ' user here.
                clsTopMostMessageBox.Show("ObraTro - Library Loader", result, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        End If
    End Sub
    ''' <summary>
    ''' A 1x1 form set TopMost owns the box, so the box appears above other windows. The form is
    ''' disposed once the user answers, and the chosen button is returned.
    ''' </summary>
    Public Class clsTopMostMessageBox
        Public Shared Function Show(ByVal title As String, ByVal message As String, ByVal buttons As MessageBoxButtons, ByVal icons As MessageBoxIcon) As DialogResult
            Dim topmostForm As Form = New Form()
            topmostForm.Size = New System.Drawing.Size(1, 1)
            topmostForm.StartPosition = FormStartPosition.Manual
            Dim rect As System.Drawing.Rectangle = SystemInformation.VirtualScreen
            topmostForm.Location = New System.Drawing.Point(rect.Bottom + 10, rect.Right + 10)
            topmostForm.Show()
            topmostForm.Focus()
            topmostForm.BringToFront()
            topmostForm.TopMost = True
            Dim result As DialogResult = MessageBox.Show(topmostForm, message, title, buttons, icons)
            topmostForm.Dispose()
            Return result
        End Function
    End Class
    Public Function IsValidEmail(strIn As String) As Boolean
        ' Reset on each call, because DomainMapper can only set the flag to True during the
        ' replace below.
        invalid = False
        If String.IsNullOrEmpty(strIn) Then
            Return False
        End If
        ' Use IdnMapping class to convert Unicode domain names.
        Try
            ' The pattern captures the first @ and everything after it. A match taking over 200 ms
            ' counts as invalid.
            strIn = Regex.Replace(strIn, "(@)(.+)$", AddressOf Me.DomainMapper, RegexOptions.None, TimeSpan.FromMilliseconds(200))
        Catch e As RegexMatchTimeoutException
            Return False
        End Try
        If invalid Then
            Return False
        End If
        ' Return true if strIn is in valid e-mail format.
        Try
            ' The local part must be quoted, or start and end with a letter or digit and contain
            ' no consecutive dots. After the @ comes either a bracketed dotted IPv4 address or
            ' dot-separated labels, the last of 2 to 24 characters.
            Return Regex.IsMatch(strIn, "^(?(" & Chr(34) & ")(" & Chr(34) & ".+?(?<!\\)" & Chr(34) & "@)|(([0-9a-z]((\.(?!\.))|[-!#\$%&'\*\+/=\?\^`\{\}\|~\w])*)(?<=[0-9a-z])@))(?(\[)(\[(\d{1,3}\.){3}\d{1,3}\])|(([0-9a-z][-\w]*[0-9a-z]*\.)+[a-z0-9][\-a-z0-9]{0,22}[a-z0-9]))$", RegexOptions.IgnoreCase, TimeSpan.FromMilliseconds(250))
        Catch e As RegexMatchTimeoutException
            Return False
        End Try
    End Function

    Private Function DomainMapper(match As Match) As String
        ' IdnMapping class with default property values.
        Dim idn As New IdnMapping()
        ' Group 2 is the domain. GetAscii turns non-ASCII labels into their xn-- form; when it
        ' throws ArgumentException, the address is flagged invalid and the unmapped domain is
        ' returned.
        Dim domainName As String = match.Groups(2).Value
        Try
            domainName = idn.GetAscii(domainName)
        Catch e As ArgumentException
            invalid = True
        End Try
        Return match.Groups(1).Value + domainName
    End Function

    Public Function checkUserDetails(emailAddress As String, password As String) As String
        Dim responseString As String
        Try
            Dim url As String = "https://parts-search.example/q/u2.php"
            ' Both values are URL-encoded, so characters such as & or + in the password don't
            ' break the form body.
            Dim Data As String = "e=" & HttpUtility.UrlEncode(emailAddress) & "&p=" & HttpUtility.UrlEncode(password)
            responseString = POST(url, Data)
            Return responseString
        Catch ex As Exception
            ' The caller shows any reply that is not "Success: ", so the cause is shown.
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Sends data as a form-encoded UTF-8 body with fixed network credentials and returns the whole
    ''' reply text. ContentLength is set before the request stream is opened. An error status makes
    ''' GetResponse throw, and checkUserDetails turns that into the message shown.
    ''' </summary>
    Function POST(ByVal url As String, ByVal data As String) As String
        Dim req As WebRequest = WebRequest.Create(url)
        req.Method = "POST"
        req.Credentials = New NetworkCredential("SERVICE_USER_PLACEHOLDER", "SERVICE_PASSWORD_PLACEHOLDER")
        Dim postData As String = data
        Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
        req.ContentType = "application/x-www-form-urlencoded"
        req.ContentLength = byteArray.Length
        Dim dataStream As Stream = req.GetRequestStream()
        dataStream.Write(byteArray, 0, byteArray.Length)
        dataStream.Close()
        Dim response As WebResponse = req.GetResponse()
        ' The status line goes only to the console; the body is what the caller parses.
        Console.WriteLine(DirectCast(response, HttpWebResponse).StatusDescription)
        dataStream = response.GetResponseStream()
        Dim reader As New StreamReader(dataStream)
        Dim responseFromServer As String = reader.ReadToEnd()
        reader.Close()
        dataStream.Close()
        response.Close()
        Return responseFromServer
    End Function

    Private Sub frm_UserDetails_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub LnkLbl_ForgotPassword_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkLbl_ForgotPassword.LinkClicked
        ' Opens the page in the default browser through the shell.
        System.Diagnostics.Process.Start("https://parts-search.example/resetPassword.php")
    End Sub

    ''' <summary>
    ''' Clears any validation message once the user edits the field, so the label test in
    ''' btn_OK_Click can pass.
    ''' </summary>
    Private Sub txt_Email_TextChanged(sender As Object, e As EventArgs) Handles txt_Email.TextChanged
        lbl_Required.Text = Nothing
    End Sub

    Private Sub txt_Password_TextChanged(sender As Object, e As EventArgs) Handles txt_Password.TextChanged
        lbl_Required.Text = Nothing
    End Sub
    ''' <summary>
    ''' Opens the help page in the default browser through the shell.
    ''' </summary>
    Private Sub LnkLbl_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("https://parts-search.example/ga")
    End Sub

End Class
