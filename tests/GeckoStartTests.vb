''' <summary>
''' Drives the login form with the seeded account, a wrong password and an unknown user. Only the
''' seeded pair may return OK, and a "not correct" message must have been shown.
''' </summary>
Public Class GeckoStartTests

    Private Shared Function LogIn(ByVal UserName As String, ByVal Password As String) As DialogResult
        Using f As New Gecko.frmLogin
            f.Show()
            f.Controls("txtUserName").Text = UserName
            f.Controls("txtPassword").Text = Password
            CType(f.Controls("btnOK"), Button).PerformClick()
            ' DialogResult is read inside Using, before the form is disposed.
            Return f.DialogResult
        End Using
    End Function

    <Fact>
    Public Sub LoginAcceptsTheSeededUserAndRefusesAWrongPassword()
        Dialogs.Start()
        Assert.Equal(DialogResult.OK, LogIn("admin", "admin"))
        Assert.NotEqual(DialogResult.OK, LogIn("admin", "wrong"))
        Assert.NotEqual(DialogResult.OK, LogIn("nobody", "admin"))
        Assert.Contains(Dialogs.Shown, Function(t) t.Contains("not correct"))
    End Sub

End Class
