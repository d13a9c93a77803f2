''' <summary>
''' Lists the current business's active accounts whose balance is at least the minimum in nudMinBal,
''' largest balance first. Each run rebuilds the four grid columns by hand, runs a parameterised
''' query, binds the result and totals the balances in the status bar. Double-clicking a row opens
''' that account's detail form beside this one under the same MDI parent.
''' </summary>
Public Class frmRpt0012_OutstandingBalances

    Public Sub New()
        InitializeComponent()
        lblStatusBar.Text = ""
    End Sub

    Private Sub btnExec_Click(sender As Object, e As EventArgs) Handles btnExec.Click
        ' Each run unbinds the grid and drops its columns, so nothing is left from the previous
        ' run. Turning off AutoGenerateColumns means only the four columns added below appear.
        grdAccounts.DataSource = Nothing
        grdAccounts.Columns.Clear()
        grdAccounts.AutoGenerateColumns = False

        Dim objGeneral As New ElrotraGeneral
        ' The connection is closed after the fill even when the fill fails, because the Catch does
        ' not leave the method.
        Dim objSQLConn As SqlClient.SqlConnection = objGeneral.ConnectToDatabase

        Dim intColIdx As Integer
        Dim strSQL As String
        ' The balance function is called both in the select list and in WHERE, because SQL Server
        ' allows the Balance alias in ORDER BY but not in WHERE. The LEFT JOIN keeps accounts that
        ' have no status row; their acsDescription is null.
        strSQL = "SELECT accAccountID, accAccountName, acsDescription, dbo.fnGetAccountBalance(accBusinessID, accAccountID) As Balance " & _
            "FROM tblAccountMaster LEFT JOIN tblAccountStatus ON accAccountStatusID = acsID " & _
            "WHERE accStatus = 1 AND accBusinessID = @BusinessID " & _
            "AND dbo.fnGetAccountBalance(accBusinessID, accAccountID) >= @MinBalance " & _
            "ORDER BY Balance DESC, accAccountName"

        intColIdx = grdAccounts.Columns.Add("accAccountID", "AccountID")
        grdAccounts.Columns(intColIdx).DataPropertyName = "accAccountID"
        grdAccounts.Columns(intColIdx).Width = 70

        intColIdx = grdAccounts.Columns.Add("accAccountName", "Account Name")
        grdAccounts.Columns(intColIdx).DataPropertyName = "accAccountName"
        grdAccounts.Columns(intColIdx).Width = 250

        intColIdx = grdAccounts.Columns.Add("acsDescription", "Account Status")
        grdAccounts.Columns(intColIdx).DataPropertyName = "acsDescription"
        grdAccounts.Columns(intColIdx).Width = 150

        intColIdx = grdAccounts.Columns.Add("Balance", "Balance")
        grdAccounts.Columns(intColIdx).DataPropertyName = "Balance"
        grdAccounts.Columns(intColIdx).Width = 90
        grdAccounts.Columns(intColIdx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The "$0.00" format adds no thousands separator, so 1234.5 shows as $1234.50.
        grdAccounts.Columns(intColIdx).DefaultCellStyle.Format = "$0.00"

        Dim dtAccounts As New DataTable
        Try
            Using cmd As New SqlClient.SqlCommand(strSQL, objSQLConn)
                cmd.Parameters.AddWithValue("@BusinessID", pintElrotraBusinessID)
                ' The minimum is compared with >=. For example, a minimum of 0 includes zero
                ' balances but leaves out negative ones.
                cmd.Parameters.AddWithValue("@MinBalance", nudMinBal.Value)
                Using da As New SqlClient.SqlDataAdapter(cmd)
                    da.Fill(dtAccounts)
                End Using
            End Using
        Catch ex As Exception
            ' After an error, dtAccounts stays empty. The grid is then bound to no rows, and the
            ' status bar reads "0 Accounts Found, Total Outstanding $0.00".
            MessageBox.Show("There was an error getting the data from the database. " & Environment.NewLine & Environment.NewLine & _
                ex.Message, "Cannot Fill DataSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        objSQLConn.Close()
        objGeneral.Dispose()

        grdAccounts.DataSource = dtAccounts
        ' Clearing the current cell leaves no row preselected after a run.
        grdAccounts.CurrentCell = Nothing

        Dim decTotal As Decimal = 0
        For Each drAccount As DataRow In dtAccounts.Rows
            ' Null balances are skipped. For example, 120.50, null and 30 give a total of $150.50.
            If Not IsDBNull(drAccount("Balance")) Then decTotal += CDec(drAccount("Balance"))
        Next
        lblStatusBar.Text = dtAccounts.Rows.Count.ToString & " Accounts Found, Total Outstanding " & Format(decTotal, "$0.00")
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub grdAccounts_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdAccounts.CellMouseDoubleClick
        Dim intAccountID As Integer = 0
        Try
            ' With no current row, this line throws, the ID becomes -1, and the user gets the
            ' selection message instead of a form.
            intAccountID = CInt(grdAccounts.CurrentRow.Cells("accAccountID").Value)
        Catch ex As Exception
            intAccountID = -1
        End Try

        If intAccountID <= 0 Then
            MessageBox.Show("Please select an Account from the list.", "No Account Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim frmAccountDetail As New frmAccountMaster(intAccountID)
            ' The detail form joins this form's MDI parent and opens at this form's position.
            frmAccountDetail.MdiParent = Me.MdiParent
            frmAccountDetail.Location = Me.Location
            frmAccountDetail.Show()
        End If
    End Sub

End Class
