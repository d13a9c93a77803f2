''' <summary>
''' Dialog that records, edits or deactivates one payment on a sale. The first constructor starts a
''' new payment at the balance owed; the second edits an existing payment by its ID. InitialiseForm
''' fills the method and batch lists and then either loads the payment or picks the default batch
''' and the first method. Save validates the entries, copies the fields onto a loaded or new
''' SoldadexPaymentMaster, and closes with OK on success. Delete marks the payment inactive and
''' saves it the same way.
''' </summary>
Public Class frmPaymentMaster

    Private intSalesHeaderID As Integer = 0
    ''' <summary>
    ''' Zero means a new payment. Both constructors set it before InitialiseForm, which chooses the
    ''' batch filter and whether to load a record from it.
    ''' </summary>
    Private intPaymentID As Integer = 0

    ''' <summary>
    ''' A new payment on the sale, starting at the balance still owed.
    ''' </summary>
    Public Sub New(ByVal SalesHeaderID As Integer, ByVal Balance As Double)
        InitializeComponent()
        intSalesHeaderID = SalesHeaderID
        InitialiseForm()
        ' This is set after InitialiseForm, which leaves the amount alone for new payments. A
        ' balance of 45.5 shows as "45.50".
        txtAmount.Text = Format(Balance, "0.00")
    End Sub
    ''' <summary>
    ''' Edits an existing payment of the sale.
    ''' </summary>
    Public Sub New(ByVal SalesHeaderID As Integer, ByVal PaymentID As Integer, ByVal Balance As Double)
        InitializeComponent()
        intSalesHeaderID = SalesHeaderID
        intPaymentID = PaymentID
        InitialiseForm()
    End Sub

    Private Sub InitialiseForm()
        Dim gen As New ElrotraGeneral
        gen.LoadDropdown_GeneralLookup(cboMethod, pintElrotraBusinessID, "PaymentMethod", Windows.Forms.SortOrder.Ascending)
        ' A payment being edited may sit in a closed batch, so every batch is offered then.
        gen.LoadDropDown_PaymentBatches(cboBatch, pintElrotraBusinessID, If(intPaymentID > 0, ElrotraGeneral.PaymentBatchStatus.All, ElrotraGeneral.PaymentBatchStatus.OpenOnly), True, Windows.Forms.SortOrder.Descending)
        ' Now is kept as the payment date unless a stored date replaces it below.
        dtpDate.Value = Now
        txtIdentifier.Text = ""

        If intPaymentID > 0 Then
            Dim pmt As New SoldadexPaymentMaster(intPaymentID)
            With pmt
                ' Assigning a date below MinDate to a DateTimePicker throws, so an unset stored
                ' date such as Date.MinValue keeps Now instead.
                If .PaymentDate > dtpDate.MinDate Then dtpDate.Value = .PaymentDate
                txtAmount.Text = Format(.Amount, "0.00")
                cboMethod.SelectedValue = .MethodID
                ' A BatchID of 0 means no batch, so the batch selection is left as loaded.
                If .BatchID > 0 Then cboBatch.SelectedValue = .BatchID
                txtIdentifier.Text = .Identifier
            End With
            btnDelete.Visible = True
        Else
            ' New payments go into the business's default batch, as the payment import does.
            Dim strListRow() As String = gen.GeneralLookupItemGet(pintElrotraBusinessID, "DefaultPaymentBatch", True, Windows.Forms.SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
            Try
                ' The lookup can give nothing or a value that is not a number. Either failure is
                ' swallowed, and the batch stays unselected.
                cboBatch.SelectedValue = CInt(strListRow(0))
            Catch ex As Exception
            End Try
            ' The first method is preselected, so a new payment passes validation whenever the
            ' business has any payment methods.
            If cboMethod.Items.Count > 0 Then cboMethod.SelectedIndex = 0
        End If
        gen.Dispose()
    End Sub

    Private Function ValidateForSave() As Boolean
        ' CDbl in btnSave_Click depends on this check. For example, "12.5" passes and "abc" is
        ' rejected.
        If txtAmount.Text.Trim.Length = 0 OrElse Not IsNumeric(txtAmount.Text) Then
            MessageBox.Show("Please enter the amount paid as a number.", "Cannot Save", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAmount.Focus()
            Return False
        End If
        ' This is Nothing when the business has no PaymentMethod lookup entries.
        If IsNothing(cboMethod.SelectedValue) Then
            MessageBox.Show("No Payment Method has been Defined!", "Cannot Save", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboMethod.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim pmt As SoldadexPaymentMaster

        If Not ValidateForSave() Then
            Exit Sub
        End If

        If intPaymentID > 0 Then
            pmt = New SoldadexPaymentMaster(intPaymentID)
        Else
            pmt = New SoldadexPaymentMaster
            ' Only a new payment gets the sale link and the creator stamps; an edit keeps the ones
            ' it has.
            pmt.SalesHeaderID = intSalesHeaderID
            pmt.CreateID = pusrCurrent.UserID
            pmt.CreateTS = Now
        End If
        With pmt
            .PaymentDate = dtpDate.Value
            .Amount = CDbl(txtAmount.Text)
            .MethodID = CInt(cboMethod.SelectedValue)
            ' A payment with no batch chosen is saved with BatchID 0.
            If IsNothing(cboBatch.SelectedValue) Then .BatchID = 0 Else .BatchID = CInt(cboBatch.SelectedValue)
            .Identifier = txtIdentifier.Text.Trim
        End With

        If Not pmt.Save Then
            ' A failed save leaves the dialog open for correction.
            MessageBox.Show(pmt.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The default button is No, so pressing Enter does not delete the payment.
        If MessageBox.Show("Are you sure you wish to Delete This Payment", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            ' Payments are marked inactive with who and when, not removed.
            Dim pmt As New SoldadexPaymentMaster(intPaymentID)
            With pmt
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now()
            End With
            If pmt.Save Then
                Me.DialogResult = DialogResult.OK
            Else
                MessageBox.Show(pmt.ErrorsAll, "Error Removing Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

End Class
