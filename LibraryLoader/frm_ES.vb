''' <summary>
''' OK hides and closes this dialog, and closing it by any route clicks LL's settings button.
''' </summary>
Public Class frm_ES

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Me.Visible = False
        Me.Close()
    End Sub

    Private Sub frm_ES_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        LL.btn_Settings.PerformClick()
    End Sub

End Class
