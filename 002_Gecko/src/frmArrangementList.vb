''' <summary>
''' Shows payment arrangements in a master grid and, for the selected row, a summary panel and a
''' transactions grid, all loaded through clsGeckoStoredProcedures calls that return a DataTable and
''' report failures through ErrorsAll. The constructor loads the master grid, and each selection
''' change reloads the summary labels and transactions for the current row's rngID. Both grids
''' rebuild their columns before each bind, mapping each column to the result-set field with the
''' same name. Buttons refresh the list, open a details window for the selected row, send payment
''' notifications, or run arrangement maintenance and email each business whose arrangement it
''' returns.
''' </summary>
Public Class frmArrangementList

    ''' <summary>
    ''' Template ID recorded with each completion email written to the correspondence log.
    ''' </summary>
    Const cEmailTemplateID As Integer = 1
    Const cEmailFuture As Int32 = 4
    ''' <summary>
    ''' Day as two digits, abbreviated month name and four-digit year; used by every date column in
    ''' both grids.
    ''' </summary>
    Const cDateFormat As String = "dd-MMM-yyyy"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Cursor = Cursors.WaitCursor
        ' Lets the wait cursor paint before the blocking database load starts.
        Application.DoEvents()
        Call InitialiseForm()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub InitialiseForm()
        Call LoadArrangementSummary()
    End Sub

    Private Sub LoadArrangementSummary()
        Dim dt As DataTable
        Dim cGeckoProcs As New clsGeckoStoredProcedures
        ' Only on a reported success is the returned table bound; on failure the grid keeps its
        ' previous contents and the collected errors are shown.
        If cGeckoProcs.ArrangementSummary(dt) Then
            ' Columns are rebuilt before binding so that, with auto-generation off, each one picks
            ' up its field by DataPropertyName.
            SetDataGridArrangements()
            grdArrangementMaster.DataSource = dt
        Else
            MessageBox.Show(cGeckoProcs.ErrorsAll, "Error(s) Getting Arrangement Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub SetDataGridArrangements()
        grdArrangementMaster.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' The data source is detached before the columns are cleared so the grid does not hold
        ' bound columns while they are removed. Selection changes raised during this rebuild reach
        ' grdArrangementMaster_SelectionChanged with no usable current row.
        grdArrangementMaster.DataSource = Nothing
        grdArrangementMaster.Columns.Clear()
        grdArrangementMaster.AutoGenerateColumns = False

        ' Each column's name doubles as its DataPropertyName, so names must match the stored
        ' procedure's result columns exactly. Widths are fractions of the grid width at call time:
        ' a 1000-pixel grid gives ID 30, AccountID 70 and each date column 200 pixels.
        Dim Index As Integer = 0
        Index = grdArrangementMaster.Columns.Add("rngID", "ID")
        grdArrangementMaster.Columns(Index).DataPropertyName = grdArrangementMaster.Columns(Index).Name
        grdArrangementMaster.Columns(Index).Width = grdArrangementMaster.Width * 0.03

        ' Hidden, but kept so btnDetails_Click can read the business ID from the current row.
        Index = grdArrangementMaster.Columns.Add("rngBusinessID", "rngBusinessID")
        grdArrangementMaster.Columns(Index).DataPropertyName = grdArrangementMaster.Columns(Index).Name
        grdArrangementMaster.Columns(Index).Visible = False

        Index = grdArrangementMaster.Columns.Add("busShortName", "Business")
        grdArrangementMaster.Columns(Index).DataPropertyName = grdArrangementMaster.Columns(Index).Name

        Index = grdArrangementMaster.Columns.Add("rngAccountID", "AccountID")
        grdArrangementMaster.Columns(Index).DataPropertyName = grdArrangementMaster.Columns(Index).Name
        grdArrangementMaster.Columns(Index).Width = grdArrangementMaster.Width * 0.07

        Index = grdArrangementMaster.Columns.Add("bacAccountName", "Bank Account Name")
        grdArrangementMaster.Columns(Index).DataPropertyName = grdArrangementMaster.Columns(Index).Name

        Index = grdArrangementMaster.Columns.Add("rngPaymentDateFirst", "First Payment")
        grdArrangementMaster.Columns(Index).DataPropertyName = grdArrangementMaster.Columns(Index).Name
        grdArrangementMaster.Columns(Index).Width = grdArrangementMaster.Width * 0.2
        grdArrangementMaster.Columns(Index).DefaultCellStyle.Format = cDateFormat

        Index = grdArrangementMaster.Columns.Add("rngPaymentDateNext", "Next Payment")
        grdArrangementMaster.Columns(Index).DataPropertyName = grdArrangementMaster.Columns(Index).Name
        grdArrangementMaster.Columns(Index).Width = grdArrangementMaster.Width * 0.2
        grdArrangementMaster.Columns(Index).DefaultCellStyle.Format = cDateFormat

        Index = grdArrangementMaster.Columns.Add("rngPaymentDateRebill", "Rebill Date")
        grdArrangementMaster.Columns(Index).DataPropertyName = grdArrangementMaster.Columns(Index).Name
        grdArrangementMaster.Columns(Index).Width = grdArrangementMaster.Width * 0.2
        grdArrangementMaster.Columns(Index).DefaultCellStyle.Format = cDateFormat

        Index = grdArrangementMaster.Columns.Add("rngPaymentDateLast", "Last Payment")
        grdArrangementMaster.Columns(Index).DataPropertyName = grdArrangementMaster.Columns(Index).Name
        grdArrangementMaster.Columns(Index).Width = grdArrangementMaster.Width * 0.2
        grdArrangementMaster.Columns(Index).DefaultCellStyle.Format = cDateFormat

        Index = grdArrangementMaster.Columns.Add("rngPaymentAmount", "Amount")
        grdArrangementMaster.Columns(Index).DataPropertyName = grdArrangementMaster.Columns(Index).Name
        ' Applies only when the bound value is numeric: 1234.5 shows as $1,234.50.
        grdArrangementMaster.Columns(Index).DefaultCellStyle.Format = "$#,##0.00"
        grdArrangementMaster.Columns(Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Index = grdArrangementMaster.Columns.Add("rngStatus", "rngStatus")
        grdArrangementMaster.Columns(Index).DataPropertyName = grdArrangementMaster.Columns(Index).Name
        grdArrangementMaster.Columns(Index).Visible = False

    End Sub

    Private Sub SetDataGridTransactions()
        grdTransactions.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdTransactions.DataSource = Nothing
        grdTransactions.Columns.Clear()
        grdTransactions.AutoGenerateColumns = False

        Dim Index As Integer = 0
        ' Hidden ID column, bound but not displayed.
        Index = grdTransactions.Columns.Add("trnID", "trnID")
        grdTransactions.Columns(Index).DataPropertyName = grdTransactions.Columns(Index).Name
        grdTransactions.Columns(Index).Visible = False

        Index = grdTransactions.Columns.Add("trnPaymentDate", "Date")
        grdTransactions.Columns(Index).DataPropertyName = grdTransactions.Columns(Index).Name
        grdTransactions.Columns(Index).DefaultCellStyle.Format = cDateFormat

        Index = grdTransactions.Columns.Add("TransactionType", "Type")
        grdTransactions.Columns(Index).DataPropertyName = grdTransactions.Columns(Index).Name

        Index = grdTransactions.Columns.Add("trnPaymentAmount", "Amount")
        grdTransactions.Columns(Index).DataPropertyName = grdTransactions.Columns(Index).Name
        grdTransactions.Columns(Index).DefaultCellStyle.Format = "$#,##0.00"
        grdTransactions.Columns(Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Index = grdTransactions.Columns.Add("ReferenceDescription", "ReferenceDescription")
        grdTransactions.Columns(Index).DataPropertyName = grdTransactions.Columns(Index).Name
        grdTransactions.Columns(Index).Visible = False

    End Sub

    Private Sub btnSendEmails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendEmails.Click
        Me.Cursor = Cursors.WaitCursor
        Dim cGeneral As New GeckoGeneral
        ' Whatever the outcome, the list is reloaded afterwards so it shows any changes the send
        ' made.
        If Not cGeneral.PaymentNotificationsSend(True) Then
            MessageBox.Show(cGeneral.ErrorsAll, "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Call LoadArrangementSummary()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub grdArrangementMaster_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdArrangementMaster.CellDoubleClick
        ' The cell event arguments are passed on as plain EventArgs; btnDetails_Click reads only
        ' the grid's current row.
        Call btnDetails_Click(sender, e)
    End Sub

    Private Sub grdArrangementMaster_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdArrangementMaster.SelectionChanged
        Me.Cursor = Cursors.WaitCursor
        Dim ArrangementID As Integer = 0
        Try
            ' Throws when there is no current row or the cell value cannot convert to Integer; -1
            ' is then still passed to both loaders.
            ArrangementID = grdArrangementMaster.CurrentRow.Cells("rngID").Value()
        Catch ex As Exception
            ArrangementID = -1
        End Try
        ' Load Summary
        Call LoadSummary(ArrangementID)
        ' Load Transactions
        Call LoadTransactionsGrid(ArrangementID)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LoadSummary(ByVal ArrangementID As Integer)
        Dim dt As DataTable
        Dim cGeckoProcs As New clsGeckoStoredProcedures
        ' Only the first returned row is used. If the table is empty, the labels keep the values
        ' of the previously selected arrangement.
        If cGeckoProcs.ArrangementSummaryByID(dt, ArrangementID) Then
            If dt.Rows.Count > 0 Then
                With dt.Rows(0)
                    Me.lblSummaryIntervals.Text = .Item("Intervals")
                    Me.lblSummaryRegularPaymentAmt.Text = .Item("RegularPaymentAmt")
                    Me.lblSummaryExpectedTotal.Text = .Item("ExpectedTotal")
                    Me.lblSummaryCosts.Text = .Item("Costs")
                    Me.lblSummaryActualTotal.Text = .Item("ActualTotalPaid")
                    ' Resets the colour first so red from a previous arrangement does not carry
                    ' over: a balance of 150.00 turns red, while 0 or -20 keep the normal colour.
                    Me.lblSummaryBalance.ForeColor = Me.lblSummaryActualTotal.ForeColor
                    Me.lblSummaryBalance.Text = .Item("Balance")
                    If CDec(Me.lblSummaryBalance.Text) > 0 Then
                        Me.lblSummaryBalance.ForeColor = Color.Red
                    End If
                End With
            End If
        Else
            MessageBox.Show(cGeckoProcs.ErrorsAll, "Error(s) Getting Arrangement Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub LoadTransactionsGrid(ByVal ArrangementID As Integer)
        Dim dt As DataTable
        Dim cGeckoProcs As New clsGeckoStoredProcedures
        ' Argument order differs from ArrangementSummaryByID: the ID comes first and the table
        ' second.
        If cGeckoProcs.TransactionsByArrangement(ArrangementID, dt) Then
            SetDataGridTransactions()
            grdTransactions.DataSource = dt
        Else
            MessageBox.Show(cGeckoProcs.ErrorsAll, "Error(s) Getting Arrangement Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        Me.Cursor = Cursors.WaitCursor
        Dim ArrangementID As Integer
        Dim AccountID As Integer = 0
        Dim BusinessID As Integer = 0
        ' Get the ArrangementID
        ArrangementID = 0
        ' Any failed read (no row, or a value that will not convert) sets -1, so no details window
        ' opens.
        Try
            ArrangementID = Me.grdArrangementMaster.CurrentRow.Cells("rngID").Value()
            BusinessID = Me.grdArrangementMaster.CurrentRow.Cells("rngBusinessID").Value()
            AccountID = Me.grdArrangementMaster.CurrentRow.Cells("rngAccountID").Value()
        Catch ex As Exception
            ArrangementID = -1
        End Try
        ' Zero and negative IDs are both skipped. The window opens non-modally as an MDI child and
        ' takes the parent's icon, so this form must itself have an MdiParent.
        If ArrangementID > 0 Then
            Dim Dialog As New frmArrangementDetails(BusinessID, AccountID, ArrangementID)
            Dialog.MdiParent = Me.MdiParent
            Dialog.Icon = Me.MdiParent.Icon
            Dialog.Show()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnSendFailedEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendFailedEmail.Click

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Me.Cursor = Cursors.WaitCursor
        Call LoadArrangementSummary()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnArrangementMaintenance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArrangementMaintenance.Click
        Dim cGeckoProcs As New clsGeckoStoredProcedures
        Dim dt As DataTable
        Dim RecordsUpdated As Integer = 0
        ' On success the returned table holds one row per arrangement to notify, with the business
        ' name, email, account and arrangement ID columns read below.
        If Not cGeckoProcs.ArrangementMaintenance(dt) Then
            MessageBox.Show(cGeckoProcs.ErrorsAll, "Error(s) Executing ArrangementMaintenance", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' Email text..
            Dim EmailText As String = ""
            ' The template is fetched once for all rows; if that fails, nothing is sent.
            If Not cGeckoProcs.CorrespondenceMasterGetText(EmailText, GeckoGeneral.EmailType.ArrangementCompleted) Then
                MessageBox.Show(cGeckoProcs.ErrorsAll, "Error(s) Getting Template", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            For Each dr As DataRow In dt.Rows
                ' A new client and message are created for each row and disposed after its send
                ' attempt.
                Dim smtpClient As New System.Net.Mail.SmtpClient(My.Settings.SmtpHost, My.Settings.SmtpPort)
                smtpClient.Credentials = New System.Net.NetworkCredential(My.Settings.ArrangementSmtpUserName, My.Settings.ArrangementSmtpPassword)
                Dim MailWasSentSuccesfully = False
                ' Each row starts from a fresh copy of the template text, so substitutions never
                ' leak into the next row.
                Dim EmailMessage As String = EmailText
                Dim MailMessage As New System.Net.Mail.MailMessage
                Dim Dialog As DialogResult = DialogResult.None
' Retry jumps back here with the same message object; the recipient list is cleared before
' re-adding, and the placeholders are already replaced, so repeating the Replace calls changes
' nothing.
RetrySend:
                Try
                    MailWasSentSuccesfully = False
                    MailMessage.From = New System.Net.Mail.MailAddress("DoNotReply@payments.example", "The Sample Gecko Payment System")
                    MailMessage.To.Clear()
                    MailMessage.To.Add(dr.Item("BusinessEmail"))
                    MailMessage.Subject = "Arrangement Completed Notification"
                    EmailMessage = EmailMessage.Replace("<busFullName>", dr.Item("BusinessFullName"))
                    EmailMessage = EmailMessage.Replace("<AccountID>", dr.Item("AccountID"))
                    ' The body is sent as HTML, so the template's line-break token becomes a
                    ' paragraph tag.
                    EmailMessage = EmailMessage.Replace("<crlf>", "<p>")
                    MailMessage.Body = EmailMessage
                    MailMessage.IsBodyHtml = True
                    smtpClient.Send(MailMessage)
                    MailWasSentSuccesfully = True
                    RecordsUpdated = RecordsUpdated + 1
                Catch ex As Exception
                    ' The recipient and the error are shown for the failed row. Retry sends the row
                    ' again, Abort stops the loop and Ignore moves on to the next row.
                    Dialog = MessageBox.Show("Unable to send email due to error (see details below). " _
                        & Environment.NewLine _
                        & "To Contact = " & dr.Item("BusinessFullName") & " and Email Address = " & dr.Item("BusinessEmail") _
                        & " " & Environment.NewLine _
                        & Environment.NewLine _
                        & "Error Details: " & ex.Message _
                        & Environment.NewLine, _
                        "Unable To Send", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button2)
                    ' Abort or Ignore leaves MailWasSentSuccesfully False, so no log entry is
                    ' written for this row.
                    If Dialog = DialogResult.Retry Then GoTo RetrySend
                End Try
                MailMessage.Dispose()
                smtpClient.Dispose()
                ' Abort stops here after disposal; the remaining rows get no email and no log
                ' entry.
                If Dialog = DialogResult.Abort Then Exit For
                ' Keeps the form responsive between sends, since the whole loop runs on the UI
                ' thread.
                Application.DoEvents()
                If MailWasSentSuccesfully Then
                    ' Logs the substituted body with the row's rngEmailAddress column, while the
                    ' message itself was sent to BusinessEmail. A logging failure is reported and
                    ' the loop continues with the next row.
                    If Not cGeckoProcs.CorrespondenceLogInsert(GeckoGeneral.EmailType.ArrangementCompleted, dr.Item("rngID"), EmailMessage, dr.Item("rngEmailAddress"), cEmailTemplateID) Then
                        MessageBox.Show(cGeckoProcs.ErrorsAll, "Error(s) - CorrespondenceLogInsert", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Next
        End If
    End Sub

End Class
