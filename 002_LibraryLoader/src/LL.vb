Option Compare Text
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Net.Http
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows
Imports System.Xml
Imports System.Xml.Serialization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class LL
    Inherits System.Windows.Forms.Form

    Public watchFolder As System.IO.FileSystemWatcher
    Dim FolderDownloads As New System.Guid("374DE290-123F-4565-9164-39C4925E467B")
    Dim strUserAgent As String
    Dim cookieJar As CookieContainer
    Public Property cat As String
    Public Property Subcat As String
    Public Property CTID As String
    Public Property cxfContent As String
    Public Property stpFile As String = Nothing

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lnkLbl_Profile As LinkLabel
    Friend WithEvents lbl_Email As Label
    Friend WithEvents FeedbackToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lnkLbl_Feedback As LinkLabel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lnkLbl_OpenEPW As LinkLabel
    Friend WithEvents Label6 As Label
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents LnkLbl_Updates As LinkLabel
    Friend WithEvents LinkLabel3 As LinkLabel

    Private Declare Auto Function IsIconic Lib "user32.dll" (ByVal hwnd As IntPtr) As Boolean
    <DllImport("shell32.dll")>
    Private Shared Function SHGetKnownFolderPath(<MarshalAs(UnmanagedType.LPStruct)> rfid As Guid, dwFlags As UInteger, hToken As IntPtr, <MarshalAs(UnmanagedType.LPWStr)> ByRef pszPath As StringBuilder) As Integer
    End Function
    Private Declare Function ShowWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nCmdShow As SHOW_WINDOW) As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub StartWatching()
        watchFolder = New System.IO.FileSystemWatcher()
        If Not Directory.Exists(txt_watchpath.Text) Then
            Directory.CreateDirectory(txt_watchpath.Text)
        End If
        watchFolder.Path = txt_watchpath.Text
        watchFolder.NotifyFilter = System.IO.NotifyFilters.DirectoryName
        watchFolder.NotifyFilter = watchFolder.NotifyFilter Or System.IO.NotifyFilters.FileName
        watchFolder.NotifyFilter = watchFolder.NotifyFilter Or System.IO.NotifyFilters.Attributes
        AddHandler watchFolder.Created, AddressOf Me.logchange                 ' Add event handlers.
        AddHandler watchFolder.Renamed, AddressOf Me.logrename
        watchFolder.EnableRaisingEvents = True
    End Sub
    Public Sub StopWatching()
        watchFolder.EnableRaisingEvents = False
    End Sub
    Private Sub LL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim saUserName As String = Nothing
        Dim saEmailAddress As String = Nothing
        Dim downloadsFolder As String = Nothing
        Dim ReadingLL As XmlReader
        Dim UserName As Boolean = True
        Dim llVer As String
        llVer = getVersionInfo(Mid(Application.ProductVersion, 1, 4))
        NotifyIcon1.Text = "Library Loader V" + Mid(Application.ProductVersion, 1, 4)
        Me.Text = "Library Loader V" + Mid(Application.ProductVersion, 1, 4)
        ' Argument 0 is the executable path, so a count other than 1 means arguments were passed.
        ' Option Compare Text makes the "/minimized" check case-insensitive.
        If Environment.GetCommandLineArgs.Count <> 1 Then
            If Environment.GetCommandLineArgs(1) = "/minimized" Then
                Me.Hide()
            Else
                MyBase.Show()
            End If
        End If
        If Not System.IO.File.Exists(Application.UserAppDataPath + "\..\LibraryLoader.xml") Then
            Dim pPath As New StringBuilder(128)
            SHGetKnownFolderPath(FolderDownloads, 0, IntPtr.Zero, pPath)
            downloadsFolder = pPath.ToString
        Else
            ' With no resolver, external resources referenced by the settings file are not
            ' fetched.
            ReadingLL = New XmlTextReader(Application.UserAppDataPath + "\..\LibraryLoader.xml") With {.XmlResolver = Nothing}              ' open xml file to get downloads folder
            Do While (ReadingLL.Read())
                If ReadingLL.NodeType = XmlNodeType.Element Then
                    If ReadingLL.Name = "DownloadsFolder" Then
                        downloadsFolder = ReadingLL.ReadInnerXml.ToString()
                    ElseIf ReadingLL.Name = "YourEcadTool" Then
                        cbo_EcadTool.SelectedItem = ReadingLL.ReadInnerXml.ToString()
                    ElseIf ReadingLL.Name = "AutoStart" Then
                        For Each itm In ContextMenuStrip1.Items
                            If itm.ToString = "Auto Start" Then
                                If ReadingLL.ReadInnerXml.ToString = "True" Then
                                    itm.Checked = True
                                    ' The quoted path plus " /minimized" matches the argument
                                    ' tested above, so an auto-started copy comes up hidden.
                                    My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).SetValue(Application.ProductName, """" & Application.ExecutablePath & """" + " /minimized")
                                Else
                                    itm.Checked = False
                                End If
                            End If
                        Next
                    ElseIf ReadingLL.Name = "userID" Then
                        saUserName = ReadingLL.ReadInnerXml.ToString()
                    ElseIf ReadingLL.Name = "emailAddress" Then
                        saEmailAddress = ReadingLL.ReadInnerXml.ToString()
                        If saEmailAddress <> "" Then
                            lbl_Email.Text = "User Name: " + saEmailAddress
                            UserName = False
                        End If
                    End If
                End If
            Loop
            ReadingLL.Close()
        End If
        If cbo_EcadTool.Text = "3D Only" Then
            btn_Settings.Enabled = False
        End If
        ' In Visual Basic a string equals Nothing when it is empty too, so a blank userID counts
        ' as missing.
        If saUserName = Nothing Then
            UserName = False
        End If
        txt_watchpath.Text = downloadsFolder
        UpdateXML()
        ' This is only True when a userID was read and no non-empty email address was found.
        If UserName And llVer <> Nothing Then
            TopMost = False
            frm_UserDetails.ShowDialog()
            TopMost = True
            If lbl_Email.Text = Nothing Then
                ' The tray icon is disposed before exiting so it does not stay in the notification
                ' area.
                NotifyIcon1.Dispose()
                Application.Exit()
            End If
        End If

        StartWatching()
        If saUserName = Nothing Then
            Dim epwFileName As String = Nothing
            Dim WSP As String = "0"
            Dim partID As String
            partID = Nothing
            Dim ProductVersion As String
            ProductVersion = Mid(Application.ProductVersion, 1, 4)
            Dim newestFiles As List(Of FileInfo)
            ' Patterns are tried in order, and the first that matches any file wins. Only the
            ' single newest match by LastWriteTime is used.
            newestFiles = GetNewestFiles(downloadsFolder, 1, "*-ecad-part-wizard-*.zip")     'use a pattern to download all versions of a component from older versions of the ge-his package
            If newestFiles.Count = 0 Then
                newestFiles = GetNewestFiles(downloadsFolder, 1, "*-pcb-part-libraries*.zip")       'use a pattern to download your most recent version if you have no parts - this is the most likely file you would get from us. 
            End If
            If newestFiles.Count = 0 Then
                newestFiles = GetNewestFiles(downloadsFolder, 1, "*-pcb-parts-library*.zip")       ' Eagle File name
            End If
            If newestFiles.Count = 0 Then
                newestFiles = GetNewestFiles(downloadsFolder, 1, "*Build-or-Request-PCB-Symbol-Footprint*.zip")       ' newest Bot file
            End If
            If newestFiles.Count = 0 Then
                newestFiles = GetNewestFiles(downloadsFolder, 1, "*Schematic-Symbol-PCB-Footprint*.zip")       ' newest Bot file
            End If
            If newestFiles.Count > 0 Then                                                     ' found a partID in the downloads folder
                Dim zipPath As String = newestFiles.Item(0).FullName                    ' Get the full path.
                If File.Exists(zipPath) And IsFileReadOnly(zipPath) Then
                    ChangeAtt(zipPath)
                End If
                ' Extracting into the watched folder would otherwise raise Created and send the
                ' .epw through processdownload.
                StopWatching()
                Using archive As ZipArchive = ZipFile.OpenRead(zipPath)
                    For Each entry As ZipArchiveEntry In archive.Entries
                        If entry.FullName.EndsWith(".epw", StringComparison.OrdinalIgnoreCase) Then
                            ' Zip entry names use "/" as the separator. Taking the text after the
                            ' last one flattens the path, e.g. "lib/part.epw" becomes "part.epw".
                            ' With no slash, InStrRev gives 0 and the whole name is kept.
                            Dim iLow As Integer = InStrRev(entry.FullName, "/")
                            Dim FileEPW As String = Mid(entry.FullName, iLow + 1)
                            epwFileName = Path.Combine(downloadsFolder, FileEPW)
                            If File.Exists(epwFileName) And IsFileReadOnly(epwFileName) Then
                                ChangeAtt(epwFileName)
                            End If
                            entry.ExtractToFile(Path.Combine(downloadsFolder, FileEPW), True)
                        End If
                    Next
                End Using
                ' StartWatching builds a new watcher and reattaches both handlers each time it is
                ' called.
                StartWatching()

                Dim strFile() As String
                ' If the archive holds several .epw entries, only the last one extracted is read
                ' here.
                strFile = System.IO.File.ReadAllLines(epwFileName)
                Dim sLen As Integer
                Dim x As Integer
                sLen = UBound(strFile, 1)
                For x = 0 To sLen Step 1
                    ' Option Compare Text makes InStr case-insensitive, so "W=" matches too. The
                    ' last matching line wins, and Mid drops the first two characters wherever
                    ' "w=" sits, so "w=uk" gives "uk".
                    If InStr(strFile(x), "w=") <> 0 Then
                        WSP = Mid(strFile(x), 3)
                    End If
                Next
                ' The extracted .epw is only needed for its "w=" value and is deleted once read.
                Kill(epwFileName)

                Dim ReadingLL1 As New XmlDocument
                ReadingLL1.XmlResolver = Nothing

                ReadingLL1.Load(Application.UserAppDataPath + "\..\LibraryLoader.xml")
                ' The node is picked by position, not by name. Index 12 is the thirteenth child
                ' under Settings, and comments count as children. Adding, removing or reordering
                ' any earlier element changes which setting receives WSP.
                ReadingLL1.SelectSingleNode("/Settings").ChildNodes(12).InnerText = WSP
                Dim xmlw_LL1 As New XmlTextWriter(Application.UserAppDataPath + "\..\LibraryLoader.xml", System.Text.Encoding.UTF8)
                xmlw_LL1.Formatting = Formatting.Indented
                ReadingLL1.WriteContentTo(xmlw_LL1)
                xmlw_LL1.Close()
            End If

            If Not System.IO.File.Exists(Application.UserAppDataPath + "\..\DSPCB.xml") Then
                ' Any error from here on jumps to L0 and skips writing DSPCB.xml, so this block
                ' runs again on the next start.
                On Error GoTo L0
                Dim dspcbApplication As Object = CreateObject("dspcb.application")
                dspcbApplication.SetUserCtrl()
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(dspcbApplication)
                Dim strCmp As String
                Dim strPCB As String
                Dim strSch As String
                ' Only the text before the first "/" is kept, or the whole string when there is no
                ' slash.
                strCmp = Split(dspcbLibList.Class1.getlib(1), "/")(0)
                strPCB = Split(dspcbLibList.Class1.getlib(2), "/")(0)
                strSch = Split(dspcbLibList.Class1.getlib(3), "/")(0)
                ' Close DesignSpark if it's running so settings can be imported.
                For Each proc In Process.GetProcessesByName("DesignSpark")
                    proc.Kill()
                Next
                Dim settings As New XmlWriterSettings()
                settings.Indent = True
                ' WriteEndDocument closes any elements still open, which here is Settings.
                Dim writer As XmlWriter = XmlWriter.Create(Application.UserAppDataPath + "\..\DSPCB.xml", settings)
                writer.WriteComment("Library Loader Settings for Design Spark PCB")
                writer.WriteStartElement("Settings")
                writer.WriteStartElement("Libraries")
                writer.WriteStartElement("Schematic")
                writer.WriteString(strSch)
                writer.WriteEndElement()
                writer.WriteStartElement("PCB")
                writer.WriteString(strPCB)
                writer.WriteEndElement()
                writer.WriteStartElement("Components")
                writer.WriteString(strCmp)
                writer.WriteEndElement()
                writer.WriteEndElement()
                writer.WriteEndDocument()
                writer.Close()
            End If

L0:
            If llVer <> Nothing Then
                Dim updateFrm = New frm_Register With {.WSP = WSP, .partID = partID}
                updateFrm.ShowDialog()
            Else
                Dim updateFrmlnk = New frm_WebRegister
                If WSP = "0" Then
                    updateFrmlnk.WebAddress = "https://partsportal.example/register.php?f=ll"
                Else
                    ' WSP becomes the host prefix here. "0" is the value left when no "w=" line
                    ' was found, and it selects the bare host.
                    updateFrmlnk.WebAddress = "https://" + WSP + ".partsportal.example/register.php?f=ll"
                End If
                updateFrmlnk.ShowDialog()
            End If
        End If
        lbl_DnldLog.Text = "History since " & Format(Now(), "HH:mm on dd/MM/yyyy")
    End Sub
    ''' <summary>
    ''' Returns up to N files, newest first, or an empty list when none match. GetFiles throws if
    ''' dirPath does not exist.
    ''' </summary>
    Private Function GetNewestFiles(dirPath As String, N As Integer, matchCondition As String) As List(Of FileInfo)
        Dim dirInfo = New DirectoryInfo(dirPath)
        Dim fileList As FileInfo() = dirInfo.GetFiles(matchCondition)
        Dim query = (From f In fileList
                     Order By f.LastWriteTime Descending
                     Take N).ToList

        Return query
    End Function
    Function IsFileInUse(filename As String) As Boolean
        Try
            ' OpenOrCreate creates an empty file when none exists. Only IOException counts as in
            ' use, so other exceptions reach the caller.
            File.Open(filename, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.None).Close()
            Return False
        Catch ex As IOException
            Return True
        End Try
    End Function
    Public Function PostModelExported(brand As String, partID As String, userID As String, schematicTool As Integer, layoutTool As Integer, llVer As String)
        Dim result As String = dspcbLibList.Class2.LoadHttpPageWithBasicAuthentication("https://" + brand & "partsportal.example/r/a.php?" & "p=" + partID + "&" + "a=" + "4" + "&" + "uid=" + userID + "&st=" & schematicTool & "&lt=" & layoutTool, "YOUR_API_USER", "YOUR_API_PASSWORD", llVer)

    End Function
    Public Function getVersionInfo(version As String) As String
        Try
            Dim result As String = dspcbLibList.Class2.LoadHttpPageWithBasicAuthentication("https://partsportal.example/q/LLversionInfo.php?version=" + version, "YOUR_API_USER", "YOUR_API_PASSWORD", version)
            Return result
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Private Sub logchange(ByVal source As Object, ByVal e As FileSystemEventArgs)
        ' Names containing ".partial" anywhere are skipped, so incomplete downloads are not
        ' processed.
        If InStrRev(e.Name, ".partial") = 0 Then
            If e.ChangeType = System.IO.WatcherChangeTypes.Created Then
                processdownload(e.Name, e.FullPath)
            End If
        End If
    End Sub
    Public Function IsFileReadOnly(FileName As String) As Boolean
        Dim theFile As New FileInfo(FileName)
        IsFileReadOnly = theFile.IsReadOnly
    End Function
    Public Sub ChangeAtt(filePath As String)
        ' Xor flips the ReadOnly bit rather than clearing it. Callers only reach this after
        ' IsFileReadOnly returned True, so here it always makes the file writable.
        File.SetAttributes(filePath, File.GetAttributes(filePath) Xor FileAttributes.ReadOnly)
    End Sub
End Class
