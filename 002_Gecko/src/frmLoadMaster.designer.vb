<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoadMaster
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnLoadCreate = New System.Windows.Forms.Button()
        Me.btnCreateFile = New System.Windows.Forms.Button()
        Me.btnSendFile = New System.Windows.Forms.Button()
        Me.lblLoadID = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLoadDescription = New System.Windows.Forms.TextBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkTypeCreditCards = New System.Windows.Forms.CheckBox()
        Me.chkTypeBankAccounts = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblSendFileToBank = New System.Windows.Forms.Label()
        Me.lblCreateFile = New System.Windows.Forms.Label()
        Me.grdLoadMaster = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.grdLoadPayments = New System.Windows.Forms.DataGridView()
        Me.btnReversePayment = New System.Windows.Forms.Button()
        Me.chkPaymentStatus = New System.Windows.Forms.CheckBox()
        Me.lblDERPSProcessed = New System.Windows.Forms.Label()
        Me.btnDERPSProcessed = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnOutputFolder = New System.Windows.Forms.Button()
        Me.lblOutputFolder = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdLoadMaster, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLoadPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnLoadCreate
        '
        Me.btnLoadCreate.Location = New System.Drawing.Point(32, 215)
        Me.btnLoadCreate.Name = "btnLoadCreate"
        Me.btnLoadCreate.Size = New System.Drawing.Size(133, 42)
        Me.btnLoadCreate.TabIndex = 0
        Me.btnLoadCreate.Text = "Create Batch(es)"
        Me.btnLoadCreate.UseVisualStyleBackColor = True
        '
        'btnCreateFile
        '
        Me.btnCreateFile.Location = New System.Drawing.Point(31, 27)
        Me.btnCreateFile.Name = "btnCreateFile"
        Me.btnCreateFile.Size = New System.Drawing.Size(140, 42)
        Me.btnCreateFile.TabIndex = 1
        Me.btnCreateFile.Text = "Create Payment File"
        Me.btnCreateFile.UseVisualStyleBackColor = True
        '
        'btnSendFile
        '
        Me.btnSendFile.Location = New System.Drawing.Point(31, 160)
        Me.btnSendFile.Name = "btnSendFile"
        Me.btnSendFile.Size = New System.Drawing.Size(140, 42)
        Me.btnSendFile.TabIndex = 2
        Me.btnSendFile.Text = "Send File to Bank"
        Me.btnSendFile.UseVisualStyleBackColor = True
        '
        'lblLoadID
        '
        Me.lblLoadID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLoadID.Location = New System.Drawing.Point(177, 215)
        Me.lblLoadID.Name = "lblLoadID"
        Me.lblLoadID.Size = New System.Drawing.Size(100, 42)
        Me.lblLoadID.TabIndex = 3
        Me.lblLoadID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Description:"
        '
        'txtLoadDescription
        '
        Me.txtLoadDescription.Location = New System.Drawing.Point(110, 27)
        Me.txtLoadDescription.Name = "txtLoadDescription"
        Me.txtLoadDescription.Size = New System.Drawing.Size(167, 20)
        Me.txtLoadDescription.TabIndex = 5
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Enabled = False
        Me.RadioButton1.Location = New System.Drawing.Point(7, 9)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(92, 17)
        Me.RadioButton1.TabIndex = 6
        Me.RadioButton1.Text = "All Businesses"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Enabled = False
        Me.RadioButton2.Location = New System.Drawing.Point(7, 32)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(117, 17)
        Me.RadioButton2.TabIndex = 7
        Me.RadioButton2.Text = "Or Select Business:"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Enabled = False
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(132, 28)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox1.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.btnLoadCreate)
        Me.GroupBox1.Controls.Add(Me.lblLoadID)
        Me.GroupBox1.Controls.Add(Me.txtLoadDescription)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 329)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(296, 276)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "New Payment Batch"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkTypeCreditCards)
        Me.GroupBox4.Controls.Add(Me.chkTypeBankAccounts)
        Me.GroupBox4.Location = New System.Drawing.Point(25, 130)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(260, 62)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'chkTypeCreditCards
        '
        Me.chkTypeCreditCards.AutoSize = True
        Me.chkTypeCreditCards.Location = New System.Drawing.Point(132, 23)
        Me.chkTypeCreditCards.Name = "chkTypeCreditCards"
        Me.chkTypeCreditCards.Size = New System.Drawing.Size(116, 17)
        Me.chkTypeCreditCards.TabIndex = 12
        Me.chkTypeCreditCards.Text = "Visa / MasterCards"
        Me.chkTypeCreditCards.UseVisualStyleBackColor = True
        '
        'chkTypeBankAccounts
        '
        Me.chkTypeBankAccounts.AutoSize = True
        Me.chkTypeBankAccounts.Location = New System.Drawing.Point(12, 23)
        Me.chkTypeBankAccounts.Name = "chkTypeBankAccounts"
        Me.chkTypeBankAccounts.Size = New System.Drawing.Size(99, 17)
        Me.chkTypeBankAccounts.TabIndex = 11
        Me.chkTypeBankAccounts.Text = "Bank Accounts"
        Me.chkTypeBankAccounts.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Location = New System.Drawing.Point(25, 53)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(265, 61)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        '
        'lblSendFileToBank
        '
        Me.lblSendFileToBank.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSendFileToBank.Location = New System.Drawing.Point(177, 165)
        Me.lblSendFileToBank.Name = "lblSendFileToBank"
        Me.lblSendFileToBank.Size = New System.Drawing.Size(100, 42)
        Me.lblSendFileToBank.TabIndex = 10
        Me.lblSendFileToBank.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCreateFile
        '
        Me.lblCreateFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCreateFile.Location = New System.Drawing.Point(177, 27)
        Me.lblCreateFile.Name = "lblCreateFile"
        Me.lblCreateFile.Size = New System.Drawing.Size(100, 42)
        Me.lblCreateFile.TabIndex = 9
        Me.lblCreateFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdLoadMaster
        '
        Me.grdLoadMaster.AllowUserToAddRows = False
        Me.grdLoadMaster.AllowUserToDeleteRows = False
        Me.grdLoadMaster.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdLoadMaster.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdLoadMaster.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdLoadMaster.ColumnHeadersHeight = 22
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdLoadMaster.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdLoadMaster.Location = New System.Drawing.Point(309, 25)
        Me.grdLoadMaster.Name = "grdLoadMaster"
        Me.grdLoadMaster.ReadOnly = True
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdLoadMaster.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdLoadMaster.RowHeadersWidth = 12
        Me.grdLoadMaster.RowTemplate.Height = 18
        Me.grdLoadMaster.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLoadMaster.Size = New System.Drawing.Size(869, 288)
        Me.grdLoadMaster.TabIndex = 100000050
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(306, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 100000051
        Me.Label4.Text = "Loads Summary:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(306, 329)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 13)
        Me.Label5.TabIndex = 100000053
        Me.Label5.Text = "Selected Load Details:"
        '
        'grdLoadPayments
        '
        Me.grdLoadPayments.AllowUserToAddRows = False
        Me.grdLoadPayments.AllowUserToDeleteRows = False
        Me.grdLoadPayments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdLoadPayments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdLoadPayments.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.grdLoadPayments.ColumnHeadersHeight = 22
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdLoadPayments.DefaultCellStyle = DataGridViewCellStyle11
        Me.grdLoadPayments.Location = New System.Drawing.Point(309, 345)
        Me.grdLoadPayments.Name = "grdLoadPayments"
        Me.grdLoadPayments.ReadOnly = True
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdLoadPayments.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grdLoadPayments.RowHeadersWidth = 12
        Me.grdLoadPayments.RowTemplate.Height = 18
        Me.grdLoadPayments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLoadPayments.Size = New System.Drawing.Size(869, 260)
        Me.grdLoadPayments.TabIndex = 100000052
        '
        'btnReversePayment
        '
        Me.btnReversePayment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReversePayment.Location = New System.Drawing.Point(868, 319)
        Me.btnReversePayment.Name = "btnReversePayment"
        Me.btnReversePayment.Size = New System.Drawing.Size(152, 23)
        Me.btnReversePayment.TabIndex = 100000055
        Me.btnReversePayment.Text = "Reverse Payment"
        Me.btnReversePayment.UseVisualStyleBackColor = True
        '
        'chkPaymentStatus
        '
        Me.chkPaymentStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPaymentStatus.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPaymentStatus.Location = New System.Drawing.Point(1026, 319)
        Me.chkPaymentStatus.Name = "chkPaymentStatus"
        Me.chkPaymentStatus.Size = New System.Drawing.Size(152, 23)
        Me.chkPaymentStatus.TabIndex = 100000056
        Me.chkPaymentStatus.Text = "Payment Cancelled"
        Me.chkPaymentStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkPaymentStatus.UseVisualStyleBackColor = True
        '
        'lblDERPSProcessed
        '
        Me.lblDERPSProcessed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDERPSProcessed.Location = New System.Drawing.Point(177, 229)
        Me.lblDERPSProcessed.Name = "lblDERPSProcessed"
        Me.lblDERPSProcessed.Size = New System.Drawing.Size(100, 42)
        Me.lblDERPSProcessed.TabIndex = 12
        Me.lblDERPSProcessed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDERPSProcessed
        '
        Me.btnDERPSProcessed.Location = New System.Drawing.Point(31, 230)
        Me.btnDERPSProcessed.Name = "btnDERPSProcessed"
        Me.btnDERPSProcessed.Size = New System.Drawing.Size(140, 42)
        Me.btnDERPSProcessed.TabIndex = 11
        Me.btnDERPSProcessed.Text = "DERPS Processed"
        Me.btnDERPSProcessed.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnOutputFolder)
        Me.GroupBox2.Controls.Add(Me.lblOutputFolder)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblSendFileToBank)
        Me.GroupBox2.Controls.Add(Me.lblDERPSProcessed)
        Me.GroupBox2.Controls.Add(Me.btnCreateFile)
        Me.GroupBox2.Controls.Add(Me.btnSendFile)
        Me.GroupBox2.Controls.Add(Me.btnDERPSProcessed)
        Me.GroupBox2.Controls.Add(Me.lblCreateFile)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(296, 288)
        Me.GroupBox2.TabIndex = 100000057
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Selected Payment Batch"
        '
        'btnOutputFolder
        '
        Me.btnOutputFolder.Location = New System.Drawing.Point(28, 114)
        Me.btnOutputFolder.Name = "btnOutputFolder"
        Me.btnOutputFolder.Size = New System.Drawing.Size(63, 23)
        Me.btnOutputFolder.TabIndex = 15
        Me.btnOutputFolder.Text = "Change"
        Me.btnOutputFolder.UseVisualStyleBackColor = True
        '
        'lblOutputFolder
        '
        Me.lblOutputFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOutputFolder.Location = New System.Drawing.Point(97, 91)
        Me.lblOutputFolder.Name = "lblOutputFolder"
        Me.lblOutputFolder.Size = New System.Drawing.Size(166, 44)
        Me.lblOutputFolder.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(28, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 20)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "In Folder:"
        '
        'frmLoadMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 617)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.chkPaymentStatus)
        Me.Controls.Add(Me.btnReversePayment)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.grdLoadMaster)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grdLoadPayments)
        Me.Name = "frmLoadMaster"
        Me.Text = "Load Master"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdLoadMaster, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLoadPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnLoadCreate As System.Windows.Forms.Button
    Friend WithEvents btnCreateFile As System.Windows.Forms.Button
    Friend WithEvents btnSendFile As System.Windows.Forms.Button
    Friend WithEvents lblLoadID As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLoadDescription As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSendFileToBank As System.Windows.Forms.Label
    Friend WithEvents lblCreateFile As System.Windows.Forms.Label
    Friend WithEvents grdLoadMaster As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents grdLoadPayments As System.Windows.Forms.DataGridView
    Friend WithEvents btnReversePayment As System.Windows.Forms.Button
    Friend WithEvents chkPaymentStatus As System.Windows.Forms.CheckBox
    Friend WithEvents lblDERPSProcessed As System.Windows.Forms.Label
    Friend WithEvents btnDERPSProcessed As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOutputFolder As System.Windows.Forms.Button
    Friend WithEvents lblOutputFolder As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTypeCreditCards As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypeBankAccounts As System.Windows.Forms.CheckBox
End Class
