' Builds a report of accounts by source over a chosen date range. Clicking the chart button loads
' per-source totals into the top grid and binds a pie chart to that same table. It then builds a
' month-by-month stacked column chart by running the same stored procedure once per calendar
' month. Selecting a row in the top grid drills down: source ID 0 loads a per-referrer breakdown,
' any other positive ID loads that source's descriptions, and the lower pie is bound to whichever
' table was loaded. Each loader creates its own ElrotraGeneral object and disposes it when done.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.SqlClient

Public Class frmRpt0013_AccountSource

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dtpFrom.Value = DateAdd(DateInterval.Year, -1, Now)

    End Sub

    Private Sub btnChart_Click(sender As System.Object, e As System.EventArgs) Handles btnChartSimple.Click
        Me.Cursor = Cursors.WaitCursor
        'First Part, Simple Chart
        GetResultsLevel1()
        ' ChartLevel1 binds to the table GetResultsLevel1 has just set on grdSource1, so these two
        ' calls must stay in this order.
        ChartLevel1()

        'Month by Month side
        ChartOverTime1()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub GetResultsLevel1()
        Dim ActualRow As Integer = 0

        'Source
        grdSource1.DataSource = Nothing
        ' Unbinding and clearing first means each run starts from the three columns defined below
        ' instead of adding another set.
        grdSource1.Columns.Clear()
        ' With auto-generation on, the columns below are matched to result columns by
        ' DataPropertyName, and any further result columns are added automatically.
        grdSource1.AutoGenerateColumns = True
        Dim ObjElrotra As New ElrotraGeneral
        ' The business ID and the formatted, quoted range dates are placed into the text of the
        ' call to AccountsBySourceType.
        Dim sql As String = "EXEC AccountsBySourceType " & pintElrotraBusinessID.ToString & " ,  '" & _
                                    ObjElrotra.ConvertDateToSQLServerFormat(dtpFrom.Value, True, False) & "',  '" & _
                                    ObjElrotra.ConvertDateToSQLServerFormat(dtpTo.Value, True, False) & "' "
        Dim ic As Integer = 0

        ic = grdSource1.Columns.Add("SourceID", "SourceID")
        grdSource1.Columns(ic).DataPropertyName = grdSource1.Columns(ic).Name
        ' SourceID is hidden, but grdSourceResults_SelectionChanged reads it to choose the
        ' drill-down.
        grdSource1.Columns(ic).Visible = False

        ic = grdSource1.Columns.Add("SourceDesc", "Source Description")
        grdSource1.Columns(ic).DataPropertyName = grdSource1.Columns(ic).Name
        ' Widths are fractions of the grid width converted to Integer; a 500-pixel grid gives 350
        ' here and 100 for Accounts.
        grdSource1.Columns(ic).Width = grdSource1.Width * 0.7

        ic = grdSource1.Columns.Add("Accounts", "Accounts")
        grdSource1.Columns(ic).DataPropertyName = grdSource1.Columns(ic).Name
        grdSource1.Columns(ic).Width = grdSource1.Width * 0.2
        grdSource1.Columns(ic).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Only the first table of the returned DataSet is bound.
        grdSource1.DataSource = ObjElrotra.GetData(sql).Tables(0)
        ObjElrotra.Dispose()
        ObjElrotra = Nothing
    End Sub

    Private Sub ChartLevel1()
        ' Shares the grid's DataTable, so the pie has one slice per SourceDesc row, sized by
        ' Accounts.
        chtPieSource1.DataSource = grdSource1.DataSource
        With chtPieSource1
            Dim serieDefault As Series = .Series.Item("Series1")
            serieDefault.ChartType = DataVisualization.Charting.SeriesChartType.Pie
            .Series.Item(serieDefault.Name).XValueMember = "SourceDesc"
            .Series.Item(serieDefault.Name).YValueMembers = "Accounts"
            .Series.Item(serieDefault.Name).LabelForeColor = Color.Aquamarine
            .Series.Item(serieDefault.Name).Label = ""
        End With
    End Sub

    Private Sub ChartOverTime1()
        Dim ObjElrotra As New ElrotraGeneral
        Dim dataSourceType As DataRow
        Dim dt1 As DataTable
        Dim ActualDate As Date
        Dim ListOfMonths() As String
        Dim TotalMonths As New Integer
        Dim ObjValues(0, 2) As Object

        'Month By Month
        'Counting Months
        TotalMonths = 0
        ActualDate = dtpFrom.Value
        ' Walks every day from start to end inclusive and keeps each month key once, in first-seen
        ' and therefore chronological order. If dtpTo is before dtpFrom the bound is negative, the
        ' loop never runs and ListOfMonths stays Nothing.
        For i As Integer = 0 To DateDiff(DateInterval.Day, dtpFrom.Value.Date, dtpTo.Value.Date)
            ActualDate = DateAdd(DateInterval.Day, i, dtpFrom.Value)
            Dim CurrentMonth As String = Format(ActualDate, "yyyy-MMM")
            If ObjElrotra.ArrayHasValue(ListOfMonths, CurrentMonth) = False Then
                ' Grows the array by one slot for each new month; TotalMonths is always the next
                ' free index.
                ReDim Preserve ListOfMonths(TotalMonths)
                ListOfMonths(TotalMonths) = CurrentMonth
                TotalMonths = TotalMonths + 1
            End If
        Next i

        'Gather Data
        Dim dtLeads As New DataTable
        Dim ActualMonth As String
        Dim ActualDateString As String
        Dim MonthNumber As Integer
        Dim dateEnd As String
        Dim sql As String

        dtLeads.Columns.Add("Leads", GetType(Integer))
        dtLeads.Columns.Add("MonthName", GetType(String))
        dtLeads.Columns.Add("LeadDesc", GetType(String))

        ' For Each over Nothing would throw, so an empty range gets an empty array and no queries
        ' are run.
        If ListOfMonths Is Nothing Then ListOfMonths = New String() {}

        For Each ActualMonth In ListOfMonths
            ActualDateString = ActualMonth & "-01"
            ' Appending -01 gives a parseable first day; its month number and the key's leading
            ' four-character year feed DaysInMonth below.
            MonthNumber = Format(CDate(ActualDateString), "MM")
            ' dateEnd is the month's last day, so February of a leap year ends at -29. Each query
            ' spans the whole calendar month rather than being clipped to dtpFrom and dtpTo.
            dateEnd = ActualMonth & "-" & DateTime.DaysInMonth(CInt(ActualMonth.Substring(0, 4)), MonthNumber)

            sql = "EXEC AccountsBySourceType " & pintElrotraBusinessID.ToString & " ,  '" & _
                                    ActualDateString & "',  '" & _
                                    dateEnd & "' "

            ' On True the rows come back in dt1. On failure the error text is shown and that month
            ' is left out while later months are still queried.
            If ObjElrotra.GetDataTable(sql, dt1) = True Then
                For Each dataSourceType In dt1.Rows
                    ' Values follow dtLeads's column order: Leads, MonthName, LeadDesc.
                    dtLeads.Rows.Add(dataSourceType("Accounts"), ActualMonth, dataSourceType("SourceDesc"))
                Next
            Else
                MsgBox(ObjElrotra.ErrorsAll)
            End If
        Next

        ' The grid shows the flat table, with one row per source per month.
        grdColSource1.DataSource = dtLeads

        Dim dtView1 As New DataView(dtLeads)

        ' Clearing first stops series from a previous run staying next to the new ones.
        chtColSource1.Series.Clear()
        ' Together these make Filter below mark matching points as empty instead of removing them.
        chtColSource1.DataManipulator.FilterSetEmptyPoints = True
        chtColSource1.DataManipulator.FilterMatchedPoints = True
        ' Creates one series per distinct LeadDesc, with MonthName on the X axis, Leads as Y, and
        ' the Leads value as each point's label.
        chtColSource1.DataBindCrossTable(dtView1, "LeadDesc", "MonthName", "Leads", "Label=Leads")
        'And then settle the Chart Types
        Dim sType As Series
        For Each sType In chtColSource1.Series
            ' Points whose value equals 0 are emptied, so a month with no accounts for a source
            ' shows no segment and no label.
            chtColSource1.DataManipulator.Filter(CompareMethod.EqualTo, 0, sType)
            ' Stacking makes each month's column total all sources for that month.
            sType.ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
            Dim sCustomProperties As New DataVisualization.Charting.DataPointCustomProperties
        Next


        ObjElrotra.Dispose()
        ObjElrotra = Nothing
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub grdSourceResults_SelectionChanged(sender As Object, e As System.EventArgs) Handles grdSource1.SelectionChanged
        Me.Cursor = Cursors.WaitCursor
        Dim intSourceID As Integer = 0
        Try
            ' CurrentRow is Nothing when no row is current, and a cell value that cannot convert
            ' also throws; either case yields -1, which skips the drill-down.
            intSourceID = grdSource1.CurrentRow.Cells("SourceID").Value
        Catch ex As Exception
            intSourceID = -1
        End Try
        If intSourceID >= 0 Then
            ' SourceID 0 switches to the per-referrer breakdown, and any other ID is passed to
            ' AccountsBySourceDesc.
            If intSourceID = 0 Then
                GetResultsByReferral()
                ChartLevel2(True)
            Else
                GetResultsLevel2(intSourceID)
                ChartLevel2(False)
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub GetResultsLevel2(TypeID1 As Integer)
        Dim ActualRow As Integer = 0

        'Source
        grdSource2.DataSource = Nothing
        grdSource2.Columns.Clear()
        grdSource2.AutoGenerateColumns = True
        Dim ObjElrotra As New ElrotraGeneral
        Dim con As SqlConnection = ObjElrotra.ConnectToDatabase
        ' Uses the same date range as the top grid, narrowed to TypeID1.
        Dim sql As String = "EXEC AccountsBySourceDesc " & pintElrotraBusinessID.ToString & " , " & _
                                    TypeID1.ToString & ",  '" & _
                                    ObjElrotra.ConvertDateToSQLServerFormat(dtpFrom.Value, True, False) & "',  '" & _
                                    ObjElrotra.ConvertDateToSQLServerFormat(dtpTo.Value, True, False) & "' "
        Dim ic As Integer = 0

        ic = grdSource2.Columns.Add("SourceID", "SourceID")
        grdSource2.Columns(ic).DataPropertyName = grdSource2.Columns(ic).Name
        grdSource2.Columns(ic).Visible = False

        ic = grdSource2.Columns.Add("SourceDesc", "Source Description")
        grdSource2.Columns(ic).DataPropertyName = grdSource2.Columns(ic).Name
        grdSource2.Columns(ic).Width = grdSource2.Width * 0.65


        ic = grdSource2.Columns.Add("Accounts", "Accounts")
        grdSource2.Columns(ic).DataPropertyName = grdSource2.Columns(ic).Name
        grdSource2.Columns(ic).Width = grdSource2.Width * 0.2
        grdSource2.Columns(ic).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdSource2.DataSource = ObjElrotra.GetData(sql).Tables(0)
        ObjElrotra.Dispose()
        ObjElrotra = Nothing
    End Sub

    Private Sub GetResultsByReferral()
        Dim ActualRow As Integer = 0

        'Source
        grdSource2.DataSource = Nothing
        grdSource2.Columns.Clear()
        grdSource2.AutoGenerateColumns = True
        Dim ObjElrotra As New ElrotraGeneral
        Dim con As SqlConnection = ObjElrotra.ConnectToDatabase
        Dim sql As String = "EXEC AccountsBySourceReferrer " & pintElrotraBusinessID.ToString & " ,  '" & _
                                    ObjElrotra.ConvertDateToSQLServerFormat(dtpFrom.Value, True, False) & "',  '" & _
                                    ObjElrotra.ConvertDateToSQLServerFormat(dtpTo.Value, True, False) & "' "
        Dim ic As Integer = 0

        ' The column set differs from GetResultsLevel2, so ChartLevel2 has to be told which shape
        ' grdSource2 now holds.
        ic = grdSource2.Columns.Add("ReferrerContactID", "ReferrerContactID")
        grdSource2.Columns(ic).DataPropertyName = grdSource2.Columns(ic).Name
        grdSource2.Columns(ic).Visible = False

        ic = grdSource2.Columns.Add("ContactName", "Contact Name")
        grdSource2.Columns(ic).DataPropertyName = grdSource2.Columns(ic).Name
        grdSource2.Columns(ic).Width = grdSource2.Width * 0.65

        ic = grdSource2.Columns.Add("ReferralCount", "Referrals")
        grdSource2.Columns(ic).DataPropertyName = grdSource2.Columns(ic).Name
        grdSource2.Columns(ic).Width = grdSource2.Width * 0.2
        grdSource2.Columns(ic).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdSource2.DataSource = ObjElrotra.GetData(sql).Tables(0)
        ObjElrotra.Dispose()
        ObjElrotra = Nothing
    End Sub

    Private Sub ChartLevel2(ForReferrals As Boolean)
        ' ForReferrals must match the loader just run, because the X and Y member names have to
        ' exist in grdSource2's table.
        If ForReferrals = True Then
            chtPieSource2.DataSource = grdSource2.DataSource
            With chtPieSource2
                Dim serieDefault As Series = .Series.Item("Series1")
                serieDefault.ChartType = DataVisualization.Charting.SeriesChartType.Pie
                .Series.Item(serieDefault.Name).XValueMember = "ContactName"
                .Series.Item(serieDefault.Name).YValueMembers = "ReferralCount"
                .Series.Item(serieDefault.Name).LabelForeColor = Color.Aquamarine
                .Series.Item(serieDefault.Name).Label = ""
            End With
        Else
            chtPieSource2.DataSource = grdSource2.DataSource
            With chtPieSource2
                Dim serieDefault As Series = .Series.Item("Series1")
                serieDefault.ChartType = DataVisualization.Charting.SeriesChartType.Pie
                .Series.Item(serieDefault.Name).XValueMember = "SourceDesc"
                .Series.Item(serieDefault.Name).YValueMembers = "Accounts"
                .Series.Item(serieDefault.Name).LabelForeColor = Color.Aquamarine
                .Series.Item(serieDefault.Name).Label = ""
            End With
        End If
    End Sub
End Class
