' Lists payment arrangements that are due, filtered by the payment type chosen in the radio
' buttons, and lets the user take a payment for a row. The constructor and each radio button
' handler call LoadArrangementSummary, which first rebuilds the grid columns through
' SetDataGridPayments and then binds the filtered rows returned by PaymentsDue. Clicking a row's
' Take Payment button reads that row's hidden IDs and its amount, and opens frmPayment modally.
' The summary is reloaded after that dialog closes.
Option Strict On
Option Explicit On
Option Infer Off

Public Class frmPaymentsDue

#Region "Constants, Enums, Variables, Events and Procedures"
    'Private variables
    '- Form
    Private Const cEmailTemplateID As Integer = 1
    Private Const cEmailFuture As Integer = 4
    ''' <summary>
    ''' Renders dates as the full weekday name, a two-digit day, the abbreviated month and a
    ''' four-digit year. Both date columns in the grid use it.
    ''' </summary>
    Private Const cDateFormat As String = "dddd dd-MMM-yyyy"

#End Region

#Region "Form, DataGridview Settings and Data Loading"
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' The wait cursor is set and DoEvents is called so the cursor repaints before the blocking
        ' data load runs.
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        InitialiseForm()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub InitialiseForm()
        LoadArrangementSummary()
    End Sub

    Private Sub LoadArrangementSummary()
        '-Local Variables
        Dim dtbSummary As DataTable
        Dim objGecko As New clsGeckoStoredProcedures

        ' The grid is rebuilt only when PaymentsDue reports success, so a failed call leaves the
        ' previous grid contents in place.
        If objGecko.PaymentsDue(dtbSummary) Then
            SetDataGridPayments()

            ' The filter stays empty when the All option is checked, and DataTable.Select with an
            ' empty filter returns every row. Checking Bank Accounts, for example, keeps only the
            ' rows whose batExportFileTypeID equals 1.
            Dim strQuery As String = ""
            If Me.radTypesBankAccounts.Checked Then
                strQuery = "batExportFileTypeID = 1"
            ElseIf Me.radTypesCC.Checked Then
                strQuery = "batExportFileTypeID = 2"
            End If

            Dim drwRows As DataRow() = dtbSummary.Select(strQuery)
            ' CopyToDataTable throws when given no rows. The empty case therefore binds an empty
            ' clone, which keeps the table schema so the grid still shows its columns.
            If drwRows.Length > 0 Then
                Me.grdPayments.DataSource = drwRows.CopyToDataTable()
            Else
                Me.grdPayments.DataSource = dtbSummary.Clone()
            End If
        Else
            ' On failure, ErrorsAll supplies the message text that is shown to the user.
            MessageBox.Show(objGecko.ErrorsAll, "Error(s) Getting Arrangement Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub SetDataGridPayments()
        Me.grdPayments.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        ' The source is unbound and the columns are cleared before they are re-added, so repeated
        ' loads do not stack duplicate columns. With AutoGenerateColumns off, only the columns
        ' defined below appear.
        Me.grdPayments.DataSource = Nothing
        Me.grdPayments.Columns.Clear()
        Me.grdPayments.AutoGenerateColumns = False

        Dim colButton As DataGridViewButtonColumn

        '-Add Columns to Grid
        Dim intColumn As Integer = 0

        '-ID
        intColumn = Me.grdPayments.Columns.Add("rngID", "ID")
        ' Each column binds to the DataTable column that has the same name, so these names must
        ' match the columns that PaymentsDue returns.
        Me.grdPayments.Columns(intColumn).DataPropertyName = Me.grdPayments.Columns(intColumn).Name
        ' The ID columns are hidden but kept, because grdPayments_CellClick reads their values by
        ' column name.
        Me.grdPayments.Columns(intColumn).Visible = False

        '-Business ID
        intColumn = Me.grdPayments.Columns.Add("busID", "busID")
        Me.grdPayments.Columns(intColumn).DataPropertyName = Me.grdPayments.Columns(intColumn).Name
        Me.grdPayments.Columns(intColumn).Visible = False
        '-Batch Export File Type ID
        intColumn = Me.grdPayments.Columns.Add("batExportFileTypeID", "batExportFileTypeID")
        Me.grdPayments.Columns(intColumn).DataPropertyName = Me.grdPayments.Columns(intColumn).Name
        Me.grdPayments.Columns(intColumn).Visible = False
        '-BusinessName
        intColumn = Me.grdPayments.Columns.Add("busShortName", "Business")
        Me.grdPayments.Columns(intColumn).DataPropertyName = Me.grdPayments.Columns(intColumn).Name
        '-Account ID
        intColumn = Me.grdPayments.Columns.Add("rngAccountID", "AccountID")
        Me.grdPayments.Columns(intColumn).DataPropertyName = Me.grdPayments.Columns(intColumn).Name
        ' Widths are fractions of the grid width at build time. For example, a 1000-pixel grid
        ' gives this column 70 pixels and each date column 200 pixels.
        Me.grdPayments.Columns(intColumn).Width = CType(Me.grdPayments.Width * 0.07, Integer)
        '-BankAccountName
        intColumn = Me.grdPayments.Columns.Add("bacAccountName", "Bank Account Name")
        Me.grdPayments.Columns(intColumn).DataPropertyName = Me.grdPayments.Columns(intColumn).Name
        '-BankAccountType
        intColumn = Me.grdPayments.Columns.Add("batDescription", "Account Type")
        Me.grdPayments.Columns(intColumn).DataPropertyName = Me.grdPayments.Columns(intColumn).Name
        '-Next Payment Due
        intColumn = Me.grdPayments.Columns.Add("rngPaymentDateNext", "Next Payment Due")
        Me.grdPayments.Columns(intColumn).DataPropertyName = Me.grdPayments.Columns(intColumn).Name
        Me.grdPayments.Columns(intColumn).Width = CType(Me.grdPayments.Width * 0.2, Integer)
        Me.grdPayments.Columns(intColumn).DefaultCellStyle.Format = cDateFormat
        '-Rebill Date
        intColumn = Me.grdPayments.Columns.Add("rngPaymentDateRebill", "Rebill Date")
        Me.grdPayments.Columns(intColumn).DataPropertyName = Me.grdPayments.Columns(intColumn).Name
        Me.grdPayments.Columns(intColumn).Width = CType(Me.grdPayments.Width * 0.2, Integer)
        Me.grdPayments.Columns(intColumn).DefaultCellStyle.Format = cDateFormat
        '-Amount
        intColumn = Me.grdPayments.Columns.Add("rngPaymentAmount", "Amount")
        Me.grdPayments.Columns(intColumn).DataPropertyName = Me.grdPayments.Columns(intColumn).Name
        ' Uses the shared currency format and right alignment so that amounts line up.
        Me.grdPayments.Columns(intColumn).DefaultCellStyle.Format = gcCurrencyFormat
        Me.grdPayments.Columns(intColumn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '-Take Payment
        colButton = New DataGridViewButtonColumn
        colButton.HeaderText = "Take Payment"
        colButton.Text = "Take Payment"
        colButton.Name = "btnTakePayment"
        ' Shows the same Take Payment caption on every row, whatever the cell value is. The column
        ' name is what the click handler matches on.
        colButton.UseColumnTextForButtonValue = True
        Me.grdPayments.Columns.Add(colButton)

    End Sub

    Private Sub grdPayments_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPayments.CellClick
        ' Negative indices come from header clicks. Those clicks, and clicks on any column other
        ' than the button column, are ignored.
        If e.ColumnIndex >= 0 AndAlso Me.grdPayments.Columns(e.ColumnIndex).Name = "btnTakePayment" AndAlso e.RowIndex >= 0 Then

            '-Local Variables
            Dim busID As Integer = 0
            Dim rngID As Integer = 0
            Dim accAccountID As Integer = 0
            Dim dblAmount As Double = 0

            Try
                ' The values are read by column name from the current row, including the hidden ID
                ' columns.
                rngID = CType(Me.grdPayments.CurrentRow.Cells("rngID").Value, Integer)
                busID = CType(Me.grdPayments.CurrentRow.Cells("busID").Value, Integer)
                accAccountID = CType(Me.grdPayments.CurrentRow.Cells("rngAccountID").Value, Integer)
                dblAmount = CType(Me.grdPayments.CurrentRow.Cells("rngPaymentAmount").Value, Double)
            Catch ex As Exception
                ' Any conversion failure, such as a DBNull value that CType cannot convert, sets
                ' rngID to -1. The check below then skips opening the payment form.
                rngID = -1
            End Try

            If rngID > 0 Then
                Dim frmPay As New frmPayment(busID, _
                                                                    accAccountID, _
                                                                    rngID, _
                                                                    dblAmount)

                frmPay.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' explicitly here.
                frmPay.Dispose()
                ' Reloading after the dialog closes refreshes the due list, keeping the currently
                ' selected type filter.
                LoadArrangementSummary()
            End If
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub radTypesAll_CheckedChanged(sender As Object, e As EventArgs) Handles radTypesAll.CheckedChanged
        ' All three radio handlers do the same thing: they reload under a wait cursor, and
        ' LoadArrangementSummary reads whichever option is now checked.
        Me.Cursor = Cursors.WaitCursor
        LoadArrangementSummary()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub radTypesBankAccounts_CheckedChanged(sender As Object, e As EventArgs) Handles radTypesBankAccounts.CheckedChanged
        Me.Cursor = Cursors.WaitCursor
        LoadArrangementSummary()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub radTypesCC_CheckedChanged(sender As Object, e As EventArgs) Handles radTypesCC.CheckedChanged
        Me.Cursor = Cursors.WaitCursor
        LoadArrangementSummary()
        Me.Cursor = Cursors.Default
    End Sub
#End Region


End Class
