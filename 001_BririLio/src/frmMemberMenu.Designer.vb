<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberMenu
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMemberMenu))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkPrimaryOnly = New System.Windows.Forms.CheckBox
        Me.chkExcludeClosed = New System.Windows.Forms.CheckBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboAccountStatus = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtContactID = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAccountID = New System.Windows.Forms.TextBox
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.grdMembers = New System.Windows.Forms.DataGridView
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbcAccounts = New System.Windows.Forms.TabControl
        Me.tpgAccountMaint = New System.Windows.Forms.TabPage
        Me.tpgAccountAdv = New System.Windows.Forms.TabPage
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblQuery = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblDownload = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatusBar = New System.Windows.Forms.ToolStripStatusLabel
        Me.tmrDlWorker = New System.Windows.Forms.Timer(Me.components)
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnCompetitions = New System.Windows.Forms.Button
        Me.btnSource = New System.Windows.Forms.Button
        Me.btnGradingMaint = New System.Windows.Forms.Button
        Me.btnQuery = New System.Windows.Forms.Button
        Me.btnTriggers = New System.Windows.Forms.Button
        Me.btnDownload = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdMembers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbcAccounts.SuspendLayout()
        Me.tpgAccountMaint.SuspendLayout()
        Me.tpgAccountAdv.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkPrimaryOnly)
        Me.GroupBox1.Controls.Add(Me.chkExcludeClosed)
        Me.GroupBox1.Controls.Add(Me.btnClear)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cboAccountStatus)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtContactID)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtAccountID)
        Me.GroupBox1.Controls.Add(Me.txtLastName)
        Me.GroupBox1.Controls.Add(Me.txtFirstName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Controls.Add(Me.grdMembers)
        Me.GroupBox1.Controls.Add(Me.btnEdit)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 58)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(550, 387)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Existing Members:"
        '
        'chkPrimaryOnly
        '
        Me.chkPrimaryOnly.AutoSize = True
        Me.chkPrimaryOnly.Location = New System.Drawing.Point(208, 92)
        Me.chkPrimaryOnly.Name = "chkPrimaryOnly"
        Me.chkPrimaryOnly.Size = New System.Drawing.Size(166, 17)
        Me.chkPrimaryOnly.TabIndex = 202
        Me.chkPrimaryOnly.Text = "Only Display Primary Contacts"
        Me.chkPrimaryOnly.UseVisualStyleBackColor = True
        '
        'chkExcludeClosed
        '
        Me.chkExcludeClosed.AutoSize = True
        Me.chkExcludeClosed.Location = New System.Drawing.Point(208, 69)
        Me.chkExcludeClosed.Name = "chkExcludeClosed"
        Me.chkExcludeClosed.Size = New System.Drawing.Size(147, 17)
        Me.chkExcludeClosed.TabIndex = 201
        Me.chkExcludeClosed.Text = "Exclude Closed Accounts"
        Me.chkExcludeClosed.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClear.Location = New System.Drawing.Point(380, 23)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(52, 40)
        Me.btnClear.TabIndex = 100
        Me.btnClear.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.btnClear, "Clear Search Parameters")
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(205, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Account Status:"
        '
        'cboAccountStatus
        '
        Me.cboAccountStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountStatus.FormattingEnabled = True
        Me.cboAccountStatus.Location = New System.Drawing.Point(208, 38)
        Me.cboAccountStatus.Name = "cboAccountStatus"
        Me.cboAccountStatus.Size = New System.Drawing.Size(160, 21)
        Me.cboAccountStatus.TabIndex = 50
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(99, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Or ContactID:"
        '
        'txtContactID
        '
        Me.txtContactID.Location = New System.Drawing.Point(102, 39)
        Me.txtContactID.Name = "txtContactID"
        Me.txtContactID.Size = New System.Drawing.Size(100, 20)
        Me.txtContactID.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "By AccountID:"
        '
        'txtAccountID
        '
        Me.txtAccountID.Location = New System.Drawing.Point(6, 39)
        Me.txtAccountID.Name = "txtAccountID"
        Me.txtAccountID.Size = New System.Drawing.Size(90, 20)
        Me.txtAccountID.TabIndex = 10
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(102, 89)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(100, 20)
        Me.txtLastName.TabIndex = 40
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(6, 89)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(90, 20)
        Me.txtFirstName.TabIndex = 30
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Search by First Name And/Or Surname:"
        '
        'grdMembers
        '
        Me.grdMembers.AllowUserToAddRows = False
        Me.grdMembers.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMembers.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdMembers.ColumnHeadersHeight = 24
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMembers.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdMembers.Location = New System.Drawing.Point(6, 120)
        Me.grdMembers.Name = "grdMembers"
        Me.grdMembers.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMembers.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdMembers.RowHeadersWidth = 12
        Me.grdMembers.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdMembers.RowTemplate.Height = 20
        Me.grdMembers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMembers.Size = New System.Drawing.Size(534, 261)
        Me.grdMembers.TabIndex = 200
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(487, 459)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.TabIndex = 999
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label5.Location = New System.Drawing.Point(6, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(368, 40)
        Me.Label5.TabIndex = 1000
        Me.Label5.Text = "Press the button on the right to create a new account, otherwise use the controls" & _
            " below to search for an existing account/contact"
        '
        'tbcAccounts
        '
        Me.tbcAccounts.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tbcAccounts.Controls.Add(Me.tpgAccountMaint)
        Me.tbcAccounts.Controls.Add(Me.tpgAccountAdv)
        Me.tbcAccounts.Location = New System.Drawing.Point(13, 12)
        Me.tbcAccounts.Name = "tbcAccounts"
        Me.tbcAccounts.SelectedIndex = 0
        Me.tbcAccounts.Size = New System.Drawing.Size(575, 480)
        Me.tbcAccounts.TabIndex = 1002
        '
        'tpgAccountMaint
        '
        Me.tpgAccountMaint.Controls.Add(Me.Label5)
        Me.tpgAccountMaint.Controls.Add(Me.btnNew)
        Me.tpgAccountMaint.Controls.Add(Me.GroupBox1)
        Me.tpgAccountMaint.Location = New System.Drawing.Point(4, 25)
        Me.tpgAccountMaint.Name = "tpgAccountMaint"
        Me.tpgAccountMaint.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAccountMaint.Size = New System.Drawing.Size(567, 451)
        Me.tpgAccountMaint.TabIndex = 0
        Me.tpgAccountMaint.Text = "Account/Contact Maintenance"
        Me.tpgAccountMaint.UseVisualStyleBackColor = True
        '
        'tpgAccountAdv
        '
        Me.tpgAccountAdv.Controls.Add(Me.Label10)
        Me.tpgAccountAdv.Controls.Add(Me.btnCompetitions)
        Me.tpgAccountAdv.Controls.Add(Me.Label9)
        Me.tpgAccountAdv.Controls.Add(Me.btnSource)
        Me.tpgAccountAdv.Controls.Add(Me.Label7)
        Me.tpgAccountAdv.Controls.Add(Me.btnGradingMaint)
        Me.tpgAccountAdv.Controls.Add(Me.lblQuery)
        Me.tpgAccountAdv.Controls.Add(Me.btnQuery)
        Me.tpgAccountAdv.Controls.Add(Me.Label8)
        Me.tpgAccountAdv.Controls.Add(Me.btnTriggers)
        Me.tpgAccountAdv.Controls.Add(Me.lblDownload)
        Me.tpgAccountAdv.Controls.Add(Me.btnDownload)
        Me.tpgAccountAdv.Controls.Add(Me.Label6)
        Me.tpgAccountAdv.Controls.Add(Me.Button1)
        Me.tpgAccountAdv.Location = New System.Drawing.Point(4, 25)
        Me.tpgAccountAdv.Name = "tpgAccountAdv"
        Me.tpgAccountAdv.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAccountAdv.Size = New System.Drawing.Size(567, 451)
        Me.tpgAccountAdv.TabIndex = 1
        Me.tpgAccountAdv.Text = "Advanced Queries & Functions"
        Me.tpgAccountAdv.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label9.Location = New System.Drawing.Point(179, 89)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(379, 40)
        Me.Label9.TabIndex = 1012
        Me.Label9.Text = "Define the three different levels of where your members found you."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label7.Location = New System.Drawing.Point(179, 150)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(379, 40)
        Me.Label7.TabIndex = 1010
        Me.Label7.Text = "Define your club styles and grading systems"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblQuery
        '
        Me.lblQuery.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQuery.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblQuery.Location = New System.Drawing.Point(179, 28)
        Me.lblQuery.Name = "lblQuery"
        Me.lblQuery.Size = New System.Drawing.Size(379, 40)
        Me.lblQuery.TabIndex = 1008
        Me.lblQuery.Text = "Run queries over the database and use the results to send correspondance or creat" & _
            "e groups."
        Me.lblQuery.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblQuery.Visible = False
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label8.Location = New System.Drawing.Point(179, 333)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(379, 40)
        Me.Label8.TabIndex = 1006
        Me.Label8.Text = "Maintain the system Triggers that alter Accounts automatically."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Visible = False
        '
        'lblDownload
        '
        Me.lblDownload.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDownload.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblDownload.Location = New System.Drawing.Point(179, 272)
        Me.lblDownload.Name = "lblDownload"
        Me.lblDownload.Size = New System.Drawing.Size(379, 40)
        Me.lblDownload.TabIndex = 1004
        Me.lblDownload.Text = "Download names and details of people who have enrolled via your website."
        Me.lblDownload.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDownload.Visible = False
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Enabled = False
        Me.Label6.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label6.Location = New System.Drawing.Point(179, 394)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(379, 40)
        Me.Label6.TabIndex = 1002
        Me.Label6.Text = "Place your contacts into groups so that you can analyse, or get in contact with t" & _
            "hem easier."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatusBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 497)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(600, 22)
        Me.StatusStrip1.TabIndex = 1003
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatusBar
        '
        Me.lblStatusBar.Name = "lblStatusBar"
        Me.lblStatusBar.Size = New System.Drawing.Size(585, 17)
        Me.lblStatusBar.Spring = True
        Me.lblStatusBar.Text = "ToolStripStatusLabel1"
        Me.lblStatusBar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrDlWorker
        '
        Me.tmrDlWorker.Interval = 1000
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label10.Location = New System.Drawing.Point(179, 211)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(379, 40)
        Me.Label10.TabIndex = 1014
        Me.Label10.Text = "Maintain a list of Competitions, and view the results"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSearch
        '
        Me.btnSearch.Image = My.Resources.Resources.search4people
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearch.Location = New System.Drawing.Point(438, 23)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(102, 40)
        Me.btnSearch.TabIndex = 110
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources.user
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNew.Location = New System.Drawing.Point(386, 15)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(160, 40)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "Create New Account"
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Image = My.Resources.Resources.Be_Icon_World
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEdit.Location = New System.Drawing.Point(380, 69)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(160, 40)
        Me.btnEdit.TabIndex = 120
        Me.btnEdit.Text = "Open Selected Account"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnCompetitions
        '
        Me.btnCompetitions.Image = My.Resources.Resources.olympic_karate
        Me.btnCompetitions.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnCompetitions.Location = New System.Drawing.Point(9, 211)
        Me.btnCompetitions.Name = "btnCompetitions"
        Me.btnCompetitions.Size = New System.Drawing.Size(160, 40)
        Me.btnCompetitions.TabIndex = 1013
        Me.btnCompetitions.Text = "Competitions"
        Me.btnCompetitions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCompetitions.UseVisualStyleBackColor = True
        '
        'btnSource
        '
        Me.btnSource.Image = My.Resources.Resources.search4people
        Me.btnSource.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSource.Location = New System.Drawing.Point(9, 89)
        Me.btnSource.Name = "btnSource"
        Me.btnSource.Size = New System.Drawing.Size(160, 40)
        Me.btnSource.TabIndex = 1011
        Me.btnSource.Text = "Source Maintenance"
        Me.btnSource.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSource.UseVisualStyleBackColor = True
        '
        'btnGradingMaint
        '
        Me.btnGradingMaint.Image = My.Resources.Resources.belt_icon_red
        Me.btnGradingMaint.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGradingMaint.Location = New System.Drawing.Point(9, 150)
        Me.btnGradingMaint.Name = "btnGradingMaint"
        Me.btnGradingMaint.Size = New System.Drawing.Size(160, 40)
        Me.btnGradingMaint.TabIndex = 1009
        Me.btnGradingMaint.Text = "Styles && Gradings"
        Me.btnGradingMaint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGradingMaint.UseVisualStyleBackColor = True
        '
        'btnQuery
        '
        Me.btnQuery.Image = My.Resources.Resources.search4people
        Me.btnQuery.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQuery.Location = New System.Drawing.Point(9, 28)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(160, 40)
        Me.btnQuery.TabIndex = 1007
        Me.btnQuery.Text = "Query Members"
        Me.btnQuery.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuery.UseVisualStyleBackColor = True
        Me.btnQuery.Visible = False
        '
        'btnTriggers
        '
        Me.btnTriggers.Image = My.Resources.Resources.diagnose
        Me.btnTriggers.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTriggers.Location = New System.Drawing.Point(9, 333)
        Me.btnTriggers.Name = "btnTriggers"
        Me.btnTriggers.Size = New System.Drawing.Size(160, 40)
        Me.btnTriggers.TabIndex = 1005
        Me.btnTriggers.Text = "Account Triggers"
        Me.btnTriggers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTriggers.UseVisualStyleBackColor = True
        Me.btnTriggers.Visible = False
        '
        'btnDownload
        '
        Me.btnDownload.Image = My.Resources.Resources.mynetworkplaces
        Me.btnDownload.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDownload.Location = New System.Drawing.Point(9, 272)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(160, 40)
        Me.btnDownload.TabIndex = 1003
        Me.btnDownload.Text = "Download Web Enquires"
        Me.btnDownload.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDownload.UseVisualStyleBackColor = True
        Me.btnDownload.Visible = False
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Image = My.Resources.Resources.users
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.Location = New System.Drawing.Point(9, 394)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(160, 40)
        Me.Button1.TabIndex = 1001
        Me.Button1.Text = "Group Management"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'frmMemberMenu
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(600, 519)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.tbcAccounts)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberMenu"
        Me.Text = "Member Menu"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdMembers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbcAccounts.ResumeLayout(False)
        Me.tpgAccountMaint.ResumeLayout(False)
        Me.tpgAccountAdv.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents grdMembers As System.Windows.Forms.DataGridView
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboAccountStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtContactID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAccountID As System.Windows.Forms.TextBox
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbcAccounts As System.Windows.Forms.TabControl
    Friend WithEvents tpgAccountMaint As System.Windows.Forms.TabPage
    Friend WithEvents tpgAccountAdv As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkExcludeClosed As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblDownload As System.Windows.Forms.Label
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatusBar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tmrDlWorker As System.Windows.Forms.Timer
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnTriggers As System.Windows.Forms.Button
    Friend WithEvents lblQuery As System.Windows.Forms.Label
    Friend WithEvents btnQuery As System.Windows.Forms.Button
    Friend WithEvents chkPrimaryOnly As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnGradingMaint As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnSource As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnCompetitions As System.Windows.Forms.Button
End Class
