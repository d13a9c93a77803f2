''' <summary>
''' Collects bank or card account details for the account ID passed to the constructor.
''' InitialiseForm fills the account-type and contact dropdowns. Choosing a type calls
''' SetScreenForAccountType, which shows only the label and text box pairs that type uses and sets
''' their captions and length limits. Save copies the selected type and the typed values into a
''' Gecko.GGtblBankAccount record, stamped with the business ID, current user and time, and reports
''' the record's errors if saving fails. intAccountID is the only shared state: both constructors
''' set it before InitialiseForm runs, because loading contacts reads it.
''' </summary>
Public Class frmBankAccount

    ''' <summary>
    ''' Account these details belong to; stays zero until a constructor assigns it.
    ''' </summary>
    Dim intAccountID As Integer = 0
    Public Sub New(ByVal AccountID As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        intAccountID = AccountID
        ' Must come after the assignment above, since InitialiseForm passes intAccountID when
        ' loading contacts.
        InitialiseForm()

    End Sub
    Public Sub New(ByVal AccountID As Integer, ByVal BankAccountID As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        intAccountID = AccountID
        InitialiseForm()
        MsgBox("to do - load bank account details")

    End Sub

    Private Sub InitialiseForm()
        Dim objElrotra As New ElrotraGeneral
        objElrotra.LoadDropdown_GeneralLookup(cboAccountType, 0, "BankAccountType", SortOrder.Ascending)
        ' Starts from -1 before any type is chosen, so every field stays hidden unless -1 matches
        ' one of the handled types.
        SetScreenForAccountType(-1)

        objElrotra.LoadDropdown_Contacts(cboContact, intAccountID, -1, True, SortOrder.Ascending)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub cboAccountType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAccountType.SelectedIndexChanged
        Dim BankAccountType As Integer = -1
        Try
            ' SelectedValue is implicitly converted to Integer; if nothing is selected or the
            ' value won't convert, the Catch falls back to -1.
            BankAccountType = cboAccountType.SelectedValue
        Catch ex As Exception
            BankAccountType = -1
        End Try

        SetScreenForAccountType(BankAccountType)

    End Sub
    ''' <summary>
    ''' Hiding all eight controls first means switching type never leaves the previous type's fields
    ''' showing, and each Case then re-shows only what it uses. For example, SavingsAccount shows a
    ''' name, a 6-character BSB and a 10-character account number, while either card type shows a
    ''' name, a 16-character card number and a 4-character expiry; no case re-shows Number3.
    ''' </summary>
    Public Sub SetScreenForAccountType(ByVal BankAccountType As BririLio.ElrotraGeneral.BankAccountType)
        lblNumber1.Visible = False
        txtNumber1.Visible = False
        lblNumber2.Visible = False
        txtNumber2.Visible = False
        lblNumber3.Visible = False
        txtNumber3.Visible = False
        lblAccountName.Visible = False
        txtAccountName.Visible = False

        Select Case BankAccountType

            Case BririLio.ElrotraGeneral.BankAccountType.SavingsAccount

                lblAccountName.Visible = True
                txtAccountName.Visible = True
                lblAccountName.Text = "Bank Account Name:"

                lblNumber1.Visible = True
                txtNumber1.Visible = True
                lblNumber1.Text = "BSB Number:"
                ' MaxLength only limits what the user can type; it does not check the existing
                ' text.
                txtNumber1.MaxLength = 6
                lblNumber2.Visible = True
                lblNumber2.Text = "Account Number:"
                txtNumber2.Visible = True
                txtNumber2.MaxLength = 10

            Case BririLio.ElrotraGeneral.BankAccountType.MasterCard, BririLio.ElrotraGeneral.BankAccountType.VisaCard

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

            Case BririLio.ElrotraGeneral.BankAccountType.AMEX
                'cannot process presently
                lblAccountName.Visible = True
                lblAccountName.Text = "Cannot Be Processed Presently"

        End Select
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If ValidateForm() Then
            'Save Details to Gecko Tables

            'Insert into tblBankAccount
            Dim contactID As Integer = 1

            Try
                contactID = cboContact.SelectedValue
            Catch ex As Exception
                contactID = -1
            End Try

            Dim BankAccountTypeID As Integer = 1
            Try
                ' Same fallback as the type dropdown handler: an unconvertible or missing
                ' selection is saved as TypeID -1.
                BankAccountTypeID = cboAccountType.SelectedValue
            Catch ex As Exception
                BankAccountTypeID = -1
            End Try

            Dim objNewBankAccount As New Gecko.GGtblBankAccount
            With objNewBankAccount
                .BusinessID = pintGeckoBusinessID
                .AccountID = intAccountID
                .TypeID = BankAccountTypeID
                .AccountName = txtAccountName.Text
                .Number1 = txtNumber1.Text
                .Number2 = txtNumber2.Text
                .Number3 = txtNumber3.Text

                ' New records are saved with Status 1, and the creator and timestamp are taken at
                ' the moment of saving.
                .Status = 1
                .CreateID = pusrCurrent.UserID
                .CreateTS = Now
            End With
            ' Save returning False shows every collected error in one message box; neither branch
            ' closes the form.
            If Not objNewBankAccount.Save Then
                MessageBox.Show(objNewBankAccount.ErrorsAll, "Error(s) Saving Account", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub
    Private Function ValidateForm() As Boolean
        Return True
    End Function
End Class
