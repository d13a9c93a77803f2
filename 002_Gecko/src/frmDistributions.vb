''' <summary>
''' Shows the distribution history for one business and the transactions behind the selected
''' distribution, and lets the user mark a distribution as sent. The constructor stores the business
''' ID, fills the header labels and business combo in InitialiseForm, and then fills the master grid
''' through LoadDistSummary. Each grid is rebuilt by its own setup routine, which clears and
''' redefines the columns before the new DataTable is bound. Changing the combo refreshes the labels
''' and the master grid. Changing the master selection loads that distribution's transactions, and
''' the mark button updates the selected distribution and reloads the master grid. Every data call
''' goes through clsGeckoStoredProcedures or GeckoGeneral, which return True on success; otherwise
''' the form shows their ErrorsAll text.
''' </summary>
Public Class frmDistributions

    ''' <summary>
    ''' A positive value fixes the form to one business and locks the combo, while 0 leaves the
    ''' combo enabled so the user can pick a business.
    ''' </summary>
    Private mintThisBusinessID As Integer = 0

    Public Sub New(ByVal BusinessID As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Must be set before InitialiseForm, which selects this ID in the combo. LoadDistSummary
        ' then reads the business from the combo, not from this field.
        mintThisBusinessID = BusinessID
        InitialiseForm()

        LoadDistSummary()

    End Sub

    Public Sub InitialiseForm()
        Dim mdtbBusinesses As Data.DataTable
        Dim blnCompletionStatus As Boolean

        'Get Date of Next Distribution from tblGeneralLookupItems
        Dim mglkItem As New GeckoGeneral()
        Dim mastrNextDistributionDate() As String
        ' The lookup returns a string array and only its first element is used, and only when it
        ' parses as a date. An empty array or non-date text leaves the label at its designer text.
        If mglkItem.GeneralLookupItemGet(mastrNextDistributionDate, "NextDistributionDate", True) = True Then
            With mglkItem
                If mastrNextDistributionDate.Length > 0 Then

                    If IsDate(mastrNextDistributionDate(0)) = True Then
                        lblNextDistDate.Text = Format(CDate(mastrNextDistributionDate(0)), "dd-MMM-yyyy")
                    End If
                End If
            End With
        Else
            MessageBox.Show(mglkItem.ErrorsAll, "Error(s) Getting Next Distribution Date")
        End If

        'Add Businesses to combobox
        Dim mspBusinessList As New clsGeckoStoredProcedures
        blnCompletionStatus = mspBusinessList.BusinessList(mdtbBusinesses)
        If blnCompletionStatus = True Then
            ' The display and value members are set before DataSource, so binding shows
            ' busFullName and SelectedValue holds busID.
            cboBusiness.DisplayMember = "busFullName"
            cboBusiness.ValueMember = "busID"
            cboBusiness.DataSource = mdtbBusinesses
        Else
            MessageBox.Show(mspBusinessList.ErrorsAll, "Error(s) Getting Previous Distribution Info")
        End If
        cboBusiness.SelectedValue = mintThisBusinessID
        ' With a positive ID the user cannot switch to another business's distributions.
        If mintThisBusinessID > 0 Then
            'disable
            cboBusiness.Enabled = False
        End If

        ' The business is read back from the combo, so the latest-distribution query uses whatever
        ' the combo actually selected.
        Dim intBusiness As Integer = CInt(cboBusiness.SelectedValue)
        Dim mdtbDist As Data.DataTable
        blnCompletionStatus = mspBusinessList.DistributionGetLatest(mdtbDist, intBusiness)
        If blnCompletionStatus = True Then
            ' Only the first row returned is shown. With no rows, both labels keep their earlier
            ' text.
            If mdtbDist.Rows.Count > 0 Then
                With mdtbDist.Rows(0)
                    lblPrevDistDate.Text = Format(.Item("dstDateCompleted"), "dd-MMM-yyyy HH:mm:ss")
                    ' The currency pattern shows 1234.5 as $1,234.50.
                    lblPrevDistAmt.Text = Format(.Item("dstAmountGross"), "$#,##0.00")
                End With
            End If
        Else
            MessageBox.Show(mspBusinessList.ErrorsAll, "Error(s) Getting Previous Distribution Info")
        End If

        mglkItem = Nothing
        mspBusinessList = Nothing

    End Sub
    
    ''' <summary>
    ''' Loads the master grid for the combo's current business, so the combo must already be bound
    ''' and selected.
    ''' </summary>
    Private Sub LoadDistSummary()

        'Get Distribution Summary
        Dim mspGeckoStoredProcedures As New clsGeckoStoredProcedures
        Dim mdtbResult As System.Data.DataTable
        Dim intBusiness As Integer = CInt(cboBusiness.SelectedValue)

        If mspGeckoStoredProcedures.DistributionMaster(mdtbResult, intBusiness) = True Then
            ' SetDataGridSummary sets DataSource to Nothing and clears the columns, so it must run
            ' before the new table is assigned. In the reverse order the fresh data would be
            ' unbound again.
            SetDataGridSummary()
            grdDistributionMaster.DataSource = mdtbResult
        Else
            MessageBox.Show(mspGeckoStoredProcedures.ErrorsAll, "Error(s) Getting Distribution Master Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
    Private Sub SetDataGridSummary()
        'setup data view
        grdDistributionMaster.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' The grid is unbound before its columns are cleared. With AutoGenerateColumns off, the
        ' grid does not add a column for every field in the result table.
        grdDistributionMaster.DataSource = Nothing
        grdDistributionMaster.Columns.Clear()
        grdDistributionMaster.AutoGenerateColumns = False
        Dim intColumn As Integer = 0

        'add Accounts columns to the datagrid
        intColumn = grdDistributionMaster.Columns.Add("DistID", "DistID")
        ' Each column binds to the result field that shares its name, so these names must match
        ' the fields that DistributionMaster returns.
        grdDistributionMaster.Columns(intColumn).DataPropertyName = grdDistributionMaster.Columns(intColumn).Name
        ' Only admins see DistID. For other users the column still exists but is hidden, because
        ' the selection and mark handlers read DistID from the current row.
        If pusrCurrent.IsAdmin Then
            ' Widths are fractions of the grid's width at setup time, so a 1000-pixel grid gives
            ' this column 50 pixels. The visible columns add up to 96% of the width for an admin
            ' and 91% for other users.
            grdDistributionMaster.Columns(intColumn).Width = CInt(grdDistributionMaster.Width * 0.05)
        Else
            grdDistributionMaster.Columns(intColumn).Visible = False
        End If

        intColumn = grdDistributionMaster.Columns.Add("BusID", "BusID")
        grdDistributionMaster.Columns(intColumn).DataPropertyName = grdDistributionMaster.Columns(intColumn).Name
        ' BusID is hidden but kept, because the selection handler passes it to the transaction
        ' query.
        grdDistributionMaster.Columns(intColumn).Visible = False

        intColumn = grdDistributionMaster.Columns.Add("BusShortName", "Business")
        grdDistributionMaster.Columns(intColumn).DataPropertyName = grdDistributionMaster.Columns(intColumn).Name
        grdDistributionMaster.Columns(intColumn).Width = CInt(grdDistributionMaster.Width * 0.18)

        intColumn = grdDistributionMaster.Columns.Add("DistDateDue", "Date Due")
        grdDistributionMaster.Columns(intColumn).DataPropertyName = grdDistributionMaster.Columns(intColumn).Name
        grdDistributionMaster.Columns(intColumn).DefaultCellStyle.Format = "dd-MMM-yyyy"
        grdDistributionMaster.Columns(intColumn).Width = CInt(grdDistributionMaster.Width * 0.18)

        intColumn = grdDistributionMaster.Columns.Add("AmountGross", "Total Amount")
        grdDistributionMaster.Columns(intColumn).DataPropertyName = grdDistributionMaster.Columns(intColumn).Name
        grdDistributionMaster.Columns(intColumn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdDistributionMaster.Columns(intColumn).DefaultCellStyle.Format = "$#,##0.00"
        grdDistributionMaster.Columns(intColumn).Width = CInt(grdDistributionMaster.Width * 0.1)

        intColumn = grdDistributionMaster.Columns.Add("AmountComm", "Commission")
        grdDistributionMaster.Columns(intColumn).DataPropertyName = grdDistributionMaster.Columns(intColumn).Name
        grdDistributionMaster.Columns(intColumn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdDistributionMaster.Columns(intColumn).DefaultCellStyle.Format = "$#,##0.00"
        grdDistributionMaster.Columns(intColumn).Width = CInt(grdDistributionMaster.Width * 0.1)

        intColumn = grdDistributionMaster.Columns.Add("AmountDist", "Distribution")
        grdDistributionMaster.Columns(intColumn).DataPropertyName = grdDistributionMaster.Columns(intColumn).Name
        grdDistributionMaster.Columns(intColumn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdDistributionMaster.Columns(intColumn).DefaultCellStyle.Format = "$#,##0.00"
        grdDistributionMaster.Columns(intColumn).Width = CInt(grdDistributionMaster.Width * 0.1)

        ' This column binds to the DistStatus field, which the mark button's update is expected to
        ' change once the grid reloads.
        intColumn = grdDistributionMaster.Columns.Add("DistStatus", "Distribution Sent")
        grdDistributionMaster.Columns(intColumn).DataPropertyName = grdDistributionMaster.Columns(intColumn).Name
        grdDistributionMaster.Columns(intColumn).Width = CInt(grdDistributionMaster.Width * 0.1)

        intColumn = grdDistributionMaster.Columns.Add("DistDateActual", "Distributed Date/Time")
        grdDistributionMaster.Columns(intColumn).DataPropertyName = grdDistributionMaster.Columns(intColumn).Name
        grdDistributionMaster.Columns(intColumn).DefaultCellStyle.Format = "dd-MMM-yyyy HH:mm:ss"
        grdDistributionMaster.Columns(intColumn).Width = CInt(grdDistributionMaster.Width * 0.15)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub grdDistributionMaster_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdDistributionMaster.SelectionChanged
        ' The wait cursor covers the transaction query and is reset after LoadTransactions
        ' returns.
        Me.Cursor = Cursors.WaitCursor

        'Get Transactions for this Distribution
        Dim lngBusinessID As Integer = 0
        Dim lngDistributionID As Integer = 0
        ' CurrentRow is Nothing when the grid has no current row, and a cell can hold DBNull.
        ' Either case makes this block throw, so the catch passes business 0 and distribution -1
        ' to the transaction query.
        Try
            lngBusinessID = CInt(grdDistributionMaster.CurrentRow.Cells("BusID").Value)
            lngDistributionID = CInt(grdDistributionMaster.CurrentRow.Cells("DistID").Value)
        Catch exc As Exception
            lngBusinessID = 0
            lngDistributionID = -1
        End Try

        LoadTransactions(lngBusinessID, lngDistributionID)

        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Fills the transaction grid for one business and distribution pair, using the same
    ''' rebuild-then-bind order as the master grid.
    ''' </summary>
    Private Sub LoadTransactions(ByVal BusinessID As Integer, ByVal DistributionID As Integer)
        'Get Transactions for Distribution
        Dim mspGeckoStoredProcedures As New clsGeckoStoredProcedures
        Dim mdtbResult As System.Data.DataTable

        If mspGeckoStoredProcedures.TransactionsByDistribution(mdtbResult, BusinessID, DistributionID) = True Then
            ' The columns must be rebuilt before assigning the table, because the setup routine
            ' clears DataSource.
            SetDataGridgrdTrans()
            grdDistributionTrans.DataSource = mdtbResult
        Else
            MessageBox.Show(mspGeckoStoredProcedures.ErrorsAll, "Error(s) Getting Distribution Master Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub SetDataGridgrdTrans()
        'setup data view
        grdDistributionTrans.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdDistributionTrans.DataSource = Nothing
        grdDistributionTrans.Columns.Clear()
        grdDistributionTrans.AutoGenerateColumns = False
        Dim intColumn As Integer = 0

        'add Account columns to the datagrid
        intColumn = grdDistributionTrans.Columns.Add("trnID", "TranID")
        ' Column names must match the fields returned by TransactionsByDistribution. Here the ID
        ' column is always visible, and all widths add up to 95% of the grid.
        grdDistributionTrans.Columns(intColumn).DataPropertyName = grdDistributionTrans.Columns(intColumn).Name
        grdDistributionTrans.Columns(intColumn).Visible = True
        grdDistributionTrans.Columns(intColumn).Width = CInt(grdDistributionTrans.Width * 0.05)

        intColumn = grdDistributionTrans.Columns.Add("trnPaymentDate", "Date")
        grdDistributionTrans.Columns(intColumn).DataPropertyName = grdDistributionTrans.Columns(intColumn).Name
        grdDistributionTrans.Columns(intColumn).DefaultCellStyle.Format = "dd-MMM-yyyy"
        grdDistributionTrans.Columns(intColumn).Width = CInt(grdDistributionTrans.Width * 0.1)

        intColumn = grdDistributionTrans.Columns.Add("AccountName", "Account Name")
        grdDistributionTrans.Columns(intColumn).DataPropertyName = grdDistributionTrans.Columns(intColumn).Name
        grdDistributionTrans.Columns(intColumn).Width = CInt(grdDistributionTrans.Width * 0.15)

        intColumn = grdDistributionTrans.Columns.Add("trnReference", "ReceiptID")
        grdDistributionTrans.Columns(intColumn).DataPropertyName = grdDistributionTrans.Columns(intColumn).Name
        grdDistributionTrans.Columns(intColumn).Width = CInt(grdDistributionTrans.Width * 0.1)

        intColumn = grdDistributionTrans.Columns.Add("trnDescription", "More Info")
        grdDistributionTrans.Columns(intColumn).DataPropertyName = grdDistributionTrans.Columns(intColumn).Name
        grdDistributionTrans.Columns(intColumn).Width = CInt(grdDistributionTrans.Width * 0.15)

        intColumn = grdDistributionTrans.Columns.Add("TransactionType", "TransactionType")
        grdDistributionTrans.Columns(intColumn).DataPropertyName = grdDistributionTrans.Columns(intColumn).Name
        grdDistributionTrans.Columns(intColumn).Width = CInt(grdDistributionTrans.Width * 0.1)

        intColumn = grdDistributionTrans.Columns.Add("GrossAmount", "Gross Amt")
        grdDistributionTrans.Columns(intColumn).DataPropertyName = grdDistributionTrans.Columns(intColumn).Name
        grdDistributionTrans.Columns(intColumn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' As in the master grid, an amount such as 1234.5 appears as $1,234.50.
        grdDistributionTrans.Columns(intColumn).DefaultCellStyle.Format = "$#,##0.00"
        grdDistributionTrans.Columns(intColumn).Width = CInt(grdDistributionTrans.Width * 0.1)

        intColumn = grdDistributionTrans.Columns.Add("CommissionAmount", "Commission")
        grdDistributionTrans.Columns(intColumn).DataPropertyName = grdDistributionTrans.Columns(intColumn).Name
        grdDistributionTrans.Columns(intColumn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdDistributionTrans.Columns(intColumn).DefaultCellStyle.Format = "$#,##0.00"
        grdDistributionTrans.Columns(intColumn).Width = CInt(grdDistributionTrans.Width * 0.1)

        intColumn = grdDistributionTrans.Columns.Add("ClientAmount", "Client Amt")
        grdDistributionTrans.Columns(intColumn).DataPropertyName = grdDistributionTrans.Columns(intColumn).Name
        grdDistributionTrans.Columns(intColumn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdDistributionTrans.Columns(intColumn).DefaultCellStyle.Format = "$#,##0.00"
        grdDistributionTrans.Columns(intColumn).Width = CInt(grdDistributionTrans.Width * 0.1)

    End Sub

    ''' <summary>
    ''' Refreshes the previous-distribution labels and the master grid whenever the selected
    ''' business changes.
    ''' </summary>
    Private Sub cboBusiness_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBusiness.SelectedIndexChanged
        'get information for specific business
        Dim mdtbDist As Data.DataTable
        Dim mspBusinessList As New clsGeckoStoredProcedures

        ' CInt assumes the combo holds a busID value, as set by the binding in InitialiseForm.
        Dim intBusiness As Integer = CInt(cboBusiness.SelectedValue)
        Dim blnCompletionStatus As Boolean
        blnCompletionStatus = mspBusinessList.DistributionGetLatest(mdtbDist, intBusiness)
        If blnCompletionStatus = True Then
            ' Both labels are cleared first, so a business with no earlier distribution does not
            ' show the previous business's values.
            lblPrevDistDate.Text = ""
            lblPrevDistAmt.Text = ""
            If mdtbDist.Rows.Count > 0 Then
                With mdtbDist.Rows(0)
                    ' A null field leaves the label blank, and so does an empty result.
                    If IsDBNull(.Item("dstDateCompleted")) = False Then
                        lblPrevDistDate.Text = Format(.Item("dstDateCompleted"), "dd-MMM-yyyy HH:mm:ss")
                    End If
                    If IsDBNull(.Item("dstAmountGross")) = False Then
                        lblPrevDistAmt.Text = Format(.Item("dstAmountGross"), "$#,##0.00")
                    End If
                End With
            End If
        Else
            MessageBox.Show(mspBusinessList.ErrorsAll, "Error(s) Getting Previous Distribution Info")
        End If

        ' The master grid is reloaded for the new business even if the latest-distribution query
        ' failed.
        LoadDistSummary()
    End Sub

    Private Sub btnMarkDistributed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkDistributed.Click
        ' The wait cursor stays on through the update and the grid reload.
        Me.Cursor = Cursors.WaitCursor

        Dim mintDistID As Integer = 0
        ' With no current row, or a DistID cell that cannot be converted, -1 is used and the
        ' update statement still runs with that ID.
        Try
            mintDistID = CInt(grdDistributionMaster.CurrentRow.Cells("DistID").Value)
        Catch exc As System.Exception
            mintDistID = -1
        End Try

        ' Sets stage 2, the completed flag and the database server's current time on the
        ' distribution whose dstID matches the selected row.
        Dim mstrSQL As String = "UPDATE tblDistributionMaster SET dstStageID = 2, dstCompleted = 1 , dstDateCompleted = GetDate() Where dstID = " & mintDistID.ToString

        Dim objGeckoGeneral As New GeckoGeneral
        Dim intRowsAffected As Integer = 0
        ' The master grid is reloaded only when ExecCommand reports success, and the number of
        ' rows affected is not checked first.
        If objGeckoGeneral.ExecCommand(mstrSQL, intRowsAffected) = True Then
            LoadDistSummary()
        Else
            MessageBox.Show(objGeckoGeneral.ErrorsAll, "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Me.Cursor = Cursors.Default
    End Sub
End Class
