''' <summary>
''' A window that lists correspondence log entries in a grid and shows the email text of the
''' selected entry in an embedded browser. The constructor loads the log once, under a wait cursor.
''' LoadLog asks the server for the table; only when that succeeds does it rebuild the grid columns
''' and bind the data, and otherwise it shows all the collected errors. Each change of row selection
''' passes that row's hidden text column to the browser.
''' </summary>
Public Class frmCorrespondenceLog

    ''' <summary>
    ''' Shows day, short month name, four-digit year and 24-hour time in the Time Stamp column.
    ''' </summary>
    Private Const cDateFormat As String = "dd-MMM-yyyy HH:mm:ss"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Cursor = Cursors.WaitCursor
        ' Lets the wait cursor appear before the load blocks the UI thread.
        Application.DoEvents()

        InitialiseForm()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub InitialiseForm()

        LoadLog()

    End Sub

    Private Sub LoadLog()
        Dim ldtLog As DataTable

        Dim lobjGecko As New clsGeckoStoredProcedures
        'If the server returns some data
        If lobjGecko.CorrespondenceLogGet(ldtLog) Then

            ' SetDataGridLog clears DataSource and the columns, so it must run before binding, not
            ' after.
            SetDataGridLog()
            grdLog.DataSource = ldtLog
        Else
            MessageBox.Show(lobjGecko.ErrorsAll, "Error(s) Getting Log Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    'sets up the parameters of the DataGridView
    Private Sub SetDataGridLog()
        Dim lint_ColumnToFormat As Integer

        grdLog.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdLog.DataSource = Nothing
        grdLog.Columns.Clear()
        grdLog.AutoGenerateColumns = False

        lint_ColumnToFormat = 0
        lint_ColumnToFormat = grdLog.Columns.Add("corID", "ID")
        grdLog.Columns(lint_ColumnToFormat).Visible = False

        lint_ColumnToFormat = grdLog.Columns.Add("colTimeStamp", "Time Stamp")
        ' Each column binds to the DataTable field with the same name, so renaming a column
        ' changes which field it shows.
        grdLog.Columns(lint_ColumnToFormat).DataPropertyName = grdLog.Columns(lint_ColumnToFormat).Name
        grdLog.Columns(lint_ColumnToFormat).DefaultCellStyle.Format = cDateFormat

        lint_ColumnToFormat = grdLog.Columns.Add("CorType", "Correspondence Type")
        grdLog.Columns(lint_ColumnToFormat).DataPropertyName = grdLog.Columns(lint_ColumnToFormat).Name

        lint_ColumnToFormat = grdLog.Columns.Add("busShortName", "Business")
        grdLog.Columns(lint_ColumnToFormat).DataPropertyName = grdLog.Columns(lint_ColumnToFormat).Name

        lint_ColumnToFormat = grdLog.Columns.Add("rngAccountID", "AccountID")
        grdLog.Columns(lint_ColumnToFormat).DataPropertyName = grdLog.Columns(lint_ColumnToFormat).Name

        lint_ColumnToFormat = grdLog.Columns.Add("rngEmailTo", "Email Sent To")
        grdLog.Columns(lint_ColumnToFormat).DataPropertyName = grdLog.Columns(lint_ColumnToFormat).Name

        lint_ColumnToFormat = grdLog.Columns.Add("colEmailAddress", "Email Address")
        grdLog.Columns(lint_ColumnToFormat).DataPropertyName = grdLog.Columns(lint_ColumnToFormat).Name

        lint_ColumnToFormat = grdLog.Columns.Add("colText", "Email Text")
        grdLog.Columns(lint_ColumnToFormat).DataPropertyName = grdLog.Columns(lint_ColumnToFormat).Name
        ' Kept bound though hidden, so the selection handler can read the email text.
        grdLog.Columns(lint_ColumnToFormat).Visible = False

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub grdLog_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdLog.SelectionChanged
        Me.Cursor = Cursors.WaitCursor
        Dim strText As String = ""
        Try
            ' With no current row, or a null text value, the exception message is shown in the
            ' browser instead.
            strText = grdLog.CurrentRow.Cells("colText").Value
        Catch ex As Exception
            strText = ex.Message
        End Try

        WebBrowser1.DocumentText = strText
        Me.Cursor = Cursors.Default
    End Sub
End Class
