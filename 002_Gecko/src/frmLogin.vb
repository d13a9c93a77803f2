Public Class frmLogin

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim usr As New GGtblUserContact(txtUserName.Text.Trim)
        ' An unknown or inactive user loads with UserID 0.
        If usr.UserID > 0 AndAlso usr.Password = txtPassword.Text Then
            pusrCurrent = usr
            Me.DialogResult = DialogResult.OK
        Else
            MessageBox.Show("The user name or password is not correct.", "Log In", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPassword.Text = ""
        End If
    End Sub

End Class
