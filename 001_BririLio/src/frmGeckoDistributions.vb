' Shows a summary of distributions for a business: the next and previous distribution dates, a
' master grid of distributions, and the transactions of the selected distribution. On first
' display the header labels are filled and the master grid is loaded. Selecting a master row
' reloads the transaction grid using the hidden BusID and DistID cells of that row. Each grid's
' columns are rebuilt before it is rebound. The master data can also be shown as a step chart. The
' selected distribution's transactions can be written to XML and printed as a landscape report.
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmGeckoDistributions

    ''' <summary>
    ''' Shared display formats used by the labels, grid columns and chart data below; "HH" gives a
    ''' 24-hour clock and "MMM" the current culture's abbreviated month name.
    ''' </summary>
    Public Const gcDateTimeFormat As String = "dd-MMM-yyyy HH:mm:ss"
    Public Const gcDateFormat As String = "dd-MMM-yyyy"
    ''' <summary>
    ''' For example, 1234.5 formats as "$1,234.50".
    ''' </summary>
    Public Const gcCurrencyFormat As String = "$#,##0.00"

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmGeckoDistributions_Shown( _
                        ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) _
                        Handles Me.Shown
        ' Runs once, when the form is first displayed; the wait cursor covers both database loads.
        Me.Cursor = Cursors.WaitCursor
        Call InitialiseForm()
        LoadDistSummary()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills the next-date, previous-date and previous-amount labels from two separate lookups.
    ''' Each label keeps its designer text when its lookup returns no rows, a non-date or a null
    ''' value, or fails; a failure only shows a message box.
    ''' </summary>
    Public Sub InitialiseForm()
        Dim GeckoGeneral As New Gecko.GeckoGeneral
        Dim arrLookupItem() As String
        If GeckoGeneral.GeneralLookupItemGet(arrLookupItem, "NextDistributionDate", True) Then
            If arrLookupItem.Length > 0 Then
                ' The lookup value is text, so it is checked with IsDate before CDate, which would
                ' throw on a non-date string.
                If IsDate(arrLookupItem(0)) Then
                    lblNextDistDate.Text = Format(CDate(arrLookupItem(0)), gcDateFormat)
                End If
            End If
        Else
            MessageBox.Show(GeckoGeneral.ErrorsAll, "Error(s) Getting Next Distribution Date")
        End If
        Dim GeckoSP As New Gecko.clsGeckoStoredProcedures
        Dim dtDistLatest As DataTable
        Dim dr As DataRow
        If GeckoSP.DistributionGetLatest(dtDistLatest, pintGeckoBusinessID) Then
            If dtDistLatest.Rows.Count > 0 Then
                ' Only the first row of the latest-distribution result is used.
                dr = dtDistLatest.Rows(0)
                If Not IsDBNull(dr.Item("dstDateCompleted")) Then
                    lblPrevDistDate.Text = Format(dr.Item("dstDateCompleted"), gcDateTimeFormat)
                End If
                If Not IsDBNull(dr.Item("dstAmountGross")) Then
                    lblPrevDistAmt.Text = Format(dr.Item("dstAmountGross"), gcCurrencyFormat)
                End If
            End If
        Else
            MessageBox.Show(GeckoSP.ErrorsAll, "Error(s) Getting Previous Distribution Info")
        End If
        GeckoGeneral.Dispose()
        GeckoGeneral = Nothing
        GeckoSP = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds the master grid's columns and then binds the returned table; on failure the grid
    ''' keeps whatever it showed before.
    ''' </summary>
    Private Sub LoadDistSummary()
        Dim GeckoSP As New Gecko.clsGeckoStoredProcedures
        Dim intGeckoBusinessID As Integer = pintGeckoBusinessID
        Dim dtDistMaster As DataTable
        If GeckoSP.DistributionMaster(dtDistMaster, intGeckoBusinessID) Then
            ' Columns must be defined before binding, because automatic column generation is
            ' turned off and only declared columns display.
            Call SetDataGridSummary()
            grdDistributionMaster.DataSource = dtDistMaster
        Else
            MessageBox.Show(GeckoSP.ErrorsAll, "Error(s) Getting Distribution Master Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Unbinds and clears the master grid, then declares one column per expected table column.
    ''' DataPropertyName is set to the column name, so the table's column names must match these
    ''' names exactly. BusID, DistID, DistTransFrom and DistTransTo stay hidden but are read by name
    ''' in the selection and report handlers, so renaming them breaks those handlers.
    ''' </summary>
    Private Sub SetDataGridSummary()
        grdDistributionMaster.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' The grid is unbound before Columns.Clear so the columns are removed from an unbound
        ' grid.
        grdDistributionMaster.DataSource = Nothing
        grdDistributionMaster.Columns.Clear()
        grdDistributionMaster.AutoGenerateColumns = False
        Dim intIdx As Integer = 0
        intIdx = grdDistributionMaster.Columns.Add("DistID", "DistID")
        grdDistributionMaster.Columns(intIdx).DataPropertyName = grdDistributionMaster.Columns(intIdx).Name
        grdDistributionMaster.Columns(intIdx).Visible = False
        intIdx = grdDistributionMaster.Columns.Add("BusID", "BusID")
        grdDistributionMaster.Columns(intIdx).DataPropertyName = grdDistributionMaster.Columns(intIdx).Name
        grdDistributionMaster.Columns(intIdx).Visible = False
        intIdx = grdDistributionMaster.Columns.Add("BusShortName", "Business")
        grdDistributionMaster.Columns(intIdx).DataPropertyName = grdDistributionMaster.Columns(intIdx).Name
        ' Widths are fractions of the grid's current width, converted to whole pixels; a
        ' 1000-pixel grid gives this column 180. The visible fractions add up to 0.91, leaving
        ' room for the row header.
        grdDistributionMaster.Columns(intIdx).Width = grdDistributionMaster.Width * 0.18
        intIdx = grdDistributionMaster.Columns.Add("DistDateDue", "Date Due")
        grdDistributionMaster.Columns(intIdx).DataPropertyName = grdDistributionMaster.Columns(intIdx).Name
        grdDistributionMaster.Columns(intIdx).DefaultCellStyle.Format = frmGeckoDistributions.gcDateFormat
        grdDistributionMaster.Columns(intIdx).Width = grdDistributionMaster.Width * 0.18
        intIdx = grdDistributionMaster.Columns.Add("AmountGross", "Total Amount")
        grdDistributionMaster.Columns(intIdx).DataPropertyName = grdDistributionMaster.Columns(intIdx).Name
        grdDistributionMaster.Columns(intIdx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdDistributionMaster.Columns(intIdx).DefaultCellStyle.Format = frmGeckoDistributions.gcCurrencyFormat
        grdDistributionMaster.Columns(intIdx).Width = grdDistributionMaster.Width * 0.1
        intIdx = grdDistributionMaster.Columns.Add("AmountComm", "Commission")
        grdDistributionMaster.Columns(intIdx).DataPropertyName = grdDistributionMaster.Columns(intIdx).Name
        grdDistributionMaster.Columns(intIdx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdDistributionMaster.Columns(intIdx).DefaultCellStyle.Format = frmGeckoDistributions.gcCurrencyFormat
        grdDistributionMaster.Columns(intIdx).Width = grdDistributionMaster.Width * 0.1
        intIdx = grdDistributionMaster.Columns.Add("AmountDist", "Distribution")
        grdDistributionMaster.Columns(intIdx).DataPropertyName = grdDistributionMaster.Columns(intIdx).Name
        grdDistributionMaster.Columns(intIdx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdDistributionMaster.Columns(intIdx).DefaultCellStyle.Format = frmGeckoDistributions.gcCurrencyFormat
        grdDistributionMaster.Columns(intIdx).Width = grdDistributionMaster.Width * 0.1
        intIdx = grdDistributionMaster.Columns.Add("DistStatus", "Distribution Sent")
        grdDistributionMaster.Columns(intIdx).DataPropertyName = grdDistributionMaster.Columns(intIdx).Name
        grdDistributionMaster.Columns(intIdx).Width = grdDistributionMaster.Width * 0.1
        intIdx = grdDistributionMaster.Columns.Add("DistDateActual", "Distributed Date/Time")
        grdDistributionMaster.Columns(intIdx).DataPropertyName = grdDistributionMaster.Columns(intIdx).Name
        grdDistributionMaster.Columns(intIdx).DefaultCellStyle.Format = frmGeckoDistributions.gcDateTimeFormat
        grdDistributionMaster.Columns(intIdx).Width = grdDistributionMaster.Width * 0.15
        'Hidden Columns ---------------
        intIdx = grdDistributionMaster.Columns.Add("DistTransFrom", "DistTransFrom")
        grdDistributionMaster.Columns(intIdx).DataPropertyName = grdDistributionMaster.Columns(intIdx).Name
        grdDistributionMaster.Columns(intIdx).DefaultCellStyle.Format = frmGeckoDistributions.gcDateTimeFormat
        grdDistributionMaster.Columns(intIdx).Visible = False
        intIdx = grdDistributionMaster.Columns.Add("DistTransTo", "DistTransTo")
        grdDistributionMaster.Columns(intIdx).DataPropertyName = grdDistributionMaster.Columns(intIdx).Name
        grdDistributionMaster.Columns(intIdx).DefaultCellStyle.Format = frmGeckoDistributions.gcDateTimeFormat
        grdDistributionMaster.Columns(intIdx).Visible = False
    End Sub

    Private Sub btnCancel_Click( _
                    ByVal sender As Object, _
                    ByVal e As System.EventArgs) _
                    Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebinding or clearing the master grid can raise this event. The Catch covers those moments,
    ''' when there is no current row or the named cell is missing or null. In that case business 0
    ''' and distribution -1 are passed on, and the transaction query still runs.
    ''' </summary>
    Private Sub grdDistributionMaster_SelectionChanged( _
                    ByVal sender As Object, _
                    ByVal e As System.EventArgs) _
                    Handles grdDistributionMaster.SelectionChanged
        ' LOAD THE TRANSACTIONS FOR the currently selected BUSINESS ------------
        Me.Cursor = Cursors.WaitCursor
        Dim intGeckoBusinessID As Integer = 0
        Dim intGeckoDistributionID As Integer = 0
        Try
            intGeckoBusinessID = grdDistributionMaster.CurrentRow.Cells("BusID").Value
            intGeckoDistributionID = grdDistributionMaster.CurrentRow.Cells("DistID").Value
        Catch ex As Exception
            intGeckoBusinessID = 0
            intGeckoDistributionID = -1
        End Try
        LoadTransactions(intGeckoBusinessID, intGeckoDistributionID)
        ' -----------------------------------------------------------------------
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses the same rebuild-then-bind order as LoadDistSummary, but for the transaction grid. The
    ''' error title is shared with the summary load.
    ''' </summary>
    Private Sub LoadTransactions(ByVal BusinessID As Integer, ByVal DistributionID As Integer)
        Dim GeckoSP As New Gecko.clsGeckoStoredProcedures
        Dim dt As DataTable
        If GeckoSP.TransactionsByDistribution(dt, BusinessID, DistributionID) Then
            Call SetDataGridgrdTrans()
            grdDistributionTrans.DataSource = dt
        Else
            MessageBox.Show(GeckoSP.ErrorsAll, "Error(s) Getting Distribution Master Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Declares the transaction grid's columns. As with the master grid, each DataPropertyName must
    ''' match a column in the table returned by TransactionsByDistribution. The fractions add up to
    ''' 0.95; a 1000-pixel grid gives TranID 50 pixels.
    ''' </summary>
    Private Sub SetDataGridgrdTrans()
        grdDistributionTrans.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdDistributionTrans.DataSource = Nothing
        grdDistributionTrans.Columns.Clear()
        grdDistributionTrans.AutoGenerateColumns = False
        Dim intIdx As Integer = 0
        intIdx = grdDistributionTrans.Columns.Add("trnID", "TranID")
        grdDistributionTrans.Columns(intIdx).DataPropertyName = grdDistributionTrans.Columns(intIdx).Name
        grdDistributionTrans.Columns(intIdx).Visible = True
        grdDistributionTrans.Columns(intIdx).Width = grdDistributionTrans.Width * 0.05
        intIdx = grdDistributionTrans.Columns.Add("trnPaymentDate", "Date")
        grdDistributionTrans.Columns(intIdx).DataPropertyName = grdDistributionTrans.Columns(intIdx).Name
        ' Note: "trnPaymentDate" datetime fields are used as at format "dd-MMM-yyyy" because a time is meaningless
        grdDistributionTrans.Columns(intIdx).DefaultCellStyle.Format = gcDateFormat
        grdDistributionTrans.Columns(intIdx).Width = grdDistributionTrans.Width * 0.1
        intIdx = grdDistributionTrans.Columns.Add("AccountName", "Account Name")
        grdDistributionTrans.Columns(intIdx).DataPropertyName = grdDistributionTrans.Columns(intIdx).Name
        grdDistributionTrans.Columns(intIdx).Width = grdDistributionTrans.Width * 0.15
        intIdx = grdDistributionTrans.Columns.Add("trnReference", "ReceiptID")
        grdDistributionTrans.Columns(intIdx).DataPropertyName = grdDistributionTrans.Columns(intIdx).Name
        grdDistributionTrans.Columns(intIdx).Width = grdDistributionTrans.Width * 0.1
        intIdx = grdDistributionTrans.Columns.Add("trnDescription", "More Info")
        grdDistributionTrans.Columns(intIdx).DataPropertyName = grdDistributionTrans.Columns(intIdx).Name
        grdDistributionTrans.Columns(intIdx).Width = grdDistributionTrans.Width * 0.15
        intIdx = grdDistributionTrans.Columns.Add("TransactionType", "TransactionType")
        grdDistributionTrans.Columns(intIdx).DataPropertyName = grdDistributionTrans.Columns(intIdx).Name
        grdDistributionTrans.Columns(intIdx).Width = grdDistributionTrans.Width * 0.1
        intIdx = grdDistributionTrans.Columns.Add("GrossAmount", "Gross Amt")
        grdDistributionTrans.Columns(intIdx).DataPropertyName = grdDistributionTrans.Columns(intIdx).Name
        grdDistributionTrans.Columns(intIdx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdDistributionTrans.Columns(intIdx).DefaultCellStyle.Format = frmGeckoDistributions.gcCurrencyFormat
        grdDistributionTrans.Columns(intIdx).Width = grdDistributionTrans.Width * 0.1
        intIdx = grdDistributionTrans.Columns.Add("CommissionAmount", "Commission")
        grdDistributionTrans.Columns(intIdx).DataPropertyName = grdDistributionTrans.Columns(intIdx).Name
        grdDistributionTrans.Columns(intIdx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdDistributionTrans.Columns(intIdx).DefaultCellStyle.Format = frmGeckoDistributions.gcCurrencyFormat
        grdDistributionTrans.Columns(intIdx).Width = grdDistributionTrans.Width * 0.1
        intIdx = grdDistributionTrans.Columns.Add("ClientAmount", "Client Amt")
        grdDistributionTrans.Columns(intIdx).DataPropertyName = grdDistributionTrans.Columns(intIdx).Name
        grdDistributionTrans.Columns(intIdx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdDistributionTrans.Columns(intIdx).DefaultCellStyle.Format = frmGeckoDistributions.gcCurrencyFormat
        grdDistributionTrans.Columns(intIdx).Width = grdDistributionTrans.Width * 0.1
    End Sub

    ''' <summary>
    ''' The transaction grid is emptied first. Reloading the summary then repopulates it through the
    ''' selection handler when a current row is established.
    ''' </summary>
    Private Sub btnRefresh_Click( _
                    ByVal sender As Object, _
                    ByVal e As System.EventArgs) _
                    Handles btnRefresh.Click
        Me.Cursor = Cursors.WaitCursor
        grdDistributionTrans.DataSource = Nothing
        LoadDistSummary()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Swaps between the master grid and a chart laid over the grid's exact position and size. The
    ''' chart is rebound to the grid's current table on each switch to the chart, so it reflects the
    ''' latest refresh.
    ''' </summary>
    Private Sub btnToggle_Click( _
                        ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) _
                        Handles btnToggle.Click
        chtDistributions.Location = grdDistributionMaster.Location
        chtDistributions.Size = grdDistributionMaster.Size
        If grdDistributionMaster.Visible Then
            grdDistributionMaster.Visible = False
            chtDistributions.Visible = True
            Dim intGeckoBusinessID As Integer = pintGeckoBusinessID
            chtDistributions.DataSource = grdDistributionMaster.DataSource
            Dim objSeries As System.Windows.Forms.DataVisualization.Charting.Series
            ' Relies on a series named Series1 already existing on the chart.
            objSeries = chtDistributions.Series("Series1")
            objSeries.ChartType = DataVisualization.Charting.SeriesChartType.StepLine
            ' The X axis is the due date and the Y axis the gross amount, drawn as a step line.
            ' The label is blanked so points are drawn without text.
            chtDistributions.Series(objSeries.Name).XValueMember = "DistDateDue"
            chtDistributions.Series(objSeries.Name).YValueMembers = "AmountGross"
            chtDistributions.Series(objSeries.Name).Label = ""
        ElseIf chtDistributions.Visible Then
            grdDistributionMaster.Visible = True
            chtDistributions.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the distribution report for the selected master row. The date range reaches the
    ''' report only through its comment text.
    ''' </summary>
    Private Sub btnRpt0014_Click( _
                        ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) _
                        Handles btnRpt0014.Click
        Dim dt As DataTable
        Dim GeckoSP As Gecko.clsGeckoStoredProcedures
        Dim intGeckoBusinessID As Integer = 0
        Dim intGeckoDistributionID As Integer = 0
        Dim strTransFrom As String = ""
        Dim strTransTo As String = ""
        ' All four hidden cells are read before anything else happens. If there is no current row,
        ' or a range cell is null and cannot be assigned to a String, the handler exits quietly.
        ' The wait cursor is set only after this block, so that exit leaves the cursor unchanged.
        Try
            intGeckoBusinessID = CInt(grdDistributionMaster.CurrentRow.Cells("BusID").Value)
            intGeckoDistributionID = CInt(grdDistributionMaster.CurrentRow.Cells("DistID").Value)
            strTransFrom = grdDistributionMaster.CurrentRow.Cells("DistTransFrom").Value
            strTransTo = grdDistributionMaster.CurrentRow.Cells("DistTransTo").Value
        Catch ex As Exception
            intGeckoBusinessID = 0
            intGeckoDistributionID = -1
            Exit Sub
        End Try
        Me.Cursor = Cursors.WaitCursor
        GeckoSP = New Gecko.clsGeckoStoredProcedures
        ' Uses the same query as the transaction grid, so the report lists the same rows the user
        ' sees for that distribution.
        If GeckoSP.TransactionsByDistribution(dt, intGeckoBusinessID, intGeckoDistributionID) Then
            Dim blnLandscape As Boolean = True ' Report is landscape orientation
            Dim rptDistributions As New crp0014_GeckoDistributions
            rptDistributions.SummaryInfo.ReportTitle = "Gecko Distribution Report"
            ' The from/to values appear here in whatever text form the hidden cells held. The
            ' column format on those cells affects only their display.
            rptDistributions.SummaryInfo.ReportComments = "Summary of Direct Debit Transactions Collected between " & strTransFrom & " and " & strTransTo
            Dim dsGecko As New DataSet
            Dim objAG As New ElrotraGeneral
            ' The XML file goes under the application folder's Temp subfolder. That subfolder is
            ' created on first use.
            Dim strTempFolder As String = pstrApplicationFolder & "Temp\"
            'Verify folder's existence
            If System.IO.Directory.Exists(strTempFolder) = False Then
                System.IO.Directory.CreateDirectory(strTempFolder)
            End If
            ' NOW WRITE THE TRANSACTIONS DATATABLE TO XML FORMAT ------------------------
            Dim strTarget As String = strTempFolder & "geckodist.xml"
            ' The table is written to XML and then read back into a DataSet. The report binds to
            ' that DataSet rather than to the DataTable directly.
            objAG.CreateXMLFile(strTarget, dt, "GeckoTransactions")

            'Create new dataset
            dsGecko = New DataSet
            ' Fill the (still empty) dataset from the XML file written above
            dsGecko.ReadXml(strTarget)
            ' Point the report at our dataset
            rptDistributions.SetDataSource(dsGecko)
            ' SHOW THE REPORT -------------------------------------------------------------------
            objAG.DisplayReport(rptDistributions, CrystalDecisions.Shared.PaperOrientation.Landscape, Nothing)
            ' ---------------------------------------------------------------------------------------
            objAG.Dispose()
            ' This cleanup runs only on the success path; the failure branch below never creates
            ' the helper.
            objAG = Nothing
        Else
            ' On failure no report is built; the message box is shown and the cursor is restored
            ' below.
            MessageBox.Show(GeckoSP.ErrorsAll, "Error(s) Getting Distribution Transactions", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.Cursor = Cursors.Default
    End Sub

End Class
