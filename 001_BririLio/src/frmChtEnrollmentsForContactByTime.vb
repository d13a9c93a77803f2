''' <summary>
''' Charts one contact's class enrollments as weekly columns over a chosen date range, defaulting to
''' the past year. The constructor stores the contact ID, puts the contact's name in the title and
''' draws the chart once; the chart button redraws it for the range then picked. Both paths go
''' through DoChart, which runs a stored procedure and binds its rows.
''' </summary>
Public Class frmChtEnrollmentsForContactByTime
    Dim mintContactID As Integer

    Public Sub New(ByVal ContactID As Integer)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dtpFrom.Value = DateAdd(DateInterval.Year, -1, Now)
        dtpTo.Value = Now
        mintContactID = ContactID
        Dim objContact As New SoldadexContactMaster(mintContactID)
        Me.Text = "Classes Enrollments By Time For " + objContact.FirstName + " " + objContact.LastName
        ' This comes after mintContactID is set because the query is built from it.
        DoChart()
    End Sub

    Private Sub btnChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChart.Click
        Me.Cursor = Cursors.WaitCursor
        DoChart()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DoChart()
        Dim objAG As New ElrotraGeneral
        Dim Rst As DataTable = Nothing
        ' The ID and both picker dates become the procedure's three arguments, with the dates
        ' quoted.
        Dim Sql As String = "EXEC ContactEnrollmentsByTime " + mintContactID.ToString + " , '" _
         + objAG.ConvertDateToSQLServerFormat(dtpFrom.Value, True, False) + "', '" _
         + objAG.ConvertDateToSQLServerFormat(dtpTo.Value, True, False) + "' "
        ' Rst is read only when GetDataTable returns True; otherwise ErrorsAll is shown.
        If objAG.GetDataTable(Sql, Rst) = True Then

            ' With zero rows the empty result is bound, so an earlier chart does not stay on
            ' screen.
            If Rst.Rows.Count > 0 Then
                Me.chtEnrollments.DataSource = Rst
                Dim Series As DataVisualization.Charting.Series = chtEnrollments.Series("Series1")
                Series.ChartType = DataVisualization.Charting.SeriesChartType.Column

                ' Bind series to the data
                chtEnrollments.Series(Series.Name).XValueMember = "WeekStart"
                chtEnrollments.Series(Series.Name).YValueMembers = "Enrollments"
            Else
                Me.chtEnrollments.DataSource = Rst
                MessageBox.Show("no class enrollments have been found for this contact in the period specified.", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox.Show(objAG.ErrorsAll, "Error(s) Getting Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        objAG.Dispose()
        objAG = Nothing
    End Sub

    Private Sub OldChartCode()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
