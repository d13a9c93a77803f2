' The form imports a tab-separated payment file into a new load, shows the loaded rows in a grid
' for matching, and then posts the matched rows as payments. Clicking Process creates a load
' record and stores each data line as a load payment, then LoadGrid shows the rows for that load.
' Double-clicking a row lets the user pick a contact, which updates that row's account and sale.
' Save turns each row that has a sale and is still active into a payment and marks the row
' inactive. The ThisLoad field links these steps, so Process must run before Save.
Option Explicit On
Imports System.IO
Imports System.Data.SqlClient
Imports SortOrder = System.Windows.Forms.SortOrder
Imports System.Drawing.Image
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Public Class frmPaymentImport

    ''' <summary>
    ''' Replaced on every ProcessEzyPay run. LoadGrid uses it to filter rows, and ValidateForSave
    ''' uses it to decide whether a load exists. While it is Nothing, Save refuses to run.
    ''' </summary>
    Dim ThisLoad As zSoldadexLoadMaster

    Public Sub New()
        InitializeComponent()
        ' The dropdowns are filled here, when the form is built, so the default batch can be
        ' selected before the form is shown.
        InitialiseForm()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnPublicBrowse_Click(sender As System.Object, e As System.EventArgs) Handles btnBrowse.Click
        'Opens Dialogue For User To Choose File For Processing, Allow For Different Sources

        Dim mfdDialogue As New System.Windows.Forms.OpenFileDialog

        ' Starting from the current path opens the dialog on the file chosen last time.
        mfdDialogue.FileName = txtInputFile.Text
        mfdDialogue.Filter = "Text or Data Files (*.txt;*.csv;*.xls*)|*.txt;*.csv;*.xls*|All Files (*.*)|*.*"

        ' Cancelling clears the path, so a later Process click fails the file check instead of
        ' reusing the old file.
        If mfdDialogue.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            txtInputFile.Text = ""
        Else
            txtInputFile.Text = mfdDialogue.FileName
        End If

    End Sub

    Private Sub InitialiseForm()
        Dim ThisGeneral As New ElrotraGeneral
        Dim lngDefaultBatch As Integer = 0
        Dim strListRow() As String

        ThisGeneral.LoadDropdown_GeneralLookup(cboMethod, ElrotraGeneral.GeneralLookupItem.PaymentMethods_FromExternalBillingComapny, True, SortOrder.Ascending)
        ' The batch list must be filled before the default is applied below, or SelectedValue has
        ' no item to match.
        ThisGeneral.LoadDropDown_PaymentBatches(cboBatch, pintElrotraBusinessID, ElrotraGeneral.PaymentBatchStatus.OpenOnly, True, SortOrder.Descending)
        strListRow = ThisGeneral.GeneralLookupItemGet(pintElrotraBusinessID, "DefaultPaymentBatch", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
        ' If the lookup returns no row or a non-numeric value, the index or CInt throws and the
        ' batch box keeps no default.
        Try
            lngDefaultBatch = CInt(strListRow(0))
            cboBatch.SelectedValue = lngDefaultBatch
        Catch ex As Exception
            lngDefaultBatch = -1
        End Try

        ThisGeneral.Dispose()
        ThisGeneral = Nothing

    End Sub

    Private Sub btnProcess_Click(sender As System.Object, e As System.EventArgs) Handles btnProcess.Click

        If IO.File.Exists(txtInputFile.Text) = False Then
            MessageBox.Show("Cannot find input file, please ensure file exists and try again", "Invalid Selection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Only the EzyPay option does anything. With any other option selected, Process reads
        ' nothing.
        If radEzyPay.Checked = True Then
            ProcessEzyPay()
            LoadGrid()
        End If


    End Sub
    Private Sub ProcessEzyPay()

        ' The grid is unbound first, so rows from an earlier load are not shown while the new one
        ' is built.
        grdPayments.DataSource = Nothing

        ' Every Process click creates a new load. Processing the same file twice stores its rows
        ' twice, under two load IDs, and the grid shows only the newest.
        ThisLoad = New zSoldadexLoadMaster
        ThisLoad.LoadDate = Now
        ThisLoad.Description = "EzyPay Payment Load"
        ' If the load record cannot be saved, no lines are read.
        If ThisLoad.Save = False Then
            MessageBox.Show(ThisLoad.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim ThisStored As New ElrotraStoredProcedures
        Dim strNextLine As String
        Dim objFileRead As System.IO.StreamReader
        objFileRead = New System.IO.StreamReader(txtInputFile.Text)

        While objFileRead.Peek <> -1

            strNextLine = objFileRead.ReadLine

            ' A line is stored only if its first tab-separated field is numeric. Header rows and
            ' blank lines are skipped, because a blank line splits into a single empty field.
            Dim strItems() As String = strNextLine.Split(vbTab)

            If IsNumeric(strItems(0)) Then
                Dim ThisPayment As zSoldadexLoadPayment
                ThisPayment = New zSoldadexLoadPayment
                With ThisPayment
                    .LoadID = ThisLoad.LoadID
                    ' Fields used are 2 reference, 4 account ID, 6 and 5 joined with a space as
                    ' the name, 7 amount, 8 date and 10 description. A data row with fewer than 11
                    ' fields throws here.
                    .Reference = strItems(2)
                    .AccountID = CInt(strItems(4))
                    .AccountName = strItems(6) & " " & strItems(5)
                    .PaymentAmount = CDbl(strItems(7))
                    .PaymentDate = CDate(strItems(8))
                    .Description = strItems(10)

                    'Find Account ID
                    Dim lngContactID As Integer
                    Dim lngSaleID As Integer = 0
                    Dim lngOutputID As Integer = 0
                    ' The account ID from the file is used to find the primary contact. When the
                    ' stored procedure returns True, lngSaleID is taken as the sale. Otherwise the
                    ' row keeps no sale and Save later skips it.
                    Dim ThisAccount As New SoldadexAccountMaster(pintElrotraBusinessID, .AccountID)
                    lngContactID = ThisAccount.GetPrimaryContactID
                    If ThisStored.AccountSaleGetValidForEnrollment(lngContactID, lngSaleID, lngOutputID) = True Then
                        'Call stored procedure that finds valid Sale ID
                        .SalesHeaderID = lngSaleID
                    End If

                    ' Status 1 marks the row as not yet posted. Save posts only rows with status 1
                    ' and sets them to 0.
                    .Status = 1
                    .CreateID = pusrCurrent.UserID
                    .CreateTS = Now

                End With

                ' A failed row shows its errors, but reading goes on with the next line.
                If ThisPayment.Save() = False Then
                    MessageBox.Show(ThisPayment.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        End While

        objFileRead.Close()
        objFileRead.Dispose()

    End Sub
    Private Sub LoadGrid()

        ' Columns are cleared and auto-generation is turned off, so only the columns defined below
        ' appear. Each one is bound by DataPropertyName, and the set is rebuilt on every import or
        ' match.
        grdPayments.DataSource = Nothing
        grdPayments.Columns.Clear()
        grdPayments.AutoGenerateColumns = False

        'Define Select Query For Grid
        Dim strSelect As String
        ' The left joins keep rows that have no matching account or sale, and those show blank
        ' columns. Only rows of the current load are selected.
        strSelect = "Select tblLoadPayment.*, accAccountID, accAccountName,slhID, slhDescription " & _
                    "From tblLoadPayment (NoLock) " & _
                    "Left Join tblAccountMaster (NoLock) On ldpAccountID = accAccountID " & _
                    "Left Join tblSalesHeader (NoLock) On ldpSalesHeaderID = slhID " & _
                    "Where ldpLoadID = " & CStr(ThisLoad.LoadID) & " "

        Dim ThisGeneral As New ElrotraGeneral
        Dim ThisConnection As SqlClient.SqlConnection
        ThisConnection = ThisGeneral.ConnectToDatabase()

        'Define The Grid 
        Dim intColumnIndex As Integer = 0
        ' ldpID and slhID are hidden but needed. The double-click handler and Save read these
        ' cells by these column names.
        intColumnIndex = grdPayments.Columns.Add("ldpID", "ldpID")
        grdPayments.Columns(intColumnIndex).DataPropertyName = "ldpID"
        grdPayments.Columns(intColumnIndex).Visible = False

        intColumnIndex = grdPayments.Columns.Add("slhID", "slhID")
        grdPayments.Columns(intColumnIndex).DataPropertyName = "slhID"
        grdPayments.Columns(intColumnIndex).Visible = False

        intColumnIndex = grdPayments.Columns.Add("ldpAccountID", "EzyPay ID")
        grdPayments.Columns(intColumnIndex).DataPropertyName = "ldpAccountID"
        grdPayments.Columns(intColumnIndex).Width = 70

        intColumnIndex = grdPayments.Columns.Add("ldpAccountName", "EzyPay Account Name")
        grdPayments.Columns(intColumnIndex).DataPropertyName = "ldpAccountName"
        grdPayments.Columns(intColumnIndex).Width = 140

        intColumnIndex = grdPayments.Columns.Add("accAccountID", "Elrotra ID")
        grdPayments.Columns(intColumnIndex).DataPropertyName = "accAccountID"
        grdPayments.Columns(intColumnIndex).Width = 70

        intColumnIndex = grdPayments.Columns.Add("accAccountName", "Elrotra Account Name")
        grdPayments.Columns(intColumnIndex).DataPropertyName = "accAccountName"
        grdPayments.Columns(intColumnIndex).Width = 140

        intColumnIndex = grdPayments.Columns.Add("slhDescription", "Allocate To Sale")
        grdPayments.Columns(intColumnIndex).DataPropertyName = "slhDescription"
        grdPayments.Columns(intColumnIndex).Width = 140

        intColumnIndex = grdPayments.Columns.Add("ldpPaymentDate", "Date")
        grdPayments.Columns(intColumnIndex).DataPropertyName = "ldpPaymentDate"
        grdPayments.Columns(intColumnIndex).Width = 70
        grdPayments.Columns(intColumnIndex).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdPayments.Columns(intColumnIndex).DefaultCellStyle.Format = "dd/MM/yyyy"

        intColumnIndex = grdPayments.Columns.Add("ldpPaymentAmount", "Amount")
        grdPayments.Columns(intColumnIndex).DataPropertyName = "ldpPaymentAmount"
        grdPayments.Columns(intColumnIndex).Width = 70
        grdPayments.Columns(intColumnIndex).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' An amount of 1234.5 displays as $1,234.50.
        grdPayments.Columns(intColumnIndex).DefaultCellStyle.Format = "$#,##0.00"

        intColumnIndex = grdPayments.Columns.Add("ldpDescription", "EzyPay Description")
        grdPayments.Columns(intColumnIndex).DataPropertyName = "ldpDescription"
        grdPayments.Columns(intColumnIndex).Width = 140

        ' The data is bound after the columns exist, so each column picks up its field by name.
        Dim dsData As DataSet = ThisGeneral.GetData(strSelect)
        grdPayments.DataSource = dsData.Tables(0)

    End Sub

    Private Sub frmPaymentImport_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    End Sub

    Private Sub grdPayments_CellMouseDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdPayments.CellMouseDoubleClick

        Dim intLoadPaymentID As Integer
        ' Double-clicking with no current row or an empty ID throws, and the handler then returns
        ' without opening the picker.
        Try
            intLoadPaymentID = CInt(grdPayments.CurrentRow.Cells("ldpID").Value)
        Catch ex As Exception
            intLoadPaymentID = -1
            Exit Sub
        End Try

        Dim ThisForm As New frmContactSelect

        ThisForm.Top = Me.Top
        ' Lines up the picker's right edge with this form's right edge.
        ThisForm.Left = Me.Width + Me.Left - ThisForm.Width
        ThisForm.Text = "Match Payment To Account/Contact"

        Dim mdrDialogue As DialogResult
        mdrDialogue = ThisForm.ShowDialog()
        If mdrDialogue = Windows.Forms.DialogResult.OK Then

            ' The chosen contact's account replaces the account ID read from the file. The sale
            ' lookup uses the chosen contact directly.
            Dim ThisContact As New SoldadexContactMaster(ThisForm.ContactID)
            Dim ThisPayment As New zSoldadexLoadPayment(intLoadPaymentID)
            ThisPayment.AccountID = ThisContact.AccountID

            'Find Account ID
            Dim ThisStored As New ElrotraStoredProcedures
            Dim lngSaleID As Integer = 0
            Dim lngOutputID As Integer = 0
            ' If no valid sale is found, the row keeps whatever SalesHeaderID it already had.
            If ThisStored.AccountSaleGetValidForEnrollment(ThisForm.ContactID, lngSaleID, lngOutputID) = True Then
                'Call stored procedure that finds valid Sale ID
                ThisPayment.SalesHeaderID = lngSaleID
            End If

            ' The grid reloads only after a successful save, so the joined account and sale
            ' columns show the new match.
            If ThisPayment.Save = True Then
                Me.LoadGrid()
            End If

        End If

        ThisForm.Dispose()

    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click

        ' Stops unless a load exists and a payment method is chosen.
        If ValidateForSave() = False Then Exit Sub

        'Check For payment batch
        Dim lngBatchID As Integer = 0
        ' A batch is optional, but the user must confirm (the default button is No). Confirmed
        ' payments get BatchID 0.
        If IsNothing(cboBatch.SelectedItem) = True Then
            If MessageBox.Show("No Accounting Batch has been selected, do you wish to load these payments without allocating to a batch?", "No Selection", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        Else
            lngBatchID = CInt(cboBatch.SelectedValue)
        End If

        Cursor = Cursors.WaitCursor

        Dim intLoadCounter As Integer = 0
        ' Each grid row is checked. The sale, amount and date come from the grid cells, and the
        ' chosen method applies to every payment.
        For iCounter As Integer = 0 To grdPayments.RowCount - 1
            Dim lngSaleID As Integer = 0
            Try
                lngSaleID = CInt(grdPayments.Rows(iCounter).Cells("slhID").Value)
            Catch ex As Exception
                lngSaleID = -1
            End Try

            ' An empty sale cell makes CInt throw, and the catch turns it into -1. Only rows with
            ' a positive sale ID become payments, and only while their load payment is active: an
            ' earlier Save marks each one it posts.
            Dim ThisLoadPayment As New zSoldadexLoadPayment(CInt(grdPayments.Rows(iCounter).Cells("ldpID").Value))
            If lngSaleID > 0 And ThisLoadPayment.Status = 1 Then
                Dim NewPayment As New SoldadexPaymentMaster
                With NewPayment
                    .SalesHeaderID = CInt(grdPayments.Rows(iCounter).Cells("slhID").Value)
                    .Amount = CDbl(grdPayments.Rows(iCounter).Cells("ldpPaymentAmount").Value)
                    .BatchID = lngBatchID
                    .MethodID = CInt(cboMethod.SelectedValue)
                    .PaymentDate = CDate(grdPayments.Rows(iCounter).Cells("ldpPaymentDate").Value)
                    .Status = True
                    .CreateID = pusrCurrent.UserID
                    .CreateTS = Now
                End With

                ' The first failed save stops the loop. Payments saved before it stay saved, and
                ' the count below reports only those. Each saved one marks its load payment
                ' inactive, so clicking Save again posts only the rest.
                If NewPayment.Save = False Then
                    MessageBox.Show(NewPayment.ErrorsAll, "Payment Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Cursor = Cursors.Default
                    Exit For
                End If
                ' The load payment is marked inactive only after its payment has been saved. If
                ' this save fails, the row stays at status 1, and a later Save click posts it
                ' again.
                ThisLoadPayment.Status = 0
                ThisLoadPayment.InactiveID = pusrCurrent.UserID
                ThisLoadPayment.InactiveTS = Now
                If ThisLoadPayment.Save() = False Then
                    MessageBox.Show(ThisLoadPayment.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' Counts every posted payment, even when marking its load payment failed.
                intLoadCounter = intLoadCounter + 1
            End If
        Next

        Cursor = Cursors.Default
        ' Also shown after the loop stops early, reporting only the payments posted before the
        ' failure.
        MessageBox.Show(intLoadCounter.ToString & " payment(s) have been saved to the database.", "Operation Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

#Region "Validation"
    Private Function ValidateForSave() As Boolean
        'Purpose:   Ensure all required fields are present before saving
        '18 Nov 2010
        Dim blnReturn As Boolean = True

        ' A missing load or a LoadID of zero or less both mean no import has been stored.
        If IsNothing(ThisLoad) = True Then
            MessageBox.Show("No File Has Been Selected For Load", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            If ThisLoad.LoadID <= 0 Then
                MessageBox.Show("No File Has Been Selected For Load", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If

        ' A method is required because Save gives every payment the same method.
        If IsNothing(cboMethod.SelectedItem) Then
            MessageBox.Show("No Payment Method has been Defined!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cboMethod.Focus()
            Return False
        End If

        '------------------OPTIONAl VALIDATION-----------------------------------------------------
        'Do not force user to select a batch


        Return blnReturn

    End Function

#End Region

End Class
