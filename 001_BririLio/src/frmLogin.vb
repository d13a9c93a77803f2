Public Class frmLogin

    ''' <summary>
    ''' Sets pusrCurrent when an active user of that name has that password; otherwise the dialog stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim objUser As SoldadexUserContact
        Try
            objUser = New SoldadexUserContact(txtUserName.Text.Trim)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error(s) Logging On to Database", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        If objUser.UserID > 0 And objUser.Password = txtPassword.Text Then
            pusrCurrent = objUser
            Me.DialogResult = DialogResult.OK
        Else
            MessageBox.Show("The User Name or Password is incorrect.", "Cannot Log On", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPassword.Text = ""
            txtPassword.Focus()
        End If
    End Sub

End Class
