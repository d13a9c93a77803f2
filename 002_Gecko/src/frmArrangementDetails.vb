' Edits one payment arrangement for a business and account. The form can start blank, start
' pre-filled from supplied values, or load a stored arrangement by ID through
' GGtblArrangementMaster. Every constructor runs InitialiseForm first, which binds the type,
' frequency and bank account combos before any value is put into them. The loading path then fills
' the date labels, combos and email fields, then the transactions grid, then the summary labels.
' Working dates live only as formatted label text, and ValidateForm and SaveArrangement read them
' back with IsDate, so "Not Set" means no date. The payment, reversal and bank account dialogs
' refresh this form's data after they close.
Imports System.Math

Public Class frmArrangementDetails
    ''' <summary>
    ''' Business and account that own the arrangement; every combo load, save and child dialog is
    ''' scoped by these two IDs.
    ''' </summary>
    Private intBusinessID As Integer = 0
    Private intAccountID As Integer = 0
    ''' <summary>
    ''' Zero or less means a new, unsaved arrangement. It is set by the load-by-ID constructor and
    ''' by a successful save, and becomes -1 after some failed saves.
    ''' </summary>
    Private intArrangementID As Integer = 0
    Private clrMonthViewDefaultColour As System.Drawing.Color
    ''' <summary>
    ''' Long date format for the labels. It must stay readable by IsDate and CDate, because
    ''' validation and saving parse dates back from label text.
    ''' </summary>
    Const cDateFormatTextBox As String = "dddd dd-MMM-yyyy"
    Const cDateFormatGrid As String = "dd-MM-yyyy"
    ''' <summary>
    ''' Placeholder for an unset date. IsDate rejects it, so SaveArrangement stores Nothing for any
    ''' date showing this text.
    ''' </summary>
    Const cDateNotSet As String = "Not Set"

    ''' <summary>
    ''' Lets the caller read the stored ID after the dialog closes; it stays zero or becomes -1 when
    ''' nothing was saved.
    ''' </summary>
    ReadOnly Property ArrangementID() As Integer
        Get
            Return intArrangementID
        End Get
    End Property

    ''' <summary>
    ''' Blank form for a new arrangement. ArrangementID stays 0, so ValidateForm applies the
    ''' no-past-start-date rule and SaveArrangement creates a new record.
    ''' </summary>
    Public Sub New(ByVal BusinessID As Integer, ByVal AccountID As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        intBusinessID = BusinessID
        intAccountID = AccountID

        '  ------ Initialise Form -----
        InitialiseForm()

        '  ------ Clear Labels etc ------
        lblArngID.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Pre-filled form for a new arrangement. The values are assigned only after InitialiseForm,
    ''' because SelectedValue can only match items already bound to a combo.
    ''' </summary>
    Public Sub New(ByVal BusinessID As Integer _
                   , ByVal AccountID As Integer _
                   , ByVal PaymentAmount As Double _
                   , ByVal ArrangementType As GeckoGeneral.ArrangementType _
                   , ByVal PaymentFrequency As GeckoGeneral.PaymentFrequency _
                   , ByVal FirstPaymentDate As Date _
                   , ByVal ContactName As String _
                   , ByVal ContactEmail As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        intBusinessID = BusinessID
        intAccountID = AccountID

        '  ------ Initialise Form -----
        InitialiseForm()

        '  ------ Set Values -----
        nudPaymentAmount.Value = PaymentAmount
        ' Combo values are gluIndex lookup keys, so the enum is converted to its integer value to
        ' match them.
        cboArngType.SelectedValue = CInt(ArrangementType)
        lblPaymentDateFirst.Text = Format(FirstPaymentDate, cDateFormatTextBox)
        ' With no transactions yet, the next payment date follows the first, as btnChangePaymentDateFirst sets it.
        lblPaymentDateNext.Text = lblPaymentDateFirst.Text
        ' An Unknown frequency leaves the combo with no selection, so ValidateForm reports a
        ' missing frequency until the user picks one.
        Select Case PaymentFrequency
            Case GeckoGeneral.PaymentFrequency.Unknown
                cboArngFrequency.SelectedItem = Nothing
            Case Else
                cboArngFrequency.SelectedValue = CInt(PaymentFrequency)
        End Select

        txtEmailTo.Text = ContactName
        txtEmailAddress.Text = ContactEmail

        '  ------ Clear Labels etc ------
        lblArngID.Text = String.Empty
    End Sub


    ''' <summary>
    ''' Opens an existing arrangement. The wait cursor covers the database reads, and DoEvents lets
    ''' the form repaint before and after LoadArrangement.
    ''' </summary>
    Public Sub New(ByVal BusinessID As Integer, ByVal AccountID As Integer, ByVal ArrangementID As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Cursor = Cursors.WaitCursor

        intBusinessID = BusinessID
        intAccountID = AccountID
        intArrangementID = ArrangementID

        '  ------ Initialise Form -----
        InitialiseForm()

        '  ------ Load Arrangement Details -----
        Application.DoEvents()
        LoadArrangement()

        '  ------ Re Enable Cursor, as always Do Events! -----
        Application.DoEvents()
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Shared by all constructors so the combos are bound before any value is set. Notifications
    ''' default to on; LoadArrangement later replaces this with the stored flag.
    ''' </summary>
    Private Sub InitialiseForm()
        '  ------ Load Dropdowns -----
        LoadDropdowns()

        chkNotifications.CheckState = CheckState.Checked
    End Sub

    ''' <summary>
    ''' The type combo is bound through the general lookup helper. The frequency combo is bound
    ''' directly to active ArngFrequency rows, showing gluValue and holding gluIndex as its value.
    ''' The bank account combo is filled for this business and account. A bank account load failure
    ''' is only shown in a message, and the form still opens.
    ''' </summary>
    Private Sub LoadDropdowns()
        '  ------ Load ArrangementType Dropdown -----
        With New GeckoGeneral
            .LoadDropdown_GeneralLookup(cboArngType, "ArngType", True, SortOrder.Ascending)
        End With

        With New GeckoGeneral
            Dim DtLookupValues As DataTable = Nothing

            .GetDataTable("SELECT * FROM tblGeneralLookup WHERE gluCode = 'ArngFrequency' AND gluStatus = 1 ", DtLookupValues)

            cboArngFrequency.DisplayMember = "gluValue"
            cboArngFrequency.ValueMember = "gluIndex"
            cboArngFrequency.DataSource = DtLookupValues
        End With


        '  ------ Load BankAccount ------
        With New GGtblBankAccount
            If Not .LoadCombo(cboBankAccount, intBusinessID, intAccountID) Then
                'Erm ... shouldn't happen - don't panic - just carry on?
                MessageBox.Show(.ErrorsAll, "Error(s) Loading Form", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Copies the stored arrangement into every control, then reloads the transactions and the
    ''' summary. It also runs after a reversal or manual payment, and each run overwrites the
    ''' controls with the current stored values.
    ''' </summary>
    Private Sub LoadArrangement()
        With New GeckoGeneral

            '  ------ Load in MAIN Arrangement Details -----
            lblArngID.Text = intArrangementID.ToString

            ' The properties read below come from the record built for this business and
            ' arrangement ID.
            Dim Rng As New GGtblArrangementMaster(intBusinessID, intArrangementID)

            '  ------ Load BankAccount ------
            With New GGtblBankAccount
                ' Rebinds the bank account combo; unlike LoadDropdowns, a failure here shows no
                ' message.
                If Not .LoadCombo(cboBankAccount, intBusinessID, intAccountID) Then
                    'Erm ... shouldn't happen - don't panic - just carry on?
                End If
            End With


            '  ------ Default NEXT Payment Date ------
            If Rng.PaymentDateNext = "#12:00:00 AM#" Then
                lblPaymentDateNext.Text = Format(Rng.PaymentDateFirst, "Short Date")
            Else
                lblPaymentDateNext.Text = Format(Rng.PaymentDateNext, "Short Date")
            End If

            nudPaymentAmount.Value = Rng.PaymentAmount

            lblPaymentDateFirst.Text = Format(Rng.PaymentDateFirst, cDateFormatTextBox)
            ' Only dates strictly before today lock the change button, so a first date of today
            ' can still be changed.
            If Rng.PaymentDateFirst < Now.Date Then
                'Don't allow First Payment Date to be changed if before (now/today)
                btnChangePaymentDateFirst.Enabled = False
            End If

            ' A set next date is rewritten in the long label format, replacing the short date
            ' written above. An unset next date keeps showing the first date in short format.
            If Rng.PaymentDateNext <> "#12:00:00 AM#" Then
                lblPaymentDateNext.Text = Format(Rng.PaymentDateNext, cDateFormatTextBox)
            End If

            ' The rebill date shows "Not Set" when it is Nothing or the zero time value. Otherwise
            ' it is shown, and a past date locks its change button, as with the first date.
            If IsNothing(Rng.PaymentDateRebill) Then
                lblPaymentDateRebill.Text = cDateNotSet
            Else
                If Rng.PaymentDateRebill = "#12:00:00 AM#" Then
                    lblPaymentDateRebill.Text = cDateNotSet
                Else
                    lblPaymentDateRebill.Text = Format(Rng.PaymentDateRebill, cDateFormatTextBox)
                    If Rng.PaymentDateRebill < Now.Date Then
                        'Don't allow Rebill Date to be changed if before (now/today)
                        btnChangePaymentDateRebill.Enabled = False
                    End If
                End If
            End If

            ' The last date follows the same rules as the rebill date: "Not Set" when Nothing or
            ' zero, and its change button is locked when the date is past.
            If IsNothing(Rng.PaymentDateLast) Then
                lblPaymentDateLast.Text = cDateNotSet
            Else
                If Rng.PaymentDateLast = "#12:00:00 AM#" Then
                    lblPaymentDateLast.Text = cDateNotSet
                Else
                    lblPaymentDateLast.Text = Format(Rng.PaymentDateLast, cDateFormatTextBox)
                    If Rng.PaymentDateLast < Now.Date Then
                        'Don't allow Last Date to be changed if before (now/today)
                        btnChangePaymentDateLast.Enabled = False
                    End If
                End If
            End If


            '  ------ Set Combo Values -----
            cboArngType.SelectedValue = Rng.TypeID
            ' These IDs must exist in the bound lookup tables for the combos to show a matching
            ' entry.
            cboArngFrequency.SelectedValue = Rng.FrequencyID
            cboBankAccount.SelectedValue = Rng.BankAccountID


            '  ------ Set Emailing Details -----
            txtEmailTo.Text = Rng.EmailTo
            txtEmailAddress.Text = Rng.EmailAddress
            chkNotifications.Checked = Rng.Notifications

            ' A NumericUpDown throws if it is given a value outside its Minimum and Maximum range,
            ' and the same holds for the payment amount above.
            nudMaxNoOfPayments.Value = Rng.MaxNoOfPayments

            '  ------ Disable if Inactive -----
            If Not Rng.Status Then
                ToolTip1.SetToolTip(btnSave, "As this Arrangement is In-Active, you cannot modify it")

                '  ------ Can't do anything if Inactive -----
                btnCancelArng.Enabled = False
                btnSave.Enabled = False

                lblInactive.Visible = True
                btnSave.Visible = False
            End If

            .Dispose()

            '  ------ Load in any TRANSACTIONS for this Arrangement ------
            LoadTransactions()

            '  ------ Show Arrangement Summary ------
            LoadSummary()
        End With
    End Sub


    ''' <summary>
    ''' Reads the first summary row from the stored procedure into the labels. The balance colour is
    ''' first reset from the actual-total label, so a red set on an earlier load does not remain
    ''' after a reload.
    ''' </summary>
    Private Sub LoadSummary()
        Dim DtSummary As DataTable

        Dim Dp As New clsGeckoStoredProcedures

        If Dp.ArrangementSummaryByID(DtSummary, intArrangementID) Then
            ' An empty result leaves the summary labels showing whatever they held before.
            If DtSummary.Rows.Count > 0 Then
                Dim DrSummary As DataRow = DtSummary.Rows(0)

                lblSummaryIntervals.Text = DrSummary("Intervals")
                lblSummaryRegularPaymentAmt.Text = DrSummary("RegularPaymentAmt")
                lblSummaryExpectedTotal.Text = DrSummary("ExpectedTotal")
                lblSummaryCosts.Text = DrSummary("Costs")
                lblSummaryActualTotal.Text = DrSummary("ActualTotalPaid")
                lblSummaryBalance.ForeColor = lblSummaryActualTotal.ForeColor
                lblSummaryBalance.Text = DrSummary("Balance")

                ' Parses the balance back from its label. For example, "12.50" turns red, while
                ' "0" or "-3.00" keeps the normal colour. btnManualPayment_Click reads this same
                ' label.
                If CDec(lblSummaryBalance.Text) > 0 Then
                    lblSummaryBalance.ForeColor = Color.Red
                End If

            End If
        Else
            MessageBox.Show(Dp.ErrorsAll, "Error(s) Getting Arrangement Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub LoadTransactions()
        Dim DtTransactions As DataTable
        Dim Gen As New GeckoGeneral

        ' The arrangement ID is appended to the command text. On success the grid columns are
        ' rebuilt before the table is bound.
        If Gen.GetDataTable("exec TransactionsByArrangement " & intArrangementID.ToString, DtTransactions) Then
            SetDataGridTransactions()

            ' AutoGenerateColumns is off, so only the columns defined in SetDataGridTransactions
            ' are shown.
            grdTransactions.DataSource = DtTransactions
        Else
            MessageBox.Show(Gen.ErrorsAll)
        End If

        '  ------ Don't allow First Payment Date to be altered AFTER first payment is completed -----
        If grdTransactions.RowCount > 0 Then
            btnChangePaymentDateFirst.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Each column's DataPropertyName equals its name, so it binds to the result column of the same
    ''' name. btnReversePayment_Click reads cells by these names, so renaming a column breaks the
    ''' reversal checks.
    ''' </summary>
    Private Sub SetDataGridTransactions()
        '  ------ Set Display Options -----
        grdTransactions.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        ' Unbinding first lets the columns be cleared and added again on every reload.
        grdTransactions.DataSource = Nothing
        grdTransactions.Columns.Clear()
        grdTransactions.AutoGenerateColumns = False

        '  ------ Hidden Fields -----
        Dim Idx As Integer = 0

        ' The ID, type and reason columns are hidden but still bound, so their values can be read
        ' from the current row.
        Idx = grdTransactions.Columns.Add("trnID", "trnID")
        grdTransactions.Columns(Idx).DataPropertyName = grdTransactions.Columns(Idx).Name
        grdTransactions.Columns(Idx).Visible = False

        Idx = grdTransactions.Columns.Add("trnTypeID", "trnTypeID")
        grdTransactions.Columns(Idx).DataPropertyName = grdTransactions.Columns(Idx).Name
        grdTransactions.Columns(Idx).Visible = False

        Idx = grdTransactions.Columns.Add("trnReversedReasonID", "trnReversedReasonID")
        grdTransactions.Columns(Idx).DataPropertyName = grdTransactions.Columns(Idx).Name
        grdTransactions.Columns(Idx).Visible = False

        '  ------ Grid Fields -----
        Idx = grdTransactions.Columns.Add("trnPaymentDate", "Date")
        grdTransactions.Columns(Idx).DataPropertyName = grdTransactions.Columns(Idx).Name
        grdTransactions.Columns(Idx).DefaultCellStyle.Format = cDateFormatGrid

        Idx = grdTransactions.Columns.Add("TransactionType", "Type")
        grdTransactions.Columns(Idx).DataPropertyName = grdTransactions.Columns(Idx).Name

        Idx = grdTransactions.Columns.Add("ReferenceDescription", "ReferenceDescription")
        grdTransactions.Columns(Idx).DataPropertyName = grdTransactions.Columns(Idx).Name
        grdTransactions.Columns(Idx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        Idx = grdTransactions.Columns.Add("trnPaymentAmount", "Amount")
        grdTransactions.Columns(Idx).DataPropertyName = grdTransactions.Columns(Idx).Name
        ' Amounts show a literal dollar sign and two decimals; for example, 1234.5 appears as
        ' "$1,234.50".
        grdTransactions.Columns(Idx).DefaultCellStyle.Format = "$#,##0.00"
        grdTransactions.Columns(Idx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub


    ''' <summary>
    ''' Both validation and save must succeed before the form closes. Any failure leaves it open
    ''' with the user's edits in place.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        '  ------ Validate Form -----
        If Not ValidateForm() Then
            Exit Sub
        End If

        '  ------ Save Arrangement -----
        If Not SaveArrangement() Then
            Exit Sub
        End If

        Me.Close()
    End Sub


    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        '  ------ Just Exit, saves the user from themsleves -----
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs every check and gathers all messages into one box, so the user sees every problem at
    ''' once. Declining the daily confirmation returns False without adding a message, and if that
    ''' is the only failure no box appears.
    ''' </summary>
    Private Function ValidateForm() As Boolean
        Dim strError As String = String.Empty
        Dim Valid As Boolean = True

        '  ------ Validate Compulsory Fields ------
        If nudPaymentAmount.Value < 5 Then
            Valid = False
            strError = strError & "The Payment Value CANNOT Be Less Than $5" & Environment.NewLine
        End If

        If IsNothing(cboArngType.SelectedItem) Then
            Valid = False
            strError = strError & "You define the Type of Arrangement you're creating" & Environment.NewLine
        End If

        If IsNothing(cboArngFrequency.SelectedItem) Then
            Valid = False
            strError = strError & "You define the debit Frequency for the Arrangement you're creating" & Environment.NewLine
        ElseIf cboArngFrequency.SelectedValue = CInt(GeckoGeneral.PaymentFrequency.Daily) Then
            If MessageBox.Show("You've set this arrangement to Debit DAILY. Are you sure this is correct?", _
                             "Please Confirm!", _
                             MessageBoxButtons.YesNo, _
                             MessageBoxIcon.Exclamation, _
                             MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Valid = False
            End If
        End If


        If IsNothing(cboBankAccount.SelectedItem) Then
            Valid = False
            strError = strError & "You define the Bank Account for the Arrangement you're creating" & Environment.NewLine
        End If


        ' The label holds either a formatted date or "Not Set"; the placeholder fails IsDate.
        If Not IsDate(lblPaymentDateFirst.Text) Then
            Valid = False
            strError = strError & "You haven't defined a Start Date for this Arrangement" & Environment.NewLine
        Else
            '  ------ Don't allow User to change First Payment Date to a Past Date -----
            If CDate(lblPaymentDateFirst.Text) < Format(Now, "yyyy-MMM-dd") And intArrangementID <= 0 Then
                Valid = False
                strError = strError & "The Start Date for this Arrangement is Invalid" & Environment.NewLine
            End If
        End If

        If strError.Length > 0 Then
            '  ------ Provide User with the error messages -----
            MessageBox.Show(strError, "Cannot Save - Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return Valid
    End Function

    ''' <summary>
    ''' Returns True once the record is stored and ArrangementID is updated. Each combo value is
    ''' read inside its own Try; a failure becomes -1 with a message, and the save still goes ahead
    ''' with that -1.
    ''' </summary>
    Private Function SaveArrangement() As Boolean
        Dim Rng As GGtblArrangementMaster
        Dim Gen As New GeckoGeneral


        Dim typID As Integer = 0
        Dim frqID As Integer = 0
        Dim bnkID As Integer = 0
        Dim blnUpdateAccountStatus As Boolean = True

        Try
            typID = cboArngType.SelectedValue
        Catch ex As Exception
            typID = -1
            MessageBox.Show(ex.Message, "Error(s) Setting Arrangement Type", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            frqID = cboArngFrequency.SelectedValue
        Catch ex As Exception
            frqID = -1
            MessageBox.Show(ex.Message, "Error(s) Setting Arrangement Frequency", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            bnkID = cboBankAccount.SelectedValue
        Catch ex As Exception
            bnkID = -1
            MessageBox.Show(ex.Message, "Error(s) Setting Bank Account", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        ' An existing arrangement is reloaded and then overwritten field by field. A new one gets
        ' creation values set before the shared assignments below.
        If intArrangementID > 0 Then
            '  ------ Existing Arrangement -----
            Rng = New GGtblArrangementMaster(intBusinessID, intArrangementID)
        Else
            '  ------ New Arrangement -----
            Rng = New GGtblArrangementMaster
            Rng.CreateID = -7
            Rng.CreateTS = Now()

            blnUpdateAccountStatus = True
        End If

        With Rng
            '  ------ Business & Account Details -----
            .BusinessID = intBusinessID
            .AccountID = intAccountID

            .TypeID = typID
            .FrequencyID = frqID
            .BankAccountID = bnkID

            ' Any date label not holding a date becomes Nothing, so clearing the rebill or last
            ' date on the form clears it in the record.
            If IsDate(lblPaymentDateFirst.Text) Then
                .PaymentDateFirst = lblPaymentDateFirst.Text
            Else
                .PaymentDateFirst = Nothing
            End If

            If IsDate(lblPaymentDateNext.Text) Then
                .PaymentDateNext = lblPaymentDateNext.Text
            Else
                .PaymentDateNext = Nothing
            End If

            If IsDate(lblPaymentDateRebill.Text) Then
                .PaymentDateRebill = lblPaymentDateRebill.Text
            Else
                .PaymentDateRebill = Nothing
            End If

            If IsDate(lblPaymentDateLast.Text) Then
                .PaymentDateLast = lblPaymentDateLast.Text
            Else
                .PaymentDateLast = Nothing
            End If

            .PaymentAmount = CDbl(nudPaymentAmount.Value)
            ' A save always marks the arrangement active; the Save button of an inactive one is
            ' disabled and hidden by LoadArrangement.
            .Status = True

            .EmailTo = txtEmailTo.Text
            .EmailAddress = txtEmailAddress.Text
            .Notifications = chkNotifications.Checked

            .MaxNoOfPayments = nudMaxNoOfPayments.Value
        End With


        ' On failure, a new arrangement's ID becomes -1 so ArrangementID shows nothing was saved;
        ' an existing arrangement keeps its ID.
        If Not Rng.Save(True) Then
            MessageBox.Show(Rng.ErrorsAll, "Error(s) Saving Arrangement", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If intArrangementID <= 0 Then intArrangementID = -1
            Return False
        End If

        ' Stores the saved ID so ArrangementID reports it and later calls work on the stored
        ' record.
        intArrangementID = Rng.RngID

        ' After the save, the account status is moved to Arrangement_Active through the stored
        ' procedure, using the new arrangement ID.
        If blnUpdateAccountStatus Then
            Dim Dp As New clsGeckoStoredProcedures
            If Not Dp.AccountStatusChangeFromArrangement(intArrangementID, GeckoGeneral.AccountStatus.Arrangement_Active) Then
                If Rng.ErrorsAll.Trim.Length > 0 Then
                    MessageBox.Show(Rng.ErrorsAll, "Error(s) Saving Arrangement / Changing Account Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    intArrangementID = -1
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Opens the bank account dialog for the selected account, or a new-account dialog when no
    ''' positive ID is selected. The combo is then rebound so any added or edited account appears.
    ''' </summary>
    Private Sub btnBankAccountAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBankAccountAdd.Click
        Dim BnkID As Integer = -1

        '  ------ This is added to (at least) a Bank Account -----
        Try
            ' Nothing converts to 0 and a non-numeric value throws; in either case the ID is not
            ' positive and the new-account dialog opens.
            BnkID = cboBankAccount.SelectedValue
        Catch ex As Exception
        End Try

        Dim FrmBnk As frmBankAccount

        If BnkID > 0 Then
            FrmBnk = New frmBankAccount(intBusinessID, intAccountID, BnkID)
        Else
            FrmBnk = New frmBankAccount(intBusinessID, intAccountID)
        End If

        FrmBnk.Top = Me.Top
        FrmBnk.Left = Me.Left
        ' The dialog is modal, so the combo reload below runs only after it closes.
        FrmBnk.ShowDialog()

        '  ------ Reload the Combo -----
        With New GGtblBankAccount
            If Not .LoadCombo(cboBankAccount, intBusinessID, intAccountID) Then
                'Erm ... shouldn't happen - don't panic - just carry on?
                MessageBox.Show(.ErrorsAll, "Error(s) Loading Form", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End With
    End Sub


    Private Sub nudPaymentAmount_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudPaymentAmount.Enter
        Try
            ' Selects the value's text on entry so typing replaces it. The length is padded by 3
            ' beyond the plain ToString text, and any selection error is ignored.
            nudPaymentAmount.Select(0, nudPaymentAmount.Value.ToString.Length + 3)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnChangePaymentDateFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangePaymentDateFirst.Click
        Dim dte As New frmDateSelect

        ' Opens the picker at the current first date, or today when the label holds no date,
        ' placed over this form.
        If IsDate(lblPaymentDateFirst.Text) Then
            dte.SelectedDate.SelectionRange.Start = lblPaymentDateFirst.Text
        Else
            dte.SelectedDate.SelectionRange.Start = Now.Date
        End If

        dte.StartPosition = FormStartPosition.Manual
        dte.Top = Me.Top
        dte.Left = Me.Left

        If dte.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lblPaymentDateFirst.Text = Format(dte.SelectedDate.SelectionRange.Start, cDateFormatTextBox)

            ' An unset next date always takes the new first date. While there are no transactions,
            ' the next date follows the first even if it was already set.
            If Not IsDate(lblPaymentDateNext.Text) Then
                lblPaymentDateNext.Text = lblPaymentDateFirst.Text
            End If

            If grdTransactions.RowCount = 0 Then
                lblPaymentDateNext.Text = lblPaymentDateFirst.Text
            End If
        End If

    End Sub

    ''' <summary>
    ''' Works like the first-date picker in reverse: with no transactions yet, changing the next
    ''' date also moves the first date.
    ''' </summary>
    Private Sub btnChangePaymentDateNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangePaymentDateNext.Click
        Dim dte As New frmDateSelect

        If IsDate(lblPaymentDateNext.Text) Then
            dte.SelectedDate.SelectionRange.Start = lblPaymentDateNext.Text
        Else
            dte.SelectedDate.SelectionRange.Start = Now.Date
        End If

        dte.StartPosition = FormStartPosition.Manual
        dte.Top = Me.Top
        dte.Left = Me.Left

        If dte.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lblPaymentDateNext.Text = Format(dte.SelectedDate.SelectionRange.Start, cDateFormatTextBox)

            '  ------ Don't allow First Payment Date to be DIFFERENT to next date AFTER first payment is completed -----
            If grdTransactions.RowCount = 0 Then
                lblPaymentDateFirst.Text = lblPaymentDateNext.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' The rebill picker changes only its own label; no other date follows it.
    ''' </summary>
    Private Sub btnChangePaymentDateRebill_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangePaymentDateRebill.Click
        Dim dte As New frmDateSelect

        If IsDate(lblPaymentDateRebill.Text) Then
            dte.SelectedDate.SelectionRange.Start = lblPaymentDateRebill.Text
        Else
            dte.SelectedDate.SelectionRange.Start = Now.Date
        End If

        dte.StartPosition = FormStartPosition.Manual
        dte.Top = Me.Top
        dte.Left = Me.Left

        If dte.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lblPaymentDateRebill.Text = Format(dte.SelectedDate.SelectionRange.Start, cDateFormatTextBox)
        End If

    End Sub


    ''' <summary>
    ''' The last-date picker also changes only its own label.
    ''' </summary>
    Private Sub btnChangePaymentDateLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangePaymentDateLast.Click
        Dim dte As New frmDateSelect

        If IsDate(lblPaymentDateLast.Text) Then
            dte.SelectedDate.SelectionRange.Start = lblPaymentDateLast.Text
        Else
            dte.SelectedDate.SelectionRange.Start = Now.Date
        End If

        dte.StartPosition = FormStartPosition.Manual
        dte.Top = Me.Top
        dte.Left = Me.Left

        If dte.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lblPaymentDateLast.Text = Format(dte.SelectedDate.SelectionRange.Start, cDateFormatTextBox)
        End If
    End Sub

    ''' <summary>
    ''' Resetting to "Not Set" makes SaveArrangement store Nothing for the rebill date.
    ''' </summary>
    Private Sub btnClearPaymentDateRebill_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearPaymentDateRebill.Click
        lblPaymentDateRebill.Text = cDateNotSet
    End Sub

    Private Sub btnClearPaymentDateLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearPaymentDateLast.Click
        ' Likewise makes SaveArrangement store Nothing for the last date.
        lblPaymentDateLast.Text = cDateNotSet
    End Sub

    ''' <summary>
    ''' After a confirmation whose default button is No, runs ArrangementCancel with this
    ''' arrangement ID and the current user's ID, or 0 when no user is set. Only a value above zero
    ''' returned into intCancel reports success and closes the form. A declined prompt or a failed
    ''' command leaves it at 0 and the form open.
    ''' </summary>
    Private Sub btnCancelArng_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelArng.Click
        Dim intCancel As Integer = 0

        If MessageBox.Show("This will immediately cancel this Arrangement and stop all future payments!", _
                             "Are you sure?", _
                             MessageBoxButtons.YesNo, _
                             MessageBoxIcon.Exclamation, _
                             MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim Ge As New GeckoGeneral

            Dim userID As Integer = 0
            If Not IsNothing(pusrCurrent) Then
                userID = pusrCurrent.UserID
            End If

            Dim strCMD As String = "EXEC ArrangementCancel @ArrangementID = " & intArrangementID.ToString & " , @UserID = " & userID

            If Not Ge.ExecCommand(strCMD, intCancel) Then
                MessageBox.Show(Ge.ErrorsAll, "Error(s) Cancelling Arrangement", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        If intCancel > 0 Then
            MessageBox.Show("Arrangement Cancelled Successfully", "Done", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Me.Close()
        End If
    End Sub

    Private Sub btnReversePayment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReversePayment.Click

        ' With no current row there is nothing to reverse, so the click just beeps.
        If grdTransactions.CurrentRow Is Nothing Then
            Beep()
            Exit Sub
        End If

        ' Only positive amounts can be reversed; zero or negative rows beep and stop.
        If grdTransactions.CurrentRow.Cells.Item("trnPaymentAmount").Value <= 0 Then
            Beep()
            Exit Sub
        End If

        '  ------ Only Allow REVERSAL of FOR PAYMENT Transactions -----
        If grdTransactions.CurrentRow.Cells.Item("trnTypeID").Value <> CInt(GeckoGeneral.TransactionType.Payment) Then
            Beep()
            Exit Sub
        End If


        Dim intTransactionID As Integer = -1

        Try
            ' A missing or non-numeric trnID leaves -1, and the reversal is skipped without a
            ' message.
            intTransactionID = CInt(grdTransactions.CurrentRow.Cells.Item("trnID").Value)
        Catch ex As Exception
            intTransactionID = -1
        End Try


        If intTransactionID > 0 Then
            If MessageBox.Show("Are sure you wish to Reverse This Payment?", _
                             "Confirm Reversal", _
                             MessageBoxButtons.YesNo, _
                             MessageBoxIcon.Exclamation, _
                             MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                Dim FrmTranRev As New frmTransactionReverse(intTransactionID)

                FrmTranRev.ShowDialog()

                ' The arrangement is only reloaded when the reversal form reports OK. The email is
                ' optional and its failure doesn't undo the reversal.
                If FrmTranRev.FormReturnValue = Windows.Forms.DialogResult.OK Then

                    If MessageBox.Show("Do you wish to send the customer an email to inform them of the Reversal?", _
                                     "Transaction Reversed Successfully", _
                                     MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Question, _
                                     MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        ' Send Email to Customer to inform them the Payment has been Reversed
                        With New clsEmail
                            If Not .SendEmail_TransactionReversed(intTransactionID) Then
                                MessageBox.Show("Unable to send email due to error:" & _
                                                Environment.NewLine & Environment.NewLine & _
                                                "Error Details: " & .ErrorsAll & Environment.NewLine, _
                                                "Unable To Send", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End With
                    End If

                    ' Reloads so the grid, dates and summary show the reversed payment.
                    LoadArrangement()
                End If

            End If
        End If

    End Sub

    Private Sub btnManualPayment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnManualPayment.Click
        Dim PayVal As Decimal = 0

        ' The manual payment defaults to the outstanding balance when it exceeds the regular
        ' amount. For example, a balance of 150 with a payment of 50 gives 150; a balance of 30,
        ' or a non-numeric balance label, gives 50.
        If IsNumeric(lblSummaryBalance.Text) AndAlso CDec(lblSummaryBalance.Text) > nudPaymentAmount.Value Then
            PayVal = CDec(lblSummaryBalance.Text)
        Else
            PayVal = nudPaymentAmount.Value
        End If

        Dim FrmPay As New frmPayment(intBusinessID, intAccountID, intArrangementID, PayVal)
        FrmPay.ShowDialog()
        ' The payment dialog is modal, so it is disposed only after the user closes it, and the
        ' reload below runs after that.
        FrmPay.Dispose()

        '  ------ Refresh the dates, transactions and summary the payment changed -----
        LoadArrangement()
    End Sub
End Class
