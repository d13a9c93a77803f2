<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArrangementDetails
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArrangementDetails))
        Me.btnCancelArng = New System.Windows.Forms.Button()
        Me.btnBankAccountAdd = New System.Windows.Forms.Button()
        Me.cboBankAccount = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nudPaymentAmount = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboArngFrequency = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.grdTransactions = New System.Windows.Forms.DataGridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblArngID = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.cboArngType = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnChangePaymentDateNext = New System.Windows.Forms.Button()
        Me.btnChangePaymentDateFirst = New System.Windows.Forms.Button()
        Me.btnChangePaymentDateRebill = New System.Windows.Forms.Button()
        Me.btnChangePaymentDateLast = New System.Windows.Forms.Button()
        Me.btnClearPaymentDateLast = New System.Windows.Forms.Button()
        Me.btnClearPaymentDateRebill = New System.Windows.Forms.Button()
        Me.chkNotifications = New System.Windows.Forms.CheckBox()
        Me.nudMaxNoOfPayments = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblInactive = New System.Windows.Forms.Label()
        Me.lblPaymentDateNext = New System.Windows.Forms.Label()
        Me.lblPaymentDateFirst = New System.Windows.Forms.Label()
        Me.lblPaymentDateRebill = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblPaymentDateLast = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtEmailTo = New System.Windows.Forms.TextBox()
        Me.txtEmailAddress = New System.Windows.Forms.TextBox()
        Me.btnReversePayment = New System.Windows.Forms.Button()
        Me.btnManualPayment = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblSummaryBalance = New System.Windows.Forms.Label()
        Me.lblSummaryActualTotal = New System.Windows.Forms.Label()
        Me.lblSummaryCosts = New System.Windows.Forms.Label()
        Me.lblSummaryExpectedTotal = New System.Windows.Forms.Label()
        Me.lblSummaryRegularPaymentAmt = New System.Windows.Forms.Label()
        Me.lblSummaryIntervals = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        CType(Me.nudPaymentAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMaxNoOfPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancelArng
        '
        Me.btnCancelArng.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelArng.Location = New System.Drawing.Point(360, 557)
        Me.btnCancelArng.Name = "btnCancelArng"
        Me.btnCancelArng.Size = New System.Drawing.Size(116, 50)
        Me.btnCancelArng.TabIndex = 600
        Me.btnCancelArng.Text = "Cancel Arrangement"
        Me.ToolTip1.SetToolTip(Me.btnCancelArng, "Cancel This Arrangement")
        Me.btnCancelArng.UseVisualStyleBackColor = True
        '
        'btnBankAccountAdd
        '
        Me.btnBankAccountAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBankAccountAdd.Location = New System.Drawing.Point(233, 177)
        Me.btnBankAccountAdd.Name = "btnBankAccountAdd"
        Me.btnBankAccountAdd.Size = New System.Drawing.Size(29, 21)
        Me.btnBankAccountAdd.TabIndex = 50
        Me.btnBankAccountAdd.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnBankAccountAdd, "Add Bank Account")
        Me.btnBankAccountAdd.UseVisualStyleBackColor = True
        '
        'cboBankAccount
        '
        Me.cboBankAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBankAccount.FormattingEnabled = True
        Me.cboBankAccount.Location = New System.Drawing.Point(9, 177)
        Me.cboBankAccount.Name = "cboBankAccount"
        Me.cboBankAccount.Size = New System.Drawing.Size(218, 21)
        Me.cboBankAccount.TabIndex = 40
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 161)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 13)
        Me.Label6.TabIndex = 100000079
        Me.Label6.Text = "From Bank Account:"
        '
        'nudPaymentAmount
        '
        Me.nudPaymentAmount.DecimalPlaces = 2
        Me.nudPaymentAmount.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudPaymentAmount.Location = New System.Drawing.Point(131, 30)
        Me.nudPaymentAmount.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.nudPaymentAmount.Name = "nudPaymentAmount"
        Me.nudPaymentAmount.Size = New System.Drawing.Size(87, 20)
        Me.nudPaymentAmount.TabIndex = 10
        Me.nudPaymentAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(128, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 13)
        Me.Label5.TabIndex = 100000077
        Me.Label5.Text = "Payment Amount:"
        '
        'cboArngFrequency
        '
        Me.cboArngFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArngFrequency.FormattingEnabled = True
        Me.cboArngFrequency.Location = New System.Drawing.Point(9, 126)
        Me.cboArngFrequency.Name = "cboArngFrequency"
        Me.cboArngFrequency.Size = New System.Drawing.Size(178, 21)
        Me.cboArngFrequency.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 13)
        Me.Label2.TabIndex = 100000075
        Me.Label2.Text = "Payment Frequency:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 259)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(175, 13)
        Me.Label9.TabIndex = 100000074
        Me.Label9.Text = "Transactions For This Arrangement:"
        '
        'grdTransactions
        '
        Me.grdTransactions.AllowUserToAddRows = False
        Me.grdTransactions.AllowUserToDeleteRows = False
        Me.grdTransactions.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTransactions.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdTransactions.ColumnHeadersHeight = 22
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdTransactions.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdTransactions.Location = New System.Drawing.Point(9, 277)
        Me.grdTransactions.Name = "grdTransactions"
        Me.grdTransactions.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTransactions.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdTransactions.RowHeadersWidth = 12
        Me.grdTransactions.RowTemplate.Height = 18
        Me.grdTransactions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTransactions.Size = New System.Drawing.Size(547, 175)
        Me.grdTransactions.TabIndex = 200
        Me.ToolTip1.SetToolTip(Me.grdTransactions, "Double Click to Edit")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(320, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(139, 13)
        Me.Label8.TabIndex = 100000071
        Me.Label8.Text = "Next Regular Payment Due:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(320, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 13)
        Me.Label4.TabIndex = 100000068
        Me.Label4.Text = "First Payment Date:"
        '
        'lblArngID
        '
        Me.lblArngID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblArngID.Location = New System.Drawing.Point(9, 28)
        Me.lblArngID.Name = "lblArngID"
        Me.lblArngID.Size = New System.Drawing.Size(87, 21)
        Me.lblArngID.TabIndex = 0
        Me.lblArngID.Text = "ID"
        Me.lblArngID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 100000065
        Me.Label3.Text = "Arrangement ID:"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.Location = New System.Drawing.Point(476, 557)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 50)
        Me.btnClose.TabIndex = 900
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.Location = New System.Drawing.Point(12, 557)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(116, 50)
        Me.btnSave.TabIndex = 300
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'cboArngType
        '
        Me.cboArngType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArngType.FormattingEnabled = True
        Me.cboArngType.Location = New System.Drawing.Point(9, 80)
        Me.cboArngType.Name = "cboArngType"
        Me.cboArngType.Size = New System.Drawing.Size(178, 21)
        Me.cboArngType.TabIndex = 20
        '
        'btnChangePaymentDateNext
        '
        Me.btnChangePaymentDateNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnChangePaymentDateNext.Location = New System.Drawing.Point(498, 80)
        Me.btnChangePaymentDateNext.Name = "btnChangePaymentDateNext"
        Me.btnChangePaymentDateNext.Size = New System.Drawing.Size(55, 21)
        Me.btnChangePaymentDateNext.TabIndex = 100
        Me.btnChangePaymentDateNext.Text = "Change"
        Me.ToolTip1.SetToolTip(Me.btnChangePaymentDateNext, "Change Next Payment Date (For the next payment only, then it reverts back to orig" & _
                "inal)")
        Me.btnChangePaymentDateNext.UseVisualStyleBackColor = True
        '
        'btnChangePaymentDateFirst
        '
        Me.btnChangePaymentDateFirst.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnChangePaymentDateFirst.Location = New System.Drawing.Point(498, 28)
        Me.btnChangePaymentDateFirst.Name = "btnChangePaymentDateFirst"
        Me.btnChangePaymentDateFirst.Size = New System.Drawing.Size(55, 21)
        Me.btnChangePaymentDateFirst.TabIndex = 80
        Me.btnChangePaymentDateFirst.Text = "Change"
        Me.ToolTip1.SetToolTip(Me.btnChangePaymentDateFirst, "Change Next Payment Date (For the next payment only, then it reverts back to orig" & _
                "inal)")
        Me.btnChangePaymentDateFirst.UseVisualStyleBackColor = True
        '
        'btnChangePaymentDateRebill
        '
        Me.btnChangePaymentDateRebill.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnChangePaymentDateRebill.Location = New System.Drawing.Point(498, 130)
        Me.btnChangePaymentDateRebill.Name = "btnChangePaymentDateRebill"
        Me.btnChangePaymentDateRebill.Size = New System.Drawing.Size(55, 21)
        Me.btnChangePaymentDateRebill.TabIndex = 130
        Me.btnChangePaymentDateRebill.Text = "Change"
        Me.ToolTip1.SetToolTip(Me.btnChangePaymentDateRebill, "Change Next Payment Date (For the next payment only, then it reverts back to orig" & _
                "inal)")
        Me.btnChangePaymentDateRebill.UseVisualStyleBackColor = True
        '
        'btnChangePaymentDateLast
        '
        Me.btnChangePaymentDateLast.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnChangePaymentDateLast.Location = New System.Drawing.Point(498, 177)
        Me.btnChangePaymentDateLast.Name = "btnChangePaymentDateLast"
        Me.btnChangePaymentDateLast.Size = New System.Drawing.Size(55, 21)
        Me.btnChangePaymentDateLast.TabIndex = 160
        Me.btnChangePaymentDateLast.Text = "Change"
        Me.ToolTip1.SetToolTip(Me.btnChangePaymentDateLast, "Change Next Payment Date (For the next payment only, then it reverts back to orig" & _
                "inal)")
        Me.btnChangePaymentDateLast.UseVisualStyleBackColor = True
        '
        'btnClearPaymentDateLast
        '
        Me.btnClearPaymentDateLast.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearPaymentDateLast.Location = New System.Drawing.Point(323, 177)
        Me.btnClearPaymentDateLast.Name = "btnClearPaymentDateLast"
        Me.btnClearPaymentDateLast.Size = New System.Drawing.Size(39, 21)
        Me.btnClearPaymentDateLast.TabIndex = 140
        Me.btnClearPaymentDateLast.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.btnClearPaymentDateLast, "Change Next Payment Date (For the next payment only, then it reverts back to orig" & _
                "inal)")
        Me.btnClearPaymentDateLast.UseVisualStyleBackColor = True
        '
        'btnClearPaymentDateRebill
        '
        Me.btnClearPaymentDateRebill.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearPaymentDateRebill.Location = New System.Drawing.Point(323, 130)
        Me.btnClearPaymentDateRebill.Name = "btnClearPaymentDateRebill"
        Me.btnClearPaymentDateRebill.Size = New System.Drawing.Size(39, 21)
        Me.btnClearPaymentDateRebill.TabIndex = 110
        Me.btnClearPaymentDateRebill.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.btnClearPaymentDateRebill, "Change Next Payment Date (For the next payment only, then it reverts back to orig" & _
                "inal)")
        Me.btnClearPaymentDateRebill.UseVisualStyleBackColor = True
        '
        'chkNotifications
        '
        Me.chkNotifications.AutoSize = True
        Me.chkNotifications.Location = New System.Drawing.Point(6, 19)
        Me.chkNotifications.Name = "chkNotifications"
        Me.chkNotifications.Size = New System.Drawing.Size(112, 17)
        Me.chkNotifications.TabIndex = 100000098
        Me.chkNotifications.Text = "Send Notifications"
        Me.ToolTip1.SetToolTip(Me.chkNotifications, "Send upcoming payment notifications via email")
        Me.chkNotifications.UseVisualStyleBackColor = True
        '
        'nudMaxNoOfPayments
        '
        Me.nudMaxNoOfPayments.Location = New System.Drawing.Point(466, 226)
        Me.nudMaxNoOfPayments.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nudMaxNoOfPayments.Name = "nudMaxNoOfPayments"
        Me.nudMaxNoOfPayments.Size = New System.Drawing.Size(87, 20)
        Me.nudMaxNoOfPayments.TabIndex = 100000098
        Me.nudMaxNoOfPayments.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nudMaxNoOfPayments, "Set to 0 if you wish to have an indefinite end")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 100000061
        Me.Label1.Text = "Arrangement Type:"
        '
        'lblInactive
        '
        Me.lblInactive.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInactive.ForeColor = System.Drawing.Color.Red
        Me.lblInactive.Location = New System.Drawing.Point(12, 557)
        Me.lblInactive.Name = "lblInactive"
        Me.lblInactive.Size = New System.Drawing.Size(149, 50)
        Me.lblInactive.TabIndex = 100000084
        Me.lblInactive.Text = "This Arrangement is In-Active, and therefore cannot be modified."
        Me.lblInactive.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInactive.Visible = False
        '
        'lblPaymentDateNext
        '
        Me.lblPaymentDateNext.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPaymentDateNext.Location = New System.Drawing.Point(323, 80)
        Me.lblPaymentDateNext.Name = "lblPaymentDateNext"
        Me.lblPaymentDateNext.Size = New System.Drawing.Size(169, 21)
        Me.lblPaymentDateNext.TabIndex = 90
        Me.lblPaymentDateNext.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPaymentDateFirst
        '
        Me.lblPaymentDateFirst.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPaymentDateFirst.Location = New System.Drawing.Point(323, 28)
        Me.lblPaymentDateFirst.Name = "lblPaymentDateFirst"
        Me.lblPaymentDateFirst.Size = New System.Drawing.Size(169, 21)
        Me.lblPaymentDateFirst.TabIndex = 70
        Me.lblPaymentDateFirst.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPaymentDateRebill
        '
        Me.lblPaymentDateRebill.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPaymentDateRebill.Location = New System.Drawing.Point(368, 130)
        Me.lblPaymentDateRebill.Name = "lblPaymentDateRebill"
        Me.lblPaymentDateRebill.Size = New System.Drawing.Size(124, 21)
        Me.lblPaymentDateRebill.TabIndex = 120
        Me.lblPaymentDateRebill.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(320, 114)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(137, 13)
        Me.Label11.TabIndex = 100000089
        Me.Label11.Text = "Failed Payment Rebill Date:"
        '
        'lblPaymentDateLast
        '
        Me.lblPaymentDateLast.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPaymentDateLast.Location = New System.Drawing.Point(368, 177)
        Me.lblPaymentDateLast.Name = "lblPaymentDateLast"
        Me.lblPaymentDateLast.Size = New System.Drawing.Size(124, 21)
        Me.lblPaymentDateLast.TabIndex = 150
        Me.lblPaymentDateLast.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(320, 161)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 13)
        Me.Label13.TabIndex = 100000092
        Me.Label13.Text = "Last Payment Date:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 212)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.TabIndex = 100000095
        Me.Label7.Text = "Contact Name: "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(190, 212)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(116, 13)
        Me.Label10.TabIndex = 100000096
        Me.Label10.Text = "Contact Email Address:"
        '
        'txtEmailTo
        '
        Me.txtEmailTo.Location = New System.Drawing.Point(9, 228)
        Me.txtEmailTo.Name = "txtEmailTo"
        Me.txtEmailTo.Size = New System.Drawing.Size(178, 20)
        Me.txtEmailTo.TabIndex = 60
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Location = New System.Drawing.Point(193, 228)
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(230, 20)
        Me.txtEmailAddress.TabIndex = 170
        Me.txtEmailAddress.Text = "Payment"
        '
        'btnReversePayment
        '
        Me.btnReversePayment.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReversePayment.Location = New System.Drawing.Point(244, 557)
        Me.btnReversePayment.Name = "btnReversePayment"
        Me.btnReversePayment.Size = New System.Drawing.Size(116, 50)
        Me.btnReversePayment.TabIndex = 500
        Me.btnReversePayment.Text = "Reverse Payment"
        Me.btnReversePayment.UseVisualStyleBackColor = True
        '
        'btnManualPayment
        '
        Me.btnManualPayment.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnManualPayment.Location = New System.Drawing.Point(128, 557)
        Me.btnManualPayment.Name = "btnManualPayment"
        Me.btnManualPayment.Size = New System.Drawing.Size(116, 50)
        Me.btnManualPayment.TabIndex = 400
        Me.btnManualPayment.Text = "Manual Payment"
        Me.btnManualPayment.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkNotifications)
        Me.GroupBox1.Controls.Add(Me.lblSummaryBalance)
        Me.GroupBox1.Controls.Add(Me.lblSummaryActualTotal)
        Me.GroupBox1.Controls.Add(Me.lblSummaryCosts)
        Me.GroupBox1.Controls.Add(Me.lblSummaryExpectedTotal)
        Me.GroupBox1.Controls.Add(Me.lblSummaryRegularPaymentAmt)
        Me.GroupBox1.Controls.Add(Me.lblSummaryIntervals)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 458)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(547, 93)
        Me.GroupBox1.TabIndex = 100000097
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Summary:"
        '
        'lblSummaryBalance
        '
        Me.lblSummaryBalance.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummaryBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryBalance.Location = New System.Drawing.Point(436, 62)
        Me.lblSummaryBalance.Name = "lblSummaryBalance"
        Me.lblSummaryBalance.Size = New System.Drawing.Size(86, 20)
        Me.lblSummaryBalance.TabIndex = 11
        Me.lblSummaryBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSummaryActualTotal
        '
        Me.lblSummaryActualTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummaryActualTotal.Location = New System.Drawing.Point(436, 16)
        Me.lblSummaryActualTotal.Name = "lblSummaryActualTotal"
        Me.lblSummaryActualTotal.Size = New System.Drawing.Size(86, 20)
        Me.lblSummaryActualTotal.TabIndex = 10
        Me.lblSummaryActualTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSummaryCosts
        '
        Me.lblSummaryCosts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummaryCosts.Location = New System.Drawing.Point(228, 62)
        Me.lblSummaryCosts.Name = "lblSummaryCosts"
        Me.lblSummaryCosts.Size = New System.Drawing.Size(86, 20)
        Me.lblSummaryCosts.TabIndex = 9
        Me.lblSummaryCosts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSummaryExpectedTotal
        '
        Me.lblSummaryExpectedTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummaryExpectedTotal.Location = New System.Drawing.Point(436, 39)
        Me.lblSummaryExpectedTotal.Name = "lblSummaryExpectedTotal"
        Me.lblSummaryExpectedTotal.Size = New System.Drawing.Size(86, 20)
        Me.lblSummaryExpectedTotal.TabIndex = 8
        Me.lblSummaryExpectedTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSummaryRegularPaymentAmt
        '
        Me.lblSummaryRegularPaymentAmt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummaryRegularPaymentAmt.Location = New System.Drawing.Point(228, 39)
        Me.lblSummaryRegularPaymentAmt.Name = "lblSummaryRegularPaymentAmt"
        Me.lblSummaryRegularPaymentAmt.Size = New System.Drawing.Size(86, 20)
        Me.lblSummaryRegularPaymentAmt.TabIndex = 7
        Me.lblSummaryRegularPaymentAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSummaryIntervals
        '
        Me.lblSummaryIntervals.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummaryIntervals.Location = New System.Drawing.Point(228, 16)
        Me.lblSummaryIntervals.Name = "lblSummaryIntervals"
        Me.lblSummaryIntervals.Size = New System.Drawing.Size(86, 20)
        Me.lblSummaryIntervals.TabIndex = 6
        Me.lblSummaryIntervals.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(330, 62)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 20)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Balance:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(330, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 20)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Total Paid:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(122, 62)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(100, 20)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Costs Incurred:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(330, 39)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 20)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Expected Total:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(122, 39)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(100, 20)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Payment Amount:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(122, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(100, 20)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Intervals:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(423, 210)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(133, 13)
        Me.Label19.TabIndex = 100000099
        Me.Label19.Text = "Max Number Of Payments:"
        '
        'frmArrangementDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(565, 613)
        Me.Controls.Add(Me.nudMaxNoOfPayments)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnManualPayment)
        Me.Controls.Add(Me.btnReversePayment)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClearPaymentDateLast)
        Me.Controls.Add(Me.btnClearPaymentDateRebill)
        Me.Controls.Add(Me.txtEmailAddress)
        Me.Controls.Add(Me.txtEmailTo)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblPaymentDateLast)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.btnChangePaymentDateLast)
        Me.Controls.Add(Me.lblPaymentDateRebill)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.btnChangePaymentDateRebill)
        Me.Controls.Add(Me.btnChangePaymentDateFirst)
        Me.Controls.Add(Me.lblPaymentDateFirst)
        Me.Controls.Add(Me.btnCancelArng)
        Me.Controls.Add(Me.btnBankAccountAdd)
        Me.Controls.Add(Me.cboBankAccount)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.nudPaymentAmount)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboArngFrequency)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.grdTransactions)
        Me.Controls.Add(Me.lblPaymentDateNext)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblArngID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.cboArngType)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnChangePaymentDateNext)
        Me.Controls.Add(Me.lblInactive)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmArrangementDetails"
        Me.Text = "Arrangement Details - Pritaza Gecko"
        CType(Me.nudPaymentAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMaxNoOfPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancelArng As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnBankAccountAdd As System.Windows.Forms.Button
    Friend WithEvents cboBankAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudPaymentAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboArngFrequency As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents grdTransactions As System.Windows.Forms.DataGridView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblArngID As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents cboArngType As System.Windows.Forms.ComboBox
    Friend WithEvents btnChangePaymentDateNext As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblInactive As System.Windows.Forms.Label
    Friend WithEvents lblPaymentDateNext As System.Windows.Forms.Label
    Friend WithEvents lblPaymentDateFirst As System.Windows.Forms.Label
    Friend WithEvents btnChangePaymentDateFirst As System.Windows.Forms.Button
    Friend WithEvents lblPaymentDateRebill As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnChangePaymentDateRebill As System.Windows.Forms.Button
    Friend WithEvents lblPaymentDateLast As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnChangePaymentDateLast As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtEmailTo As System.Windows.Forms.TextBox
    Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents btnClearPaymentDateLast As System.Windows.Forms.Button
    Friend WithEvents btnClearPaymentDateRebill As System.Windows.Forms.Button
    Friend WithEvents btnReversePayment As System.Windows.Forms.Button
    Friend WithEvents btnManualPayment As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSummaryBalance As System.Windows.Forms.Label
    Friend WithEvents lblSummaryActualTotal As System.Windows.Forms.Label
    Friend WithEvents lblSummaryCosts As System.Windows.Forms.Label
    Friend WithEvents lblSummaryExpectedTotal As System.Windows.Forms.Label
    Friend WithEvents lblSummaryRegularPaymentAmt As System.Windows.Forms.Label
    Friend WithEvents lblSummaryIntervals As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chkNotifications As System.Windows.Forms.CheckBox
    Friend WithEvents nudMaxNoOfPayments As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
End Class
