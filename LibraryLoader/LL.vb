' Watches a folder, by default the one read from LibraryLoader.xml, and turns part files that land
' there into library content for the ECAD tool chosen in the settings. LL_Load reads the settings
' and may ask for login details. On a first run it takes a web prefix from the newest part zip and
' offers registration, and it then starts the watcher. Each created file reaches processdownload
' on the watcher's thread. An .epw goes to processEPWFile, which passes a model URL to GetLibZip,
' and a zip goes to processZip, which sorts, merges or extracts its entries and reports back
' through Invoke. Option Compare Text makes string =, <>, InStr and Select Case here
' case-insensitive.
Option Compare Text
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Net.Http
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Xml
Imports System.Xml.Serialization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class LL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' StartWatching creates a new watcher on each call and stores it here. StopWatching only
    ''' disables the current instance, so it must not run before StartWatching has set this field.
    ''' </summary>
    Public watchFolder As System.IO.FileSystemWatcher
    ''' <summary>
    ''' Known-folder ID passed to SHGetKnownFolderPath when no settings file exists; the path it
    ''' yields becomes the watched folder.
    ''' </summary>
    Dim FolderDownloads As New System.Guid("374DE290-123F-4565-9164-39C4925E467B")
    Dim strUserAgent As String
    Dim cookieJar As CookieContainer
    ''' <summary>
    ''' cat, Subcat, CTID, cxfContent and stpFile are filled by processZip for the tool folder
    ''' "TARGET", just before MyAsyncTask runs on its clipboard thread.
    ''' </summary>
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
    Friend WithEvents LnkLbl_ChangeSFP As LinkLabel

    Private Declare Auto Function IsIconic Lib "user32.dll" (ByVal hwnd As IntPtr) As Boolean
    <DllImport("shell32.dll")>
    Private Shared Function SHGetKnownFolderPath(<MarshalAs(UnmanagedType.LPStruct)> rfid As Guid, dwFlags As UInteger, hToken As IntPtr, <MarshalAs(UnmanagedType.LPWStr)> ByRef pszPath As StringBuilder) As Integer
    End Function
    Private Declare Function ShowWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nCmdShow As SHOW_WINDOW) As Boolean
    ''' <summary>
    ''' Win32 show-command codes for ShowWindow's nCmdShow argument.
    ''' </summary>
    Private Enum SHOW_WINDOW As Integer
        SW_HIDE = 0
        SW_SHOWNORMAL = 1
        SW_SHOWMINIMIZED = 2
        SW_SHOWMAXIMIZED = 3
        SW_SHOWNOACTIVATE = 4
        SW_SHOW = 5
        SW_MINIMIZE = 6
        SW_RESTORE = 9
    End Enum

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The folder is created when missing, since a FileSystemWatcher cannot be pointed at a
    ''' directory that does not exist.
    ''' </summary>
    Public Sub StartWatching()
        watchFolder = New System.IO.FileSystemWatcher()
        If Not Directory.Exists(txt_watchpath.Text) Then
            Directory.CreateDirectory(txt_watchpath.Text)
        End If
        watchFolder.Path = txt_watchpath.Text
        ' Only name and attribute changes are watched, not writes. Created fires as soon as a file
        ' appears, which is why processdownload polls until the writer lets go.
        watchFolder.NotifyFilter = System.IO.NotifyFilters.DirectoryName
        watchFolder.NotifyFilter = watchFolder.NotifyFilter Or System.IO.NotifyFilters.FileName
        watchFolder.NotifyFilter = watchFolder.NotifyFilter Or System.IO.NotifyFilters.Attributes
        AddHandler watchFolder.Created, AddressOf Me.logchange                 ' Add event handlers.
        AddHandler watchFolder.Renamed, AddressOf Me.logrename
        ' From here on, events arrive on thread-pool threads, not on the UI thread.
        watchFolder.EnableRaisingEvents = True
    End Sub
    Public Sub StopWatching()
        watchFolder.EnableRaisingEvents = False
    End Sub
    Private Sub LL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim userID As String = Nothing
        Dim emailAddress As String = Nothing
        Dim downloadsFolder As String = Nothing
        Dim ReadingLL As XmlReader
        Dim askLoginDetails As Boolean = True
        Dim llVer As String
        ' llVer is Nothing when the version query throws; below, that skips the login dialog and
        ' picks the web registration form. Mid(..., 1, 4) keeps the first four characters of the
        ' product version.
        llVer = getVersionInfo(Mid(Application.ProductVersion, 1, 4))
        NotifyIcon1.Text = "Library Loader V" + Mid(Application.ProductVersion, 1, 4)
        Me.Text = "Library Loader V" + Mid(Application.ProductVersion, 1, 4)
        ' The first argument is the executable path, so a count above one means switches were
        ' given. Only "/minimized", the switch the Run entry adds, hides the form; any other
        ' switch shows it.
        If Environment.GetCommandLineArgs.Count <> 1 Then
            If Environment.GetCommandLineArgs(1) = "/minimized" Then
                Me.Hide()
            Else
                MyBase.Show()
            End If
        End If
        ' Settings sit in the parent of UserAppDataPath, whose last folder is the product version,
        ' so LibraryLoader.xml is shared across versions.
        If Not System.IO.File.Exists(Application.UserAppDataPath + "\..\LibraryLoader.xml") Then
            Dim pPath As New StringBuilder(128)
            SHGetKnownFolderPath(FolderDownloads, 0, IntPtr.Zero, pPath)
            downloadsFolder = pPath.ToString
        Else
            ReadingLL = New XmlTextReader(Application.UserAppDataPath + "\..\LibraryLoader.xml") With {.XmlResolver = Nothing}              ' open xml file to get downloads folder
            ' Element names are matched case-insensitively, and when a name repeats the later
            ' element wins.
            Do While (ReadingLL.Read())
                If ReadingLL.NodeType = XmlNodeType.Element Then
                    If ReadingLL.Name = "DownloadsFolder" Then
                        downloadsFolder = ReadingLL.ReadElementContentAsString
                    ElseIf ReadingLL.Name = "YourEcadTool" Then
                        cbo_EcadTool.SelectedItem = ReadingLL.ReadElementContentAsString
                    ElseIf ReadingLL.Name = "AutoStart" Then
                        For Each itm In ContextMenuStrip1.Items
                            If itm.ToString = "Auto Start" Then
                                If ReadingLL.ReadInnerXml = "True" Then
                                    itm.Checked = True
                                    ' With Auto Start on, the Run entry is rewritten on each load
                                    ' with the quoted executable path and the /minimized switch
                                    ' checked above.
                                    My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).SetValue(Application.ProductName, """" & Application.ExecutablePath & """" + " /minimized")
                                Else
                                    itm.Checked = False
                                End If
                            End If
                        Next
                    ElseIf ReadingLL.Name = "userID" Then
                        userID = ReadingLL.ReadElementContentAsString
                    ElseIf ReadingLL.Name = "emailAddress" Then
                        emailAddress = ReadingLL.ReadElementContentAsString
                        ' A stored email shows the user name and means no login dialog is needed.
                        If emailAddress <> "" Then
                            lbl_Email.Text = "User Name: " + emailAddress
                            askLoginDetails = False
                        End If
                    End If
                End If
            Loop
            ReadingLL.Close()
        End If
        If cbo_EcadTool.Text = "3D Only" Then
            btn_Settings.Enabled = False
        End If
        ' An empty or absent userID also cancels the dialog, because a String equals Nothing when
        ' empty. The dialog therefore appears only for a stored userID with no email, and only
        ' when the version query answered.
        If userID = Nothing Then
            askLoginDetails = False
        End If
        txt_watchpath.Text = downloadsFolder
        UpdateXML()
        If askLoginDetails And llVer <> Nothing Then
            TopMost = False
            frm_UserDetails.ShowDialog()
            TopMost = True
            ' If the dialog leaves no user name, the tray icon is disposed so it does not linger,
            ' and the program quits before any watching starts.
            If lbl_Email.Text = Nothing Then
                NotifyIcon1.Dispose()
                Application.Exit()
                Exit Sub
            End If
        End If

        ' StartWatching also creates the watched folder, so the GetNewestFiles calls below do not
        ' meet a missing directory.
        StartWatching()
        ' First-run path: with no userID, the newest zip matching the first pattern that finds
        ' anything supplies the web prefix, and registration is then offered.
        If userID = Nothing Then
            Dim epwFileName As String = Nothing
            Dim webPrefix As String = "0"
            Dim partID As String
            partID = Nothing
            Dim ProductVersion As String
            ProductVersion = Mid(Application.ProductVersion, 1, 4)
            Dim newestFiles As List(Of FileInfo)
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
                ' ChangeAtt toggles the flag, so it is only called when the file is read-only.
                If File.Exists(zipPath) And IsFileReadOnly(zipPath) Then
                    ChangeAtt(zipPath)
                End If
                ' The watcher is paused so the .epw files extracted into the downloads folder do
                ' not come back through processdownload. StartWatching afterwards builds a new
                ' watcher.
                StopWatching()
                Using archive As ZipArchive = ZipFile.OpenRead(zipPath)
                    For Each entry As ZipArchiveEntry In archive.Entries
                        If entry.FullName.EndsWith(".epw", StringComparison.OrdinalIgnoreCase) Then
                            ' entry.Name is the text after the last "/" or "\", so the path is
                            ' flattened ("lib/part.epw" becomes "part.epw") and the file stays in the
                            ' downloads folder, as processZip extracts a wizard's .epw files.
                            epwFileName = Path.Combine(downloadsFolder, entry.Name)
                            ExtractEntry(entry, downloadsFolder)
                        End If
                    Next
                End Using
                StartWatching()

                Dim strFile() As String = {}
                ' If the archive holds several .epw entries, only the last one extracted is read
                ' here; with none, webPrefix stays "0".
                If epwFileName <> Nothing Then strFile = System.IO.File.ReadAllLines(epwFileName)
                ' UBound of an empty array is -1, so with no .epw the loop does not run. A line
                ' containing "w=" is taken from its third character, so "w=eu" gives "eu", and a
                ' later match overwrites an earlier one.
                Dim sLen As Integer
                Dim x As Integer
                sLen = UBound(strFile, 1)
                For x = 0 To sLen Step 1
                    If InStr(strFile(x), "w=") <> 0 Then
                        webPrefix = Mid(strFile(x), 3)
                    End If
                Next
                ' The extracted .epw is deleted once it has been read.
                If epwFileName <> Nothing Then Kill(epwFileName)

                Dim settingsDoc As New XmlDocument
                settingsDoc.XmlResolver = Nothing

                settingsDoc.Load(Application.UserAppDataPath + "\..\LibraryLoader.xml")
                ' The node is picked by position, not by name. Index 12 is the thirteenth child
                ' under Settings, and comments count as children. Adding, removing or reordering
                ' any earlier element changes which setting receives webPrefix.
                settingsDoc.SelectSingleNode("/Settings").ChildNodes(12).InnerText = webPrefix
                ' The whole document is written back over the same file, indented, as UTF-8.
                Dim settingsWriter As New XmlTextWriter(Application.UserAppDataPath + "\..\LibraryLoader.xml", System.Text.Encoding.UTF8)
                settingsWriter.Formatting = Formatting.Indented
                settingsDoc.WriteContentTo(settingsWriter)
                settingsWriter.Close()
            End If

            ' DSPCB.xml is written once, from the library names the COM object reports. Each name
            ' is the text before the first "/", so "Parts/sub" gives "Parts".
            If Not System.IO.File.Exists(Application.UserAppDataPath + "\..\DSPCB.xml") Then
                ' Any error from here on jumps to ShowRegistration and skips writing DSPCB.xml, so
                ' this block runs again on the next start.
                On Error GoTo ShowRegistration
                ' Late-bound COM creation through the "dspcb.application" ProgID; the object is
                ' released right after SetUserCtrl.
                Dim dspcbApplication As Object = CreateObject("dspcb.application")
                dspcbApplication.SetUserCtrl()
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(dspcbApplication)
                Dim strCmp As String
                Dim strPCB As String
                Dim strSch As String
                strCmp = Split(dspcbLibList.LibraryList.getlib(1), "/")(0)
                strPCB = Split(dspcbLibList.LibraryList.getlib(2), "/")(0)
                strSch = Split(dspcbLibList.LibraryList.getlib(3), "/")(0)
                ' Close DesignSpark if it's running so settings can be imported.
                For Each proc In Process.GetProcessesByName("DesignSpark")
                    proc.Kill()
                Next
                Dim settings As New XmlWriterSettings()
                settings.Indent = True
                ' Written as Settings/Libraries with Schematic, PCB and Components children, in
                ' that order, after a comment.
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

' Reached both after the block above finishes and from its error handler.
ShowRegistration:
            ' With the version query answered, frm_Register gets the prefix; partID is still
            ' Nothing on this path.
            If llVer <> Nothing Then
                Dim registerForm = New frm_Register With {.WebPrefix = webPrefix, .partID = partID}
                registerForm.ShowDialog()
            Else
                Dim webRegisterForm = New frm_WebRegister
                If webPrefix = "0" Then
                    webRegisterForm.WebAddress = "https://partsportal.example/register.php?f=ll"
                Else
                    ' webPrefix becomes the host prefix here. "0" is the value left when no "w=" line
                    ' was found, and it selects the bare host.
                    webRegisterForm.WebAddress = "https://" + webPrefix + ".partsportal.example/register.php?f=ll"
                End If
                webRegisterForm.ShowDialog()
            End If
        End If
        ' Marks the start of this session's history in the activity label.
        lbl_DnldLog.Text = "History since " & Format(Now(), "HH:mm on dd/MM/yyyy")
    End Sub
    ''' <summary>
    ''' Lists files in dirPath that match the wildcard pattern and keeps the N with the latest
    ''' LastWriteTime, giving an empty list when nothing matches. DirectoryInfo.GetFiles throws if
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
    ''' <summary>
    ''' A file counts as in use when it cannot be opened exclusively. Only IOException counts; other
    ''' failures propagate. OpenOrCreate would create a missing file, so callers check File.Exists
    ''' first.
    ''' </summary>
    Function IsFileInUse(filename As String) As Boolean
        Try
            File.Open(filename, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.None).Close()
            Return False
        Catch ex As IOException
            Return True
        End Try
    End Function
    ''' <summary>
    ''' brand is either empty or a prefix ending in a dot, placed directly before the portal host.
    ''' The a field is always 4, and the function returns no value.
    ''' </summary>
    Public Function PostModelExported(brand As String, partID As String, userID As String, schematicTool As Integer, layoutTool As Integer, llVer As String)
        dspcbLibList.HttpPageLoader.LoadHttpPageWithBasicAuthentication("https://" & brand & "partsportal.example/r/a.php?p=" & partID & "&a=4&uid=" & userID & "&st=" & schematicTool & "&lt=" & layoutTool, "YOUR_API_USER", "YOUR_API_PASSWORD", llVer)

    End Function
    ''' <summary>
    ''' Any failure, including no network, yields Nothing, which LL_Load treats as the query having
    ''' no answer.
    ''' </summary>
    Public Function getVersionInfo(version As String) As String
        Try
            Return dspcbLibList.HttpPageLoader.LoadHttpPageWithBasicAuthentication("https://partsportal.example/q/LLversionInfo.php?version=" + version, "YOUR_API_USER", "YOUR_API_PASSWORD", version)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Private Sub logchange(ByVal source As Object, ByVal e As FileSystemEventArgs)
        ' Names that contain ".partial" anywhere are skipped.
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
        ' Xor flips the ReadOnly bit, so calling this on a writable file would make it read-only.
        ' Each caller here checks IsFileReadOnly first.
        File.SetAttributes(filePath, File.GetAttributes(filePath) Xor FileAttributes.ReadOnly)
    End Sub
    ''' <summary>
    ''' The part ID of the last .epw fetched, kept for the LIB_GET.zip that the fetch saves.
    ''' </summary>
    Dim epwPartID As String

    ''' <summary>
    ''' Makes a file that lands in the downloads folder available for the chosen ECAD tool: an
    ''' .epw is fetched from the portal, a part wizard zip gives up its .epw files, and a model zip
    ''' is loaded. Runs on the watcher's thread, so controls are only touched through Invoke.
    ''' </summary>
    Public Sub processdownload(ByVal fileName As String, ByVal fullPath As String)
        ' Files with any other extension are ignored; the comparison is case-insensitive.
        Dim ext As String = Path.GetExtension(fileName)
        If ext <> ".epw" And ext <> ".zip" Then
            Exit Sub
        End If
        Try
            ' Wait until the browser has finished writing the file. Mono registers a writer's
            ' sharing mode just after the file appears, so the first look comes after a pause.
            Do
                Threading.Thread.Sleep(250)
            Loop While File.Exists(fullPath) AndAlso IsFileInUse(fullPath)
            ' The file may have been removed or renamed while waiting; in that case nothing is
            ' done.
            If Not File.Exists(fullPath) Then
                Exit Sub
            End If
            If IsFileReadOnly(fullPath) Then
                ChangeAtt(fullPath)
            End If
            If ext = ".epw" Then
                processEPWFile(fullPath)
            Else
                processZip(fileName, fullPath)
            End If
        Catch ex As Exception
            ' Any failure on the watcher thread ends as a topmost error box rather than an
            ' unhandled exception.
            clsTopMostMessageBox.Show("ObraTro - Library Loader", ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub processEPWFile(fullPath As String)
        Dim partID As String = Nothing
        Dim webPrefix As String = Nothing
        Dim epwMAN As String = Nothing
        Dim epwMPN As String = Nothing
        Dim epwPNA As String = Nothing
        ' Each line is a key=value pair, and iEq > 1 skips lines with no key. "p=12345" gives key
        ' "p" and partID "12345", and a later duplicate key overwrites an earlier one.
        For Each line As String In File.ReadAllLines(fullPath)
            line = TrimWhitespace(line)
            Dim iEq As Integer = InStr(line, "=")
            If iEq > 1 Then
                Select Case Mid(line, 1, iEq - 1)
                    Case "p"
                        partID = Mid(line, iEq + 1)
                    Case "w"
                        webPrefix = Mid(line, iEq + 1)
                    Case "mna"
                        epwMAN = Mid(line, iEq + 1)
                    Case "mpn"
                        epwMPN = Mid(line, iEq + 1)
                    Case "pna"
                        epwPNA = Mid(line, iEq + 1)
                End Select
            End If
        Next
        ' The .epw is deleted before the request, so it is read only once.
        Kill(fullPath)
        ' Without a w= line, the prefix that LL_Load saved is used.
        If webPrefix = Nothing Then
            webPrefix = ReadSetting("LibraryLoader.xml", "webPrefix")
        End If
        Dim host As String = "ecadportal.example"
        ' Nothing, empty or "0" keep the bare host; a prefix such as "eu" is joined in front with
        ' a dot.
        If webPrefix <> Nothing And webPrefix <> "0" Then
            host = webPrefix & "." & host
        End If
        ' Index 0 fills the st field and index 1 the lt field of the request.
        Dim toolIds() As String = frm_Register.getSchPcbToolIds(ReadSetting("LibraryLoader.xml", "YourEcadTool"))
        ' processZip reads this when LIB_GET.zip arrives, since that file name carries no part ID.
        epwPartID = partID
        Dim downloads As String = Path.GetDirectoryName(fullPath)
        ' The watcher only hears of files created, so an earlier LIB_GET.zip must not be overwritten.
        If File.Exists(downloads & "\LIB_GET.zip") Then
            Kill(downloads & "\LIB_GET.zip")
        End If
        GetLibZip("https://" & host & "/ga/model.php?st=" & toolIds(0) & "&lt=" & toolIds(1) & "&partID=", partID, ReadSetting("LibraryLoader.xml", "emailAddress"), ReadSetting("LibraryLoader.xml", "password"), downloads, webPrefix, epwMAN, epwMPN, epwPNA, Mid(Application.ProductVersion, 1, 4))
    End Sub

    ''' <summary>
    ''' Expects entries laid out as part/folder/file. Tool-folder entries are placed by the branch
    ''' for the chosen tool. Anything the branch leaves goes into rest and is extracted into a
    ''' folder named after the part in the downloads folder, and 3D models go to IsZipFileReady.
    ''' Afterwards the UI is told and the export is reported to the portal.
    ''' </summary>
    Private Sub processZip(fileName As String, fullPath As String)
        Dim downloads As String = Path.GetDirectoryName(fullPath)
        Dim tool As String = ReadSetting("LibraryLoader.xml", "YourEcadTool")
        Dim toolFolder As String = GetToolFolder(tool)
        Dim partName As String = Nothing
        Dim has3D As Boolean = False
        Dim rest As New List(Of ZipArchiveEntry)
        Dim dest3D As String
        Using archive As ZipArchive = ZipFile.OpenRead(fullPath)
            Dim entries As New List(Of ZipArchiveEntry)
            For Each entry As ZipArchiveEntry In archive.Entries
                ' "ABC/3D/ABC.stp" marks a 3D model and sets partName to "ABC", while "ABC/<tool
                ' folder>/ABC.lib" is kept for the branch below. parts(2) <> "" skips directory
                ' entries, whose names end in "/". partName comes from the last matching entry.
                Dim parts() As String = Split(entry.FullName, "/")
                If entry.FullName.EndsWith(".epw", StringComparison.OrdinalIgnoreCase) Then
                    ' A part wizard package: its .epw files go to the watched folder, which hands
                    ' each one back here.
                    ExtractEntry(entry, downloads)
                ElseIf parts.Length = 3 AndAlso parts(2) <> "" Then
                    If parts(1) = "3D" Then
                        has3D = True
                        partName = parts(0)
                    ElseIf toolFolder <> Nothing AndAlso parts(1) = toolFolder Then
                        entries.Add(entry)
                        partName = parts(0)
                    End If
                End If
            Next
            ' With no 3D or tool-folder entry there is nothing to load; leaving the Using closes
            ' the archive.
            If partName = Nothing Then
                Exit Sub
            End If
            Dim partFolder As String = Path.Combine(downloads, partName)
            ' dest3D defaults to the part folder; some branches point it at the tool's model
            ' folder.
            dest3D = partFolder
            Dim toolSettings As String = toolFolder & ".xml"
            Select Case toolFolder
                ' With no Directory setting, every entry falls to Case Else and so ends up in the
                ' part folder. Otherwise symbol and doc text is merged into fixed-name library
                ' files, footprints go into the .pretty folder and 3D models into the .3dshapes
                ' folder.
                Case "KICAD"
                    Dim libDir As String = ReadSetting(toolSettings, "Directory")
                    For Each entry As ZipArchiveEntry In entries
                        Select Case If(libDir = Nothing, "", Path.GetExtension(entry.Name))
                            Case ".lib"
                                MergeBlocks(Path.Combine(libDir, "ObraTro_Parts.lib"), ReadEntry(entry), "DEF ", "ENDDEF", "EESchema-LIBRARY Version 2.4" & vbLf & "#encoding utf-8", "#End Library")
                            Case ".dcm"
                                MergeBlocks(Path.Combine(libDir, "ObraTro_Parts.dcm"), ReadEntry(entry), "$CMP ", "$ENDCMP", "EESchema-DOCLIB  Version 2.0", "#End Doc Library")
                            Case ".kicad_sym"
                                MergeKicadSymbols(Path.Combine(libDir, "ObraTro_Parts.kicad_sym"), ReadEntry(entry))
                            Case ".kicad_mod"
                                ExtractEntry(entry, Path.Combine(libDir, "ObraTro_Parts.pretty"))
                            Case Else
                                rest.Add(entry)
                        End Select
                    Next
                    If libDir <> Nothing Then
                        dest3D = Path.Combine(libDir, "ObraTro_Parts.3dshapes")
                    End If
                ' Only .lbr files are merged, and only when a Directory is set; everything else is
                ' extracted into the part folder.
                Case "EAGLE"
                    Dim libDir As String = ReadSetting(toolSettings, "Directory")
                    For Each entry As ZipArchiveEntry In entries
                        If libDir <> Nothing AndAlso Path.GetExtension(entry.Name) = ".lbr" Then
                            MergeEagleLibrary(Path.Combine(libDir, "ObraTro_Parts.lbr"), entry)
                        Else
                            rest.Add(entry)
                        End If
                    Next
                ' When Directory is set, all entries go there and the 3D models follow them;
                ' otherwise both use the part folder.
                Case "AD"
                    dest3D = PlaceEntries(entries, Nothing, ReadSetting(toolSettings, "Directory"), rest, partFolder)
                ' Three passes: .pad files to padpath, .psm and .dra to psmpath, .stp and .step to
                ' steppath. Each later pass reads a copy of rest, because PlaceEntries removes and
                ' re-adds entries of rest while iterating its input.
                Case "CADENCE"
                    PlaceEntries(entries, "|.pad|", ReadSetting(toolSettings, "padpath"), rest, Nothing)
                    PlaceEntries(rest.ToList, "|.psm|.dra|", ReadSetting(toolSettings, "psmpath"), rest, Nothing)
                    dest3D = PlaceEntries(rest.ToList, "|.stp|.step|", ReadSetting(toolSettings, "steppath"), rest, partFolder)
                ' Symbol and step files are placed first. Part, package and footprint texts then
                ' have their layer names replaced with the user's, read per layer from the tool's
                ' settings, and are appended to the configured library files.
                Case "CR-5000", "CR-8000"
                    PlaceEntries(entries, "|.smb|", ReadSetting(toolSettings, "LibraryPath"), rest, Nothing)
                    dest3D = PlaceEntries(rest.ToList, "|.stp|.step|", ReadSetting(toolSettings, "AccurateShapePartPath"), rest, partFolder)
                    Dim layerNames = {"CompArea-Top", "Silk-Top", "Assembly-Top", "Resist-Top", "Top", "Inner", "Bottom"}.ToDictionary(Function(n) n, Function(n) ReadSetting(toolSettings, n))
                    ' Iterates over a copy because matched entries are removed from rest.
                    For Each entry As ZipArchiveEntry In rest.ToList
                        Dim library As String = Nothing
                        Select Case Path.GetExtension(entry.Name)
                            Case ".prt"
                                library = ReadSetting(toolSettings, "PartLibrary")
                            Case ".pkg"
                                library = ReadSetting(toolSettings, "PackageLibrary")
                            Case ".ftp"
                                library = ReadSetting(toolSettings, "FootprintLibrary")
                        End Select
                        ' Entries whose library setting is missing stay in rest and are extracted
                        ' into the part folder.
                        If library <> Nothing Then
                            ' Our layer names become the user's, each as a whole name.
                            Dim text As String = Regex.Replace(ReadEntry(entry), "(?<![\w-])(CompArea-Top|Silk-Top|Assembly-Top|Resist-Top|Top|Inner|Bottom)(?![\w-])",
                                                               Function(m) If(layerNames(m.Value) = Nothing, m.Value, layerNames(m.Value)))
                            ' The look-arounds treat "-" as part of a name, so "Top" inside
                            ' "Silk-Top" is not replaced. A layer with no user setting keeps its
                            ' name. AppendAllText creates the library file if it is missing.
                            File.AppendAllText(library, text)
                            rest.Remove(entry)
                        End If
                    Next
                ' A numeric extension such as ".1", where Mid(".1", 2) gives "1", marks a symbol
                ' file, which goes to the Symbols folder when that is set. Files with no extension
                ' fail IsNumeric and stay in rest.
                Case "DXDPADS"
                    Dim symbols As String = ReadSetting(toolSettings, "Symbols")
                    For Each entry As ZipArchiveEntry In entries
                        If symbols <> Nothing AndAlso IsNumeric(Mid(Path.GetExtension(entry.Name), 2)) Then
                            ExtractEntry(entry, symbols)
                        Else
                            rest.Add(entry)
                        End If
                    Next
                ' Each entry is written into the part folder after plain-text replacement of each
                ' Attribute's Name by its YourName, in document order, and none go to rest.
                ' Without the settings file the text is written unchanged.
                Case "CADSTAR"
                    Dim attrs As New XmlDocument With {.XmlResolver = Nothing}
                    If File.Exists(Application.UserAppDataPath & "\..\CADSTAR.xml") Then
                        attrs.Load(Application.UserAppDataPath & "\..\CADSTAR.xml")
                    End If
                    For Each entry As ZipArchiveEntry In entries
                        Dim text As String = ReadEntry(entry)
                        For Each attr As XmlNode In attrs.SelectNodes("/Settings/Attributes/Attribute")
                            text = text.Replace(attr.SelectSingleNode("Name").InnerText, attr.SelectSingleNode("YourName").InnerText)
                        Next
                        Directory.CreateDirectory(partFolder)
                        File.WriteAllText(Path.Combine(partFolder, entry.Name), text)
                    Next
                ' This branch and the next only redirect 3D models, to the configured folder when
                ' one is set; the tool files go to the part folder.
                Case "PULSONIX"
                    Dim folder3D As String = ReadSetting(toolSettings, "StepDirectory")
                    dest3D = If(folder3D = Nothing, partFolder, folder3D)
                    rest.AddRange(entries)
                Case "DIPTRACE"
                    Dim folder3D As String = ReadSetting(toolSettings, "models3d")
                    dest3D = If(folder3D = Nothing, partFolder, folder3D)
                    rest.AddRange(entries)
                ' The category settings and any .cxf text are kept in properties for MyAsyncTask.
                ' cxfContent is cleared first so an earlier part's text is not reused. Other files
                ' go to the part folder.
                Case "TARGET"
                    cat = ReadSetting(toolSettings, "Category")
                    Subcat = ReadSetting(toolSettings, "Sub-Category")
                    CTID = ReadSetting(toolSettings, "Component_Type_Id")
                    cxfContent = Nothing
                    For Each entry As ZipArchiveEntry In entries
                        If Path.GetExtension(entry.Name) = ".cxf" Then
                            cxfContent = ReadEntry(entry)
                        Else
                            rest.Add(entry)
                        End If
                    Next
                ' Tool folders without their own branch, and a tool with no folder, extract
                ' everything into the part folder.
                Case Else
                    rest.AddRange(entries)
            End Select
            ' ExtractEntry keeps only the file name, so these entries land directly in the part
            ' folder.
            For Each entry As ZipArchiveEntry In rest
                ExtractEntry(entry, partFolder)
            Next
        End Using
        ' The destination is created before IsZipFileReady is given the zip path; by now the
        ' archive has been closed.
        If has3D Then
            Directory.CreateDirectory(dest3D)
            IsZipFileReady(fullPath, dest3D)
        End If
        If toolFolder = "TARGET" Then
            ' stpFile is the first .stp or .step file found in dest3D, which may also hold other
            ' parts' models, and is Nothing when there is no 3D model.
            stpFile = If(has3D, Directory.EnumerateFiles(dest3D).FirstOrDefault(Function(f) f.EndsWith(".stp", StringComparison.OrdinalIgnoreCase) Or f.EndsWith(".step", StringComparison.OrdinalIgnoreCase)), Nothing)
            ' The clipboard needs a single-threaded apartment.
            Dim clipboardThread As New Threading.Thread(AddressOf MyAsyncTask)
            ' Join makes processZip wait until the clipboard work is done.
            clipboardThread.SetApartmentState(Threading.ApartmentState.STA)
            clipboardThread.Start()
            clipboardThread.Join()
        End If

        ' Controls belong to the UI thread, so the log line and the balloon are posted through
        ' Invoke.
        txt_folderactivity.Invoke(Sub()
                                      txt_folderactivity.AppendText(partName & " loaded for " & tool & vbCrLf)
                                      NotifyIcon1.BalloonTipTitle = partName
                                      NotifyIcon1.BalloonTipText = "Now available for " & tool & "."
                                      NotifyIcon1.ShowBalloonTip(100)
                                  End Sub)
        Dim webPrefix As String = ReadSetting("LibraryLoader.xml", "webPrefix")
        Dim toolIds() As String = frm_Register.getSchPcbToolIds(tool)
        ' For LIB_GET.zip the part ID saved by processEPWFile is reported; otherwise the zip's
        ' part folder name is used. A prefix of Nothing, empty or "0" gives an empty brand.
        PostModelExported(If(webPrefix = Nothing Or webPrefix = "0", "", webPrefix & "."), If(fileName = "LIB_GET.zip", epwPartID, partName), ReadSetting("LibraryLoader.xml", "userID"), toolIds(0), toolIds(1), Mid(Application.ProductVersion, 1, 4))
        ' GetHelpPage falls back to the general help page for folders it does not list.
        If ReadSetting(toolFolder & ".xml", "ShowInstruction") = "1" Then
            Process.Start(GetHelpPage(toolFolder))
        End If
    End Sub

    ''' <summary>
    ''' Extracts the entries whose extension is in the "|.a|.b|" list (all when Nothing) into folder
    ''' and returns folder; with no folder set they stay in rest and fallback is returned.
    ''' </summary>
    Private Function PlaceEntries(entries As List(Of ZipArchiveEntry), extensions As String, folder As String, rest As List(Of ZipArchiveEntry), fallback As String) As String
        ' Removing each entry before deciding keeps it from appearing twice when entries is a copy
        ' of rest. With extensions "|.psm|.dra|", "x.dra" is found as "|.dra|" while "x.stp" goes
        ' back to rest. An entry with no extension searches for "||", which never matches.
        For Each entry As ZipArchiveEntry In entries
            rest.Remove(entry)
            If folder <> Nothing AndAlso (extensions = Nothing OrElse InStr(extensions, "|" & Path.GetExtension(entry.Name) & "|") <> 0) Then
                ExtractEntry(entry, folder)
            Else
                rest.Add(entry)
            End If
        Next
        Return If(folder = Nothing, fallback, folder)
    End Function

    Private Sub ExtractEntry(entry As ZipArchiveEntry, folder As String)
        ' Only entry.Name is kept, so the zip's folders are dropped. A read-only target is cleared
        ' first because overwriting it would fail.
        Directory.CreateDirectory(folder)
        Dim dest As String = Path.Combine(folder, entry.Name)
        If File.Exists(dest) AndAlso IsFileReadOnly(dest) Then
            ChangeAtt(dest)
        End If
        entry.ExtractToFile(dest, True)
    End Sub

    Private Function ReadEntry(entry As ZipArchiveEntry) As String
        ' StreamReader detects a byte order mark and otherwise reads UTF-8.
        Using reader As New StreamReader(entry.Open())
            Return reader.ReadToEnd()
        End Using
    End Function

    ''' <summary>
    ''' Reads the last element of that name from a settings file beside LibraryLoader.xml.
    ''' </summary>
    Private Function ReadSetting(settingsFile As String, name As String) As String
        ' Nothing when the file or the element is missing. The element name is matched
        ' case-insensitively, and the file is reopened on each call, so a setting changed on disk
        ' is seen at once.
        Dim value As String = Nothing
        If File.Exists(Application.UserAppDataPath & "\..\" & settingsFile) Then
            Dim reader As XmlReader = New XmlTextReader(Application.UserAppDataPath & "\..\" & settingsFile) With {.XmlResolver = Nothing}
            Do While reader.Read()
                If reader.NodeType = XmlNodeType.Element AndAlso reader.Name = name Then
                    value = reader.ReadElementContentAsString
                End If
            Loop
            reader.Close()
        End If
        Return value
    End Function

    ''' <summary>
    ''' The tool's folder in a model zip: the name of its settings file without ".xml".
    ''' </summary>
    Private Function GetToolFolder(tool As String) As String
        ' Tools without a case give Nothing, and processZip then uses only the 3D and .epw
        ' entries.
        Select Case tool
            Case "KiCad EDA" : Return "KICAD"
            Case "EAGLE" : Return "EAGLE"
            Case "Altium Designer X" : Return "AD"
            Case "Altium Designer" : Return "ALTIUM"
            Case "OrCAD Capture/Allegro" : Return "CADENCE"
            Case "CR-5000" : Return "CR-5000"
            Case "CR-8000" : Return "CR-8000"
            Case "DipTrace" : Return "DIPTRACE"
            Case "DesignSpark PCB" : Return "DSPCB"
            Case "DesignSpark PCB PRO" : Return "DSPCBPRO"
            Case "xDX Designer/PADS Layout (Netlist)" : Return "DXDPADS"
            Case "Easy-PC" : Return "EASY-PC"
            Case "EasyEDA" : Return "EasyEDA"
            Case "PADS Logic/Layout" : Return "PADS"
            Case "Pulsonix" : Return "PULSONIX"
            Case "Quadcept" : Return "Quadcept"
            Case "SOLIDWORKS PCB" : Return "SWPCB"
            Case "TARGET 3001!" : Return "TARGET"
            Case "xDX Designer/xPCB Layout" : Return "XPEDITION"
            Case "CircuitStudio" : Return "CircuitStudio"
            Case "CADSTAR" : Return "CADSTAR"
            Case "Proteus" : Return "Proteus"
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' The page the tool's settings dialog opens with its Help link.
    ''' </summary>
    Private Function GetHelpPage(toolFolder As String) As String
        ' Folders without a case here, such as "AD", get the general help page.
        Select Case toolFolder
            Case "KICAD" : Return "http://www.ecad-parts.example/kicad/"
            Case "EAGLE" : Return "http://www.ecad-vendor.example/eagle/"
            Case "ALTIUM" : Return "http://www.componentvendor.example/altium-designer-library-instructions/"
            Case "CADENCE" : Return "http://www.vendor.example/orcad-allegro-libraries/"
            Case "CR-5000" : Return "http://www.obratro.com/cr-5000/"
            Case "CR-8000" : Return "http://www.obratro.example/cr-8000/"
            Case "DIPTRACE" : Return "http://www.ecadvendor.example/diptrace/"
            Case "EasyEDA" : Return "http://www.obratro.example/easyeda-instructions/"
            Case "PULSONIX" : Return "http://www.obratro.com/pulsonix-library-instructions/"
            Case "Quadcept" : Return "http://www.partslibrary.example/quadcept-libraries/"
            Case "SWPCB" : Return "http://www.ecad-models.example/solidworks-pcb-libraries/"
            Case "XPEDITION" : Return "http://www.obratro.example/xpedition/"
            Case "CircuitStudio" : Return "http://www.ecad-parts.example/circuitstudio-libraries/"
            Case "Proteus" : Return "http://www.obratro.example/proteus-instructions/"
        End Select
        Return "http://www.obratro.com/library-loader-help/"
    End Function

    ''' <summary>
    ''' Adds the blocks (startTag name ... endTag lines) of a KiCad text library into target,
    ''' replacing a block of the same name, before the footer line.
    ''' </summary>
    Private Sub MergeBlocks(target As String, addition As String, startTag As String, endTag As String, header As String, footer As String)
        ' A new file starts as header then footer. Only the addition's blocks are copied; its own
        ' header and footer are skipped. With startTag "DEF ", the line "DEF OPAMP U 0 40 Y Y 1 F
        ' N" names "OPAMP". An existing "DEF OPAMP ..." block is then removed through its
        ' "ENDDEF", and the new block is inserted before the last footer line, or at the end if
        ' there is none.
        Dim lines As New List(Of String)
        If File.Exists(target) Then
            lines.AddRange(File.ReadAllLines(target))
        Else
            lines.AddRange(Split(header & vbLf & footer, vbLf))
        End If
        ' Carriage returns are dropped so lines split on LF alone; WriteAllLines later writes the
        ' platform's line ends.
        Dim added() As String = Split(Replace(addition, vbCr, ""), vbLf)
        Dim i As Integer = 0
        Do While i < added.Length
            If added(i).StartsWith(startTag) Then
                Dim name As String = Split(Trim(added(i)), " ")(1)
                Dim last As Integer = Array.FindIndex(added, i, Function(l) Trim(l) = endTag)
                Dim old As Integer = lines.FindIndex(Function(l) Trim(l) = startTag & name OrElse l.StartsWith(startTag & name & " "))
                If old >= 0 Then
                    lines.RemoveRange(old, lines.FindIndex(old, Function(l) Trim(l) = endTag) - old + 1)
                End If
                Dim at As Integer = lines.FindLastIndex(Function(l) Trim(l) = footer)
                lines.InsertRange(If(at < 0, lines.Count, at), added.Skip(i).Take(last - i + 1))
                ' i jumps to the block's end line so the scan resumes after it.
                i = last
            End If
            i += 1
        Loop
        File.WriteAllLines(target, lines)
    End Sub

    ''' <summary>
    ''' The top-level (symbol "name" ...) blocks of a .kicad_sym text: name, first and last index.
    ''' </summary>
    Private Function KicadSymbols(text As String) As List(Of Tuple(Of String, Integer, Integer))
        ' Scans characters while tracking parenthesis depth, ignoring parentheses inside quoted
        ' strings, where a backslash skips the next character. Depth 2 is a direct child of the
        ' outer list. When such a child closes and starts with "(symbol ", its first quoted string
        ' is the name. In (kicad_symbol_lib (symbol "R" (symbol "R_0_1" ...))) only "R" is listed,
        ' with the indexes of its "(" and its matching ")"; the nested unit sits at depth 3.
        Dim symbols As New List(Of Tuple(Of String, Integer, Integer))
        Dim depth As Integer = 0
        Dim inString As Boolean = False
        Dim start As Integer = 0
        Dim i As Integer = 0
        Do While i < text.Length
            Dim c As Char = text(i)
            If inString Then
                If c = "\"c Then
                    i += 1
                ElseIf c = """"c Then
                    inString = False
                End If
            ElseIf c = """"c Then
                inString = True
            ElseIf c = "("c Then
                depth += 1
                If depth = 2 Then start = i
            ElseIf c = ")"c Then
                If depth = 2 AndAlso String.CompareOrdinal(text, start, "(symbol ", 0, 8) = 0 Then
                    symbols.Add(Tuple.Create(text.Substring(start + 8).Split(""""c)(1), start, i))
                End If
                depth -= 1
            End If
            i += 1
        Loop
        Return symbols
    End Function

    Private Sub MergeKicadSymbols(target As String, addition As String)
        ' A missing file starts as an empty library list.
        Dim library As String = "(kicad_symbol_lib (version 20211014) (generator library_loader)" & vbLf & ")" & vbLf
        If File.Exists(target) Then
            library = File.ReadAllText(target)
        End If
        ' Each new symbol is matched by exact, case-sensitive name. Matches are removed last first
        ' so earlier indexes stay valid, and the library is rescanned for each symbol because
        ' edits shift positions. The new block goes before the last ")", which closes the outer
        ' list, indented two spaces.
        For Each symbol In KicadSymbols(addition)
            For Each old In KicadSymbols(library).Where(Function(s) String.Equals(s.Item1, symbol.Item1)).Reverse()
                library = library.Remove(old.Item2, old.Item3 - old.Item2 + 1)
            Next
            library = library.Insert(library.LastIndexOf(")"), "  " & addition.Substring(symbol.Item2, symbol.Item3 - symbol.Item2 + 1) & vbLf)
        Next
        File.WriteAllText(target, library)
    End Sub

    ''' <summary>
    ''' Adds the part's packages, symbols and devicesets into the EAGLE library, replacing those
    ''' of the same name.
    ''' </summary>
    Private Sub MergeEagleLibrary(target As String, entry As ZipArchiveEntry)
        ' The part's library is parsed with no resolver; when the target does not exist, the part
        ' file is saved as the library itself.
        Dim part As New XmlDocument With {.XmlResolver = Nothing}
        Using stream As Stream = entry.Open()
            part.Load(stream)
        End Using
        If Not File.Exists(target) Then
            part.Save(target)
            Exit Sub
        End If
        Dim library As New XmlDocument With {.XmlResolver = Nothing}
        library.Load(target)
        ' The target must contain each of these three section elements. For each part element,
        ' same-named elements (exact, case-sensitive) are removed and a deep copy is appended;
        ' ImportNode is needed because a node cannot move between documents.
        For Each section As String In {"packages", "symbols", "devicesets"}
            Dim into As XmlNode = library.SelectSingleNode("/eagle/drawing/library/" & section)
            For Each node As XmlNode In part.SelectNodes("/eagle/drawing/library/" & section & "/*")
                For Each existing As XmlNode In into.SelectNodes("*")
                    If existing.Attributes("name") IsNot Nothing AndAlso String.Equals(existing.Attributes("name").Value, node.Attributes("name").Value) Then
                        into.RemoveChild(existing)
                    End If
                Next
                into.AppendChild(library.ImportNode(node, True))
            Next
        Next
        library.Save(target)
    End Sub
End Class
