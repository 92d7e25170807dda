Public Class Dialog1

    ' OK_Button closes the dialog with DialogResult.OK. It is enabled only while the new name has
    ' fewer than 128 characters.
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        OK_Button.Enabled = TextBox1.Text.Length < 128
    End Sub

End Class
