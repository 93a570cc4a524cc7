''' <summary>
''' Password prompt dialog: OK and Cancel both copy the typed text into the form's Text and set
''' DialogResult before closing, so the caller can read both after ShowDialog returns; F10 and
''' Escape take the Cancel path.
''' </summary>
Public Class fSenha
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOK.Click
        Me.Text = mPassword.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancela.Click
        ' The text is copied here too, so a cancelled dialog still leaves the typed password in
        ' Text.
        Me.Text = mPassword.Text
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub fSenha_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F10 Or e.KeyCode = Keys.Escape Then
            Cancel_Button_Click(sender, e)
        End If
    End Sub
End Class
