Namespace OffLine.Installer
<System.ComponentModel.RunInstaller(True)> Public Class InstallerClass
    Inherits System.Configuration.Install.Installer

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Sub Uninstall(mySavedState As IDictionary)
        Try
            ' Any failure, including a missing Run key or value, is swallowed so uninstall carries
            ' on.
            Dim key As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
            ' True makes a missing value throw, which the catch then absorbs.
            Call key.DeleteValue("Library Loader", True)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MyInstaller_Committing(sender As Object, e As System.Configuration.Install.InstallEventArgs) Handles MyBase.Committing

    End Sub

    Private Sub MyInstaller_Committed(sender As Object, e As System.Configuration.Install.InstallEventArgs) Handles MyBase.Committed
        ' Runs only after commit. The started process inherits this working directory, the folder
        ' this assembly was loaded from.
        Call System.IO.Directory.SetCurrentDirectory(System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location))
        Call Process.Start(System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location) + "\" + "Library Loader.exe")
    End Sub

    Public Overrides Sub Install(ByVal savedState As System.Collections.IDictionary)

        ' Call the base class with the same parameters as this override.

        MyBase.Install(savedState)

    End Sub

    Public Overrides Sub Commit(ByVal savedState As System.Collections.IDictionary)

        ' Call the base class with the same parameters as this override.

        MyBase.Commit(savedState)

    End Sub

    Public Overrides Sub Rollback(ByVal savedState As System.Collections.IDictionary)

        ' Call the base class with the same parameters as this override.

        MyBase.Rollback(savedState)

    End Sub

End Class
End Namespace
