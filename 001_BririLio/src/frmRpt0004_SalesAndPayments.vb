' Runs a sales-and-payments report stored procedure and shows the results in a grid, then opens an
' account form when a row is double-clicked. btnExec_Click builds an Exec statement from the
' business ID and any checked filters. It then defines the grid columns by hand and binds the
' first table returned by GetData. Double-clicking a cell calls LoadAccount, which reads the
' account ID from the current row.
Imports System.Data.SqlClient

Public Class frmRpt0004_SalesAndPayments

    Public Sub New()
        InitializeComponent()

        ' The from date starts one month before the picker's initial value, e.g. an initial 15
        ' March becomes 15 February.
        dtpFrDate.Value = DateAdd(DateInterval.Month, -1, dtpFrDate.Value)

        lblStatusBar.Text = ""
    End Sub

    Private Sub btnExec_Click(sender As Object, e As EventArgs) Handles btnExec.Click
        ' Clearing the source and columns before rebuilding keeps repeated runs from stacking
        ' duplicate columns; with AutoGenerateColumns off, only the columns defined below are
        ' shown.
        grdSales.DataSource = Nothing
        grdSales.Columns.Clear()
        grdSales.AutoGenerateColumns = False

        Dim objGeneral As New ElrotraGeneral
        Dim objSQLConn As SqlConnection = objGeneral.ConnectToDatabase

        Dim intColIdx As Integer
        Dim strSQL As String
        ' Each optional parameter is appended only when its checkbox is ticked, and each ends with
        ' a comma, so the string always ends in a comma at this point.
        strSQL = "Exec spRpt0004 @BusinessID = " & pintElrotraBusinessID.ToString & ","

        If chkFrDate.Checked Then
            strSQL = strSQL & "@dttFrDate = '" & objGeneral.ConvertDateToSQLServerFormat(dtpFrDate.Value, True, False) & "' ,"
        End If
        If chkToDate.Checked Then
            strSQL = strSQL & "@dttToDate = '" & objGeneral.ConvertDateToSQLServerFormat(dtpToDate.Value, True, False) & "' ,"
        End If
        If chkMinBal.Checked Then
            strSQL = strSQL & "@decMinBalance = " & nudMinBal.Value.ToString & " ,"
        End If

        ' Drops the trailing comma: with no filters, "@BusinessID = 7," becomes "@BusinessID = 7";
        ' with only the balance filter at 100, "@decMinBalance = 100 ," loses its final comma.
        If strSQL.Substring(strSQL.Length - 1, 1) = "," Then
            strSQL = strSQL.Substring(0, strSQL.Length - 1)
        End If

        intColIdx = 0
        ' Columns.Add returns the new column's index, which the following lines use; each
        ' DataPropertyName must match a result-set column name for binding.
        intColIdx = grdSales.Columns.Add("slhID", "slhID")
        grdSales.Columns(intColIdx).DataPropertyName = "slhID"
        grdSales.Columns(intColIdx).Visible = False

        intColIdx = grdSales.Columns.Add("accAccountID", "AccountID")
        grdSales.Columns(intColIdx).DataPropertyName = "accAccountID"
        grdSales.Columns(intColIdx).Width = 70

        intColIdx = grdSales.Columns.Add("accAccountName", "Account Name")
        grdSales.Columns(intColIdx).DataPropertyName = "accAccountName"
        grdSales.Columns(intColIdx).Width = 150

        intColIdx = grdSales.Columns.Add("slhSaleDate", "Sale Date")
        grdSales.Columns(intColIdx).DataPropertyName = "slhSaleDate"
        grdSales.Columns(intColIdx).Width = 80

        intColIdx = grdSales.Columns.Add("slhDescription", "Description")
        grdSales.Columns(intColIdx).DataPropertyName = "slhDescription"
        grdSales.Columns(intColIdx).Width = 150

        intColIdx = grdSales.Columns.Add("SalePrice", "Sale Price")
        grdSales.Columns(intColIdx).DataPropertyName = "SalePrice"
        grdSales.Columns(intColIdx).Width = 80
        grdSales.Columns(intColIdx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The "$0.00" format shows a value of 12.5 as $12.50.
        grdSales.Columns(intColIdx).DefaultCellStyle.Format = "$0.00"

        intColIdx = grdSales.Columns.Add("AmountPaid", "Amount Paid")
        grdSales.Columns(intColIdx).DataPropertyName = "AmountPaid"
        grdSales.Columns(intColIdx).Width = 80
        grdSales.Columns(intColIdx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdSales.Columns(intColIdx).DefaultCellStyle.Format = "$0.00"

        intColIdx = grdSales.Columns.Add("Balance", "Balance")
        grdSales.Columns(intColIdx).DataPropertyName = "Balance"
        grdSales.Columns(intColIdx).Width = 80
        grdSales.Columns(intColIdx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdSales.Columns(intColIdx).DefaultCellStyle.Format = "$0.00"

        grdSales.DataSource = objGeneral.GetData(strSQL).Tables(0)
        objSQLConn.Dispose()

        ' Clearing the current cell leaves no row current after binding, so LoadAccount finds no
        ' account until the user picks a row.
        grdSales.CurrentCell = Nothing

        lblStatusBar.Text = grdSales.Rows.Count.ToString & " Sales Found"

    End Sub


    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub grdSales_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdSales.CellMouseDoubleClick
        Call LoadAccount()
    End Sub

    Private Sub LoadAccount()
        Dim intAccountID As Integer = 0
        Try
            ' Any failure reading the cell, such as no current row or a null or non-numeric value,
            ' becomes -1 so the prompt below is shown instead.
            intAccountID = CInt(grdSales.CurrentRow.Cells("accAccountID").Value)
        Catch ex As Exception
            intAccountID = -1
        End Try

        ' An ID of zero or less counts as no selection.
        If intAccountID <= 0 Then
            MessageBox.Show("Please select an Account from the list.", "No Account Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Open Account Form
            Dim frmAccountDetail As New frmAccountMaster(intAccountID)
            ' The account form shares this form's MDI parent and opens at its location; Show is
            ' non-modal, so the report stays usable.
            frmAccountDetail.MdiParent = Me.MdiParent
            frmAccountDetail.Location = Me.Location
            frmAccountDetail.Show()

        End If

    End Sub


End Class
