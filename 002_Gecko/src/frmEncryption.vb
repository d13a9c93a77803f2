''' <summary>
''' Runs text from one box through a new GGtblBankAccount's encrypt or decrypt method into another
''' box, and passes a number to CreditCard.Checkroute, labelling it YES or NO.
''' </summary>
Public Class frmEncryption

    Private Sub btnEncrypt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEncrypt.Click
        ' Each click builds a new instance, so the form keeps no state between conversions.
        Dim info As New GGtblBankAccount()
        txtEncryptTo.Text = info.BankAccountNumber_Encrypt(txtEncryptFrom.Text)
    End Sub

    Private Sub btnDecrypt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecrypt.Click
        Dim info As New GGtblBankAccount()
        txtDecryptTo.Text = info.BankAccountNumber_Decrypt(txtDecryptFrom.Text)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnCCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCCC.Click
        Dim myCCC As New CreditCard

        Try
            ' CLng throws on empty, non-numeric or out-of-range text, which ends in the Catch
            ' below.
            If myCCC.Checkroute(CLng(txtCCC.Text)) Then
                lblCCC.Text = txtCCC.Text + " = YES"
            Else
                lblCCC.Text = txtCCC.Text + " = NO"
            End If
        Catch ex As Exception
            lblCCC.Text = txtCCC.Text + "To long or errer"
        End Try

    End Sub
End Class
