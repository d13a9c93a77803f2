' Shows a class enrollment summary for the current business over a date range the user picks. The
' constructor sets the range to the last month. The query button runs the ClassEnrollmentSummary
' stored procedure with the business ID and both dates, then binds the first table that GetData
' builds from the reader.
Imports System.Data.SqlClient

Public Class frmClassEnrollmentSummary
  Public Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    dtpEnrollFrom.Value = DateAdd(DateInterval.Month, -1, Now)
    dtpEnrollTo.Value = Now
  End Sub

  Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
    Me.Cursor = Cursors.WaitCursor
    ' Unbinding the grid and dropping its columns lets AutoGenerateColumns rebuild them from the
    ' new result, so no columns from an earlier query are left behind.
    grdResults.DataSource = Nothing
    grdResults.Columns.Clear()

    Dim pobjGeneral As ElrotraGeneral = New ElrotraGeneral
    Dim pscmSQL As SqlCommand
    Dim pconElrotraDB As SqlConnection
    Dim pdtrResults As SqlDataReader

    'connect to the database.
    pconElrotraDB = pobjGeneral.ConnectToDatabase

    'query the class enrollment summary.
    pscmSQL = New SqlCommand("ClassEnrollmentSummary", pconElrotraDB)
    pscmSQL.CommandType = CommandType.StoredProcedure

    Dim psprBusinessID As SqlParameter = New SqlParameter
    psprBusinessID.DbType = DbType.Int16
    psprBusinessID.Direction = ParameterDirection.Input
    psprBusinessID.ParameterName = "@BusinessID"
    psprBusinessID.Value = pintElrotraBusinessID
    pscmSQL.Parameters.Add(psprBusinessID)

    Dim psprDateFrom As SqlParameter = New SqlParameter
    psprDateFrom.DbType = DbType.Date
    psprDateFrom.Direction = ParameterDirection.Input
    psprDateFrom.ParameterName = "@FromDate"
    psprDateFrom.Value = pobjGeneral.ConvertDateToSQLServerFormat(dtpEnrollFrom.Value, True, False)
    pscmSQL.Parameters.Add(psprDateFrom)

    Dim psprDateTo As SqlParameter = New SqlParameter
    psprDateTo.DbType = DbType.Date
    psprDateTo.Direction = ParameterDirection.Input
    psprDateTo.ParameterName = "@ToDate"
    psprDateTo.Value = pobjGeneral.ConvertDateToSQLServerFormat(dtpEnrollTo.Value, True, False)
    pscmSQL.Parameters.Add(psprDateTo)

    pdtrResults = pscmSQL.ExecuteReader

    'display the results.
    grdResults.AutoGenerateColumns = True
    ' GetData reads from the open reader, so the reader and the connection are closed only after
    ' it returns, with the reader closed first.
    grdResults.DataSource = pobjGeneral.GetData(pdtrResults).Tables(0)
    pdtrResults.Close()
    pconElrotraDB.Close()
    Me.Cursor = Cursors.Default
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub
End Class
