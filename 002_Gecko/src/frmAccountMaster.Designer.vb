<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountMaster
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountMaster))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdContacts = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me._lblLabels_0 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me._lblLabels_1 = New System.Windows.Forms.Label()
        Me.cboContactRelationship = New System.Windows.Forms.ComboBox()
        Me.cboContactTitle = New System.Windows.Forms.ComboBox()
        Me.txtContactLastname = New System.Windows.Forms.TextBox()
        Me.txtContactFirstname = New System.Windows.Forms.TextBox()
        Me._lblLabels_2 = New System.Windows.Forms.Label()
        Me._lblLabels_16 = New System.Windows.Forms.Label()
        Me.btnContactSave = New System.Windows.Forms.Button()
        Me.txtContactDOB = New System.Windows.Forms.TextBox()
        Me.btnContactDelete = New System.Windows.Forms.Button()
        Me.radContactFemale = New System.Windows.Forms.RadioButton()
        Me.btnContactNew = New System.Windows.Forms.Button()
        Me.radContactMale = New System.Windows.Forms.RadioButton()
        Me.tabAddressAndContact = New System.Windows.Forms.TabPage()
        Me.grdAddresses = New System.Windows.Forms.DataGridView()
        Me.grdDetails = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnDetailsDel = New System.Windows.Forms.Button()
        Me.btnAddressAdd = New System.Windows.Forms.Button()
        Me.btnDetailsAdd = New System.Windows.Forms.Button()
        Me.btnAddressDel = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabArrangements = New System.Windows.Forms.TabPage()
        Me.lblArngConnectionError = New System.Windows.Forms.Label()
        Me.btnArngEdit = New System.Windows.Forms.Button()
        Me.btnArngAdd = New System.Windows.Forms.Button()
        Me.btnArngDelete = New System.Windows.Forms.Button()
        Me.grdArrangements = New System.Windows.Forms.DataGridView()
        Me.tabNotes = New System.Windows.Forms.TabPage()
        Me.grdNotes = New System.Windows.Forms.DataGridView()
        Me.btnNotesEdit = New System.Windows.Forms.Button()
        Me.btnNotesAdd = New System.Windows.Forms.Button()
        Me.btnNotesDelete = New System.Windows.Forms.Button()
        Me.lblStatusBar = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtAccountSince = New System.Windows.Forms.TextBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtAccountIDExt = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnAccountHelp = New System.Windows.Forms.Button()
        Me.btnAccountSave = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAccountName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboAccountStatus = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAccountID = New System.Windows.Forms.TextBox()
        Me.lblSummTotalPrice = New System.Windows.Forms.Label()
        Me.lblSummTotalPaid = New System.Windows.Forms.Label()
        Me.lblSummTotalBalance = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnRpt0001 = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblSummTotalEnroll = New System.Windows.Forms.Label()
        Me.btnFlag = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAddressAndContact.SuspendLayout()
        CType(Me.grdAddresses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabArrangements.SuspendLayout()
        CType(Me.grdArrangements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNotes.SuspendLayout()
        CType(Me.grdNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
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
        Me.GroupBox2.Location = New System.Drawing.Point(17, 139)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(620, 134)
        Me.GroupBox2.TabIndex = 100000062
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Account Contacts (Members):"
        '
        'grdContacts
        '
        Me.grdContacts.AllowUserToAddRows = False
        Me.grdContacts.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdContacts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdContacts.ColumnHeadersHeight = 22
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.HotTrack
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdContacts.DefaultCellStyle = DataGridViewCellStyle6
        Me.grdContacts.Location = New System.Drawing.Point(10, 37)
        Me.grdContacts.Name = "grdContacts"
        Me.grdContacts.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdContacts.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdContacts.RowHeadersWidth = 12
        Me.grdContacts.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdContacts.RowTemplate.Height = 18
        Me.grdContacts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdContacts.Size = New System.Drawing.Size(252, 84)
        Me.grdContacts.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(7, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Contacts:"
        '
        '_lblLabels_0
        '
        Me._lblLabels_0.AutoSize = True
        Me._lblLabels_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabels_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabels_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLabels_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblLabels_0.Location = New System.Drawing.Point(275, 20)
        Me._lblLabels_0.Name = "_lblLabels_0"
        Me._lblLabels_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabels_0.Size = New System.Drawing.Size(30, 13)
        Me._lblLabels_0.TabIndex = 100000030
        Me._lblLabels_0.Text = "Title:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(446, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(111, 13)
        Me.Label8.TabIndex = 100000048
        Me.Label8.Text = "Account Relationship:"
        '
        '_lblLabels_1
        '
        Me._lblLabels_1.AutoSize = True
        Me._lblLabels_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabels_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabels_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLabels_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblLabels_1.Location = New System.Drawing.Point(352, 20)
        Me._lblLabels_1.Name = "_lblLabels_1"
        Me._lblLabels_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabels_1.Size = New System.Drawing.Size(60, 13)
        Me._lblLabels_1.TabIndex = 100000031
        Me._lblLabels_1.Text = "First Name:"
        '
        'cboContactRelationship
        '
        Me.cboContactRelationship.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContactRelationship.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboContactRelationship.FormattingEnabled = True
        Me.cboContactRelationship.Location = New System.Drawing.Point(447, 96)
        Me.cboContactRelationship.Name = "cboContactRelationship"
        Me.cboContactRelationship.Size = New System.Drawing.Size(135, 21)
        Me.cboContactRelationship.TabIndex = 100000047
        '
        'cboContactTitle
        '
        Me.cboContactTitle.BackColor = System.Drawing.SystemColors.Window
        Me.cboContactTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboContactTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboContactTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboContactTitle.Location = New System.Drawing.Point(278, 37)
        Me.cboContactTitle.Name = "cboContactTitle"
        Me.cboContactTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboContactTitle.Size = New System.Drawing.Size(62, 21)
        Me.cboContactTitle.TabIndex = 4
        '
        'txtContactLastname
        '
        Me.txtContactLastname.AcceptsReturn = True
        Me.txtContactLastname.BackColor = System.Drawing.SystemColors.Window
        Me.txtContactLastname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContactLastname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactLastname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContactLastname.Location = New System.Drawing.Point(447, 37)
        Me.txtContactLastname.MaxLength = 0
        Me.txtContactLastname.Name = "txtContactLastname"
        Me.txtContactLastname.Size = New System.Drawing.Size(135, 20)
        Me.txtContactLastname.TabIndex = 6
        '
        'txtContactFirstname
        '
        Me.txtContactFirstname.AcceptsReturn = True
        Me.txtContactFirstname.BackColor = System.Drawing.SystemColors.Window
        Me.txtContactFirstname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContactFirstname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactFirstname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContactFirstname.Location = New System.Drawing.Point(343, 37)
        Me.txtContactFirstname.MaxLength = 0
        Me.txtContactFirstname.Name = "txtContactFirstname"
        Me.txtContactFirstname.Size = New System.Drawing.Size(101, 20)
        Me.txtContactFirstname.TabIndex = 5
        '
        '_lblLabels_2
        '
        Me._lblLabels_2.AutoSize = True
        Me._lblLabels_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabels_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabels_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLabels_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblLabels_2.Location = New System.Drawing.Point(445, 20)
        Me._lblLabels_2.Name = "_lblLabels_2"
        Me._lblLabels_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabels_2.Size = New System.Drawing.Size(52, 13)
        Me._lblLabels_2.TabIndex = 100000032
        Me._lblLabels_2.Text = "Surname:"
        '
        '_lblLabels_16
        '
        Me._lblLabels_16.AutoSize = True
        Me._lblLabels_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabels_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabels_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLabels_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblLabels_16.Location = New System.Drawing.Point(278, 75)
        Me._lblLabels_16.Name = "_lblLabels_16"
        Me._lblLabels_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabels_16.Size = New System.Drawing.Size(69, 13)
        Me._lblLabels_16.TabIndex = 100000033
        Me._lblLabels_16.Text = "Date of Birth:"
        '
        'btnContactSave
        '
        Me.btnContactSave.Image = My.Resources.Resources.saveHS
        Me.btnContactSave.Location = New System.Drawing.Point(588, 63)
        Me.btnContactSave.Name = "btnContactSave"
        Me.btnContactSave.Size = New System.Drawing.Size(25, 25)
        Me.btnContactSave.TabIndex = 100000041
        Me.ToolTip1.SetToolTip(Me.btnContactSave, "Save details of Contact against this Account")
        Me.btnContactSave.UseVisualStyleBackColor = True
        '
        'txtContactDOB
        '
        Me.txtContactDOB.AcceptsReturn = True
        Me.txtContactDOB.BackColor = System.Drawing.SystemColors.Window
        Me.txtContactDOB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContactDOB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactDOB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContactDOB.Location = New System.Drawing.Point(281, 94)
        Me.txtContactDOB.MaxLength = 0
        Me.txtContactDOB.Name = "txtContactDOB"
        Me.txtContactDOB.Size = New System.Drawing.Size(80, 20)
        Me.txtContactDOB.TabIndex = 7
        '
        'btnContactDelete
        '
        Me.btnContactDelete.Image = My.Resources.Resources.TRASH01
        Me.btnContactDelete.Location = New System.Drawing.Point(588, 96)
        Me.btnContactDelete.Name = "btnContactDelete"
        Me.btnContactDelete.Size = New System.Drawing.Size(25, 25)
        Me.btnContactDelete.TabIndex = 100000040
        Me.ToolTip1.SetToolTip(Me.btnContactDelete, "Remove the Selected Contact from this Account")
        Me.btnContactDelete.UseVisualStyleBackColor = True
        '
        'radContactFemale
        '
        Me.radContactFemale.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radContactFemale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radContactFemale.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.radContactFemale.Location = New System.Drawing.Point(374, 98)
        Me.radContactFemale.Name = "radContactFemale"
        Me.radContactFemale.Size = New System.Drawing.Size(56, 16)
        Me.radContactFemale.TabIndex = 9
        Me.radContactFemale.Text = "Female"
        Me.radContactFemale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnContactNew
        '
        Me.btnContactNew.Image = My.Resources.Resources.NewCardHS
        Me.btnContactNew.Location = New System.Drawing.Point(588, 32)
        Me.btnContactNew.Name = "btnContactNew"
        Me.btnContactNew.Size = New System.Drawing.Size(25, 25)
        Me.btnContactNew.TabIndex = 100000039
        Me.ToolTip1.SetToolTip(Me.btnContactNew, "Add a new Contact to this Account")
        Me.btnContactNew.UseVisualStyleBackColor = True
        '
        'radContactMale
        '
        Me.radContactMale.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radContactMale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radContactMale.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.radContactMale.Location = New System.Drawing.Point(374, 76)
        Me.radContactMale.Name = "radContactMale"
        Me.radContactMale.Size = New System.Drawing.Size(48, 16)
        Me.radContactMale.TabIndex = 8
        Me.radContactMale.Text = "Male"
        Me.radContactMale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabAddressAndContact
        '
        Me.tabAddressAndContact.Controls.Add(Me.grdAddresses)
        Me.tabAddressAndContact.Controls.Add(Me.grdDetails)
        Me.tabAddressAndContact.Controls.Add(Me.Label5)
        Me.tabAddressAndContact.Controls.Add(Me.Label6)
        Me.tabAddressAndContact.Controls.Add(Me.btnDetailsDel)
        Me.tabAddressAndContact.Controls.Add(Me.btnAddressAdd)
        Me.tabAddressAndContact.Controls.Add(Me.btnDetailsAdd)
        Me.tabAddressAndContact.Controls.Add(Me.btnAddressDel)
        Me.tabAddressAndContact.Location = New System.Drawing.Point(4, 22)
        Me.tabAddressAndContact.Name = "tabAddressAndContact"
        Me.tabAddressAndContact.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAddressAndContact.Size = New System.Drawing.Size(612, 189)
        Me.tabAddressAndContact.TabIndex = 0
        Me.tabAddressAndContact.Text = "Address & Contact Details"
        Me.tabAddressAndContact.UseVisualStyleBackColor = True
        '
        'grdAddresses
        '
        Me.grdAddresses.AllowUserToAddRows = False
        Me.grdAddresses.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAddresses.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdAddresses.ColumnHeadersHeight = 22
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAddresses.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdAddresses.Location = New System.Drawing.Point(6, 20)
        Me.grdAddresses.Name = "grdAddresses"
        Me.grdAddresses.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAddresses.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdAddresses.RowHeadersWidth = 12
        Me.grdAddresses.RowTemplate.Height = 18
        Me.grdAddresses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAddresses.Size = New System.Drawing.Size(252, 163)
        Me.grdAddresses.TabIndex = 100000036
        Me.ToolTip1.SetToolTip(Me.grdAddresses, "Double Click to Edit")
        '
        'grdDetails
        '
        Me.grdDetails.AllowUserToAddRows = False
        Me.grdDetails.AllowUserToDeleteRows = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdDetails.ColumnHeadersHeight = 22
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDetails.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdDetails.Location = New System.Drawing.Point(307, 20)
        Me.grdDetails.Name = "grdDetails"
        Me.grdDetails.ReadOnly = True
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDetails.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdDetails.RowHeadersWidth = 12
        Me.grdDetails.RowTemplate.Height = 18
        Me.grdDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDetails.Size = New System.Drawing.Size(274, 163)
        Me.grdDetails.TabIndex = 100000038
        Me.ToolTip1.SetToolTip(Me.grdDetails, "Double Click to Edit")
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
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label6.Location = New System.Drawing.Point(304, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 13)
        Me.Label6.TabIndex = 100000037
        Me.Label6.Text = "Other Contact Details:"
        '
        'btnDetailsDel
        '
        Me.btnDetailsDel.Image = My.Resources.Resources.TRASH01
        Me.btnDetailsDel.Location = New System.Drawing.Point(584, 158)
        Me.btnDetailsDel.Name = "btnDetailsDel"
        Me.btnDetailsDel.Size = New System.Drawing.Size(25, 25)
        Me.btnDetailsDel.TabIndex = 100000045
        Me.ToolTip1.SetToolTip(Me.btnDetailsDel, "Remove the Selected Contact Detail from this Account")
        Me.btnDetailsDel.UseVisualStyleBackColor = True
        '
        'btnAddressAdd
        '
        Me.btnAddressAdd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAddressAdd.Image = My.Resources.Resources.NewCardHS
        Me.btnAddressAdd.Location = New System.Drawing.Point(262, 20)
        Me.btnAddressAdd.Name = "btnAddressAdd"
        Me.btnAddressAdd.Size = New System.Drawing.Size(25, 25)
        Me.btnAddressAdd.TabIndex = 100000042
        Me.ToolTip1.SetToolTip(Me.btnAddressAdd, "Add a new Postal Address to this Account")
        Me.btnAddressAdd.UseVisualStyleBackColor = True
        '
        'btnDetailsAdd
        '
        Me.btnDetailsAdd.Image = My.Resources.Resources.NewCardHS
        Me.btnDetailsAdd.Location = New System.Drawing.Point(584, 20)
        Me.btnDetailsAdd.Name = "btnDetailsAdd"
        Me.btnDetailsAdd.Size = New System.Drawing.Size(25, 25)
        Me.btnDetailsAdd.TabIndex = 100000044
        Me.ToolTip1.SetToolTip(Me.btnDetailsAdd, "Add new Contact Details to this Account - for example telephone numbers and email" & _
                " addresses")
        Me.btnDetailsAdd.UseVisualStyleBackColor = True
        '
        'btnAddressDel
        '
        Me.btnAddressDel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAddressDel.Image = My.Resources.Resources.TRASH01
        Me.btnAddressDel.Location = New System.Drawing.Point(262, 158)
        Me.btnAddressDel.Name = "btnAddressDel"
        Me.btnAddressDel.Size = New System.Drawing.Size(25, 25)
        Me.btnAddressDel.TabIndex = 100000043
        Me.ToolTip1.SetToolTip(Me.btnAddressDel, "Remove the Selected Address from this Account")
        Me.btnAddressDel.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabAddressAndContact)
        Me.TabControl1.Controls.Add(Me.tabArrangements)
        Me.TabControl1.Controls.Add(Me.tabNotes)
        Me.TabControl1.ItemSize = New System.Drawing.Size(150, 18)
        Me.TabControl1.Location = New System.Drawing.Point(17, 278)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(620, 215)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 100000064
        '
        'tabArrangements
        '
        Me.tabArrangements.Controls.Add(Me.lblArngConnectionError)
        Me.tabArrangements.Controls.Add(Me.btnArngEdit)
        Me.tabArrangements.Controls.Add(Me.btnArngAdd)
        Me.tabArrangements.Controls.Add(Me.btnArngDelete)
        Me.tabArrangements.Controls.Add(Me.grdArrangements)
        Me.tabArrangements.Location = New System.Drawing.Point(4, 22)
        Me.tabArrangements.Name = "tabArrangements"
        Me.tabArrangements.Size = New System.Drawing.Size(612, 189)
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
        Me.lblArngConnectionError.Text = "Due to an Error Connecting To the Pritaza Gecko Payment System, Payment Arrange" & _
            "ments Cannot be Loaded at this Time."
        Me.lblArngConnectionError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblArngConnectionError.Visible = False
        '
        'btnArngEdit
        '
        Me.btnArngEdit.Image = My.Resources.Resources.Book_openHS
        Me.btnArngEdit.Location = New System.Drawing.Point(584, 62)
        Me.btnArngEdit.Name = "btnArngEdit"
        Me.btnArngEdit.Size = New System.Drawing.Size(25, 25)
        Me.btnArngEdit.TabIndex = 100000052
        Me.ToolTip1.SetToolTip(Me.btnArngEdit, "Open This Sales Record For Editing or Viewing")
        Me.btnArngEdit.UseVisualStyleBackColor = True
        '
        'btnArngAdd
        '
        Me.btnArngAdd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnArngAdd.Image = My.Resources.Resources.NewCardHS
        Me.btnArngAdd.Location = New System.Drawing.Point(584, 20)
        Me.btnArngAdd.Name = "btnArngAdd"
        Me.btnArngAdd.Size = New System.Drawing.Size(25, 25)
        Me.btnArngAdd.TabIndex = 100000050
        Me.ToolTip1.SetToolTip(Me.btnArngAdd, "Add a new Sales Record to this Account")
        Me.btnArngAdd.UseVisualStyleBackColor = True
        '
        'btnArngDelete
        '
        Me.btnArngDelete.Image = My.Resources.Resources.TRASH01
        Me.btnArngDelete.Location = New System.Drawing.Point(584, 159)
        Me.btnArngDelete.Name = "btnArngDelete"
        Me.btnArngDelete.Size = New System.Drawing.Size(25, 25)
        Me.btnArngDelete.TabIndex = 100000051
        Me.ToolTip1.SetToolTip(Me.btnArngDelete, "Remove the Selected Sales Record from this Account")
        Me.btnArngDelete.UseVisualStyleBackColor = True
        '
        'grdArrangements
        '
        Me.grdArrangements.AllowUserToAddRows = False
        Me.grdArrangements.AllowUserToDeleteRows = False
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdArrangements.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.grdArrangements.ColumnHeadersHeight = 22
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdArrangements.DefaultCellStyle = DataGridViewCellStyle11
        Me.grdArrangements.Location = New System.Drawing.Point(6, 3)
        Me.grdArrangements.Name = "grdArrangements"
        Me.grdArrangements.ReadOnly = True
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdArrangements.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grdArrangements.RowHeadersWidth = 12
        Me.grdArrangements.RowTemplate.Height = 18
        Me.grdArrangements.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdArrangements.Size = New System.Drawing.Size(572, 181)
        Me.grdArrangements.TabIndex = 100000049
        Me.ToolTip1.SetToolTip(Me.grdArrangements, "Double Click to Edit")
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
        Me.tabNotes.Size = New System.Drawing.Size(612, 189)
        Me.tabNotes.TabIndex = 3
        Me.tabNotes.Text = "Notes"
        Me.tabNotes.UseVisualStyleBackColor = True
        '
        'grdNotes
        '
        Me.grdNotes.AllowUserToAddRows = False
        Me.grdNotes.AllowUserToDeleteRows = False
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdNotes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.grdNotes.ColumnHeadersHeight = 22
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdNotes.DefaultCellStyle = DataGridViewCellStyle14
        Me.grdNotes.Location = New System.Drawing.Point(6, 3)
        Me.grdNotes.Name = "grdNotes"
        Me.grdNotes.ReadOnly = True
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdNotes.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.grdNotes.RowHeadersWidth = 12
        Me.grdNotes.RowTemplate.Height = 18
        Me.grdNotes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdNotes.Size = New System.Drawing.Size(572, 181)
        Me.grdNotes.TabIndex = 100000052
        Me.ToolTip1.SetToolTip(Me.grdNotes, "Double Click to Edit")
        '
        'btnNotesEdit
        '
        Me.btnNotesEdit.Image = My.Resources.Resources.Book_openHS
        Me.btnNotesEdit.Location = New System.Drawing.Point(584, 62)
        Me.btnNotesEdit.Name = "btnNotesEdit"
        Me.btnNotesEdit.Size = New System.Drawing.Size(25, 25)
        Me.btnNotesEdit.TabIndex = 100000053
        Me.ToolTip1.SetToolTip(Me.btnNotesEdit, "Open This Record For Editing or Viewing")
        Me.btnNotesEdit.UseVisualStyleBackColor = True
        '
        'btnNotesAdd
        '
        Me.btnNotesAdd.Image = My.Resources.Resources.NewCardHS
        Me.btnNotesAdd.Location = New System.Drawing.Point(584, 20)
        Me.btnNotesAdd.Name = "btnNotesAdd"
        Me.btnNotesAdd.Size = New System.Drawing.Size(25, 25)
        Me.btnNotesAdd.TabIndex = 100000050
        Me.ToolTip1.SetToolTip(Me.btnNotesAdd, "Add a new Note to this Account")
        Me.btnNotesAdd.UseVisualStyleBackColor = True
        '
        'btnNotesDelete
        '
        Me.btnNotesDelete.Image = My.Resources.Resources.TRASH01
        Me.btnNotesDelete.Location = New System.Drawing.Point(584, 159)
        Me.btnNotesDelete.Name = "btnNotesDelete"
        Me.btnNotesDelete.Size = New System.Drawing.Size(25, 25)
        Me.btnNotesDelete.TabIndex = 100000051
        Me.ToolTip1.SetToolTip(Me.btnNotesDelete, "Remove the Selected Note from this Account")
        Me.btnNotesDelete.UseVisualStyleBackColor = True
        '
        'lblStatusBar
        '
        Me.lblStatusBar.Name = "lblStatusBar"
        Me.lblStatusBar.Size = New System.Drawing.Size(633, 17)
        Me.lblStatusBar.Spring = True
        Me.lblStatusBar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(151, 70)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 13)
        Me.Label13.TabIndex = 100000059
        Me.Label13.Text = "Date && Time Created:"
        '
        'txtAccountSince
        '
        Me.txtAccountSince.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountSince.Location = New System.Drawing.Point(154, 86)
        Me.txtAccountSince.Name = "txtAccountSince"
        Me.txtAccountSince.ReadOnly = True
        Me.txtAccountSince.Size = New System.Drawing.Size(209, 20)
        Me.txtAccountSince.TabIndex = 100000058
        Me.txtAccountSince.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatusBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 548)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(648, 22)
        Me.StatusStrip1.TabIndex = 100000061
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtAccountSince)
        Me.GroupBox1.Controls.Add(Me.txtAccountIDExt)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.btnAccountHelp)
        Me.GroupBox1.Controls.Add(Me.btnAccountSave)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtAccountName)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cboAccountStatus)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtAccountID)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox1.Location = New System.Drawing.Point(17, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(620, 112)
        Me.GroupBox1.TabIndex = 100000059
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General Account Information: "
        '
        'txtAccountIDExt
        '
        Me.txtAccountIDExt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountIDExt.Location = New System.Drawing.Point(9, 86)
        Me.txtAccountIDExt.MaxLength = 50
        Me.txtAccountIDExt.Name = "txtAccountIDExt"
        Me.txtAccountIDExt.Size = New System.Drawing.Size(128, 20)
        Me.txtAccountIDExt.TabIndex = 100000061
        Me.txtAccountIDExt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(6, 70)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(131, 13)
        Me.Label9.TabIndex = 100000060
        Me.Label9.Text = "External Account Number:"
        '
        'btnAccountHelp
        '
        Me.btnAccountHelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAccountHelp.Enabled = False
        Me.btnAccountHelp.Image = My.Resources.Resources.NewCardHS
        Me.btnAccountHelp.Location = New System.Drawing.Point(588, 61)
        Me.btnAccountHelp.Name = "btnAccountHelp"
        Me.btnAccountHelp.Size = New System.Drawing.Size(25, 25)
        Me.btnAccountHelp.TabIndex = 100000055
        Me.ToolTip1.SetToolTip(Me.btnAccountHelp, "Click for more information on what each of these fields means")
        Me.btnAccountHelp.UseVisualStyleBackColor = True
        Me.btnAccountHelp.Visible = False
        '
        'btnAccountSave
        '
        Me.btnAccountSave.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAccountSave.Image = My.Resources.Resources.saveHS
        Me.btnAccountSave.Location = New System.Drawing.Point(588, 81)
        Me.btnAccountSave.Name = "btnAccountSave"
        Me.btnAccountSave.Size = New System.Drawing.Size(25, 25)
        Me.btnAccountSave.TabIndex = 100000053
        Me.ToolTip1.SetToolTip(Me.btnAccountSave, "Save details of Contact against this Account")
        Me.btnAccountSave.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(6, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Gecko Account Number:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(151, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Account Name"
        '
        'txtAccountName
        '
        Me.txtAccountName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountName.Location = New System.Drawing.Point(154, 41)
        Me.txtAccountName.MaxLength = 50
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.Size = New System.Drawing.Size(209, 20)
        Me.txtAccountName.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(236, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(125, 13)
        Me.Label7.TabIndex = 100000046
        Me.Label7.Text = "(Auto-populated if blank):"
        '
        'cboAccountStatus
        '
        Me.cboAccountStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccountStatus.FormattingEnabled = True
        Me.cboAccountStatus.Location = New System.Drawing.Point(386, 40)
        Me.cboAccountStatus.Name = "cboAccountStatus"
        Me.cboAccountStatus.Size = New System.Drawing.Size(227, 21)
        Me.cboAccountStatus.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(384, 24)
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
        Me.txtAccountID.Size = New System.Drawing.Size(128, 20)
        Me.txtAccountID.TabIndex = 0
        Me.txtAccountID.TabStop = False
        Me.txtAccountID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSummTotalPrice
        '
        Me.lblSummTotalPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSummTotalPrice.Location = New System.Drawing.Point(399, 499)
        Me.lblSummTotalPrice.Name = "lblSummTotalPrice"
        Me.lblSummTotalPrice.Size = New System.Drawing.Size(80, 23)
        Me.lblSummTotalPrice.TabIndex = 100000060
        Me.lblSummTotalPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSummTotalPrice.Visible = False
        '
        'lblSummTotalPaid
        '
        Me.lblSummTotalPaid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSummTotalPaid.Location = New System.Drawing.Point(479, 499)
        Me.lblSummTotalPaid.Name = "lblSummTotalPaid"
        Me.lblSummTotalPaid.Size = New System.Drawing.Size(80, 23)
        Me.lblSummTotalPaid.TabIndex = 100000063
        Me.lblSummTotalPaid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSummTotalPaid.Visible = False
        '
        'lblSummTotalBalance
        '
        Me.lblSummTotalBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSummTotalBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummTotalBalance.ForeColor = System.Drawing.Color.Red
        Me.lblSummTotalBalance.Location = New System.Drawing.Point(559, 499)
        Me.lblSummTotalBalance.Name = "lblSummTotalBalance"
        Me.lblSummTotalBalance.Size = New System.Drawing.Size(80, 23)
        Me.lblSummTotalBalance.TabIndex = 100000065
        Me.lblSummTotalBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSummTotalBalance.Visible = False
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Enabled = False
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(199, 499)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(85, 41)
        Me.Button2.TabIndex = 100000067
        Me.Button2.Text = "Summary"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button2, "Print Account Activity Summary")
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'btnRpt0001
        '
        Me.btnRpt0001.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnRpt0001.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRpt0001.Location = New System.Drawing.Point(13, 499)
        Me.btnRpt0001.Name = "btnRpt0001"
        Me.btnRpt0001.Size = New System.Drawing.Size(100, 41)
        Me.btnRpt0001.TabIndex = 100000066
        Me.btnRpt0001.Text = "Registration"
        Me.btnRpt0001.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnRpt0001, "Print Account Data and Registration Form")
        Me.btnRpt0001.UseVisualStyleBackColor = True
        Me.btnRpt0001.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(573, 499)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 41)
        Me.btnCancel.TabIndex = 100000058
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblSummTotalEnroll
        '
        Me.lblSummTotalEnroll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSummTotalEnroll.Location = New System.Drawing.Point(464, 499)
        Me.lblSummTotalEnroll.Name = "lblSummTotalEnroll"
        Me.lblSummTotalEnroll.Size = New System.Drawing.Size(70, 23)
        Me.lblSummTotalEnroll.TabIndex = 100000069
        Me.lblSummTotalEnroll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSummTotalEnroll.Visible = False
        '
        'btnFlag
        '
        Me.btnFlag.Image = My.Resources.Resources.red_flag
        Me.btnFlag.Location = New System.Drawing.Point(119, 499)
        Me.btnFlag.Name = "btnFlag"
        Me.btnFlag.Size = New System.Drawing.Size(74, 41)
        Me.btnFlag.TabIndex = 100000068
        Me.btnFlag.UseVisualStyleBackColor = True
        Me.btnFlag.Visible = False
        '
        'frmAccountMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(648, 570)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblSummTotalPrice)
        Me.Controls.Add(Me.lblSummTotalPaid)
        Me.Controls.Add(Me.lblSummTotalBalance)
        Me.Controls.Add(Me.btnFlag)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRpt0001)
        Me.Controls.Add(Me.lblSummTotalEnroll)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountMaster"
        Me.Text = "frmAccountMaster"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdContacts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAddressAndContact.ResumeLayout(False)
        Me.tabAddressAndContact.PerformLayout()
        CType(Me.grdAddresses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabArrangements.ResumeLayout(False)
        CType(Me.grdArrangements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabNotes.ResumeLayout(False)
        CType(Me.grdNotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents grdContacts As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_0 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_1 As System.Windows.Forms.Label
    Friend WithEvents cboContactRelationship As System.Windows.Forms.ComboBox
    Public WithEvents cboContactTitle As System.Windows.Forms.ComboBox
    Public WithEvents txtContactLastname As System.Windows.Forms.TextBox
    Public WithEvents txtContactFirstname As System.Windows.Forms.TextBox
    Public WithEvents _lblLabels_2 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_16 As System.Windows.Forms.Label
    Friend WithEvents btnContactSave As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtContactDOB As System.Windows.Forms.TextBox
    Friend WithEvents btnContactDelete As System.Windows.Forms.Button
    Friend WithEvents radContactFemale As System.Windows.Forms.RadioButton
    Friend WithEvents btnContactNew As System.Windows.Forms.Button
    Friend WithEvents radContactMale As System.Windows.Forms.RadioButton
    Friend WithEvents tabAddressAndContact As System.Windows.Forms.TabPage
    Friend WithEvents grdAddresses As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents grdDetails As System.Windows.Forms.DataGridView
    Friend WithEvents btnDetailsDel As System.Windows.Forms.Button
    Friend WithEvents btnAddressAdd As System.Windows.Forms.Button
    Friend WithEvents btnDetailsAdd As System.Windows.Forms.Button
    Friend WithEvents btnAddressDel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabArrangements As System.Windows.Forms.TabPage
    Friend WithEvents lblArngConnectionError As System.Windows.Forms.Label
    Friend WithEvents btnArngEdit As System.Windows.Forms.Button
    Friend WithEvents btnArngAdd As System.Windows.Forms.Button
    Friend WithEvents btnArngDelete As System.Windows.Forms.Button
    Friend WithEvents grdArrangements As System.Windows.Forms.DataGridView
    Friend WithEvents tabNotes As System.Windows.Forms.TabPage
    Friend WithEvents grdNotes As System.Windows.Forms.DataGridView
    Friend WithEvents btnNotesEdit As System.Windows.Forms.Button
    Friend WithEvents btnNotesAdd As System.Windows.Forms.Button
    Friend WithEvents btnNotesDelete As System.Windows.Forms.Button
    Friend WithEvents lblStatusBar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtAccountSince As System.Windows.Forms.TextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAccountHelp As System.Windows.Forms.Button
    Friend WithEvents btnAccountSave As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAccountName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboAccountStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAccountID As System.Windows.Forms.TextBox
    Friend WithEvents lblSummTotalPrice As System.Windows.Forms.Label
    Friend WithEvents lblSummTotalPaid As System.Windows.Forms.Label
    Friend WithEvents lblSummTotalBalance As System.Windows.Forms.Label
    Friend WithEvents btnFlag As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnRpt0001 As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblSummTotalEnroll As System.Windows.Forms.Label
    Friend WithEvents txtAccountIDExt As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
