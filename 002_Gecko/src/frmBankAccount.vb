''' <summary>
''' A Windows form that edits one bank account or card record for a given business and account. The
''' two-argument constructor opens a blank form; the three-argument one loads an existing record.
''' Both call InitialiseForm to bind the account type combo. SetScreenForAccountType then shows or
''' hides the input fields for the chosen type, whether the type comes from a load, a combo
''' selection or a clear. The shared intBankAccountID decides the path: above zero means a stored
''' record. That drives the overwrite prompt, updating rather than creating on save, and whether
''' deactivation and the expiry email are allowed.
''' </summary>
Public Class frmBankAccount
    Dim intBusinessID As Integer = 0
    Dim intAccountID As Integer = 0
    ''' <summary>
    ''' Zero means no stored record; only the three-argument constructor sets it above zero, and
    ''' btnClear_Click puts it back to zero.
    ''' </summary>
    Dim intBankAccountID As Integer = 0

    Public Sub New(ByVal BusinessID As Integer, ByVal AccountID As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        intBusinessID = BusinessID
        intAccountID = AccountID

        btnClear.Enabled = False

        ' InitialiseForm must bind the combo before the clear, so the clear leaves a bound list
        ' with no type selected and every field hidden.
        InitialiseForm()
        btnClear_Click(Nothing, Nothing)
    End Sub

    Public Sub New(ByVal BusinessID As Integer, ByVal AccountID As Integer, ByVal BankAccountID As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        intBusinessID = BusinessID
        intAccountID = AccountID

        intBankAccountID = BankAccountID

        ' InitialiseForm runs after intBankAccountID is set, so its expiry-email check sees the
        ' record ID, and it binds the combo before LoadBankAccount assigns SelectedValue.
        InitialiseForm()
        LoadBankAccount()
    End Sub

    Private Sub InitialiseForm()
        Dim objGeckoSPs As New clsGeckoStoredProcedures
        Dim dtBankAccountType As DataTable

        ' On success the combo lists the returned rows, showing batDescription and yielding batID
        ' as its value; on failure the list stays empty and the errors are shown.
        If objGeckoSPs.BankAccountTypeGet(intBusinessID, dtBankAccountType) Then
            cboAccountType.DataSource = dtBankAccountType
            cboAccountType.ValueMember = "batID"
            cboAccountType.DisplayMember = "batDescription"
        Else
            MessageBox.Show(objGeckoSPs.ErrorsAll, "Error(s) Loading Bank Account Types", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' -1 matches no Case in SetScreenForAccountType, so every field starts hidden until a type
        ' is chosen.
        SetScreenForAccountType(-1)

        ' Shown only for a stored record of business 1; the two-argument constructor leaves
        ' intBankAccountID at zero, so the button never appears there.
        If intBankAccountID > 0 And intBusinessID = 1 Then
            btnSendExpiryEmail.Visible = True
        End If
    End Sub

    Private Sub LoadBankAccount()
        Dim tblBankAccount As New GGtblBankAccount(intBankAccountID)

        cboAccountType.SelectedValue = tblBankAccount.TypeID
        ' Called directly so the layout matches the stored type whether or not the SelectedValue
        ' assignment raised the selection event.
        SetScreenForAccountType(tblBankAccount.TypeID)

        txtAccountName.Text = tblBankAccount.AccountName
        txtNumber1.Text = tblBankAccount.Number1
        txtNumber2.Text = tblBankAccount.Number2
        txtNumber3.Text = tblBankAccount.Number3
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub cboAccountType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAccountType.SelectedIndexChanged
        Dim intBankAccountTypeID As Integer = -1

        Try
            ' SelectedValue is an Object; if it cannot convert to Integer, -1 is used and all
            ' fields stay hidden.
            intBankAccountTypeID = cboAccountType.SelectedValue
        Catch ex As Exception
            intBankAccountTypeID = -1
        End Try

        SetScreenForAccountType(intBankAccountTypeID)
    End Sub

    ''' <summary>
    ''' Every label and box is hidden first, then only the chosen type's controls are revealed.
    ''' MaxLength caps entry: BSB 6, account number 10, card number 16, expiry 4. AMEX shows only a
    ''' notice label and no inputs. An unmatched value leaves everything hidden. No case ever shows
    ''' Number3.
    ''' </summary>
    Public Sub SetScreenForAccountType(ByVal BankAccountType As GeckoGeneral.BankAccountType)

        lblNumber1.Visible = False
        txtNumber1.Visible = False
        lblNumber2.Visible = False
        txtNumber2.Visible = False
        lblNumber3.Visible = False
        txtNumber3.Visible = False
        lblAccountName.Visible = False
        txtAccountName.Visible = False

        Select Case BankAccountType
            Case GeckoGeneral.BankAccountType.SavingsAccount
                lblAccountName.Visible = True
                txtAccountName.Visible = True
                lblAccountName.Text = "Bank Account Name:"
                lblNumber1.Visible = True
                txtNumber1.Visible = True
                lblNumber1.Text = "BSB Number:"
                txtNumber1.MaxLength = 6
                lblNumber2.Visible = True
                lblNumber2.Text = "Account Number:"
                txtNumber2.Visible = True
                txtNumber2.MaxLength = 10
            Case GeckoGeneral.BankAccountType.MasterCard, _
                 GeckoGeneral.BankAccountType.VisaCard
                lblAccountName.Visible = True
                txtAccountName.Visible = True
                lblAccountName.Text = "Name On Card:"
                lblNumber1.Visible = True
                txtNumber1.Visible = True
                lblNumber1.Text = "Card Number:"
                txtNumber1.MaxLength = 16
                lblNumber2.Visible = True
                lblNumber2.Text = "Expiry Date:"
                txtNumber2.Visible = True
                txtNumber2.MaxLength = 4
            Case GeckoGeneral.BankAccountType.AMEX
                lblAccountName.Visible = True
                lblAccountName.Text = "Cannot Be Processed Presently"

        End Select

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim tblNew As GGtblBankAccount
        Dim intBankAccountTypeID As Integer = 1

        ' Only a stored record is overwritten, so only then is confirmation asked; the default
        ' button is No.
        If intBankAccountID > 0 Then
            ' Check First
            If MessageBox.Show("This will overwrite the existing Bank Account Details", "Are You Sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' ValidateForm returns True, so this branch is always taken once any overwrite is
        ' confirmed.
        If ValidateForm() Then
            ' CC or Savings...
            Try
                ' If the combo value cannot convert, -1 is what gets saved as TypeID.
                intBankAccountTypeID = cboAccountType.SelectedValue
            Catch ex As Exception
                intBankAccountTypeID = -1
            End Try

            ' Loading by ID makes Save update that record; the empty constructor gives a new one.
            If intBankAccountID > 0 Then
                tblNew = New GGtblBankAccount(intBankAccountID)
            Else
                tblNew = New GGtblBankAccount
            End If

            With tblNew
                .BusinessID = intBusinessID
                .AccountID = intAccountID
                .TypeID = intBankAccountTypeID
                .AccountName = txtAccountName.Text
                .Number1 = txtNumber1.Text
                .Number2 = txtNumber2.Text
                .Number3 = txtNumber3.Text
                ' 1 marks the record active; btnCancelArng_Click sets the status column to 0.
                .Status = 1
                ' Creator and creation time are stamped only on new records, with the business ID
                ' as creator.
                If intBankAccountID <= 0 Then
                    .CreateID = intBusinessID
                    .CreateTS = Now
                End If
            End With

            ' The form closes only on success; on failure it stays open with the entered values
            ' intact.
            If tblNew.Save Then
                ' Done...
                Me.Close()
            Else
                ' Error Saving...
                MessageBox.Show(tblNew.ErrorsAll, "Error(s) Saving Account", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True without checking any field.
    ''' </summary>
    Private Function ValidateForm() As Boolean

        Return True
    End Function

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Dropping the ID makes a later save create a new record, and makes deactivation and the
        ' expiry email refuse to run.
        intBankAccountID = 0
        cboAccountType.SelectedItem = Nothing
        cboAccountType.SelectedItem = Nothing ' again: under Mono the first clear of a bound list lands on row 0
        SetScreenForAccountType(-1)
        txtAccountName.Text = ""
        txtNumber1.Text = ""
        txtNumber2.Text = ""
        txtNumber3.Text = ""
    End Sub

    Private Sub btnCancelArng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelArng.Click
        Dim objGeckoGeneral As GeckoGeneral
        Dim strSQL As String
        Dim intRowsAffected As Integer

        ' Without a stored record there is nothing to deactivate, so it only beeps.
        If intBankAccountID <= 0 Then
            Beep()
            Exit Sub
        End If

        If MessageBox.Show("This will permanently delete this bank account from the system!", "Are You Sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        objGeckoGeneral = New GeckoGeneral

        ' The row is not removed: its status becomes 0 and its inactive time is set from the
        ' database server clock.
        strSQL = "UPDATE tblBankAccountMaster SET bacStatus = 0, bacInactiveTS = GetDate() WHERE bacID = " & intBankAccountID.ToString

        ' On success the form is cleared through btnClear_Click, which also resets
        ' intBankAccountID to zero.
        If objGeckoGeneral.ExecCommand(strSQL, intRowsAffected) = False Then
            MessageBox.Show(objGeckoGeneral.ErrorsAll, "Error(s) Deleting Bank Account", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' Refresh...
            Me.btnClear_Click(sender, e)
        End If

        objGeckoGeneral = Nothing
    End Sub

    Private Sub btnSendExpiryEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendExpiryEmail.Click
        ' Send Email...
        If intBankAccountID > 0 Then
            Dim objEmail As New clsEmail

            ' Sent by record ID, so the email uses the stored record rather than any unsaved edits
            ' on screen.
            If objEmail.SendEmail_CreditCardExpiry(intBankAccountID) = False Then
                MessageBox.Show(objEmail.ErrorsAll, "Error(s) Sending Email", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Must Save Bank Account First", "Cannont Send Email", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


End Class
