''' <summary>
''' Reverses one transaction, identified by the ID passed to the constructor, using a reversal date,
''' a reason code chosen from a lookup dropdown and an add-cost flag. ValidateForm runs before
''' TransactionReverse is called. On success, FormReturnValue is set to OK and the form closes; on
''' failure, the accumulated errors are shown and the form stays open. Callers read FormReturnValue
''' after the form closes.
''' </summary>
Public Class frmTransactionReverse
    Private mintTransactionID As Integer
    ''' <summary>
    ''' Starts as Cancel, so closing the form any way other than a successful reversal reports
    ''' Cancel.
    ''' </summary>
    Private mfrmReturnValue As System.Windows.Forms.DialogResult = DialogResult.Cancel

    Public ReadOnly Property FormReturnValue() As Windows.Forms.DialogResult
        Get
            Return mfrmReturnValue
        End Get
    End Property

    Public Sub New(ByVal TransactionID As Integer)
        ' This call is required by the designer.
        InitializeComponent()

        mintTransactionID = TransactionID
        InitialiseForm()
    End Sub

    Private Sub InitialiseForm()
        Dim objGeckoGeneral As New GeckoGeneral

        ' Fills the reason code dropdown from the DERPS_Code general lookup, sorted in ascending
        ' order.
        objGeckoGeneral.LoadDropdown_GeneralLookup(Me.cboReasonCode, "DERPS_Code", True, SortOrder.Ascending)
    End Sub

    Private Function ValidateForm() As Boolean
        '-Assume it's valid
        Dim blnValid As Boolean = True
        ' Messages are collected so that every failed check is reported in one box. For example, a
        ' future date with no reason selected produces two lines.
        Dim strErrorMessage As String = ""

        '-Reverse Date Cannot be after Today
        If dtpReverseDate.Value > Now() Then
            '-Error
            blnValid = False
            strErrorMessage &= "Reverse Date CANNOT be after Today!" & Environment.NewLine
        End If

        If IsNothing(cboReasonCode.SelectedValue) Then
            '-Error
            blnValid = False
            strErrorMessage &= "You must Select a Reason Code!" & Environment.NewLine
        ElseIf cboReasonCode.SelectedValue <= 0 Then
            '-Error
            blnValid = False
            strErrorMessage &= "You must Select a Reason Code!" & Environment.NewLine
        End If

        If Not blnValid And strErrorMessage.Trim.Length > 0 Then
            MessageBox.Show(strErrorMessage, "Cannot Reverse Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return blnValid
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The non-short-circuiting And evaluates both operands, so ValidateForm and its message
        ' box run even when Validate returns False.
        If Me.Validate And ValidateForm() Then
            Dim objGecko As New clsGeckoStoredProcedures
            Dim intTransactionID As Integer

            ' The stored constructor ID, the current user, the chosen date, the reason code and
            ' the add-cost flag are passed along.
            If objGecko.TransactionReverse(intTransactionID, _
                                           mintTransactionID, _
                                           pusrCurrent.UserID, _
                                           dtpReverseDate.Value, _
                                           CType(cboReasonCode.SelectedValue, Integer), _
                                           "", _
                                           chkAddCost.Checked) Then
                '-Close Form with VALID return
                mfrmReturnValue = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                '-Error
                MessageBox.Show(objGecko.ErrorsAll, "Error(s) Reversing Transaction")
            End If

        End If
    End Sub
End Class
