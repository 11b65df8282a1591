Imports System.Reflection

' The tests share the settings files beside LibraryLoader.xml, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Helpers

    ''' <summary>
    ''' A file beside LibraryLoader.xml, where every dialog keeps its settings.
    ''' </summary>
    Function SettingsFile(name As String) As String
        Return Path.GetFullPath(Path.Combine(Application.UserAppDataPath, "..", name))
    End Function

    ''' <summary>
    ''' Writes LibraryLoader.xml in UpdateXML's layout with the given values, the rest empty.
    ''' </summary>
    Sub WriteMainSettings(ParamArray values() As String)
        Dim names() As String = {"DownloadsFolder", "YourEcadTool", "AutoStart", "userID", "title", "firstName", "lastName", "jobRole", "emailAddress", "password", "publicAlias", "toolDialog", "webPrefix", "country", "company", "fem", "sfp", "state", "town"}
        Dim given As New Dictionary(Of String, String)
        For i As Integer = 0 To values.Length - 1 Step 2
            given(values(i)) = values(i + 1)
        Next
        Dim doc As New XElement("Settings", names.Select(Function(n) New XElement(n, If(given.ContainsKey(n), given(n), If(n = "fem", "Yes", "")))))
        Directory.CreateDirectory(Path.GetDirectoryName(SettingsFile("LibraryLoader.xml")))
        doc.Save(SettingsFile("LibraryLoader.xml"))
    End Sub

    Function ReadSetting(file As String, name As String) As String
        Return XDocument.Load(SettingsFile(file)).Descendants(name).Last().Value
    End Function

    ''' <summary>
    ''' The running program's main window on this thread (the forms' LL), with its handle made so
    ''' that Invoke works.
    ''' </summary>
    Function MainWindow() As Library_Loader.LL
        Dim ll As Library_Loader.LL = Library_Loader.My.MyProject.Forms.LL
        ll.CreateControl()
        Dim handle As IntPtr = ll.txt_folderactivity.Handle
        Return ll
    End Function

    ''' <summary>
    ''' Calls a form's own (private) handler or method.
    ''' </summary>
    Function CallPrivate(target As Object, method As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Shows a dialog as LL's Settings does, runs the action on it, then closes it if the action
    ''' did not; returns the titles and texts of the message boxes and dialogs it opened.
    ''' </summary>
    Function WithDialog(Of T As {Form, New})(action As Action(Of T), Optional dialog As T = Nothing) As List(Of String)
        If dialog Is Nothing Then dialog = New T()
        Using closer As New DialogCloser()
            dialog.Show()
            action(dialog)
            If Not dialog.IsDisposed Then dialog.Close()
            dialog.Dispose()
            Return closer.Seen
        End Using
    End Function

    Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True).Single(), T)
    End Function

    Sub Click(form As Form, button As String)
        Find(Of Button)(form, button).PerformClick()
    End Sub

    Function NewZip(path As String, ParamArray entries() As String) As String
        If File.Exists(path) Then File.Delete(path)
        Using archive = System.IO.Compression.ZipFile.Open(path, System.IO.Compression.ZipArchiveMode.Create)
            For i As Integer = 0 To entries.Length - 1 Step 2
                Using writer As New StreamWriter(archive.CreateEntry(entries(i)).Open())
                    writer.Write(entries(i + 1))
                End Using
            Next
        End Using
        Return path
    End Function

End Module

''' <summary>
''' Answers the message boxes and dialogs that a call opens modally (as a user would with OK),
''' keeping their titles and texts.
''' </summary>
Class DialogCloser
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    ReadOnly before As New HashSet(Of Form)
    WithEvents timer As New Timer With {.Interval = 100}

    Public Sub New()
        before.UnionWith(Application.OpenForms.Cast(Of Form))
        timer.Start()
    End Sub

    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not before.Contains(form) AndAlso form.Visible AndAlso form.Modal Then
                Dim text As FieldInfo = form.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                Seen.Add(form.Text & ": " & If(text Is Nothing, "", CStr(text.GetValue(form))))
                form.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
