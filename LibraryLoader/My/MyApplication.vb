' When another launch of the application raises StartupNextInstance in this running instance, the
' LL form is shown.
Namespace My
Partial Class MyApplication
    Private Sub MyApplication_StartupNextInstance(sender As Object, e As ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
        My.Forms.LL.Show()

    End Sub
End Class
End Namespace
