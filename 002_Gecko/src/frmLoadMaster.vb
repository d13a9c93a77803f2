' Drives a payment batch ("load") screen: a summary grid of loads on top, and a grid of the
' selected load's payments below. Picking a load row refills the payments grid and colours the
' stage labels. Picking a payment row decides whether cancel and reverse are allowed, based on the
' load's hidden ldmStageID. Buttons create loads, export a load's file, and move a load through
' its stages by updating tblLoadMaster. After each change the grids are reloaded, so every handler
' reads the ids and stage again from the CurrentRow of each grid.
Imports System.IO

Public Class frmLoadMaster

    ''' <summary>
    ''' Passed unchanged as the business ID argument to both LoadCreate calls in
    ''' btnLoadCreate_Click.
    ''' </summary>
    Dim intToDoBusinessID As Int32 = 0

    ''' <summary>
    ''' Colour used to reset the stage and result labels to their neutral state before a new stage
    ''' is shown.
    ''' </summary>
    Private cColourNoAction As Color = Control.DefaultBackColor
    Private cColourFailure As Color = Color.Red
    Private cColourSuccess As Color = Color.LawnGreen

    Public Sub New()

        Call InitializeComponent()
        ' The wait cursor is set and DoEvents runs before InitialiseForm, so the form can repaint
        ' with that cursor while the lookup and summary queries run.
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        Call InitialiseForm()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Reads the saved export folder into lblOutputFolder and enables file creation only if that
    ''' folder exists on disk. It always finishes by loading the summary grid, even after an error.
    ''' </summary>
    Private Sub InitialiseForm()

        Dim strReturn() As String = Nothing

        Dim oGeneral As New GeckoGeneral

        Try

            Me.lblOutputFolder.Text = ""

            ' The True argument and the ByRef array come from GeckoGeneral. Only element 0 is used
            ' as the folder path. On failure, Exit Try skips the folder check but still falls
            ' through to LoadPaymentSummary below.
            If Not oGeneral.GeneralLookupItemGet(strReturn, "ExportFileLocation", True) Then
                MessageBox.Show("No folder specified for output file", "Error(s) ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.btnCreateFile.Enabled = False
                Exit Try
            End If

            ' If the lookup succeeds but returns no array, btnCreateFile keeps whatever Enabled
            ' state the designer gave it.
            If Not IsNothing(strReturn) Then
                If Directory.Exists(strReturn(0)) Then
                    Me.lblOutputFolder.Text = strReturn(0)
                    Me.btnCreateFile.Enabled = True
                Else
                    MessageBox.Show("Folder specified for output file doesn't exist - " & strReturn(0), "Error(s) ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.btnCreateFile.Enabled = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error(s) Loading Form", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Application.DoEvents()
        Call LoadPaymentSummary()

        oGeneral = Nothing

    End Sub

    ''' <summary>
    ''' Fetches the load summary table and binds it to grdLoadMaster. If the call fails, the error
    ''' is shown and the grid keeps its previous contents.
    ''' </summary>
    Private Sub LoadPaymentSummary()

        Dim dt As DataTable = Nothing
        Dim oGSP As New clsGeckoStoredProcedures

        If oGSP.LoadMasterSummary(dt) Then
            ' The columns must be rebuilt before binding: SetDataGridSummary clears DataSource and
            ' Columns, so binding first would be undone.
            Call SetDataGridSummary()
            Me.grdLoadMaster.DataSource = dt
        Else
            MessageBox.Show(oGSP.ErrorsAll, "Error(s) Getting Payment Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Defines the summary grid columns by hand, with AutoGenerateColumns off, so only these
    ''' columns appear. Each column's Name matches the DataTable column it binds to through
    ''' DataPropertyName. Other handlers look cells up by these names (ldmLoadID, PaymentCount,
    ''' FileType, ldmStageID), so renaming a column breaks them.
    ''' </summary>
    Private Sub SetDataGridSummary()

        Me.grdLoadMaster.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.grdLoadMaster.DataSource = Nothing
        Me.grdLoadMaster.Columns.Clear()
        Me.grdLoadMaster.AutoGenerateColumns = False
        Dim i As Integer = 0

        i = Me.grdLoadMaster.Columns.Add("ldmLoadID", "LoadID")
        Me.grdLoadMaster.Columns(i).DataPropertyName = Me.grdLoadMaster.Columns(i).Name
        Me.grdLoadMaster.Columns(i).Visible = True

        ' This column gets no DataPropertyName, so it is not bound and its cells stay empty.
        i = Me.grdLoadMaster.Columns.Add("ldmBusinessID", "ldmBusinessID")
        Me.grdLoadMaster.Columns(i).Visible = False

        i = Me.grdLoadMaster.Columns.Add("ldmLoadDate", "Load Date/Time Stamp")
        Me.grdLoadMaster.Columns(i).DataPropertyName = Me.grdLoadMaster.Columns(i).Name
        Me.grdLoadMaster.Columns(i).DefaultCellStyle.Format = "dd-MMM-yyyy HH:mm:ss"

        i = Me.grdLoadMaster.Columns.Add("ldmDescription", "Load Description")
        Me.grdLoadMaster.Columns(i).DataPropertyName = Me.grdLoadMaster.Columns(i).Name

        i = Me.grdLoadMaster.Columns.Add("BusShortName", "Business")
        Me.grdLoadMaster.Columns(i).DataPropertyName = Me.grdLoadMaster.Columns(i).Name

        i = Me.grdLoadMaster.Columns.Add("FileType", "FileType")
        Me.grdLoadMaster.Columns(i).DataPropertyName = Me.grdLoadMaster.Columns(i).Name

        i = Me.grdLoadMaster.Columns.Add("PaymentCount", "Payment(s)")
        Me.grdLoadMaster.Columns(i).DataPropertyName = Me.grdLoadMaster.Columns(i).Name
        Me.grdLoadMaster.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = Me.grdLoadMaster.Columns.Add("PaymentSum", "Sum Of Payment(s)")
        Me.grdLoadMaster.Columns(i).DataPropertyName = Me.grdLoadMaster.Columns(i).Name
        Me.grdLoadMaster.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Renders, for example, 1234.5 as "$1,234.50".
        Me.grdLoadMaster.Columns(i).DefaultCellStyle.Format = "$#,##0.00"

        i = Me.grdLoadMaster.Columns.Add("LoadStage", "Load Stage")
        Me.grdLoadMaster.Columns(i).DataPropertyName = Me.grdLoadMaster.Columns(i).Name

        ' Hidden but bound. Both SelectionChanged handlers read the stage number from here to
        ' choose label colours and which payment actions are enabled.
        i = Me.grdLoadMaster.Columns.Add("ldmStageID", "ldmStageID")
        Me.grdLoadMaster.Columns(i).DataPropertyName = Me.grdLoadMaster.Columns(i).Name
        Me.grdLoadMaster.Columns(i).Visible = False

    End Sub

    ''' <summary>
    ''' Rebuilds the payment grid columns on the same name-equals-DataPropertyName pattern. trnID is
    ''' the key read by the cancel, selection and reverse handlers.
    ''' </summary>
    Private Sub SetDataGridPayments()

        Me.grdLoadPayments.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.grdLoadPayments.DataSource = Nothing
        Me.grdLoadPayments.Columns.Clear()
        Me.grdLoadPayments.AutoGenerateColumns = False
        Dim i As Integer = 0

        i = Me.grdLoadPayments.Columns.Add("trnID", "ID")
        Me.grdLoadPayments.Columns(i).DataPropertyName = Me.grdLoadPayments.Columns(i).Name
        Me.grdLoadPayments.Columns(i).Visible = True

        i = Me.grdLoadPayments.Columns.Add("trnPaymentDate", "Payment Date/Time Stamp")
        Me.grdLoadPayments.Columns(i).DataPropertyName = Me.grdLoadPayments.Columns(i).Name
        Me.grdLoadPayments.Columns(i).DefaultCellStyle.Format = "dd-MMM-yyyy HH:mm:ss"

        i = Me.grdLoadPayments.Columns.Add("busShortName", "Business")
        Me.grdLoadPayments.Columns(i).DataPropertyName = Me.grdLoadPayments.Columns(i).Name

        i = Me.grdLoadPayments.Columns.Add("trnAccountID", "AccountID")
        Me.grdLoadPayments.Columns(i).DataPropertyName = Me.grdLoadPayments.Columns(i).Name
        Me.grdLoadPayments.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = Me.grdLoadPayments.Columns.Add("trnArrangementID", "ArrangementID")
        Me.grdLoadPayments.Columns(i).DataPropertyName = Me.grdLoadPayments.Columns(i).Name
        Me.grdLoadPayments.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = Me.grdLoadPayments.Columns.Add("bacAccountName", "Bank Account Name")
        Me.grdLoadPayments.Columns(i).DataPropertyName = Me.grdLoadPayments.Columns(i).Name

        i = Me.grdLoadPayments.Columns.Add("trnReference", "Reference")
        Me.grdLoadPayments.Columns(i).DataPropertyName = Me.grdLoadPayments.Columns(i).Name

        i = Me.grdLoadPayments.Columns.Add("trnDescription", "Description")
        Me.grdLoadPayments.Columns(i).DataPropertyName = Me.grdLoadPayments.Columns(i).Name

        i = Me.grdLoadPayments.Columns.Add("trnPaymentAmount", "Amount")
        Me.grdLoadPayments.Columns(i).DataPropertyName = Me.grdLoadPayments.Columns(i).Name
        Me.grdLoadPayments.Columns(i).DefaultCellStyle.Format = "$#,##0.00"
        Me.grdLoadPayments.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub

    ''' <summary>
    ''' Creates one load for each checked account type (1 for bank accounts, 2 for credit cards).
    ''' Each is stamped with the end of today and shares the same description. If the description
    ''' box is empty, a description is generated from the next load number.
    ''' </summary>
    Private Sub btnLoadCreate_Click(sender As System.Object, e As System.EventArgs) Handles btnLoadCreate.Click

        Dim newDate As Date
        Dim oGSP As clsGeckoStoredProcedures
        Dim bCreated As Boolean

        'Validations before creating the batch
        If Not Me.ValidateForLoad() Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        oGSP = New clsGeckoStoredProcedures
        Application.DoEvents()
        Dim intToDoPaymentDay As Integer = 0

        If Me.txtLoadDescription.Text.Trim() = "" Then

            Dim oGeneral As New GeckoGeneral
            Dim dr As DataRow

            ' The generated number is the highest ldmLoadID among rows with ldmStatus = 1, plus
            ' one. With no such rows, Max gives NULL, which is mapped to 0, so the number is 1.
            ' For a max of 41, the number 42 is padded by PadNumber to width 5 and prefixed.
            dr = oGeneral.GetDataRow("Select Max(ldmLoadID) From tblLoadMaster Where ldmStatus = 1")
            If Not IsNothing(dr) Then
                intToDoPaymentDay = If(IsDBNull(dr(0)), 0, dr(0)) + 1
            End If
            Me.txtLoadDescription.Text = "GECKO" & oGeneral.PadNumber(intToDoPaymentDay.ToString(), 5)
            ' The variable was only borrowed to build the description. It is reset so the first
            ' LoadCreate below gets a payment day of 0.
            intToDoPaymentDay = 0

            oGeneral = Nothing
        End If

        ' The text built here is converted implicitly to a Date, giving today at 23:59:59 as the
        ' load date.
        newDate = Format(Now(), "yyyy-MMM-dd") & " 23:59:59"

        ' Starts True so the credit card step still runs when the bank account option is
        ' unchecked.
        bCreated = True
        If Me.chkTypeBankAccounts.Checked Then
            Dim typeid As Integer = 1
            ' With both boxes checked and both calls succeeding, bank accounts are created with
            ' payment day 0 and credit cards with day 1. With only credit cards checked, they get
            ' day 0.
            bCreated = oGSP.LoadCreate(intToDoBusinessID, newDate, Me.txtLoadDescription.Text, LoadStage.Created, typeid, intToDoPaymentDay)
            If bCreated Then
                'increments the payment day only if successful
                intToDoPaymentDay = intToDoPaymentDay + 1
            Else
                MessageBox.Show(oGSP.ErrorsAll, "Error(s) Creating Payment Batch TypeID " + typeid.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                lblLoadID.BackColor = Color.Red
                lblLoadID.Text = "ERROR"
            End If

        End If

        'Credit card
        If bCreated And chkTypeCreditCards.Checked Then
            Dim typeid As Integer = 2
            bCreated = oGSP.LoadCreate(intToDoBusinessID, newDate, Me.txtLoadDescription.Text, LoadStage.Created, typeid, intToDoPaymentDay)
            If Not bCreated Then
                MessageBox.Show(oGSP.ErrorsAll, "Error(s) Creating Payment Batch " + typeid.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                lblLoadID.BackColor = Color.Red
                lblLoadID.Text = "ERROR"
            End If

        End If

        'Check If Overall Success
        If bCreated Then

            lblLoadID.BackColor = Color.LawnGreen
            Application.DoEvents()

            Call LoadPaymentSummary()

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Requires at least one of the two account type boxes to be checked.
    ''' </summary>
    Private Function ValidateForLoad() As Boolean

        Dim bValid As Boolean = True
        Dim strMessage As String = ""

        If Not chkTypeBankAccounts.Checked And Not chkTypeCreditCards.Checked Then
            strMessage = "It is necessary to define what kind of accounts to load - Bank Accounts and/or Credit Cards."
            bValid = False
        End If

        If Not bValid Then
            MessageBox.Show(strMessage, "Invalid Selection Criteria", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Return bValid

    End Function

    ''' <summary>
    ''' Resets both stage labels, then reloads the payments for the newly current load and colours
    ''' the labels by its stage. When there is no current row, for example while the grid is
    ''' rebinding, the read throws and the id becomes -1.
    ''' </summary>
    Private Sub grdLoadMaster_SelectionChanged(sender As Object, e As System.EventArgs) Handles grdLoadMaster.SelectionChanged

        Me.Cursor = Cursors.WaitCursor

        Me.lblSendFileToBank.BackColor = Me.cColourNoAction
        Me.lblDERPSProcessed.BackColor = Me.cColourNoAction

        Dim intID As Int32 = 0
        Dim intStage As Int32 = 0

        Try

            intID = CInt(Me.grdLoadMaster.CurrentRow.Cells("ldmLoadID").Value)
            intStage = CInt(Me.grdLoadMaster.CurrentRow.Cells("ldmStageID").Value)

        Catch ex As Exception
            intID = -1
        End Try

        ' Runs even when the id is -1, so the payments grid is rebuilt and rebound whatever the
        ' stage turns out to be.
        Call LoadPaymentsGrid(intID)

        ' Mapping: Created leaves both labels neutral, SentToWBC greens the send label, FileFailed
        ' reds it, and Completed greens both labels. An unknown stage leaves both neutral.
        Select Case intStage

            Case LoadStage.Created

                lblSendFileToBank.BackColor = Me.cColourNoAction
                lblDERPSProcessed.BackColor = Me.cColourNoAction

            Case LoadStage.SentToWBC

                lblSendFileToBank.BackColor = Me.cColourSuccess
                lblDERPSProcessed.BackColor = Me.cColourNoAction

            Case LoadStage.FileFailed

                lblSendFileToBank.BackColor = Me.cColourFailure
                lblDERPSProcessed.BackColor = Me.cColourNoAction

            Case LoadStage.Completed

                lblSendFileToBank.BackColor = Me.cColourSuccess
                lblDERPSProcessed.BackColor = Me.cColourSuccess

            Case Else

                Me.lblSendFileToBank.BackColor = Me.cColourNoAction
                Me.lblDERPSProcessed.BackColor = Me.cColourNoAction

        End Select

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Rebuilds the payment columns, then binds the rows of the given load. It is called after
    ''' every change that affects a load's payments.
    ''' </summary>
    Private Sub LoadPaymentsGrid(LoadID As Int32)

        Dim dt As DataTable = Nothing
        Dim oGSP As New clsGeckoStoredProcedures

        If oGSP.LoadPaymentsSummary(LoadID, dt) Then
            Call SetDataGridPayments()
            Me.grdLoadPayments.DataSource = dt
            If dt.Rows.Count > 0 Then
            End If


        Else
            MessageBox.Show(oGSP.ErrorsAll, "Error(s) Getting Payment Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Exports the selected load to a file, choosing the exporter from the row's FileType. The
    ''' load's stage is not changed here; sending is recorded separately by btnSendFile_Click.
    ''' </summary>
    Private Sub btnCreateFile_Click(sender As System.Object, e As System.EventArgs) Handles btnCreateFile.Click

        Dim iLoadID, iPayments As Int32
        iLoadID = 0
        iPayments = 0
        Dim strLoadFileName As String
        Dim strFileType As String = ""

        strLoadFileName = ""

        Try
            iLoadID = CInt(Me.grdLoadMaster.CurrentRow.Cells("ldmLoadID").Value)
            iPayments = CInt(Me.grdLoadMaster.CurrentRow.Cells("PaymentCount").Value)
            strFileType = CStr(Me.grdLoadMaster.CurrentRow.Cells("FileType").Value)
        Catch ex As Exception
            iLoadID = -1
        End Try

        ' Covers both a failed read (set to -1) and an unselected or zero id.
        If iLoadID <= 0 Then
            MessageBox.Show("You need to select a Payment Batch before you can create the file", "Select Load Batch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim bResult As Boolean
        Dim oWBC As New clsWestpac

        bResult = False
        ' Only the exact strings "DERPS" and "PAYWAY" are accepted. Any other value leaves bResult
        ' False, so the label also turns red.
        Select Case strFileType
            Case "DERPS"
                ' strLoadFileName is handed to the exporter and then shown in the success message.
                bResult = oWBC.CreateExportFileDerps(iLoadID, strLoadFileName, iPayments)
            Case "PAYWAY"
                bResult = oWBC.CreateExportFilePayway(iLoadID, strLoadFileName, iPayments)
            Case Else
                MessageBox.Show("File type must be DERPS or PAYWAY", "Unkown File Type", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select

        If bResult Then
            Me.lblCreateFile.BackColor = Me.cColourSuccess
            Dim str As String = "The file " & Environment.NewLine & strLoadFileName &
            Environment.NewLine & "Is now ready to be sent to Westpac"
            MessageBox.Show(str, "File Created", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Me.lblCreateFile.BackColor = Me.cColourFailure
            ' The second error box appears only when the exporter recorded error text, which
            ' avoids an empty box after the unknown type message.
            If oWBC.ErrorsAll.Length > 0 Then
                MessageBox.Show(oWBC.ErrorsAll, "Error(s) Creating Westpac Payment File", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If

        oWBC = Nothing

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Both directions run the same UPDATE to trnStatus = 0.
    ''' </summary>
    Private Sub CancelPayment(sender As System.Object, e As System.EventArgs) Handles chkPaymentStatus.CheckedChanged

        ' Needs both a selected load and a selected payment. A missing row gives -1 for the
        ' payment, and the routine beeps instead of updating.
        Dim iLoadID, iTransID As Int32
        iLoadID = 0
        iTransID = 0

        Try
            iLoadID = CInt(Me.grdLoadMaster.CurrentRow.Cells("ldmLoadID").Value)
            iTransID = CInt(Me.grdLoadPayments.CurrentRow.Cells("trnID").Value)
        Catch ex As Exception
            iTransID = -1
        End Try

        If iTransID > 0 And iLoadID > 0 Then

            ' Button2 makes No the default, so pressing Enter does not deactivate the payment.
            If MessageBox.Show("This will mean that Payment Will NOT be Processed!", "Are You Sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                Dim oGeneral As New GeckoGeneral
                If oGeneral.ExecCommand("UPDATE tblTransactionMaster Set trnStatus = 0 , trnInactiveTS = GETDATE() " _
                                   & "WHERE trnID = " & iTransID.ToString, 0) Then

                    ' Reloading rebuilds the payments grid, so the checkbox and buttons are set
                    ' again from the refreshed row by grdLoadPayments_SelectionChanged.
                    Call LoadPaymentsGrid(iLoadID)
                Else
                    MessageBox.Show(oGeneral.ErrorsAll, "Error(s) ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If
        Else
            Beep()
        End If

    End Sub

    ''' <summary>
    ''' Marks the selected load as sent, after confirmation, then reloads the summary so the stage
    ''' labels and payment actions follow the new stage.
    ''' </summary>
    Private Sub btnSendFile_Click(sender As System.Object, e As System.EventArgs) Handles btnSendFile.Click

        Dim iLoadID As Int32 = 0

        Try
            iLoadID = CInt(Me.grdLoadMaster.CurrentRow.Cells("ldmLoadID").Value)
        Catch ex As Exception
            iLoadID = -1
        End Try

        If iLoadID > 0 Then

            If MessageBox.Show("This will mean that load cannot be altered, from now on.", "Are You Sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                Dim oGeneral As New GeckoGeneral
                ' For an Int32-based enum, GetHashCode returns the numeric member value, which is
                ' what ldmStageID stores. A completed batch keeps its stage.
                If oGeneral.ExecCommand("UPDATE tblLoadMaster Set ldmStageID = " _
                                        & CStr(LoadStage.SentToWBC.GetHashCode()) _
                                        & " WHERE ldmLoadID = " & iLoadID.ToString _
                                        & " AND ldmStageID <> " & CStr(LoadStage.Completed.GetHashCode()), 0) Then

                    Call LoadPaymentSummary()

                Else

                    MessageBox.Show(oGeneral.ErrorsAll, "Error(s) ", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            End If
        Else
            Beep()
        End If

    End Sub

    ''' <summary>
    ''' Both controls are disabled first, so that only the stage rules below can enable them. With
    ''' no payment selected, oTranAccRev stays Nothing and nothing is enabled.
    ''' </summary>
    Private Sub grdLoadPayments_SelectionChanged(sender As Object, e As System.EventArgs) Handles grdLoadPayments.SelectionChanged

        Me.chkPaymentStatus.Enabled = False
        Me.btnReversePayment.Enabled = False

        Dim iStageID, iPayID As Int32
        iStageID = 0
        iPayID = 0

        Try
            ' The stage comes from the load summary's current row, not the payment. A missing row
            ' gives -1, which falls to Case Else.
            iStageID = CInt(Me.grdLoadMaster.CurrentRow.Cells("ldmStageID").Value)
        Catch ex As Exception
            iStageID = -1
        End Try

        Try
            iPayID = CInt(Me.grdLoadPayments.CurrentRow.Cells("trnID").Value)
        Catch ex As Exception
            iPayID = -1
        End Try

        Dim bReversed As Boolean = False
        Dim bStatus As Boolean = True
        Dim oTranAccRev As GGtblTransactionMaster = Nothing
        If iPayID > 0 Then

            oTranAccRev = New GGtblTransactionMaster(iPayID)

            ' The button reads "Payment Cancelled", so Checked is the inverse of Status. Set here
            ' without raising CancelPayment.
            RemoveHandler chkPaymentStatus.CheckedChanged, AddressOf CancelPayment
            Me.chkPaymentStatus.Checked = Not CBool(oTranAccRev.Status)
            AddHandler chkPaymentStatus.CheckedChanged, AddressOf CancelPayment

            ' A ReversedReasonID above zero is treated as meaning the payment has already been
            ' reversed.
            If oTranAccRev.ReversedReasonID > 0 Then

                bReversed = True

            End If

            bStatus = oTranAccRev.Status

        End If

        ' Created: an active payment can be cancelled or reversed. SentToWBC: only reversal is
        ' allowed, and only if the payment has not been reversed already. FileFailed and
        ' Completed: both stay disabled.
        Select Case iStageID

            Case LoadStage.Created

                If Not IsNothing(oTranAccRev) AndAlso CBool(oTranAccRev.Status) Then

                    Me.btnReversePayment.Enabled = True
                    Me.chkPaymentStatus.Enabled = True      'To be able to disable the payment

                Else

                End If

            Case LoadStage.SentToWBC

                If Not IsNothing(oTranAccRev) AndAlso oTranAccRev.ReversedReasonID <= 0 Then

                    Me.btnReversePayment.Enabled = True

                Else


                End If

            Case LoadStage.FileFailed

            Case LoadStage.Completed

            Case Else

                Me.lblSendFileToBank.BackColor = Me.cColourNoAction

        End Select

    End Sub

    ''' <summary>
    ''' Moves the selected load to Completed without any condition on its current stage. Once
    ''' Completed, the send update will not change it, and no payment action is enabled for it.
    ''' </summary>
    Private Sub btnDERPSProcessed_Click(sender As System.Object, e As System.EventArgs) Handles btnDERPSProcessed.Click

        Me.Cursor = Cursors.WaitCursor
        Dim iLoadID As Int32 = 0

        Try
            iLoadID = CInt(Me.grdLoadMaster.CurrentRow.Cells("ldmLoadID").Value)
        Catch ex As Exception
            iLoadID = -1
        End Try

        If iLoadID > 0 Then

            If MessageBox.Show("You're indicating that Direct Entry Reverse Processing has been run on this account. " & Environment.NewLine _
                               & Environment.NewLine _
                               & "This will mean that the LOAD CANNOT BE ALTERED, including Payment Reversals, from now on.", "Are You Sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                Dim oGeneral As New GeckoGeneral

                If oGeneral.ExecCommand("UPDATE tblLoadMaster Set ldmStageID = " _
                                        & CStr(LoadStage.Completed.GetHashCode()) _
                                        & " WHERE ldmLoadID = " & iLoadID.ToString, 0) Then


                    Call LoadPaymentSummary()

                Else

                    MessageBox.Show(oGeneral.ErrorsAll, "Error(s) ", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            End If

        Else

            Beep()

        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the reversal dialog for the selected payment. Only when it returns OK does it offer a
    ''' customer email and refresh the payments grid.
    ''' </summary>
    Private Sub btnReversePayment_Click(sender As System.Object, e As System.EventArgs) Handles btnReversePayment.Click

        Dim iPayID As Int32 = -1

        'Get Selected Payment
        Try
            iPayID = CInt(Me.grdLoadPayments.CurrentRow.Cells("trnID").Value)
        Catch ex As Exception
            iPayID = -1
        End Try

        If iPayID > 0 Then

            Dim frmTransRev As New frmTransactionReverse(iPayID)
            frmTransRev.ShowDialog()

            If frmTransRev.FormReturnValue = Windows.Forms.DialogResult.OK Then

                Dim oGSP As New clsGeckoStoredProcedures
                Dim intOK As Integer = 0

                ' Button1 makes Yes the default here. If the email fails, its error is shown, but
                ' the grid refresh below still runs.
                If MessageBox.Show("Do you wish to send the customer an email to inform them of the Reversal?", "Transaction Reversed Successfully",
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                    Dim oEmail As New clsEmail
                    If Not oEmail.SendEmail_TransactionReversed(iPayID) Then

                        MessageBox.Show("Unable to send email due to error:" & Environment.NewLine _
                                        & Environment.NewLine _
                                        & "Error Details: " & oEmail.ErrorsAll & Environment.NewLine, "Unable To Send",
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                End If

                Dim iLoadID As Int32 = 0

                ' If no load row is current, the read throws and the refresh is skipped silently.
                Try
                    iLoadID = CInt(Me.grdLoadMaster.CurrentRow.Cells("ldmLoadID").Value)
                    Call LoadPaymentsGrid(iLoadID)
                Catch ex As Exception

                End Try

            Else


            End If

        End If

    End Sub

    ''' <summary>
    ''' Saves a newly chosen existing folder as the ExportFileLocation lookup, the value
    ''' InitialiseForm reads on the next open. Cancelling the dialog, or choosing a folder that does
    ''' not exist, changes nothing.
    ''' </summary>
    Private Sub btnOutputFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnOutputFolder.Click

        Dim strOutputFolder As String

        ' Show the FolderBrowserDialog.
        Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()

        If (result = DialogResult.OK) Then

            strOutputFolder = FolderBrowserDialog1.SelectedPath
            If Directory.Exists(strOutputFolder) Then

                Dim oGeneral As New GeckoGeneral

                ' The label and button are updated only after the save succeeds, so the screen
                ' never shows a folder that was not stored.
                If oGeneral.GeneralLookupItemSet("ExportFileLocation", 0, strOutputFolder) Then
                    Me.lblOutputFolder.Text = strOutputFolder
                    Me.btnCreateFile.Enabled = True
                Else
                    MessageBox.Show(oGeneral.ErrorsAll, "Error(s) Saving New Folder Location")
                End If

            End If

        End If

    End Sub

End Class
