<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArrangementList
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
        Dim ArrangementCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim TransactionCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Label4 = New System.Windows.Forms.Label
        Me.grdArrangementMaster = New System.Windows.Forms.DataGridView
        Me.btnSendEmails = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.grdTransactions = New System.Windows.Forms.DataGridView
        Me.btnDetails = New System.Windows.Forms.Button
        Me.btnSendFailedEmail = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblSummaryBalance = New System.Windows.Forms.Label
        Me.lblSummaryActualTotal = New System.Windows.Forms.Label
        Me.lblSummaryCosts = New System.Windows.Forms.Label
        Me.lblSummaryExpectedTotal = New System.Windows.Forms.Label
        Me.lblSummaryRegularPaymentAmt = New System.Windows.Forms.Label
        Me.lblSummaryIntervals = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnArrangementMaintenance = New System.Windows.Forms.Button
        CType(Me.grdArrangementMaster, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(121, 13)
        Me.Label4.TabIndex = 100000053
        Me.Label4.Text = "Arrangements Summary:"
        '
        'grdArrangementMaster
        '
        Me.grdArrangementMaster.AllowUserToAddRows = False
        Me.grdArrangementMaster.AllowUserToDeleteRows = False
        Me.grdArrangementMaster.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        ArrangementCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        ArrangementCellStyle.BackColor = System.Drawing.SystemColors.Control
        ArrangementCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ArrangementCellStyle.ForeColor = System.Drawing.SystemColors.WindowText
        ArrangementCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        ArrangementCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        ArrangementCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdArrangementMaster.ColumnHeadersDefaultCellStyle = ArrangementCellStyle
        Me.grdArrangementMaster.ColumnHeadersHeight = 22
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdArrangementMaster.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdArrangementMaster.Location = New System.Drawing.Point(12, 38)
        Me.grdArrangementMaster.MultiSelect = False
        Me.grdArrangementMaster.Name = "grdArrangementMaster"
        Me.grdArrangementMaster.ReadOnly = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdArrangementMaster.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdArrangementMaster.RowHeadersWidth = 12
        Me.grdArrangementMaster.RowTemplate.Height = 18
        Me.grdArrangementMaster.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdArrangementMaster.Size = New System.Drawing.Size(855, 437)
        Me.grdArrangementMaster.TabIndex = 100000052
        '
        'btnSendEmails
        '
        Me.btnSendEmails.Location = New System.Drawing.Point(12, 509)
        Me.btnSendEmails.Name = "btnSendEmails"
        Me.btnSendEmails.Size = New System.Drawing.Size(125, 67)
        Me.btnSendEmails.TabIndex = 100000054
        Me.btnSendEmails.Text = "Send Upcoming Payment Emails"
        Me.btnSendEmails.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(884, 509)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(103, 67)
        Me.btnCancel.TabIndex = 100000055
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(873, 209)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 13)
        Me.Label1.TabIndex = 100000056
        Me.Label1.Text = "Arrangement's Transactions:"
        '
        'grdTransactions
        '
        Me.grdTransactions.AllowUserToAddRows = False
        Me.grdTransactions.AllowUserToDeleteRows = False
        Me.grdTransactions.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        TransactionCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        TransactionCellStyle.BackColor = System.Drawing.SystemColors.Control
        TransactionCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TransactionCellStyle.ForeColor = System.Drawing.SystemColors.WindowText
        TransactionCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        TransactionCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        TransactionCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTransactions.ColumnHeadersDefaultCellStyle = TransactionCellStyle
        Me.grdTransactions.ColumnHeadersHeight = 22
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdTransactions.DefaultCellStyle = DataGridViewCellStyle6
        Me.grdTransactions.Location = New System.Drawing.Point(876, 225)
        Me.grdTransactions.Name = "grdTransactions"
        Me.grdTransactions.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTransactions.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdTransactions.RowHeadersWidth = 12
        Me.grdTransactions.RowTemplate.Height = 18
        Me.grdTransactions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTransactions.Size = New System.Drawing.Size(267, 250)
        Me.grdTransactions.TabIndex = 100000057
        '
        'btnDetails
        '
        Me.btnDetails.Location = New System.Drawing.Point(185, 501)
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.Size = New System.Drawing.Size(120, 51)
        Me.btnDetails.TabIndex = 100000058
        Me.btnDetails.Text = "Details"
        Me.btnDetails.UseVisualStyleBackColor = True
        '
        'btnSendFailedEmail
        '
        Me.btnSendFailedEmail.Location = New System.Drawing.Point(508, 501)
        Me.btnSendFailedEmail.Name = "btnSendFailedEmail"
        Me.btnSendFailedEmail.Size = New System.Drawing.Size(125, 67)
        Me.btnSendFailedEmail.TabIndex = 100000059
        Me.btnSendFailedEmail.Text = "Send Failed Payment Emails"
        Me.btnSendFailedEmail.UseVisualStyleBackColor = True
        Me.btnSendFailedEmail.Visible = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(685, 501)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(125, 67)
        Me.btnRefresh.TabIndex = 100000060
        Me.btnRefresh.Text = "Send Failed Payment Emails"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblSummaryBalance)
        Me.GroupBox1.Controls.Add(Me.lblSummaryActualTotal)
        Me.GroupBox1.Controls.Add(Me.lblSummaryCosts)
        Me.GroupBox1.Controls.Add(Me.lblSummaryExpectedTotal)
        Me.GroupBox1.Controls.Add(Me.lblSummaryRegularPaymentAmt)
        Me.GroupBox1.Controls.Add(Me.lblSummaryIntervals)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(876, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(267, 172)
        Me.GroupBox1.TabIndex = 100000061
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Summary:"
        '
        'lblSummaryBalance
        '
        Me.lblSummaryBalance.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummaryBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryBalance.Location = New System.Drawing.Point(112, 132)
        Me.lblSummaryBalance.Name = "lblSummaryBalance"
        Me.lblSummaryBalance.Size = New System.Drawing.Size(86, 20)
        Me.lblSummaryBalance.TabIndex = 11
        Me.lblSummaryBalance.Text = "lblSummaryBalance"
        Me.lblSummaryBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSummaryActualTotal
        '
        Me.lblSummaryActualTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummaryActualTotal.Location = New System.Drawing.Point(112, 108)
        Me.lblSummaryActualTotal.Name = "lblSummaryActualTotal"
        Me.lblSummaryActualTotal.Size = New System.Drawing.Size(86, 20)
        Me.lblSummaryActualTotal.TabIndex = 10
        Me.lblSummaryActualTotal.Text = "lblSummaryActualTotal"
        Me.lblSummaryActualTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSummaryCosts
        '
        Me.lblSummaryCosts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummaryCosts.Location = New System.Drawing.Point(112, 85)
        Me.lblSummaryCosts.Name = "lblSummaryCosts"
        Me.lblSummaryCosts.Size = New System.Drawing.Size(86, 20)
        Me.lblSummaryCosts.TabIndex = 9
        Me.lblSummaryCosts.Text = "lblSummaryCosts"
        Me.lblSummaryCosts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSummaryExpectedTotal
        '
        Me.lblSummaryExpectedTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummaryExpectedTotal.Location = New System.Drawing.Point(112, 62)
        Me.lblSummaryExpectedTotal.Name = "lblSummaryExpectedTotal"
        Me.lblSummaryExpectedTotal.Size = New System.Drawing.Size(86, 20)
        Me.lblSummaryExpectedTotal.TabIndex = 8
        Me.lblSummaryExpectedTotal.Text = "lblSummaryExpectedTotal"
        Me.lblSummaryExpectedTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSummaryRegularPaymentAmt
        '
        Me.lblSummaryRegularPaymentAmt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummaryRegularPaymentAmt.Location = New System.Drawing.Point(112, 39)
        Me.lblSummaryRegularPaymentAmt.Name = "lblSummaryRegularPaymentAmt"
        Me.lblSummaryRegularPaymentAmt.Size = New System.Drawing.Size(86, 20)
        Me.lblSummaryRegularPaymentAmt.TabIndex = 7
        Me.lblSummaryRegularPaymentAmt.Text = "lblSummaryRegularPaymentAmt"
        Me.lblSummaryRegularPaymentAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSummaryIntervals
        '
        Me.lblSummaryIntervals.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummaryIntervals.Location = New System.Drawing.Point(112, 16)
        Me.lblSummaryIntervals.Name = "lblSummaryIntervals"
        Me.lblSummaryIntervals.Size = New System.Drawing.Size(86, 20)
        Me.lblSummaryIntervals.TabIndex = 6
        Me.lblSummaryIntervals.Text = "lblSummaryIntervals"
        Me.lblSummaryIntervals.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 132)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 20)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Balance:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(6, 108)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 20)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Total Paid:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(6, 85)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 20)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Costs Incurred:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(6, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 20)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Expected Total:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(6, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Payment Amount:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(6, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Intervals:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnArrangementMaintenance
        '
        Me.btnArrangementMaintenance.Location = New System.Drawing.Point(338, 501)
        Me.btnArrangementMaintenance.Name = "btnArrangementMaintenance"
        Me.btnArrangementMaintenance.Size = New System.Drawing.Size(125, 67)
        Me.btnArrangementMaintenance.TabIndex = 100000062
        Me.btnArrangementMaintenance.Text = "Arrangement Maintenance"
        Me.btnArrangementMaintenance.UseVisualStyleBackColor = True
        '
        'frmArrangementList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1153, 595)
        Me.Controls.Add(Me.btnArrangementMaintenance)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnSendFailedEmail)
        Me.Controls.Add(Me.btnDetails)
        Me.Controls.Add(Me.grdTransactions)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSendEmails)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.grdArrangementMaster)
        Me.Name = "frmArrangementList"
        Me.Text = "frmArrangementMaster"
        CType(Me.grdArrangementMaster, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grdArrangementMaster As System.Windows.Forms.DataGridView
    Friend WithEvents btnSendEmails As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdTransactions As System.Windows.Forms.DataGridView
    Friend WithEvents btnDetails As System.Windows.Forms.Button
    Friend WithEvents btnSendFailedEmail As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSummaryBalance As System.Windows.Forms.Label
    Friend WithEvents lblSummaryActualTotal As System.Windows.Forms.Label
    Friend WithEvents lblSummaryCosts As System.Windows.Forms.Label
    Friend WithEvents lblSummaryExpectedTotal As System.Windows.Forms.Label
    Friend WithEvents lblSummaryRegularPaymentAmt As System.Windows.Forms.Label
    Friend WithEvents lblSummaryIntervals As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnArrangementMaintenance As System.Windows.Forms.Button
End Class
