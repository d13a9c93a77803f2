<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountSaleDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountSaleDetails))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lstClassTypes = New System.Windows.Forms.CheckedListBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lstContacts = New System.Windows.Forms.CheckedListBox()
        Me.txtSaleNotes = New System.Windows.Forms.TextBox()
        Me.txtSaleID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSaleDesc = New System.Windows.Forms.TextBox()
        Me.dtpSaleDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpItems = New System.Windows.Forms.GroupBox()
        Me.btnAlterSalePrice = New System.Windows.Forms.Button()
        Me.btnAlterStartDate = New System.Windows.Forms.Button()
        Me.grdSales = New System.Windows.Forms.DataGridView()
        Me.btnGenerate = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnItemDelete = New System.Windows.Forms.Button()
        Me.btnItemsAdd = New System.Windows.Forms.Button()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.lnkItemsAdd = New System.Windows.Forms.LinkLabel()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.txtTax = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblArrangementActive = New System.Windows.Forms.Label()
        Me.btnArrangement = New System.Windows.Forms.Button()
        Me.btnPayEdit = New System.Windows.Forms.Button()
        Me.grdPayments = New System.Windows.Forms.DataGridView()
        Me.btnPayDelete = New System.Windows.Forms.Button()
        Me.btnPaymentNew = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblPaid = New System.Windows.Forms.Label()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnGeckoSync = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblPmtCount = New System.Windows.Forms.Label()
        Me.btnInvoice = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout
        Me.grpItems.SuspendLayout
        CType(Me.grdSales,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupBox1.SuspendLayout
        CType(Me.grdPayments,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.lstClassTypes)
        Me.GroupBox3.Controls.Add(Me.chkActive)
        Me.GroupBox3.Controls.Add(Me.cboStatus)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.lstContacts)
        Me.GroupBox3.Controls.Add(Me.txtSaleNotes)
        Me.GroupBox3.Controls.Add(Me.txtSaleID)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txtSaleDesc)
        Me.GroupBox3.Controls.Add(Me.dtpSaleDate)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox3.Location = New System.Drawing.Point(12, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(592, 185)
        Me.GroupBox3.TabIndex = 100000006
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "Sales Header"
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(196, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 65
        Me.Label4.Text = "Valid For Classes:"
        '
        'lstClassTypes
        '
        Me.lstClassTypes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstClassTypes.CheckOnClick = true
        Me.lstClassTypes.FormattingEnabled = true
        Me.lstClassTypes.Location = New System.Drawing.Point(199, 84)
        Me.lstClassTypes.Name = "lstClassTypes"
        Me.lstClassTypes.Size = New System.Drawing.Size(190, 92)
        Me.lstClassTypes.TabIndex = 64
        '
        'chkActive
        '
        Me.chkActive.AutoSize = true
        Me.chkActive.Location = New System.Drawing.Point(528, 33)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(56, 17)
        Me.chkActive.TabIndex = 63
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = true
        '
        'cboStatus
        '
        Me.cboStatus.FormattingEnabled = true
        Me.cboStatus.Location = New System.Drawing.Point(486, 33)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(98, 21)
        Me.cboStatus.TabIndex = 62
        Me.cboStatus.Visible = false
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(525, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 61
        Me.Label11.Text = "Status:"
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(390, 68)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 13)
        Me.Label10.TabIndex = 60
        Me.Label10.Text = "Notes:"
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(5, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 13)
        Me.Label9.TabIndex = 59
        Me.Label9.Text = "Valid For Contacts:"
        '
        'lstContacts
        '
        Me.lstContacts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstContacts.CheckOnClick = true
        Me.lstContacts.FormattingEnabled = true
        Me.lstContacts.Location = New System.Drawing.Point(6, 84)
        Me.lstContacts.Name = "lstContacts"
        Me.lstContacts.Size = New System.Drawing.Size(190, 92)
        Me.lstContacts.TabIndex = 58
        '
        'txtSaleNotes
        '
        Me.txtSaleNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtSaleNotes.Location = New System.Drawing.Point(392, 84)
        Me.txtSaleNotes.MaxLength = 100
        Me.txtSaleNotes.Multiline = true
        Me.txtSaleNotes.Name = "txtSaleNotes"
        Me.txtSaleNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSaleNotes.Size = New System.Drawing.Size(190, 92)
        Me.txtSaleNotes.TabIndex = 57
        '
        'txtSaleID
        '
        Me.txtSaleID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtSaleID.Location = New System.Drawing.Point(11, 34)
        Me.txtSaleID.MaxLength = 100
        Me.txtSaleID.Name = "txtSaleID"
        Me.txtSaleID.ReadOnly = true
        Me.txtSaleID.Size = New System.Drawing.Size(57, 20)
        Me.txtSaleID.TabIndex = 55
        Me.txtSaleID.TabStop = false
        Me.txtSaleID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(11, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "Sales ID:"
        '
        'txtSaleDesc
        '
        Me.txtSaleDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtSaleDesc.Location = New System.Drawing.Point(258, 34)
        Me.txtSaleDesc.MaxLength = 100
        Me.txtSaleDesc.Name = "txtSaleDesc"
        Me.txtSaleDesc.Size = New System.Drawing.Size(262, 20)
        Me.txtSaleDesc.TabIndex = 3
        '
        'dtpSaleDate
        '
        Me.dtpSaleDate.CustomFormat = "ddd dd-MMM-yyyy hh:mm tt"
        Me.dtpSaleDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.dtpSaleDate.Location = New System.Drawing.Point(74, 34)
        Me.dtpSaleDate.Name = "dtpSaleDate"
        Me.dtpSaleDate.Size = New System.Drawing.Size(178, 20)
        Me.dtpSaleDate.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(255, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Description:"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(72, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Sales Date:"
        '
        'grpItems
        '
        Me.grpItems.Controls.Add(Me.btnAlterSalePrice)
        Me.grpItems.Controls.Add(Me.btnAlterStartDate)
        Me.grpItems.Controls.Add(Me.grdSales)
        Me.grpItems.Controls.Add(Me.btnGenerate)
        Me.grpItems.Controls.Add(Me.Label5)
        Me.grpItems.Controls.Add(Me.btnItemDelete)
        Me.grpItems.Controls.Add(Me.btnItemsAdd)
        Me.grpItems.Controls.Add(Me.txtTotal)
        Me.grpItems.Controls.Add(Me.lnkItemsAdd)
        Me.grpItems.Controls.Add(Me.txtPrice)
        Me.grpItems.Controls.Add(Me.txtTax)
        Me.grpItems.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.grpItems.Location = New System.Drawing.Point(12, 196)
        Me.grpItems.Name = "grpItems"
        Me.grpItems.Size = New System.Drawing.Size(592, 200)
        Me.grpItems.TabIndex = 100000007
        Me.grpItems.TabStop = false
        Me.grpItems.Text = "Sales Items"
        '
        'btnAlterSalePrice
        '
        Me.btnAlterSalePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnAlterSalePrice.Image = My.Resources.Resources.Till0b
        Me.btnAlterSalePrice.Location = New System.Drawing.Point(237, 168)
        Me.btnAlterSalePrice.Name = "btnAlterSalePrice"
        Me.btnAlterSalePrice.Size = New System.Drawing.Size(30, 25)
        Me.btnAlterSalePrice.TabIndex = 100000051
        Me.ToolTip1.SetToolTip(Me.btnAlterSalePrice, "Alter Start Date of Selected Item")
        '
        'btnAlterStartDate
        '
        Me.btnAlterStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnAlterStartDate.Image = My.Resources.Resources.calendar
        Me.btnAlterStartDate.Location = New System.Drawing.Point(206, 168)
        Me.btnAlterStartDate.Name = "btnAlterStartDate"
        Me.btnAlterStartDate.Size = New System.Drawing.Size(30, 25)
        Me.btnAlterStartDate.TabIndex = 100000050
        Me.ToolTip1.SetToolTip(Me.btnAlterStartDate, "Alter Start Date of Selected Item")
        '
        'grdSales
        '
        Me.grdSales.AllowUserToAddRows = false
        Me.grdSales.AllowUserToDeleteRows = false
        Me.grdSales.ColumnHeadersHeight = 22
        Me.grdSales.Location = New System.Drawing.Point(8, 19)
        Me.grdSales.Name = "grdSales"
        Me.grdSales.ReadOnly = true
        Me.grdSales.RowHeadersWidth = 12
        Me.grdSales.RowTemplate.Height = 18
        Me.grdSales.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSales.Size = New System.Drawing.Size(576, 143)
        Me.grdSales.TabIndex = 100000049
        Me.ToolTip1.SetToolTip(Me.grdSales, "Double Click to Alter Start Date")
        '
        'btnGenerate
        '
        Me.btnGenerate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnGenerate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGenerate.Location = New System.Drawing.Point(140, 168)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(65, 25)
        Me.btnGenerate.TabIndex = 49
        Me.btnGenerate.Text = "Generate"
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(269, 168)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 20)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Sales Order Totals:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnItemDelete
        '
        Me.btnItemDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnItemDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnItemDelete.Location = New System.Drawing.Point(74, 168)
        Me.btnItemDelete.Name = "btnItemDelete"
        Me.btnItemDelete.Size = New System.Drawing.Size(65, 25)
        Me.btnItemDelete.TabIndex = 45
        Me.btnItemDelete.Text = "Remove"
        '
        'btnItemsAdd
        '
        Me.btnItemsAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnItemsAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnItemsAdd.Location = New System.Drawing.Point(8, 168)
        Me.btnItemsAdd.Name = "btnItemsAdd"
        Me.btnItemsAdd.Size = New System.Drawing.Size(65, 25)
        Me.btnItemsAdd.TabIndex = 44
        Me.btnItemsAdd.Text = "Add"
        '
        'txtTotal
        '
        Me.txtTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTotal.Location = New System.Drawing.Point(496, 168)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = true
        Me.txtTotal.Size = New System.Drawing.Size(72, 20)
        Me.txtTotal.TabIndex = 6
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lnkItemsAdd
        '
        Me.lnkItemsAdd.AutoSize = true
        Me.lnkItemsAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lnkItemsAdd.Location = New System.Drawing.Point(8, 168)
        Me.lnkItemsAdd.Name = "lnkItemsAdd"
        Me.lnkItemsAdd.Size = New System.Drawing.Size(60, 13)
        Me.lnkItemsAdd.TabIndex = 36
        Me.lnkItemsAdd.TabStop = true
        Me.lnkItemsAdd.Text = "Add Item(s)"
        '
        'txtPrice
        '
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtPrice.Location = New System.Drawing.Point(368, 168)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.ReadOnly = true
        Me.txtPrice.Size = New System.Drawing.Size(64, 20)
        Me.txtPrice.TabIndex = 8
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTax
        '
        Me.txtTax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTax.Location = New System.Drawing.Point(432, 168)
        Me.txtTax.Name = "txtTax"
        Me.txtTax.ReadOnly = true
        Me.txtTax.Size = New System.Drawing.Size(64, 20)
        Me.txtTax.TabIndex = 7
        Me.txtTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblArrangementActive)
        Me.GroupBox1.Controls.Add(Me.btnArrangement)
        Me.GroupBox1.Controls.Add(Me.btnPayEdit)
        Me.GroupBox1.Controls.Add(Me.grdPayments)
        Me.GroupBox1.Controls.Add(Me.btnPayDelete)
        Me.GroupBox1.Controls.Add(Me.btnPaymentNew)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox1.Location = New System.Drawing.Point(12, 402)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(426, 133)
        Me.GroupBox1.TabIndex = 100000008
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Payments"
        '
        'lblArrangementActive
        '
        Me.lblArrangementActive.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblArrangementActive.Location = New System.Drawing.Point(393, 103)
        Me.lblArrangementActive.Name = "lblArrangementActive"
        Me.lblArrangementActive.Size = New System.Drawing.Size(27, 24)
        Me.lblArrangementActive.TabIndex = 100000053
        Me.ToolTip1.SetToolTip(Me.lblArrangementActive, "Double-Click To Clear")
        '
        'btnArrangement
        '
        Me.btnArrangement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnArrangement.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnArrangement.Location = New System.Drawing.Point(302, 103)
        Me.btnArrangement.Name = "btnArrangement"
        Me.btnArrangement.Size = New System.Drawing.Size(90, 24)
        Me.btnArrangement.TabIndex = 100000052
        Me.btnArrangement.Text = "Arrangement"
        '
        'btnPayEdit
        '
        Me.btnPayEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnPayEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPayEdit.Location = New System.Drawing.Point(106, 103)
        Me.btnPayEdit.Name = "btnPayEdit"
        Me.btnPayEdit.Size = New System.Drawing.Size(90, 24)
        Me.btnPayEdit.TabIndex = 100000051
        Me.btnPayEdit.Text = "Edit Payment"
        '
        'grdPayments
        '
        Me.grdPayments.AllowUserToAddRows = false
        Me.grdPayments.AllowUserToDeleteRows = false
        Me.grdPayments.ColumnHeadersHeight = 24
        Me.grdPayments.Location = New System.Drawing.Point(8, 15)
        Me.grdPayments.Name = "grdPayments"
        Me.grdPayments.ReadOnly = true
        Me.grdPayments.RowHeadersWidth = 12
        Me.grdPayments.RowTemplate.Height = 18
        Me.grdPayments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPayments.Size = New System.Drawing.Size(412, 82)
        Me.grdPayments.TabIndex = 100000050
        '
        'btnPayDelete
        '
        Me.btnPayDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnPayDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPayDelete.Location = New System.Drawing.Point(204, 103)
        Me.btnPayDelete.Name = "btnPayDelete"
        Me.btnPayDelete.Size = New System.Drawing.Size(90, 24)
        Me.btnPayDelete.TabIndex = 44
        Me.btnPayDelete.Text = "Delete Payment"
        '
        'btnPaymentNew
        '
        Me.btnPaymentNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnPaymentNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPaymentNew.Location = New System.Drawing.Point(8, 103)
        Me.btnPaymentNew.Name = "btnPaymentNew"
        Me.btnPaymentNew.Size = New System.Drawing.Size(90, 24)
        Me.btnPaymentNew.TabIndex = 43
        Me.btnPaymentNew.Text = "New Payment"
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label6.Location = New System.Drawing.Point(444, 463)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 20)
        Me.Label6.TabIndex = 100000019
        Me.Label6.Text = "Balance: "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(444, 440)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 20)
        Me.Label7.TabIndex = 100000018
        Me.Label7.Text = "Total Paid: "
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPaid
        '
        Me.lblPaid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPaid.Location = New System.Drawing.Point(508, 440)
        Me.lblPaid.Name = "lblPaid"
        Me.lblPaid.Size = New System.Drawing.Size(72, 20)
        Me.lblPaid.TabIndex = 100000017
        Me.lblPaid.Text = "Total Paid"
        Me.lblPaid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBalance
        '
        Me.lblBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblBalance.Location = New System.Drawing.Point(508, 463)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(72, 20)
        Me.lblBalance.TabIndex = 100000016
        Me.lblBalance.Text = "Balance"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(538, 492)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(66, 40)
        Me.btnCancel.TabIndex = 100000015
        Me.btnCancel.Text = "Close"
        '
        'btnGeckoSync
        '
        Me.btnGeckoSync.Location = New System.Drawing.Point(586, 417)
        Me.btnGeckoSync.Name = "btnGeckoSync"
        Me.btnGeckoSync.Size = New System.Drawing.Size(18, 69)
        Me.btnGeckoSync.TabIndex = 100000022
        Me.btnGeckoSync.Text = "Sync"
        Me.ToolTip1.SetToolTip(Me.btnGeckoSync, "If the Payments on this screen here, do not match the payments shown in the Geck"& _ 
                "o system, then press this button to re-sync them")
        Me.btnGeckoSync.UseVisualStyleBackColor = true
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(444, 417)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 20)
        Me.Label8.TabIndex = 100000021
        Me.Label8.Text = "Payments:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPmtCount
        '
        Me.lblPmtCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPmtCount.Location = New System.Drawing.Point(508, 417)
        Me.lblPmtCount.Name = "lblPmtCount"
        Me.lblPmtCount.Size = New System.Drawing.Size(72, 20)
        Me.lblPmtCount.TabIndex = 100000020
        Me.lblPmtCount.Text = "Total Paid"
        Me.lblPmtCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnInvoice
        '
        Me.btnInvoice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnInvoice.Image = CType(resources.GetObject("btnInvoice.Image"),System.Drawing.Image)
        Me.btnInvoice.Location = New System.Drawing.Point(444, 492)
        Me.btnInvoice.Name = "btnInvoice"
        Me.btnInvoice.Size = New System.Drawing.Size(66, 40)
        Me.btnInvoice.TabIndex = 100000012
        '
        'Button1
        '
        Me.Button1.Enabled = false
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"),System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(444, 492)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 40)
        Me.Button1.TabIndex = 100000014
        '
        'btnHelp
        '
        Me.btnHelp.Enabled = false
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"),System.Drawing.Image)
        Me.btnHelp.Location = New System.Drawing.Point(484, 492)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(48, 40)
        Me.btnHelp.TabIndex = 100000013
        Me.btnHelp.Visible = false
        '
        'btnSave
        '
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSave.Enabled = false
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"),System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(586, 413)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(32, 28)
        Me.btnSave.TabIndex = 53
        Me.btnSave.Visible = false
        '
        'frmAccountSaleDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(616, 543)
        Me.Controls.Add(Me.btnGeckoSync)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblPmtCount)
        Me.Controls.Add(Me.btnInvoice)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblPaid)
        Me.Controls.Add(Me.lblBalance)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpItems)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.Name = "frmAccountSaleDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Sale Details"
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.grpItems.ResumeLayout(false)
        Me.grpItems.PerformLayout
        CType(Me.grdSales,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox1.ResumeLayout(false)
        CType(Me.grdPayments,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSaleID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSaleDesc As System.Windows.Forms.TextBox
    Friend WithEvents dtpSaleDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents grpItems As System.Windows.Forms.GroupBox
    Friend WithEvents btnGenerate As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnItemDelete As System.Windows.Forms.Button
    Friend WithEvents btnItemsAdd As System.Windows.Forms.Button
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents lnkItemsAdd As System.Windows.Forms.LinkLabel
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtTax As System.Windows.Forms.TextBox
    Friend WithEvents grdSales As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdPayments As System.Windows.Forms.DataGridView
    Friend WithEvents btnPayDelete As System.Windows.Forms.Button
    Friend WithEvents btnPaymentNew As System.Windows.Forms.Button
    Friend WithEvents btnInvoice As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPaid As System.Windows.Forms.Label
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtSaleNotes As System.Windows.Forms.TextBox
    Friend WithEvents btnPayEdit As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnAlterStartDate As System.Windows.Forms.Button
    Friend WithEvents btnAlterSalePrice As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblPmtCount As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lstContacts As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblArrangementActive As System.Windows.Forms.Label
    Friend WithEvents btnArrangement As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstClassTypes As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnGeckoSync As System.Windows.Forms.Button
End Class
