''' <summary>
''' Lists the scheduled automatic tasks, shows recent run-log rows for the selected task, and runs
''' tasks either on demand or from a timer. Both run paths dispatch on the task ID (1 to 4) to the
''' RunTask functions. After a run they write a tblAutoLog row that spans the run. The timer path
''' also moves the task's next run time forward and reloads the task grid first. Each database step
''' creates its own ElrotraGeneral, reports failure through its ErrorsAll text, then disposes it.
''' The timer runs only while chkTimerOn is checked.
''' </summary>
Public Class frmAutoProcessing


#Region " New "

    ''' <summary>
    ''' The grid is filled right after InitializeComponent because LoadTasks needs grdTasks and its
    ''' Width to exist.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LoadTasks()

    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds the task grid with five fixed columns bound by DataPropertyName; if the query fails
    ''' the message box is shown and the grid is left as it was.
    ''' </summary>
    Private Sub LoadTasks()

        Dim ag As ElrotraGeneral
        Dim dt As DataTable

        ag = New ElrotraGeneral
        ' The AutoTaskList procedure supplies the rows; only on success is the grid cleared and
        ' rebound to dt.
        If ag.GetDataTable("EXEC AutoTaskList", dt) Then
            grdTasks.DataSource = Nothing
            grdTasks.Columns.Clear()
            ' With automatic columns off, only the columns added below appear, whatever else the
            ' procedure returns.
            grdTasks.AutoGenerateColumns = False

            Dim i As Integer = 0
            i = grdTasks.Columns.Add("autID", "ID")
            grdTasks.Columns(i).DataPropertyName = "autID"
            ' autID stays as a hidden column so the handlers can still read Cells("autID") from
            ' the current row.
            grdTasks.Columns(i).Visible = False
            i = grdTasks.Columns.Add("autDescription", "Task Name")
            grdTasks.Columns(i).DataPropertyName = "autDescription"
            ' Widths are fractions of the grid's width at load time, so a 500-pixel grid gives
            ' 200, 100, 100 and 50 pixels across the visible columns.
            grdTasks.Columns(i).Width = (grdTasks.Width * 0.4)
            i = grdTasks.Columns.Add("Frequency", "Frequency")
            grdTasks.Columns(i).DataPropertyName = "Frequency"
            grdTasks.Columns(i).Width = (grdTasks.Width * 0.2)
            i = grdTasks.Columns.Add("autRunTimeNext", "Next Run Time")
            grdTasks.Columns(i).DataPropertyName = "autRunTimeNext"
            grdTasks.Columns(i).Width = (grdTasks.Width * 0.2)
            i = grdTasks.Columns.Add("autStatus", "Active")
            grdTasks.Columns(i).DataPropertyName = "autStatus"
            grdTasks.Columns(i).Width = (grdTasks.Width * 0.1)

            grdTasks.DataSource = dt
        Else
            MessageBox.Show(ag.ErrorsAll, "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ag.Dispose()
        ag = Nothing

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Inserts one log row whose start is the time passed in and whose end is Now, so it must be
    ''' called after the task finishes; aulRunBy is always 0. Returns False after showing the error.
    ''' </summary>
    Private Function WriteLog(ByVal TaskID As Integer, ByVal StartTime As DateTime) As Boolean

        Dim ag As ElrotraGeneral
        WriteLog = True

        ag = New ElrotraGeneral

        Dim strSQL As String = "INSERT INTO tblAutoLog (aulAutoID " & _
                               ", aulRunBy " & _
                               ", aulTimeStart " & _
                               ", aulTimeEnd ) VALUES(" & _
                               TaskID.ToString & _
                               " , 0" & _
                               " , '" & ag.ConvertDateToSQLServerFormat(StartTime, True, True) & "'" & _
                               " , '" & ag.ConvertDateToSQLServerFormat(Now, True, True) & "') ; "

        If Not ag.ExecCommand(strSQL) Then
            MessageBox.Show(ag.ErrorsAll, "Error(s) Inserting Log Record", MessageBoxButtons.OK, MessageBoxIcon.Error)
            WriteLog = False
        End If

        ag.Dispose()
        ag = Nothing

    End Function

    ''' <summary>
    ''' Runs the selected task once. It writes a log row and refreshes the log grid but does not
    ''' call UpdateNextRunTime, so the task's schedule is unchanged.
    ''' </summary>
    Private Sub btnRunNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunNow.Click

        Dim tmp As DateTime
        Dim TaskID As Integer = 0

        Try
            TaskID = grdTasks.CurrentRow.Cells("autID").Value
            lblStatus.Text = grdTasks.CurrentRow.Cells("autDescription").Value
            ' Lets the status label repaint before the task blocks the UI thread.
            Application.DoEvents()

        Catch ex As Exception
            ' With no current row, reading the cell throws; -1 then falls to Case Else and becomes
            ' 0, so nothing is run or logged.
            TaskID = -1
        End Try

        Me.Cursor = Cursors.WaitCursor
        ' Start time is taken before dispatch so the log row covers the whole run.
        tmp = Now

        Select Case TaskID

            Case 1
                RunTask01_AutoSalesMaintenance()

            Case 2
                RunTask02_GeckoSync()

            Case 3
                RunTask03_GeckoEmails()

            Case 4
                RunTask04_GeckoCreditCardExpiry()

            Case Else
                TaskID = 0

        End Select

        'If TaskID > 0 then successful task, so write log
        If TaskID > 0 Then
            WriteLog(TaskID, tmp)
            'Load Log
            LoadLog(TaskID)
        End If

        lblStatus.Text = ""
        Application.DoEvents()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Reloads the log whenever the selected row changes.
    ''' </summary>
    Private Sub grdTasks_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTasks.SelectionChanged

        Dim TaskID As Integer = 0

        Try
            TaskID = grdTasks.CurrentRow.Cells("autID").Value
        Catch ex As Exception
            ' CurrentRow can be Nothing while the grid is cleared or empty; the catch turns that
            ' into -1 so no log is loaded.
            TaskID = -1
        End Try

        If TaskID > 0 Then
            Me.Cursor = Cursors.WaitCursor
            LoadLog(TaskID)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Shows the 100 newest log rows for one task, newest first, in two columns at 45% of the grid
    ''' width each.
    ''' </summary>
    Private Sub LoadLog(ByVal TaskID As Integer)

        Dim ag As ElrotraGeneral
        Dim dt As DataTable
        Dim strSQL As String

        ' The grid is cleared before querying, so after a failed query it stays empty rather than
        ' showing another task's log.
        grdLog.DataSource = Nothing
        grdLog.Columns.Clear()
        grdLog.AutoGenerateColumns = False

        ag = New ElrotraGeneral

        strSQL = "Select Top 100 * From tblAutoLog" & _
                 " Where aulAutoID = " & TaskID.ToString & _
                 " Order by aulTimeStart Desc;"
        If ag.GetDataTable(strSQL, dt) Then
            Dim i As Integer = 0
            i = grdLog.Columns.Add("aulTimeStart", "Started")
            grdLog.Columns(i).DataPropertyName = "aulTimeStart"
            grdLog.Columns(i).Width = (grdLog.Width * 0.45)
            i = grdLog.Columns.Add("aulTimeEnd", "Ended")
            grdLog.Columns(i).DataPropertyName = "aulTimeEnd"
            grdLog.Columns(i).Width = (grdLog.Width * 0.45)

            grdLog.DataSource = dt

        Else
            MessageBox.Show(ag.ErrorsAll, "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ag.Dispose()
        ag = Nothing

    End Sub

    Private Sub chkTimerOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTimerOn.CheckedChanged
        Timer1.Enabled = chkTimerOn.Checked
    End Sub

    ''' <summary>
    ''' Runs every task whose status is 1 and whose next run time is earlier than the database
    ''' server's SYSDATETIME, one after another in a single tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim ag As ElrotraGeneral
        Dim dt As DataTable
        Dim dr As DataRow
        Dim strSQL As String
        Dim tmpTime As DateTime

        ' The timer is stopped while the tasks run, and started again however they end.
        Timer1.Enabled = False
        Try
        Me.Cursor = Cursors.WaitCursor

        strSQL = "SELECT * FROM tblAutoProcessing WHERE autRunTimeNext < SYSDATETIME() AND autStatus = 1 ; "

        ag = New ElrotraGeneral

        If ag.GetDataTable(strSQL, dt) Then

            For Each dr In dt.Rows
                'Update status bar
                lblStatus.Text = dr("autDescription")
                tmpTime = Now

                'Run Task
                Select Case dr("autID")
                    Case 1
                        RunTask01_AutoSalesMaintenance()

                    Case 2
                        RunTask02_GeckoSync()

                    Case 3
                        RunTask03_GeckoEmails()

                    Case 4
                        RunTask04_GeckoCreditCardExpiry()

                End Select

                'Update next run time
                If dr("autID") > 0 Then

                    'Update the next run time
                    UpdateNextRunTime(dr("autID"))
                    'Insert log
                    WriteLog(dr("autID"), tmpTime)
                    'Update grid
                    LoadTasks()

                End If

                lblStatus.Text = ""
                ' Resets any red error colour once a task row has been processed.
                lblStatus.BackColor = Me.BackColor
            Next

        Else

            ' Query errors go to the status label in red rather than a message box, so no click is
            ' needed to continue.
            lblStatus.Text = ag.ErrorsAll
            lblStatus.BackColor = Color.Red
        End If

        ag.Dispose()
        ag = Nothing

        Me.Cursor = Cursors.Default
        Finally
            ' The timer restarts only if the box is still checked, even when an exception ended
            ' the pass.
            Timer1.Enabled = chkTimerOn.Checked
        End Try

    End Sub

#Region "FUNCTIONS OF TASKS - For updating the task then insert into tblAutoProcessing"
    ''' <summary>
    ''' Runs the AutoSalesMaintenance procedure and returns False after showing any error.
    ''' </summary>
    Private Function RunTask01_AutoSalesMaintenance() As Boolean
        Dim blnOK As Boolean = True

        '************** CODE *************
        Dim ag As ElrotraGeneral

        'Create the class 
        ag = New ElrotraGeneral
        If Not ag.ExecCommand("EXEC AutoSalesMaintenance ") Then
            MessageBox.Show(ag.ErrorsAll, "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        End If
        ag.Dispose()
        ag = Nothing

        Return blnOK

    End Function

    ''' <summary>
    ''' Syncs payments for every active sales header with status 1, a positive arrangement ID and a
    ''' positive balance from fnGetSalesBalance. A failing row shows its error and the loop
    ''' continues. The result is False if any row failed or the query failed.
    ''' </summary>
    Private Function RunTask02_GeckoSync() As Boolean

        Dim blnOK As Boolean = True
        Dim ag As ElrotraGeneral
        Dim dt As DataTable
        Dim dr As DataRow
        Dim strSQL As String
        Dim gf As clsGeckoFunctions
        Dim tmpbusinessID As Object

        ag = New ElrotraGeneral
        strSQL = "Select tblSalesHeader.* From tblSalesHeader " & _
                 "Where slhActive = 1 " & _
                 "And slhStatus = 1 " & _
                 "And slhGeckoArrangementID > 0 " & _
                 "And dbo.fnGetSalesBalance(slhID) > 0 "

        If ag.GetDataTable(strSQL, dt) Then

            If dt.Rows.Count > 0 Then
                ToolStripProgressBar1.Value = 0
                ' The maximum equals the row count, so the bar fills by one step per header; 8
                ' rows give 8 steps.
                ToolStripProgressBar1.Maximum = dt.Rows.Count
                gf = New clsGeckoFunctions

                For Each dr In dt.Rows

                    ' The business's GeckoBusinessID lookup value is taken as the first element of
                    ' what GeneralLookupItemGet returns.
                    tmpbusinessID = ag.GeneralLookupItemGet(dr("slhBusinessID"), "GeckoBusinessID")(0)
                    If Not gf.SyncGeckoPayments(dr("slhBusinessID"), tmpbusinessID, dr("slhAccountID"), dr("slhGeckoArrangementID"), True) Then
                        MessageBox.Show(gf.ErrorsAll, "Error(s) Syncing With The Gecko Direct Debit System", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        blnOK = False
                    End If
                    ToolStripProgressBar1.Value += 1
                Next
                gf = Nothing
            End If
        Else
            MsgBox(ag.ErrorsAll)
            blnOK = False
        End If
        ag.Dispose()
        ag = Nothing

        Return blnOK
    End Function

    ''' <summary>
    ''' Sends payment notifications through GeckoGeneral, passing False, and returns False after
    ''' showing any error.
    ''' </summary>
    Private Function RunTask03_GeckoEmails() As Boolean

        Dim blnOK As Boolean = True
        Dim gf As Gecko.GeckoGeneral

        gf = New Gecko.GeckoGeneral

        If Not gf.PaymentNotificationsSend(False) Then
            blnOK = False
            MessageBox.Show(gf.ErrorsAll, "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        gf = Nothing

        Return blnOK

    End Function

    ''' <summary>
    ''' Adds a flagged contact note to the primary contact of each account that
    ''' CreditCardExpiryCheck reports. A note is added only if that contact has no active, flagged
    ''' note already containing "Credit Card Expiry".
    ''' </summary>
    Private Function RunTask04_GeckoCreditCardExpiry() As Boolean

        Dim blnOK As Boolean = True
        Dim gf As Gecko.GeckoGeneral
        Dim stray() As String = {}
        Dim tmpString As String
        Dim idx As Integer

        gf = New Gecko.GeckoGeneral

        If gf.CreditCardExpiryCheck(stray) Then

            Dim ag As ElrotraGeneral
            Dim dt As DataTable
            Dim dr As DataRow
            Dim strSQL As String
            Dim cnn As SoldadexContactNote
            Dim intContSiteID As Integer
            Dim intContAccountID As Integer
            Dim intContactID As Integer
            Dim ac As SoldadexAccountMaster

            'Run check to see if this person has already got a contact note for the Gecko credit card expiry
            For Each tmpString In stray
                If Not IsNothing(tmpString) Then
                    idx = tmpString.IndexOf("-")
                    ' Entries are split at the first dash, so "123-456" gives idx 3, business
                    ' value "123" and account 456; entries with no dash or a leading dash are
                    ' skipped.
                    If idx > 0 Then

                        ag = New ElrotraGeneral

                        'Use the - placed in string as seperator
                        Dim cmdBusiness As New SqlClient.SqlCommand("SELECT gluBusinessID FROM tblGeneralLookup WHERE gluCode = 'GeckoBusinessID' AND gluStatus = 1 AND gluValue = @GeckoBusinessID", ag.ConnectToDatabase)
                        cmdBusiness.Parameters.AddWithValue("@GeckoBusinessID", tmpString.Substring(0, idx))
                        ' The matching lookup row's gluBusinessID becomes the site ID; with no
                        ' match ExecuteScalar gives Nothing, which converts to 0.
                        intContSiteID = cmdBusiness.ExecuteScalar
                        ' The text after the dash is converted to Integer, so non-numeric text
                        ' throws here.
                        intContAccountID = tmpString.Substring(idx + 1)

                        ac = New SoldadexAccountMaster(intContSiteID, intContAccountID)
                        intContactID = ac.GetPrimaryContactID

                        strSQL = "SELECT Count(*) FROM tblContactNote WHERE cnnContactID = " & intContactID.ToString & " AND cnnText Like '%Credit Card Expiry%' And cnnStatus = 1 And cnnFlag = 1; "
                        If ag.GetDataTable(strSQL, dt) Then
                            ' Count(*) returns exactly one row, and a zero in it means no matching
                            ' note exists yet.
                            If dt.Rows.Count = 1 Then
                                dr = dt.Rows(0)
                                If dr(0) = 0 Then
                                    'No records so create a new one
                                    cnn = New SoldadexContactNote()
                                    cnn.CreateID = 1
                                    cnn.CreateTS = Now()
                                    cnn.ContactID = intContactID
                                    cnn.TypeID = 0
                                    cnn.Text = "Credit Card Expiry has been reached, or is about to be reached. Please ask Member for new Credit Card Expiry Date and update the Gecko Arrangement."
                                    cnn.Flag = True
                                    If Not cnn.Save Then
                                        MessageBox.Show(cnn.ErrorsAll, "Error(s) During Save Of Contact Note", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End If
                                End If
                            End If
                        Else
                            MessageBox.Show(ag.ErrorsAll, "Error(s) During Save Of Contact Note", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        ag.Dispose()
                        ag = Nothing
                    End If
                End If
            Next
        Else
            blnOK = False
            MessageBox.Show(gf.ErrorsAll, "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        gf = Nothing

        Return blnOK

    End Function


#End Region

    ''' <summary>
    ''' Runs AutoProcessingUpdateNext for the task, which sets its next run time. Returns False
    ''' after showing any error.
    ''' </summary>
    Private Function UpdateNextRunTime(ByVal TaskID As Integer) As Boolean

        Dim blnOK As Boolean = True
        Dim ag As ElrotraGeneral
        Dim strSQL As String

        strSQL = "EXEC AutoProcessingUpdateNext " & TaskID.ToString

        ag = New ElrotraGeneral
        If Not ag.ExecCommand(strSQL) Then
            MessageBox.Show(ag.ErrorsAll, "Error(s) Getting Tasks", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        End If
        ag.Dispose()
        ag = Nothing

        Return blnOK
    End Function

End Class
