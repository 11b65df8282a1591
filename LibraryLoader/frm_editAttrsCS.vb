''' <summary>
''' Edit dialog for the attribute selected on frm_CADSTAR, whose cbo_yourAttrName and cbo_attrUsage
''' lists are kept in step with cbo_attrName by index.
''' </summary>
Public Class frm_editAttrsCS

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub frm_editAttrsCS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'populate the forms with text from the cadstar frm
        Me.txt_ourAttrName.Text = frm_CADSTAR.cbo_attrName.Text
        Me.txt_yourAttrName.Text = frm_CADSTAR.cbo_yourAttrName.Text
        Me.cbo_attrUsage.Text = frm_CADSTAR.cbo_attrUsage.Text
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        'edit attribute name
        frm_CADSTAR.cbo_yourAttrName.Items.RemoveAt(frm_CADSTAR.cbo_attrName.SelectedIndex)
        frm_CADSTAR.cbo_yourAttrName.Items.Insert(frm_CADSTAR.cbo_attrName.SelectedIndex, Me.txt_yourAttrName.Text)
        ' Reselecting the index makes the combo display the new text.
        frm_CADSTAR.cbo_yourAttrName.SelectedIndex = frm_CADSTAR.cbo_attrName.SelectedIndex
        'edit attribute usage
        frm_CADSTAR.cbo_attrUsage.Items.RemoveAt(frm_CADSTAR.cbo_attrName.SelectedIndex)
        frm_CADSTAR.cbo_attrUsage.Items.Insert(frm_CADSTAR.cbo_attrName.SelectedIndex, Me.cbo_attrUsage.Text)
        frm_CADSTAR.cbo_attrUsage.SelectedIndex = frm_CADSTAR.cbo_attrName.SelectedIndex
        'close form
        Me.Close()
    End Sub

    Private Sub txt_yourAttrName_TextChanged(sender As Object, e As EventArgs) Handles txt_yourAttrName.TextChanged
        'The below code makes it so text following a pipe is not entered.
        'Pipes are currently not supported.
        Dim pipeLoc As Integer
        ' InStr gives a 1-based position, or 0 when no pipe is present, and 0 counts as False.
        pipeLoc = InStr(Me.txt_yourAttrName.Text, "|", CompareMethod.Text)
        If pipeLoc Then
            Dim temp As String
            ' "ab|c" gives pipeLoc 3, then "ab" + "c" = "abc"; setting Text fires this handler
            ' again, which strips any further pipes.
            temp = Mid(txt_yourAttrName.Text, 1, pipeLoc - 1) + Mid(txt_yourAttrName.Text, pipeLoc + 1)
            txt_yourAttrName.Text = temp
            ' Puts the caret at the end of the text.
            txt_yourAttrName.SelectionStart = Len(temp) + 1
            Exit Sub
        End If
    End Sub

End Class
