''' <summary>
''' Records a manual payment against a business account and arrangement, and can immediately reverse
''' it as a failed payment. The constructor stores the three IDs, fills the method and
''' failure-reason lists, and then shows the suggested amount. Choosing a method looks up the newest
''' active bank account of that type for the account and shows its numbers. On save the form checks
''' the amount and saves a payment transaction, then either reverses it through ReversePayment or
''' advances the arrangement's next payment date, and closes on success.
''' </summary>
Public Class frmPayment
    Private intPaymentID As Integer = 0
    ''' <summary>
    ''' Business, account and arrangement IDs are set once by the constructor and read by the save,
    ''' reversal and bank-detail lookup code.
    ''' </summary>
    Private intBusinessID As Integer = 0
    Private intAccountID As Integer = 0
    Private intArrangementID As Integer = 0

    Public Sub New(ByVal BusinessID As Integer, ByVal AccountID As Integer, ByVal ArrangementID As Integer, Optional ByVal PaymentAmount As Double = 0)

        ' This call is required by the designer.
        InitializeComponent()

        ' The IDs must be assigned before InitialiseForm, because binding the method list raises
        ' cboMethod_SelectedIndexChanged, whose query uses intBusinessID and intAccountID.
        intBusinessID = BusinessID
        intAccountID = AccountID
        intArrangementID = ArrangementID

        ' Add any initialization after the InitializeComponent() call.
        InitialiseForm()

        ' Formatting with "0.00" shows 12.5 as "12.50". The default amount of 0 shows "0.00".
        txtAmount.Text = Format(PaymentAmount, "0.00")

    End Sub

    Private Sub InitialiseForm()
        Dim dt As DataTable
        Dim sp As New clsGeckoStoredProcedures

        ' The table is bound only when the call succeeds; otherwise the method list stays empty
        ' and the collected errors are shown.
        If sp.BankAccountTypeGet(intBusinessID, dt) Then
            ' ValueMember is set before DataSource, so the change handler raised by binding
            ' already reads batID and shows the first method's account details.
            cboMethod.ValueMember = "batID"
            cboMethod.DisplayMember = "batDescription"
            cboMethod.DataSource = dt
        Else
            MessageBox.Show(sp.ErrorsAll, "Error(s) Loading Bank Account Types", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        'Initiate the fixed failure reasons
        Dim clsGen As New GeckoGeneral
        Dim strFailureReasons() As String
        ' Reasons are added as plain strings, so ReversePayment later passes the chosen text, not
        ' an ID. If the lookup fails, the list stays empty without any message.
        If clsGen.GeneralLookupItemGet(strFailureReasons, "ManualPaymentFailureCode", True) = True Then
            'Loading the array into the combobox
            Dim strItem As String
            For Each strItem In strFailureReasons
                cboFailureReason.Items.Add(strItem)
            Next
        End If

        sp = Nothing
    End Sub

    Private Sub LoadPayment()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' When validation fails, nothing is saved and the form stays open with focus on the
        ' amount.
        If ValidateForm() = True Then

            If intPaymentID > 0 Then
                MsgBox("error in btnSave_Click")
            Else

                'ADDING A NEW PAYMENT
                Dim payment As New GGtblTransactionMaster
                With payment
                    .Status = DatabaseObject.cRecordStatus.Deleted
                    .CreateID = 1
                    .CreateTS = Now

                    .BusinessID = intBusinessID
                    .AccountID = intAccountID
                    .AccountName = ""
                    .ArrangementID = intArrangementID
                    .TypeID = GeckoGeneral.TransactionType.Payment
                    .PaymentDate = dtpDate.Value
                    .Description = cboMethod.Text
                    ' The text is converted implicitly, which relies on ValidateForm having
                    ' confirmed that it is numeric.
                    .PaymentAmount = txtAmount.Text
                    .Reference = txtIdentifier.Text
                End With

                ' Save must succeed first, because the reversal needs the new TrnID.
                If payment.Save Then
                    'Saving succeed, determine if the payment failed
                    If chkFailedPayment.Checked = True Then
                        ' ReversePayment closes the form itself on success. If the reversal fails,
                        ' the payment stays saved and the form stays open.
                        Call ReversePayment(payment.TrnID)
                    Else

                        Dim sp As New clsGeckoStoredProcedures
                        ' Only payments that are not marked as failed advance the arrangement's
                        ' next payment date. If this call fails, the payment is already saved and
                        ' the errors are shown.
                        If sp.ArrangementUpdateNextPaymentDate(intArrangementID) Then
                            Me.Close()
                        Else
                            MessageBox.Show(sp.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                Else
                    MessageBox.Show(payment.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub

    Private Function ReversePayment(ByVal TransactionID As Integer) As Boolean
        Dim bStatus As Boolean = True
        Dim sp As New clsGeckoStoredProcedures
        Dim intNewTrnID As Integer
        Dim intUserID As Integer

        ' With no current user, the reversal is recorded against user ID 0.
        If IsNothing(pusrCurrent) Then
            intUserID = 0
        Else
            intUserID = pusrCurrent.UserID
        End If

        'Call the add cost with function
        If sp.TransactionReverse(intNewTrnID, TransactionID, intUserID, dtpDate.Value, DatabaseObject.cRecordStatus.Deleted, cboFailureReason.Text, chkFailureAddCost.Checked) = True Then
            'The call succeed and a new reversing transaction together with a new adjustment transaction has been created

            'If selected send an email
            If chkFailureSendEmail.Checked = True Then
                'Send Email
                Dim em As New clsEmail
                ' An email failure is only reported; the form still closes because the reversal
                ' has already been made.
                If em.SendEmail_TransactionReversed(TransactionID) = False Then
                    MessageBox.Show("Unable to send email due to error:" & Environment.NewLine & _
                                    Environment.NewLine & _
                                    "Error Details: " & em.ErrorsAll & Environment.NewLine, _
                                    "Unable To Send", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            Me.Close()

        Else
            'The reversal failed.
            MessageBox.Show(sp.ErrorsAll, "Error(s) Reversing Transaction")
        End If

        Return bStatus
    End Function

    Private Function ValidateForm() As Boolean
        Dim bStatus As Boolean = True

        ' Only numeric text is checked, so "12.50" passes and so do zero and negative amounts.
        If Not IsNumeric(txtAmount.Text) Then
            MessageBox.Show("Invalid Payment Amount", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtAmount.SelectAll()
            txtAmount.Focus()
            Return False
        End If


        Return True
    End Function

    Private Sub cboMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMethod.SelectedIndexChanged
        'called whenever a deltail is seleted or when form is initialised
        txtNumber1.Text = ""
        txtNumber2.Text = ""

        Dim intCurrentValue As Integer = 0
        Try
            ' SelectedValue is converted to Integer. If the conversion throws, -1 is used, and a
            ' Nothing value converts to 0; both cases skip the lookup below.
            intCurrentValue = cboMethod.SelectedValue
        Catch ex As Exception
            intCurrentValue = -1
        End Try

        If intCurrentValue > 0 Then
            Dim intBankAccountID As Integer
            Dim sSQL As String
            Dim dts As DataTable

            intBankAccountID = 0
            Dim clsGen As New GeckoGeneral

            ' Filtering on bacStatus = 1 and sorting by bacID DESC with TOP 1 picks the most
            ' recently added active account of the chosen type.
            sSQL = "SELECT TOP 1 * FROM tblBankAccountMaster" & _
                    " WHERE bacBusinessID = " & intBusinessID.ToString & _
                    " AND bacAccountID = " & intAccountID.ToString & _
                    " AND bacTypeID = " & intCurrentValue.ToString & _
                    " AND bacStatus = 1 ORDER BY bacID DESC"

            'Display the details if there is one on file
            If clsGen.GetDataTable(sSQL, dts) Then
                If dts.Rows.Count > 0 Then
                    'There is details on file, show them
                    Dim dtr As DataRow
                    dtr = dts.Rows(0)
                    ' Only the ID is read from the row; the full record is then loaded through
                    ' GGtblBankAccount.
                    intBankAccountID = CInt(dtr.Item("bacID"))

                    'Instantiate
                    Dim bacThis As New GGtblBankAccount(intBankAccountID)

                    ' Number1 must convert to Long. The pattern groups digits from the right, so
                    ' 1234567812345678 shows as "1234  5678  1234  5678".
                    txtNumber1.Text = Format(CLng(bacThis.Number1), "####  ####  ####  ###0")
                    txtNumber2.Text = bacThis.Number2
                End If
            Else
                MessageBox.Show(clsGen.ErrorsAll, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            'No transaction type selected
        End If
    End Sub

    Private Sub chkFailedPayment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFailedPayment.CheckedChanged
        ' The failure options can only be changed while the payment is marked as failed, which
        ' matches when btnSave_Click uses them.
        grpFailedPayment.Enabled = chkFailedPayment.Checked
    End Sub
End Class
