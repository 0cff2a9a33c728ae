Public Class Login

    ''' <summary>
    ''' A wrong name or password keeps the dialog open; a right one closes it with OK.
    ''' </summary>
    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        If VerifyLogin(txtUserName.Text, txtPassword.Text) Then
            LoginedUserName = txtUserName.Text
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MsgBox("Invalid user name or password.", MsgBoxStyle.Exclamation, "Login")
            txtPassword.Text = ""
            txtPassword.Focus()
        End If
    End Sub
End Class
