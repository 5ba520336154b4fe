''' <summary>
''' Asks for the deactivation password before FormActivation deactivates a product. Closes with
''' DialogResult.OK only when the password is right; Cancel closes it with DialogResult.Cancel.
''' </summary>
Public Class FormPassword

    Private Const DEACTIVATE_PASSWORD As String = "<DEACTIVATE_PASSWORD>"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtPassword.Text = "" Then
            MessageBox.Show("Password cannot be Blank", "Password Blank", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf txtPassword.Text = DEACTIVATE_PASSWORD Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MessageBox.Show("Invalid Password", "Deactivate Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPassword.Focus()
        End If
    End Sub

End Class
