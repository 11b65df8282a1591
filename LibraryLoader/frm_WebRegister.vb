Public Class frm_WebRegister

    Public Property WebAddress As String

    Private Sub btn_Register_Click(sender As Object, e As EventArgs) Handles btn_Register.Click
        Call Process.Start(WebAddress)
        ' Set before Close so FormClosing sees OK and leaves the application running.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub frm_WebRegister_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the dialog without registering quits the whole application.
        ' Mono leaves DialogResult at None here, and raises FormClosing again for Application.Exit.
        If DialogResult <> System.Windows.Forms.DialogResult.OK AndAlso e.CloseReason <> CloseReason.ApplicationExitCall Then
            Call LL.NotifyIcon1.Dispose()
            Call Application.Exit()
        End If
    End Sub

End Class
