Partial Class frmAccountMaster
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountMaster))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtAccountName = New System.Windows.Forms.TextBox
        Me.cboAccountStatus = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAccountID = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.grdContacts = New System.Windows.Forms.DataGridView
        Me.radContactMale = New System.Windows.Forms.RadioButton
        Me.radContactFemale = New System.Windows.Forms.RadioButton
        Me.txtContactDOB = New System.Windows.Forms.TextBox
        Me._lblLabels_16 = New System.Windows.Forms.Label
        Me._lblLabels_2 = New System.Windows.Forms.Label
        Me.txtContactFirstname = New System.Windows.Forms.TextBox
        Me.txtContactLastname = New System.Windows.Forms.TextBox
        Me.cboContactTitle = New System.Windows.Forms.ComboBox
        Me._lblLabels_1 = New System.Windows.Forms.Label
        Me._lblLabels_0 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.grdAddresses = New System.Windows.Forms.DataGridView
        Me.grdDetails = New System.Windows.Forms.DataGridView
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboContactRelationship = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdSales = New System.Windows.Forms.DataGridView
        Me.grdEnrollments = New System.Windows.Forms.DataGridView
        Me.grdNotes = New System.Windows.Forms.DataGridView
        Me.grdGradings = New System.Windows.Forms.DataGridView
        Me.grdArrangements = New System.Windows.Forms.DataGridView
        Me.grdGradingAndClasses = New System.Windows.Forms.DataGridView
        Me.chkBusinessOwner = New System.Windows.Forms.CheckBox
        Me.btnRpt014 = New System.Windows.Forms.Button
        Me.btnRpt0001 = New System.Windows.Forms.Button
        Me.btnDetailsDel = New System.Windows.Forms.Button
        Me.btnAddressAdd = New System.Windows.Forms.Button
        Me.btnDetailsAdd = New System.Windows.Forms.Button
        Me.btnAddressDel = New System.Windows.Forms.Button
        Me.btnSalesEdit = New System.Windows.Forms.Button
        Me.btnSalesAdd = New System.Windows.Forms.Button
        Me.btnSalesDel = New System.Windows.Forms.Button
        Me.btnArngEdit = New System.Windows.Forms.Button
        Me.btnArngAdd = New System.Windows.Forms.Button
        Me.btnArngDelete = New System.Windows.Forms.Button
        Me.btnGradingsAdd = New System.Windows.Forms.Button
        Me.btnGradingsDelete = New System.Windows.Forms.Button
        Me.btnNotesEdit = New System.Windows.Forms.Button
        Me.btnNotesAdd = New System.Windows.Forms.Button
        Me.btnNotesDelete = New System.Windows.Forms.Button
        Me.btnShowRating = New System.Windows.Forms.Button
        Me.btnContactSave = New System.Windows.Forms.Button
        Me.btnContactDelete = New System.Windows.Forms.Button
        Me.btnContactNew = New System.Windows.Forms.Button
        Me.btnAccountSave = New System.Windows.Forms.Button
        Me.btnAccountReferrerID = New System.Windows.Forms.Button
        Me.btnAccountHelp = New System.Windows.Forms.Button
        Me.btnAccountSourceEdit = New System.Windows.Forms.Button
        Me.btnSaleInactivate = New System.Windows.Forms.Button
        Me.txtMemberCode = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.grdCompetitions = New System.Windows.Forms.DataGridView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.chkDisplayHidden = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtAccountSince = New System.Windows.Forms.TextBox
        Me.txtAccountReferralContact = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cboSourceSpecific = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboSourceGeneral = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cboSourceType = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatusBar = New System.Windows.Forms.ToolStripStatusLabel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cboOccupation = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cboContactRating = New System.Windows.Forms.ComboBox
        Me.lblContactRating = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabAddressAndContact = New System.Windows.Forms.TabPage
        Me.tabSales = New System.Windows.Forms.TabPage
        Me.tabArrangements = New System.Windows.Forms.TabPage
        Me.lblArngConnectionError = New System.Windows.Forms.Label
        Me.tabEnrollments = New System.Windows.Forms.TabPage
        Me.tabGradings = New System.Windows.Forms.TabPage
        Me.lblClassesCount = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lstGradingContacts = New System.Windows.Forms.ListBox
        Me.tabCompetitions = New System.Windows.Forms.TabPage
        Me.lstCompetitionContacts = New System.Windows.Forms.ListBox
        Me.tabNotes = New System.Windows.Forms.TabPage
        Me.tabReports = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnRpt0006 = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.dtpRpt1006To = New System.Windows.Forms.DateTimePicker
        Me.dtpRpt1006From = New System.Windows.Forms.DateTimePicker
        Me.lblSummTotalPrice = New System.Windows.Forms.Label
        Me.lblSummTotalPaid = New System.Windows.Forms.Label
        Me.lblSummTotalBalance = New System.Windows.Forms.Label
        Me.lblSummTotalEnroll = New System.Windows.Forms.Label
        Me.chkContactPrimary = New System.Windows.Forms.CheckBox
        Me.btnFlag = New System.Windows.Forms.Button
        Me.btnEnrollChart = New System.Windows.Forms.Button
        CType(Me.grdContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAddresses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEnrollments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGradings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdArrangements, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGradingAndClasses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCompetitions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabAddressAndContact.SuspendLayout()
        Me.tabSales.SuspendLayout()
        Me.tabArrangements.SuspendLayout()
        Me.tabEnrollments.SuspendLayout()
        Me.tabGradings.SuspendLayout()
        Me.tabCompetitions.SuspendLayout()
        Me.tabNotes.SuspendLayout()
        Me.tabReports.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(218, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Account Name"
        '
        'txtAccountName
        '
        Me.txtAccountName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountName.Location = New System.Drawing.Point(221, 41)
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.Size = New System.Drawing.Size(312, 20)
        Me.txtAccountName.TabIndex = 2
        '
        'cboAccountStatus
        '
        Me.cboAccountStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccountStatus.FormattingEnabled = True
        Me.cboAccountStatus.Location = New System.Drawing.Point(546, 41)
        Me.cboAccountStatus.Name = "cboAccountStatus"
        Me.cboAccountStatus.Size = New System.Drawing.Size(212, 21)
        Me.cboAccountStatus.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(543, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Account Status:"
        '
        'txtAccountID
        '
        Me.txtAccountID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountID.Location = New System.Drawing.Point(9, 41)
        Me.txtAccountID.Name = "txtAccountID"
        Me.txtAccountID.ReadOnly = True
        Me.txtAccountID.Size = New System.Drawing.Size(102, 20)
        Me.txtAccountID.TabIndex = 0
        Me.txtAccountID.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Account Number:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Contacts:"
        '
        'grdContacts
        '
        Me.grdContacts.AllowUserToAddRows = False
        Me.grdContacts.AllowUserToDeleteRows = False
        Me.grdContacts.ColumnHeadersHeight = 22
        Me.grdContacts.Location = New System.Drawing.Point(10, 37)
        Me.grdContacts.Name = "grdContacts"
        Me.grdContacts.ReadOnly = True
        Me.grdContacts.RowHeadersWidth = 12
        Me.grdContacts.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdContacts.RowTemplate.Height = 18
        Me.grdContacts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdContacts.Size = New System.Drawing.Size(280, 130)
        Me.grdContacts.TabIndex = 20
        '
        'radContactMale
        '
        Me.radContactMale.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radContactMale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radContactMale.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.radContactMale.Location = New System.Drawing.Point(296, 70)
        Me.radContactMale.Name = "radContactMale"
        Me.radContactMale.Size = New System.Drawing.Size(48, 16)
        Me.radContactMale.TabIndex = 24
        Me.radContactMale.Text = "Male"
        Me.radContactMale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'radContactFemale
        '
        Me.radContactFemale.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radContactFemale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radContactFemale.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.radContactFemale.Location = New System.Drawing.Point(296, 92)
        Me.radContactFemale.Name = "radContactFemale"
        Me.radContactFemale.Size = New System.Drawing.Size(56, 16)
        Me.radContactFemale.TabIndex = 25
        Me.radContactFemale.Text = "Female"
        Me.radContactFemale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtContactDOB
        '
        Me.txtContactDOB.AcceptsReturn = True
        Me.txtContactDOB.BackColor = System.Drawing.SystemColors.Window
        Me.txtContactDOB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContactDOB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactDOB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContactDOB.Location = New System.Drawing.Point(383, 90)
        Me.txtContactDOB.MaxLength = 0
        Me.txtContactDOB.Name = "txtContactDOB"
        Me.txtContactDOB.Size = New System.Drawing.Size(80, 20)
        Me.txtContactDOB.TabIndex = 26
        '
        '_lblLabels_16
        '
        Me._lblLabels_16.AutoSize = True
        Me._lblLabels_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabels_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabels_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLabels_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblLabels_16.Location = New System.Drawing.Point(383, 70)
        Me._lblLabels_16.Name = "_lblLabels_16"
        Me._lblLabels_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabels_16.Size = New System.Drawing.Size(69, 13)
        Me._lblLabels_16.TabIndex = 100000033
        Me._lblLabels_16.Text = "Date of Birth:"
        '
        '_lblLabels_2
        '
        Me._lblLabels_2.AutoSize = True
        Me._lblLabels_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabels_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabels_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLabels_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblLabels_2.Location = New System.Drawing.Point(471, 20)
        Me._lblLabels_2.Name = "_lblLabels_2"
        Me._lblLabels_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabels_2.Size = New System.Drawing.Size(52, 13)
        Me._lblLabels_2.TabIndex = 100000032
        Me._lblLabels_2.Text = "Surname:"
        '
        'txtContactFirstname
        '
        Me.txtContactFirstname.AcceptsReturn = True
        Me.txtContactFirstname.BackColor = System.Drawing.SystemColors.Window
        Me.txtContactFirstname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContactFirstname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactFirstname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContactFirstname.Location = New System.Drawing.Point(364, 37)
        Me.txtContactFirstname.MaxLength = 0
        Me.txtContactFirstname.Name = "txtContactFirstname"
        Me.txtContactFirstname.Size = New System.Drawing.Size(102, 20)
        Me.txtContactFirstname.TabIndex = 22
        '
        'txtContactLastname
        '
        Me.txtContactLastname.AcceptsReturn = True
        Me.txtContactLastname.BackColor = System.Drawing.SystemColors.Window
        Me.txtContactLastname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContactLastname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactLastname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContactLastname.Location = New System.Drawing.Point(474, 37)
        Me.txtContactLastname.MaxLength = 0
        Me.txtContactLastname.Name = "txtContactLastname"
        Me.txtContactLastname.Size = New System.Drawing.Size(129, 20)
        Me.txtContactLastname.TabIndex = 23
        '
        'cboContactTitle
        '
        Me.cboContactTitle.BackColor = System.Drawing.SystemColors.Window
        Me.cboContactTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboContactTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboContactTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboContactTitle.Location = New System.Drawing.Point(297, 36)
        Me.cboContactTitle.Name = "cboContactTitle"
        Me.cboContactTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboContactTitle.Size = New System.Drawing.Size(59, 21)
        Me.cboContactTitle.TabIndex = 21
        '
        '_lblLabels_1
        '
        Me._lblLabels_1.AutoSize = True
        Me._lblLabels_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabels_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabels_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLabels_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblLabels_1.Location = New System.Drawing.Point(362, 20)
        Me._lblLabels_1.Name = "_lblLabels_1"
        Me._lblLabels_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabels_1.Size = New System.Drawing.Size(60, 13)
        Me._lblLabels_1.TabIndex = 100000031
        Me._lblLabels_1.Text = "First Name:"
        '
        '_lblLabels_0
        '
        Me._lblLabels_0.AutoSize = True
        Me._lblLabels_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabels_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabels_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLabels_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblLabels_0.Location = New System.Drawing.Point(293, 20)
        Me._lblLabels_0.Name = "_lblLabels_0"
        Me._lblLabels_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabels_0.Size = New System.Drawing.Size(30, 13)
        Me._lblLabels_0.TabIndex = 100000030
        Me._lblLabels_0.Text = "Title:"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(719, 544)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 41)
        Me.btnCancel.TabIndex = 9999
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label5.Location = New System.Drawing.Point(6, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 100000035
        Me.Label5.Text = "Addresses:"
        '
        'grdAddresses
        '
        Me.grdAddresses.AllowUserToAddRows = False
        Me.grdAddresses.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAddresses.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdAddresses.ColumnHeadersHeight = 22
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAddresses.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdAddresses.Location = New System.Drawing.Point(6, 19)
        Me.grdAddresses.Name = "grdAddresses"
        Me.grdAddresses.ReadOnly = True
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAddresses.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdAddresses.RowHeadersWidth = 12
        Me.grdAddresses.RowTemplate.Height = 18
        Me.grdAddresses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAddresses.Size = New System.Drawing.Size(345, 164)
        Me.grdAddresses.TabIndex = 50
        Me.ToolTip1.SetToolTip(Me.grdAddresses, "Double Click to Edit")
        '
        'grdDetails
        '
        Me.grdDetails.AllowUserToAddRows = False
        Me.grdDetails.AllowUserToDeleteRows = False
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdDetails.ColumnHeadersHeight = 22
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDetails.DefaultCellStyle = DataGridViewCellStyle11
        Me.grdDetails.Location = New System.Drawing.Point(382, 19)
        Me.grdDetails.Name = "grdDetails"
        Me.grdDetails.ReadOnly = True
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDetails.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grdDetails.RowHeadersWidth = 12
        Me.grdDetails.RowTemplate.Height = 18
        Me.grdDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDetails.Size = New System.Drawing.Size(345, 164)
        Me.grdDetails.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.grdDetails, "Double Click to Edit")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label6.Location = New System.Drawing.Point(380, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 13)
        Me.Label6.TabIndex = 100000037
        Me.Label6.Text = "Other Contact Details:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(305, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(125, 13)
        Me.Label7.TabIndex = 100000046
        Me.Label7.Text = "(Auto-populated if blank):"
        '
        'cboContactRelationship
        '
        Me.cboContactRelationship.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContactRelationship.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboContactRelationship.FormattingEnabled = True
        Me.cboContactRelationship.Location = New System.Drawing.Point(546, 92)
        Me.cboContactRelationship.Name = "cboContactRelationship"
        Me.cboContactRelationship.Size = New System.Drawing.Size(171, 21)
        Me.cboContactRelationship.TabIndex = 30
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(546, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(111, 13)
        Me.Label8.TabIndex = 100000048
        Me.Label8.Text = "Account Relationship:"
        '
        'grdSales
        '
        Me.grdSales.AllowUserToAddRows = False
        Me.grdSales.AllowUserToDeleteRows = False
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSales.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.grdSales.ColumnHeadersHeight = 22
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdSales.DefaultCellStyle = DataGridViewCellStyle10
        Me.grdSales.Location = New System.Drawing.Point(13, 19)
        Me.grdSales.Name = "grdSales"
        Me.grdSales.ReadOnly = True
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSales.RowHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.grdSales.RowHeadersWidth = 12
        Me.grdSales.RowTemplate.Height = 18
        Me.grdSales.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSales.Size = New System.Drawing.Size(709, 164)
        Me.grdSales.TabIndex = 100000048
        Me.ToolTip1.SetToolTip(Me.grdSales, "Double Click to Edit")
        '
        'grdEnrollments
        '
        Me.grdEnrollments.AllowUserToAddRows = False
        Me.grdEnrollments.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEnrollments.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdEnrollments.ColumnHeadersHeight = 22
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdEnrollments.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdEnrollments.Location = New System.Drawing.Point(13, 19)
        Me.grdEnrollments.Name = "grdEnrollments"
        Me.grdEnrollments.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEnrollments.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdEnrollments.RowHeadersWidth = 12
        Me.grdEnrollments.RowTemplate.Height = 18
        Me.grdEnrollments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdEnrollments.Size = New System.Drawing.Size(683, 158)
        Me.grdEnrollments.TabIndex = 100000049
        Me.ToolTip1.SetToolTip(Me.grdEnrollments, "Double Click to Edit")
        '
        'grdNotes
        '
        Me.grdNotes.AllowUserToAddRows = False
        Me.grdNotes.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdNotes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdNotes.ColumnHeadersHeight = 22
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdNotes.DefaultCellStyle = DataGridViewCellStyle7
        Me.grdNotes.Location = New System.Drawing.Point(13, 19)
        Me.grdNotes.Name = "grdNotes"
        Me.grdNotes.ReadOnly = True
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdNotes.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grdNotes.RowHeadersWidth = 12
        Me.grdNotes.RowTemplate.Height = 18
        Me.grdNotes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdNotes.Size = New System.Drawing.Size(709, 164)
        Me.grdNotes.TabIndex = 100000052
        Me.ToolTip1.SetToolTip(Me.grdNotes, "Double Click to Edit")
        '
        'grdGradings
        '
        Me.grdGradings.AllowUserToAddRows = False
        Me.grdGradings.AllowUserToDeleteRows = False
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdGradings.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.grdGradings.ColumnHeadersHeight = 22
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdGradings.DefaultCellStyle = DataGridViewCellStyle16
        Me.grdGradings.Location = New System.Drawing.Point(13, 19)
        Me.grdGradings.Name = "grdGradings"
        Me.grdGradings.ReadOnly = True
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdGradings.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.grdGradings.RowHeadersWidth = 12
        Me.grdGradings.RowTemplate.Height = 18
        Me.grdGradings.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdGradings.Size = New System.Drawing.Size(123, 165)
        Me.grdGradings.TabIndex = 100000056
        Me.ToolTip1.SetToolTip(Me.grdGradings, "Double Click to Edit")
        Me.grdGradings.Visible = False
        '
        'grdArrangements
        '
        Me.grdArrangements.AllowUserToAddRows = False
        Me.grdArrangements.AllowUserToDeleteRows = False
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdArrangements.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.grdArrangements.ColumnHeadersHeight = 22
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdArrangements.DefaultCellStyle = DataGridViewCellStyle19
        Me.grdArrangements.Location = New System.Drawing.Point(6, 12)
        Me.grdArrangements.Name = "grdArrangements"
        Me.grdArrangements.ReadOnly = True
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdArrangements.RowHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.grdArrangements.RowHeadersWidth = 12
        Me.grdArrangements.RowTemplate.Height = 18
        Me.grdArrangements.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdArrangements.Size = New System.Drawing.Size(709, 164)
        Me.grdArrangements.TabIndex = 100000049
        Me.ToolTip1.SetToolTip(Me.grdArrangements, "Double Click to Edit")
        '
        'grdGradingAndClasses
        '
        Me.grdGradingAndClasses.AllowUserToAddRows = False
        Me.grdGradingAndClasses.AllowUserToDeleteRows = False
        Me.grdGradingAndClasses.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdGradingAndClasses.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.grdGradingAndClasses.ColumnHeadersHeight = 22
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdGradingAndClasses.DefaultCellStyle = DataGridViewCellStyle24
        Me.grdGradingAndClasses.Location = New System.Drawing.Point(195, 10)
        Me.grdGradingAndClasses.Name = "grdGradingAndClasses"
        Me.grdGradingAndClasses.ReadOnly = True
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdGradingAndClasses.RowHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.grdGradingAndClasses.RowHeadersWidth = 12
        Me.grdGradingAndClasses.RowTemplate.Height = 18
        Me.grdGradingAndClasses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdGradingAndClasses.Size = New System.Drawing.Size(527, 144)
        Me.grdGradingAndClasses.TabIndex = 100000057
        Me.ToolTip1.SetToolTip(Me.grdGradingAndClasses, "Double Click to Edit")
        '
        'chkBusinessOwner
        '
        Me.chkBusinessOwner.AutoSize = True
        Me.chkBusinessOwner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBusinessOwner.Location = New System.Drawing.Point(470, 130)
        Me.chkBusinessOwner.Name = "chkBusinessOwner"
        Me.chkBusinessOwner.Size = New System.Drawing.Size(63, 17)
        Me.chkBusinessOwner.TabIndex = 29
        Me.chkBusinessOwner.Text = "Owner?"
        Me.ToolTip1.SetToolTip(Me.chkBusinessOwner, "Business Owner Too?")
        Me.chkBusinessOwner.UseVisualStyleBackColor = True
        '
        'btnRpt014
        '
        Me.btnRpt014.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnRpt014.Image = My.Resources.Resources.printer
        Me.btnRpt014.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRpt014.Location = New System.Drawing.Point(12, 544)
        Me.btnRpt014.Name = "btnRpt014"
        Me.btnRpt014.Size = New System.Drawing.Size(96, 41)
        Me.btnRpt014.TabIndex = 100000054
        Me.btnRpt014.Text = "Contact  Summary"
        Me.btnRpt014.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnRpt014, "Print Account Activity Summary")
        Me.btnRpt014.UseVisualStyleBackColor = True
        '
        'btnRpt0001
        '
        Me.btnRpt0001.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnRpt0001.Image = My.Resources.Resources.printer
        Me.btnRpt0001.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRpt0001.Location = New System.Drawing.Point(256, 544)
        Me.btnRpt0001.Name = "btnRpt0001"
        Me.btnRpt0001.Size = New System.Drawing.Size(100, 41)
        Me.btnRpt0001.TabIndex = 100000053
        Me.btnRpt0001.Text = "Registration"
        Me.btnRpt0001.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnRpt0001, "Print Account Data and Registration Form")
        Me.btnRpt0001.UseVisualStyleBackColor = True
        Me.btnRpt0001.Visible = False
        '
        'btnDetailsDel
        '
        Me.btnDetailsDel.Image = My.Resources.Resources.TRASH01
        Me.btnDetailsDel.Location = New System.Drawing.Point(729, 158)
        Me.btnDetailsDel.Name = "btnDetailsDel"
        Me.btnDetailsDel.Size = New System.Drawing.Size(25, 25)
        Me.btnDetailsDel.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.btnDetailsDel, "Remove the Selected Contact Detail from this Account")
        Me.btnDetailsDel.UseVisualStyleBackColor = True
        '
        'btnAddressAdd
        '
        Me.btnAddressAdd.Image = My.Resources.Resources.NewCardHS
        Me.btnAddressAdd.Location = New System.Drawing.Point(354, 19)
        Me.btnAddressAdd.Name = "btnAddressAdd"
        Me.btnAddressAdd.Size = New System.Drawing.Size(25, 25)
        Me.btnAddressAdd.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.btnAddressAdd, "Add a new Postal Address to this Account")
        Me.btnAddressAdd.UseVisualStyleBackColor = True
        '
        'btnDetailsAdd
        '
        Me.btnDetailsAdd.Image = My.Resources.Resources.NewCardHS
        Me.btnDetailsAdd.Location = New System.Drawing.Point(729, 19)
        Me.btnDetailsAdd.Name = "btnDetailsAdd"
        Me.btnDetailsAdd.Size = New System.Drawing.Size(25, 25)
        Me.btnDetailsAdd.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.btnDetailsAdd, "Add new Contact Details to this Account - for example telephone numbers and email" & _
                " addresses")
        Me.btnDetailsAdd.UseVisualStyleBackColor = True
        '
        'btnAddressDel
        '
        Me.btnAddressDel.Image = My.Resources.Resources.TRASH01
        Me.btnAddressDel.Location = New System.Drawing.Point(354, 158)
        Me.btnAddressDel.Name = "btnAddressDel"
        Me.btnAddressDel.Size = New System.Drawing.Size(25, 25)
        Me.btnAddressDel.TabIndex = 52
        Me.ToolTip1.SetToolTip(Me.btnAddressDel, "Remove the Selected Address from this Account")
        Me.btnAddressDel.UseVisualStyleBackColor = True
        '
        'btnSalesEdit
        '
        Me.btnSalesEdit.Image = My.Resources.Resources.tape
        Me.btnSalesEdit.Location = New System.Drawing.Point(728, 65)
        Me.btnSalesEdit.Name = "btnSalesEdit"
        Me.btnSalesEdit.Size = New System.Drawing.Size(25, 25)
        Me.btnSalesEdit.TabIndex = 100000049
        Me.ToolTip1.SetToolTip(Me.btnSalesEdit, "Open This Sales Record For Editing or Viewing")
        Me.btnSalesEdit.UseVisualStyleBackColor = True
        '
        'btnSalesAdd
        '
        Me.btnSalesAdd.Image = My.Resources.Resources.NewCardHS
        Me.btnSalesAdd.Location = New System.Drawing.Point(728, 18)
        Me.btnSalesAdd.Name = "btnSalesAdd"
        Me.btnSalesAdd.Size = New System.Drawing.Size(25, 25)
        Me.btnSalesAdd.TabIndex = 100000046
        Me.ToolTip1.SetToolTip(Me.btnSalesAdd, "Add a new Sales Record to this Account")
        Me.btnSalesAdd.UseVisualStyleBackColor = True
        '
        'btnSalesDel
        '
        Me.btnSalesDel.Image = My.Resources.Resources.TRASH01
        Me.btnSalesDel.Location = New System.Drawing.Point(728, 159)
        Me.btnSalesDel.Name = "btnSalesDel"
        Me.btnSalesDel.Size = New System.Drawing.Size(25, 25)
        Me.btnSalesDel.TabIndex = 100000047
        Me.ToolTip1.SetToolTip(Me.btnSalesDel, "Remove the Selected Sales Record from this Account")
        Me.btnSalesDel.UseVisualStyleBackColor = True
        '
        'btnArngEdit
        '
        Me.btnArngEdit.Image = My.Resources.Resources.tape
        Me.btnArngEdit.Location = New System.Drawing.Point(721, 123)
        Me.btnArngEdit.Name = "btnArngEdit"
        Me.btnArngEdit.Size = New System.Drawing.Size(25, 25)
        Me.btnArngEdit.TabIndex = 100000052
        Me.ToolTip1.SetToolTip(Me.btnArngEdit, "Open This Sales Record For Editing or Viewing")
        Me.btnArngEdit.UseVisualStyleBackColor = True
        '
        'btnArngAdd
        '
        Me.btnArngAdd.Image = My.Resources.Resources.NewCardHS
        Me.btnArngAdd.Location = New System.Drawing.Point(721, 82)
        Me.btnArngAdd.Name = "btnArngAdd"
        Me.btnArngAdd.Size = New System.Drawing.Size(25, 25)
        Me.btnArngAdd.TabIndex = 100000050
        Me.ToolTip1.SetToolTip(Me.btnArngAdd, "Add a new Sales Record to this Account")
        Me.btnArngAdd.UseVisualStyleBackColor = True
        Me.btnArngAdd.Visible = False
        '
        'btnArngDelete
        '
        Me.btnArngDelete.Image = My.Resources.Resources.TRASH01
        Me.btnArngDelete.Location = New System.Drawing.Point(721, 154)
        Me.btnArngDelete.Name = "btnArngDelete"
        Me.btnArngDelete.Size = New System.Drawing.Size(25, 25)
        Me.btnArngDelete.TabIndex = 100000051
        Me.ToolTip1.SetToolTip(Me.btnArngDelete, "Remove the Selected Sales Record from this Account")
        Me.btnArngDelete.UseVisualStyleBackColor = True
        '
        'btnGradingsAdd
        '
        Me.btnGradingsAdd.Image = My.Resources.Resources.NewCardHS
        Me.btnGradingsAdd.Location = New System.Drawing.Point(728, 19)
        Me.btnGradingsAdd.Name = "btnGradingsAdd"
        Me.btnGradingsAdd.Size = New System.Drawing.Size(25, 25)
        Me.btnGradingsAdd.TabIndex = 100000054
        Me.ToolTip1.SetToolTip(Me.btnGradingsAdd, "Add a new Note to this Account")
        Me.btnGradingsAdd.UseVisualStyleBackColor = True
        '
        'btnGradingsDelete
        '
        Me.btnGradingsDelete.Image = My.Resources.Resources.TRASH01
        Me.btnGradingsDelete.Location = New System.Drawing.Point(728, 159)
        Me.btnGradingsDelete.Name = "btnGradingsDelete"
        Me.btnGradingsDelete.Size = New System.Drawing.Size(25, 25)
        Me.btnGradingsDelete.TabIndex = 100000055
        Me.ToolTip1.SetToolTip(Me.btnGradingsDelete, "Remove the Selected Note from this Account")
        Me.btnGradingsDelete.UseVisualStyleBackColor = True
        '
        'btnNotesEdit
        '
        Me.btnNotesEdit.Image = My.Resources.Resources.tape
        Me.btnNotesEdit.Location = New System.Drawing.Point(728, 64)
        Me.btnNotesEdit.Name = "btnNotesEdit"
        Me.btnNotesEdit.Size = New System.Drawing.Size(25, 25)
        Me.btnNotesEdit.TabIndex = 100000053
        Me.ToolTip1.SetToolTip(Me.btnNotesEdit, "Open This Record For Editing or Viewing")
        Me.btnNotesEdit.UseVisualStyleBackColor = True
        '
        'btnNotesAdd
        '
        Me.btnNotesAdd.Image = My.Resources.Resources.NewCardHS
        Me.btnNotesAdd.Location = New System.Drawing.Point(728, 19)
        Me.btnNotesAdd.Name = "btnNotesAdd"
        Me.btnNotesAdd.Size = New System.Drawing.Size(25, 25)
        Me.btnNotesAdd.TabIndex = 100000050
        Me.ToolTip1.SetToolTip(Me.btnNotesAdd, "Add a new Note to this Account")
        Me.btnNotesAdd.UseVisualStyleBackColor = True
        '
        'btnNotesDelete
        '
        Me.btnNotesDelete.Image = My.Resources.Resources.TRASH01
        Me.btnNotesDelete.Location = New System.Drawing.Point(728, 158)
        Me.btnNotesDelete.Name = "btnNotesDelete"
        Me.btnNotesDelete.Size = New System.Drawing.Size(25, 25)
        Me.btnNotesDelete.TabIndex = 100000051
        Me.ToolTip1.SetToolTip(Me.btnNotesDelete, "Remove the Selected Note from this Account")
        Me.btnNotesDelete.UseVisualStyleBackColor = True
        '
        'btnShowRating
        '
        Me.btnShowRating.Image = My.Resources.Resources.Be_Bolt
        Me.btnShowRating.Location = New System.Drawing.Point(733, 143)
        Me.btnShowRating.Name = "btnShowRating"
        Me.btnShowRating.Size = New System.Drawing.Size(25, 25)
        Me.btnShowRating.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.btnShowRating, "Display the Contact's Rating")
        Me.btnShowRating.UseVisualStyleBackColor = True
        '
        'btnContactSave
        '
        Me.btnContactSave.Image = My.Resources.Resources.saveHS1
        Me.btnContactSave.Location = New System.Drawing.Point(723, 62)
        Me.btnContactSave.Name = "btnContactSave"
        Me.btnContactSave.Size = New System.Drawing.Size(35, 35)
        Me.btnContactSave.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.btnContactSave, "Save details of Contact against this Account")
        Me.btnContactSave.UseVisualStyleBackColor = True
        '
        'btnContactDelete
        '
        Me.btnContactDelete.Image = My.Resources.Resources.TRASH01
        Me.btnContactDelete.Location = New System.Drawing.Point(723, 105)
        Me.btnContactDelete.Name = "btnContactDelete"
        Me.btnContactDelete.Size = New System.Drawing.Size(35, 35)
        Me.btnContactDelete.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.btnContactDelete, "Remove the Selected Contact from this Account")
        Me.btnContactDelete.UseVisualStyleBackColor = True
        '
        'btnContactNew
        '
        Me.btnContactNew.Image = My.Resources.Resources.NewCardHS
        Me.btnContactNew.Location = New System.Drawing.Point(723, 19)
        Me.btnContactNew.Name = "btnContactNew"
        Me.btnContactNew.Size = New System.Drawing.Size(35, 35)
        Me.btnContactNew.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me.btnContactNew, "Add a new Contact to this Account")
        Me.btnContactNew.UseVisualStyleBackColor = True
        '
        'btnAccountSave
        '
        Me.btnAccountSave.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAccountSave.Image = My.Resources.Resources.saveHS1
        Me.btnAccountSave.Location = New System.Drawing.Point(707, 66)
        Me.btnAccountSave.Name = "btnAccountSave"
        Me.btnAccountSave.Size = New System.Drawing.Size(51, 50)
        Me.btnAccountSave.TabIndex = 100000053
        Me.ToolTip1.SetToolTip(Me.btnAccountSave, "Save details of Contact against this Account")
        Me.btnAccountSave.UseVisualStyleBackColor = True
        '
        'btnAccountReferrerID
        '
        Me.btnAccountReferrerID.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAccountReferrerID.Image = My.Resources.Resources.search4people
        Me.btnAccountReferrerID.Location = New System.Drawing.Point(167, 86)
        Me.btnAccountReferrerID.Name = "btnAccountReferrerID"
        Me.btnAccountReferrerID.Size = New System.Drawing.Size(25, 25)
        Me.btnAccountReferrerID.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btnAccountReferrerID, "Search for an existing member to indicate who referred this member.")
        Me.btnAccountReferrerID.UseVisualStyleBackColor = True
        '
        'btnAccountHelp
        '
        Me.btnAccountHelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAccountHelp.Enabled = False
        Me.btnAccountHelp.Image = My.Resources.Resources.Information
        Me.btnAccountHelp.Location = New System.Drawing.Point(733, 66)
        Me.btnAccountHelp.Name = "btnAccountHelp"
        Me.btnAccountHelp.Size = New System.Drawing.Size(25, 25)
        Me.btnAccountHelp.TabIndex = 100000055
        Me.ToolTip1.SetToolTip(Me.btnAccountHelp, "Click for more information on what each of these fields means")
        Me.btnAccountHelp.UseVisualStyleBackColor = True
        '
        'btnAccountSourceEdit
        '
        Me.btnAccountSourceEdit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAccountSourceEdit.Enabled = False
        Me.btnAccountSourceEdit.Image = My.Resources.Resources.NewCardHS
        Me.btnAccountSourceEdit.Location = New System.Drawing.Point(733, 91)
        Me.btnAccountSourceEdit.Name = "btnAccountSourceEdit"
        Me.btnAccountSourceEdit.Size = New System.Drawing.Size(25, 25)
        Me.btnAccountSourceEdit.TabIndex = 100000054
        Me.ToolTip1.SetToolTip(Me.btnAccountSourceEdit, "Add a new Contact to this Account")
        Me.btnAccountSourceEdit.UseVisualStyleBackColor = True
        '
        'btnSaleInactivate
        '
        Me.btnSaleInactivate.Image = My.Resources.Resources.DeleteHS
        Me.btnSaleInactivate.Location = New System.Drawing.Point(729, 112)
        Me.btnSaleInactivate.Name = "btnSaleInactivate"
        Me.btnSaleInactivate.Size = New System.Drawing.Size(25, 25)
        Me.btnSaleInactivate.TabIndex = 100000050
        Me.ToolTip1.SetToolTip(Me.btnSaleInactivate, "Inactivate the sales record so that classes cannot be enrolled against it")
        Me.btnSaleInactivate.UseVisualStyleBackColor = True
        '
        'txtMemberCode
        '
        Me.txtMemberCode.AcceptsReturn = True
        Me.txtMemberCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtMemberCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMemberCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemberCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMemberCode.Location = New System.Drawing.Point(611, 37)
        Me.txtMemberCode.MaxLength = 0
        Me.txtMemberCode.Name = "txtMemberCode"
        Me.txtMemberCode.Size = New System.Drawing.Size(105, 20)
        Me.txtMemberCode.TabIndex = 100000052
        Me.ToolTip1.SetToolTip(Me.txtMemberCode, "A Member Code is what can appear on key rings or membership cards, and can make en" & _
                "rolling into classes simpler.")
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(608, 21)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(76, 13)
        Me.Label19.TabIndex = 100000053
        Me.Label19.Text = "Member Code:"
        Me.ToolTip1.SetToolTip(Me.Label19, "A Member Code is what can appear on key rings or membership cards, and can make e" & _
                "nrolling into classes simpler.")
        '
        'grdCompetitions
        '
        Me.grdCompetitions.AllowUserToAddRows = False
        Me.grdCompetitions.AllowUserToDeleteRows = False
        Me.grdCompetitions.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdCompetitions.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.grdCompetitions.ColumnHeadersHeight = 22
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdCompetitions.DefaultCellStyle = DataGridViewCellStyle26
        Me.grdCompetitions.Location = New System.Drawing.Point(195, 10)
        Me.grdCompetitions.Name = "grdCompetitions"
        Me.grdCompetitions.ReadOnly = True
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdCompetitions.RowHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.grdCompetitions.RowHeadersWidth = 12
        Me.grdCompetitions.RowTemplate.Height = 18
        Me.grdCompetitions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCompetitions.Size = New System.Drawing.Size(527, 167)
        Me.grdCompetitions.TabIndex = 100000059
        Me.ToolTip1.SetToolTip(Me.grdCompetitions, "Double Click to Edit")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnAccountSave)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.chkDisplayHidden)
        Me.GroupBox1.Controls.Add(Me.btnAccountReferrerID)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtAccountSince)
        Me.GroupBox1.Controls.Add(Me.txtAccountReferralContact)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.btnAccountHelp)
        Me.GroupBox1.Controls.Add(Me.btnAccountSourceEdit)
        Me.GroupBox1.Controls.Add(Me.cboSourceSpecific)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cboSourceGeneral)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cboSourceType)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtAccountName)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cboAccountStatus)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtAccountID)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox1.Location = New System.Drawing.Point(12, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(767, 127)
        Me.GroupBox1.TabIndex = 100000049
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General Account Information: "
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(196, 83)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(18, 13)
        Me.Label14.TabIndex = 100000061
        Me.Label14.Text = "Or"
        '
        'chkDisplayHidden
        '
        Me.chkDisplayHidden.AutoSize = True
        Me.chkDisplayHidden.Checked = True
        Me.chkDisplayHidden.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDisplayHidden.Location = New System.Drawing.Point(634, 24)
        Me.chkDisplayHidden.Name = "chkDisplayHidden"
        Me.chkDisplayHidden.Size = New System.Drawing.Size(50, 17)
        Me.chkDisplayHidden.TabIndex = 4
        Me.chkDisplayHidden.Text = "More"
        Me.chkDisplayHidden.UseVisualStyleBackColor = True
        Me.chkDisplayHidden.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(118, 25)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(78, 13)
        Me.Label13.TabIndex = 100000059
        Me.Label13.Text = "Member Since:"
        '
        'txtAccountSince
        '
        Me.txtAccountSince.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountSince.Location = New System.Drawing.Point(122, 41)
        Me.txtAccountSince.Name = "txtAccountSince"
        Me.txtAccountSince.ReadOnly = True
        Me.txtAccountSince.Size = New System.Drawing.Size(88, 20)
        Me.txtAccountSince.TabIndex = 1
        Me.txtAccountSince.TabStop = False
        '
        'txtAccountReferralContact
        '
        Me.txtAccountReferralContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountReferralContact.Location = New System.Drawing.Point(10, 91)
        Me.txtAccountReferralContact.Name = "txtAccountReferralContact"
        Me.txtAccountReferralContact.ReadOnly = True
        Me.txtAccountReferralContact.Size = New System.Drawing.Size(159, 20)
        Me.txtAccountReferralContact.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(7, 75)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(133, 13)
        Me.Label12.TabIndex = 100000057
        Me.Label12.Text = "Reffered By (If Applicable):"
        '
        'cboSourceSpecific
        '
        Me.cboSourceSpecific.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSourceSpecific.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSourceSpecific.FormattingEnabled = True
        Me.cboSourceSpecific.Location = New System.Drawing.Point(546, 90)
        Me.cboSourceSpecific.Name = "cboSourceSpecific"
        Me.cboSourceSpecific.Size = New System.Drawing.Size(150, 21)
        Me.cboSourceSpecific.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(546, 75)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 13)
        Me.Label11.TabIndex = 100000052
        Me.Label11.Text = "Specific Code:"
        '
        'cboSourceGeneral
        '
        Me.cboSourceGeneral.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSourceGeneral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSourceGeneral.FormattingEnabled = True
        Me.cboSourceGeneral.Location = New System.Drawing.Point(383, 89)
        Me.cboSourceGeneral.Name = "cboSourceGeneral"
        Me.cboSourceGeneral.Size = New System.Drawing.Size(150, 21)
        Me.cboSourceGeneral.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(382, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 13)
        Me.Label10.TabIndex = 100000050
        Me.Label10.Text = "General Description:"
        '
        'cboSourceType
        '
        Me.cboSourceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSourceType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSourceType.FormattingEnabled = True
        Me.cboSourceType.Location = New System.Drawing.Point(221, 89)
        Me.cboSourceType.Name = "cboSourceType"
        Me.cboSourceType.Size = New System.Drawing.Size(150, 21)
        Me.cboSourceType.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(218, 75)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(114, 13)
        Me.Label9.TabIndex = 100000048
        Me.Label9.Text = "Account Source Type:"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatusBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 595)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(791, 22)
        Me.StatusStrip1.TabIndex = 100000050
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatusBar
        '
        Me.lblStatusBar.Name = "lblStatusBar"
        Me.lblStatusBar.Size = New System.Drawing.Size(776, 17)
        Me.lblStatusBar.Spring = True
        Me.lblStatusBar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtMemberCode)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.cboOccupation)
        Me.GroupBox2.Controls.Add(Me.btnShowRating)
        Me.GroupBox2.Controls.Add(Me.chkBusinessOwner)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.cboContactRating)
        Me.GroupBox2.Controls.Add(Me.lblContactRating)
        Me.GroupBox2.Controls.Add(Me.grdContacts)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me._lblLabels_0)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me._lblLabels_1)
        Me.GroupBox2.Controls.Add(Me.cboContactRelationship)
        Me.GroupBox2.Controls.Add(Me.cboContactTitle)
        Me.GroupBox2.Controls.Add(Me.txtContactLastname)
        Me.GroupBox2.Controls.Add(Me.txtContactFirstname)
        Me.GroupBox2.Controls.Add(Me._lblLabels_2)
        Me.GroupBox2.Controls.Add(Me._lblLabels_16)
        Me.GroupBox2.Controls.Add(Me.btnContactSave)
        Me.GroupBox2.Controls.Add(Me.txtContactDOB)
        Me.GroupBox2.Controls.Add(Me.btnContactDelete)
        Me.GroupBox2.Controls.Add(Me.radContactFemale)
        Me.GroupBox2.Controls.Add(Me.btnContactNew)
        Me.GroupBox2.Controls.Add(Me.radContactMale)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox2.Location = New System.Drawing.Point(12, 133)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(767, 173)
        Me.GroupBox2.TabIndex = 100000051
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Account Contacts (Members):"
        '
        'cboOccupation
        '
        Me.cboOccupation.BackColor = System.Drawing.SystemColors.Window
        Me.cboOccupation.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboOccupation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOccupation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboOccupation.Location = New System.Drawing.Point(296, 146)
        Me.cboOccupation.Name = "cboOccupation"
        Me.cboOccupation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboOccupation.Size = New System.Drawing.Size(240, 21)
        Me.cboOccupation.TabIndex = 28
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(294, 130)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(65, 13)
        Me.Label18.TabIndex = 100000051
        Me.Label18.Text = "Occupation:"
        '
        'cboContactRating
        '
        Me.cboContactRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContactRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboContactRating.FormattingEnabled = True
        Me.cboContactRating.Location = New System.Drawing.Point(546, 146)
        Me.cboContactRating.Name = "cboContactRating"
        Me.cboContactRating.Size = New System.Drawing.Size(171, 21)
        Me.cboContactRating.TabIndex = 31
        Me.cboContactRating.Visible = False
        '
        'lblContactRating
        '
        Me.lblContactRating.AutoSize = True
        Me.lblContactRating.BackColor = System.Drawing.SystemColors.Control
        Me.lblContactRating.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContactRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContactRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContactRating.Location = New System.Drawing.Point(546, 130)
        Me.lblContactRating.Name = "lblContactRating"
        Me.lblContactRating.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContactRating.Size = New System.Drawing.Size(81, 13)
        Me.lblContactRating.TabIndex = 100000049
        Me.lblContactRating.Text = "Contact Rating:"
        Me.lblContactRating.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabAddressAndContact)
        Me.TabControl1.Controls.Add(Me.tabSales)
        Me.TabControl1.Controls.Add(Me.tabArrangements)
        Me.TabControl1.Controls.Add(Me.tabEnrollments)
        Me.TabControl1.Controls.Add(Me.tabGradings)
        Me.TabControl1.Controls.Add(Me.tabCompetitions)
        Me.TabControl1.Controls.Add(Me.tabNotes)
        Me.TabControl1.Controls.Add(Me.tabReports)
        Me.TabControl1.ItemSize = New System.Drawing.Size(150, 18)
        Me.TabControl1.Location = New System.Drawing.Point(12, 323)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(767, 215)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 100000052
        '
        'tabAddressAndContact
        '
        Me.tabAddressAndContact.Controls.Add(Me.grdAddresses)
        Me.tabAddressAndContact.Controls.Add(Me.Label5)
        Me.tabAddressAndContact.Controls.Add(Me.Label6)
        Me.tabAddressAndContact.Controls.Add(Me.grdDetails)
        Me.tabAddressAndContact.Controls.Add(Me.btnDetailsDel)
        Me.tabAddressAndContact.Controls.Add(Me.btnAddressAdd)
        Me.tabAddressAndContact.Controls.Add(Me.btnDetailsAdd)
        Me.tabAddressAndContact.Controls.Add(Me.btnAddressDel)
        Me.tabAddressAndContact.Location = New System.Drawing.Point(4, 22)
        Me.tabAddressAndContact.Name = "tabAddressAndContact"
        Me.tabAddressAndContact.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAddressAndContact.Size = New System.Drawing.Size(759, 189)
        Me.tabAddressAndContact.TabIndex = 0
        Me.tabAddressAndContact.Text = "Address & Contact Details"
        Me.tabAddressAndContact.UseVisualStyleBackColor = True
        '
        'tabSales
        '
        Me.tabSales.Controls.Add(Me.btnSaleInactivate)
        Me.tabSales.Controls.Add(Me.btnSalesEdit)
        Me.tabSales.Controls.Add(Me.grdSales)
        Me.tabSales.Controls.Add(Me.btnSalesAdd)
        Me.tabSales.Controls.Add(Me.btnSalesDel)
        Me.tabSales.Location = New System.Drawing.Point(4, 22)
        Me.tabSales.Name = "tabSales"
        Me.tabSales.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSales.Size = New System.Drawing.Size(759, 189)
        Me.tabSales.TabIndex = 1
        Me.tabSales.Text = "Sales And Payments"
        Me.tabSales.UseVisualStyleBackColor = True
        '
        'tabArrangements
        '
        Me.tabArrangements.Controls.Add(Me.lblArngConnectionError)
        Me.tabArrangements.Controls.Add(Me.grdArrangements)
        Me.tabArrangements.Controls.Add(Me.btnArngEdit)
        Me.tabArrangements.Controls.Add(Me.btnArngAdd)
        Me.tabArrangements.Controls.Add(Me.btnArngDelete)
        Me.tabArrangements.Location = New System.Drawing.Point(4, 22)
        Me.tabArrangements.Name = "tabArrangements"
        Me.tabArrangements.Size = New System.Drawing.Size(759, 189)
        Me.tabArrangements.TabIndex = 6
        Me.tabArrangements.Text = "Arrangements"
        Me.tabArrangements.UseVisualStyleBackColor = True
        '
        'lblArngConnectionError
        '
        Me.lblArngConnectionError.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblArngConnectionError.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArngConnectionError.ForeColor = System.Drawing.Color.Red
        Me.lblArngConnectionError.Location = New System.Drawing.Point(164, 55)
        Me.lblArngConnectionError.Name = "lblArngConnectionError"
        Me.lblArngConnectionError.Size = New System.Drawing.Size(399, 78)
        Me.lblArngConnectionError.TabIndex = 100000053
        Me.lblArngConnectionError.Text = "Due to an Error Connecting To the Pritaza Gecko Payment System, Payment Arrangem" & _
            "ents Cannot be Loaded at this Time."
        Me.lblArngConnectionError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblArngConnectionError.Visible = False
        '
        'tabEnrollments
        '
        Me.tabEnrollments.Controls.Add(Me.btnEnrollChart)
        Me.tabEnrollments.Controls.Add(Me.grdEnrollments)
        Me.tabEnrollments.Location = New System.Drawing.Point(4, 22)
        Me.tabEnrollments.Name = "tabEnrollments"
        Me.tabEnrollments.Size = New System.Drawing.Size(759, 189)
        Me.tabEnrollments.TabIndex = 2
        Me.tabEnrollments.Text = "Enrollments"
        Me.tabEnrollments.UseVisualStyleBackColor = True
        '
        'tabGradings
        '
        Me.tabGradings.Controls.Add(Me.lblClassesCount)
        Me.tabGradings.Controls.Add(Me.Label17)
        Me.tabGradings.Controls.Add(Me.lstGradingContacts)
        Me.tabGradings.Controls.Add(Me.grdGradingAndClasses)
        Me.tabGradings.Controls.Add(Me.grdGradings)
        Me.tabGradings.Controls.Add(Me.btnGradingsAdd)
        Me.tabGradings.Controls.Add(Me.btnGradingsDelete)
        Me.tabGradings.Location = New System.Drawing.Point(4, 22)
        Me.tabGradings.Name = "tabGradings"
        Me.tabGradings.Size = New System.Drawing.Size(759, 189)
        Me.tabGradings.TabIndex = 4
        Me.tabGradings.Text = "Gradings"
        Me.tabGradings.UseVisualStyleBackColor = True
        '
        'lblClassesCount
        '
        Me.lblClassesCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClassesCount.Location = New System.Drawing.Point(654, 157)
        Me.lblClassesCount.Name = "lblClassesCount"
        Me.lblClassesCount.Size = New System.Drawing.Size(58, 23)
        Me.lblClassesCount.TabIndex = 100000060
        Me.lblClassesCount.Text = "0"
        Me.lblClassesCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Location = New System.Drawing.Point(568, 157)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 23)
        Me.Label17.TabIndex = 100000059
        Me.Label17.Text = "Total Classes:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstGradingContacts
        '
        Me.lstGradingContacts.FormattingEnabled = True
        Me.lstGradingContacts.Location = New System.Drawing.Point(13, 10)
        Me.lstGradingContacts.Name = "lstGradingContacts"
        Me.lstGradingContacts.Size = New System.Drawing.Size(152, 134)
        Me.lstGradingContacts.TabIndex = 100000058
        '
        'tabCompetitions
        '
        Me.tabCompetitions.Controls.Add(Me.lstCompetitionContacts)
        Me.tabCompetitions.Controls.Add(Me.grdCompetitions)
        Me.tabCompetitions.Location = New System.Drawing.Point(4, 22)
        Me.tabCompetitions.Name = "tabCompetitions"
        Me.tabCompetitions.Size = New System.Drawing.Size(759, 189)
        Me.tabCompetitions.TabIndex = 7
        Me.tabCompetitions.Text = "Competitions"
        Me.tabCompetitions.UseVisualStyleBackColor = True
        '
        'lstCompetitionContacts
        '
        Me.lstCompetitionContacts.FormattingEnabled = True
        Me.lstCompetitionContacts.Location = New System.Drawing.Point(13, 10)
        Me.lstCompetitionContacts.Name = "lstCompetitionContacts"
        Me.lstCompetitionContacts.Size = New System.Drawing.Size(152, 134)
        Me.lstCompetitionContacts.TabIndex = 100000060
        '
        'tabNotes
        '
        Me.tabNotes.Controls.Add(Me.grdNotes)
        Me.tabNotes.Controls.Add(Me.btnNotesEdit)
        Me.tabNotes.Controls.Add(Me.btnNotesAdd)
        Me.tabNotes.Controls.Add(Me.btnNotesDelete)
        Me.tabNotes.Location = New System.Drawing.Point(4, 22)
        Me.tabNotes.Name = "tabNotes"
        Me.tabNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNotes.Size = New System.Drawing.Size(759, 189)
        Me.tabNotes.TabIndex = 3
        Me.tabNotes.Text = "Notes"
        Me.tabNotes.UseVisualStyleBackColor = True
        '
        'tabReports
        '
        Me.tabReports.Controls.Add(Me.GroupBox3)
        Me.tabReports.Location = New System.Drawing.Point(4, 22)
        Me.tabReports.Name = "tabReports"
        Me.tabReports.Size = New System.Drawing.Size(759, 189)
        Me.tabReports.TabIndex = 5
        Me.tabReports.Text = "Reports"
        Me.tabReports.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnRpt0006)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.dtpRpt1006To)
        Me.GroupBox3.Controls.Add(Me.dtpRpt1006From)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(222, 114)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Tax Invoice By Sales Lines"
        '
        'btnRpt0006
        '
        Me.btnRpt0006.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnRpt0006.Image = My.Resources.Resources.printer
        Me.btnRpt0006.Location = New System.Drawing.Point(114, 42)
        Me.btnRpt0006.Name = "btnRpt0006"
        Me.btnRpt0006.Size = New System.Drawing.Size(102, 66)
        Me.btnRpt0006.TabIndex = 100000055
        Me.btnRpt0006.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRpt0006.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(3, 72)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(23, 13)
        Me.Label16.TabIndex = 100000035
        Me.Label16.Text = "To:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(6, 26)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(33, 13)
        Me.Label15.TabIndex = 100000034
        Me.Label15.Text = "From:"
        '
        'dtpRpt1006To
        '
        Me.dtpRpt1006To.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpRpt1006To.Location = New System.Drawing.Point(6, 88)
        Me.dtpRpt1006To.Name = "dtpRpt1006To"
        Me.dtpRpt1006To.Size = New System.Drawing.Size(102, 20)
        Me.dtpRpt1006To.TabIndex = 1
        '
        'dtpRpt1006From
        '
        Me.dtpRpt1006From.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpRpt1006From.Location = New System.Drawing.Point(6, 42)
        Me.dtpRpt1006From.Name = "dtpRpt1006From"
        Me.dtpRpt1006From.Size = New System.Drawing.Size(102, 20)
        Me.dtpRpt1006From.TabIndex = 0
        '
        'lblSummTotalPrice
        '
        Me.lblSummTotalPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSummTotalPrice.Location = New System.Drawing.Point(329, 544)
        Me.lblSummTotalPrice.Name = "lblSummTotalPrice"
        Me.lblSummTotalPrice.Size = New System.Drawing.Size(80, 23)
        Me.lblSummTotalPrice.TabIndex = 100000050
        Me.lblSummTotalPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSummTotalPrice.Visible = False
        '
        'lblSummTotalPaid
        '
        Me.lblSummTotalPaid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSummTotalPaid.Location = New System.Drawing.Point(409, 544)
        Me.lblSummTotalPaid.Name = "lblSummTotalPaid"
        Me.lblSummTotalPaid.Size = New System.Drawing.Size(80, 23)
        Me.lblSummTotalPaid.TabIndex = 100000051
        Me.lblSummTotalPaid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSummTotalPaid.Visible = False
        '
        'lblSummTotalBalance
        '
        Me.lblSummTotalBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSummTotalBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummTotalBalance.ForeColor = System.Drawing.Color.Red
        Me.lblSummTotalBalance.Location = New System.Drawing.Point(489, 544)
        Me.lblSummTotalBalance.Name = "lblSummTotalBalance"
        Me.lblSummTotalBalance.Size = New System.Drawing.Size(80, 23)
        Me.lblSummTotalBalance.TabIndex = 100000052
        Me.lblSummTotalBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSummTotalBalance.Visible = False
        '
        'lblSummTotalEnroll
        '
        Me.lblSummTotalEnroll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSummTotalEnroll.Location = New System.Drawing.Point(569, 544)
        Me.lblSummTotalEnroll.Name = "lblSummTotalEnroll"
        Me.lblSummTotalEnroll.Size = New System.Drawing.Size(70, 23)
        Me.lblSummTotalEnroll.TabIndex = 100000057
        Me.lblSummTotalEnroll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSummTotalEnroll.Visible = False
        '
        'chkContactPrimary
        '
        Me.chkContactPrimary.AutoSize = True
        Me.chkContactPrimary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkContactPrimary.Location = New System.Drawing.Point(601, 575)
        Me.chkContactPrimary.Name = "chkContactPrimary"
        Me.chkContactPrimary.Size = New System.Drawing.Size(111, 17)
        Me.chkContactPrimary.TabIndex = 100000054
        Me.chkContactPrimary.Text = "Is Primary Contact"
        Me.chkContactPrimary.UseVisualStyleBackColor = True
        Me.chkContactPrimary.Visible = False
        '
        'btnFlag
        '
        Me.btnFlag.Image = My.Resources.Resources.red_flag1
        Me.btnFlag.Location = New System.Drawing.Point(114, 544)
        Me.btnFlag.Name = "btnFlag"
        Me.btnFlag.Size = New System.Drawing.Size(74, 41)
        Me.btnFlag.TabIndex = 100000056
        Me.btnFlag.UseVisualStyleBackColor = True
        Me.btnFlag.Visible = False
        '
        'btnEnrollChart
        '
        Me.btnEnrollChart.Image = My.Resources.Resources.chart_line
        Me.btnEnrollChart.Location = New System.Drawing.Point(703, 19)
        Me.btnEnrollChart.Name = "btnEnrollChart"
        Me.btnEnrollChart.Size = New System.Drawing.Size(51, 43)
        Me.btnEnrollChart.TabIndex = 100000050
        Me.btnEnrollChart.UseVisualStyleBackColor = True
        '
        'frmAccountMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(791, 617)
        Me.Controls.Add(Me.chkContactPrimary)
        Me.Controls.Add(Me.lblSummTotalEnroll)
        Me.Controls.Add(Me.lblSummTotalPrice)
        Me.Controls.Add(Me.lblSummTotalPaid)
        Me.Controls.Add(Me.lblSummTotalBalance)
        Me.Controls.Add(Me.btnFlag)
        Me.Controls.Add(Me.btnRpt014)
        Me.Controls.Add(Me.btnRpt0001)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAccountMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "[New Account / Account Name]"
        CType(Me.grdContacts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAddresses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSales, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEnrollments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGradings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdArrangements, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGradingAndClasses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCompetitions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tabAddressAndContact.ResumeLayout(False)
        Me.tabAddressAndContact.PerformLayout()
        Me.tabSales.ResumeLayout(False)
        Me.tabArrangements.ResumeLayout(False)
        Me.tabEnrollments.ResumeLayout(False)
        Me.tabGradings.ResumeLayout(False)
        Me.tabCompetitions.ResumeLayout(False)
        Me.tabNotes.ResumeLayout(False)
        Me.tabReports.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
