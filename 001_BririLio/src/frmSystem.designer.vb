<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSystem))
        Me.tbcSystem = New System.Windows.Forms.TabControl()
        Me.tpgBasicSettings = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnNameSave = New System.Windows.Forms.Button()
        Me.txtBusinessName = New System.Windows.Forms.TextBox()
        Me.txtBusinessDef = New System.Windows.Forms.TextBox()
        Me.btnPublicBrowse = New System.Windows.Forms.Button()
        Me.lstBusinessDefs = New System.Windows.Forms.ListBox()
        Me.btnBusinessDefSave = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnImageSave = New System.Windows.Forms.Button()
        Me.txtBusinessLogo = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkEmailValidation = New System.Windows.Forms.CheckBox()
        Me.txtEmailPassword = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEmailUsername = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEmailSMTP = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnEmailSave = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.radEnlForceFalse = New System.Windows.Forms.RadioButton()
        Me.radEnlForceTrue = New System.Windows.Forms.RadioButton()
        Me.tpgDropDowns = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnInstructorMaint = New System.Windows.Forms.Button()
        Me.btnPaymentBatch = New System.Windows.Forms.Button()
        Me.btnGluDelete = New System.Windows.Forms.Button()
        Me.btnGluRename = New System.Windows.Forms.Button()
        Me.btnGluNew = New System.Windows.Forms.Button()
        Me.lstGeneral = New System.Windows.Forms.ListBox()
        Me.grdGeneral = New System.Windows.Forms.DataGridView()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnSetDefault = New System.Windows.Forms.Button()
        Me.btnAcsCloseToggle = New System.Windows.Forms.Button()
        Me.btnAcsDelete = New System.Windows.Forms.Button()
        Me.btnAcsRename = New System.Windows.Forms.Button()
        Me.btnAcsNew = New System.Windows.Forms.Button()
        Me.grdAccountStatuses = New System.Windows.Forms.DataGridView()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.tbcSystem.SuspendLayout()
        Me.tpgBasicSettings.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.tpgDropDowns.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdAccountStatuses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbcSystem
        '
        Me.tbcSystem.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tbcSystem.Controls.Add(Me.tpgBasicSettings)
        Me.tbcSystem.Controls.Add(Me.tpgDropDowns)
        Me.tbcSystem.Location = New System.Drawing.Point(12, 10)
        Me.tbcSystem.Name = "tbcSystem"
        Me.tbcSystem.SelectedIndex = 0
        Me.tbcSystem.Size = New System.Drawing.Size(461, 449)
        Me.tbcSystem.TabIndex = 1003
        '
        'tpgBasicSettings
        '
        Me.tpgBasicSettings.Controls.Add(Me.GroupBox6)
        Me.tpgBasicSettings.Controls.Add(Me.GroupBox5)
        Me.tpgBasicSettings.Controls.Add(Me.GroupBox7)
        Me.tpgBasicSettings.Location = New System.Drawing.Point(4, 25)
        Me.tpgBasicSettings.Name = "tpgBasicSettings"
        Me.tpgBasicSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgBasicSettings.Size = New System.Drawing.Size(453, 420)
        Me.tpgBasicSettings.TabIndex = 1
        Me.tpgBasicSettings.Text = "General Business Settings"
        Me.tpgBasicSettings.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.GroupBox2)
        Me.GroupBox6.Controls.Add(Me.txtBusinessDef)
        Me.GroupBox6.Controls.Add(Me.btnPublicBrowse)
        Me.GroupBox6.Controls.Add(Me.lstBusinessDefs)
        Me.GroupBox6.Controls.Add(Me.btnBusinessDefSave)
        Me.GroupBox6.Controls.Add(Me.GroupBox1)
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox6.Location = New System.Drawing.Point(18, 17)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(416, 148)
        Me.GroupBox6.TabIndex = 10010
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Business Definitions:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnNameSave)
        Me.GroupBox2.Controls.Add(Me.txtBusinessName)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox2.Location = New System.Drawing.Point(336, 19)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(416, 64)
        Me.GroupBox2.TabIndex = 10006
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Your Business Name:"
        Me.GroupBox2.Visible = False
        '
        'btnNameSave
        '
        Me.btnNameSave.Image = CType(resources.GetObject("btnNameSave.Image"), System.Drawing.Image)
        Me.btnNameSave.Location = New System.Drawing.Point(368, 16)
        Me.btnNameSave.Name = "btnNameSave"
        Me.btnNameSave.Size = New System.Drawing.Size(40, 40)
        Me.btnNameSave.TabIndex = 1
        '
        'txtBusinessName
        '
        Me.txtBusinessName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBusinessName.Location = New System.Drawing.Point(8, 32)
        Me.txtBusinessName.Name = "txtBusinessName"
        Me.txtBusinessName.Size = New System.Drawing.Size(352, 20)
        Me.txtBusinessName.TabIndex = 0
        '
        'txtBusinessDef
        '
        Me.txtBusinessDef.Location = New System.Drawing.Point(174, 19)
        Me.txtBusinessDef.Multiline = True
        Me.txtBusinessDef.Name = "txtBusinessDef"
        Me.txtBusinessDef.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBusinessDef.Size = New System.Drawing.Size(234, 68)
        Me.txtBusinessDef.TabIndex = 1
        '
        'btnPublicBrowse
        '
        Me.btnPublicBrowse.Image = CType(resources.GetObject("btnPublicBrowse.Image"), System.Drawing.Image)
        Me.btnPublicBrowse.Location = New System.Drawing.Point(320, 93)
        Me.btnPublicBrowse.Name = "btnPublicBrowse"
        Me.btnPublicBrowse.Size = New System.Drawing.Size(40, 40)
        Me.btnPublicBrowse.TabIndex = 2
        '
        'lstBusinessDefs
        '
        Me.lstBusinessDefs.FormattingEnabled = True
        Me.lstBusinessDefs.Location = New System.Drawing.Point(9, 19)
        Me.lstBusinessDefs.Name = "lstBusinessDefs"
        Me.lstBusinessDefs.Size = New System.Drawing.Size(159, 108)
        Me.lstBusinessDefs.TabIndex = 0
        '
        'btnBusinessDefSave
        '
        Me.btnBusinessDefSave.Image = CType(resources.GetObject("btnBusinessDefSave.Image"), System.Drawing.Image)
        Me.btnBusinessDefSave.Location = New System.Drawing.Point(368, 93)
        Me.btnBusinessDefSave.Name = "btnBusinessDefSave"
        Me.btnBusinessDefSave.Size = New System.Drawing.Size(40, 40)
        Me.btnBusinessDefSave.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnImageSave)
        Me.GroupBox1.Controls.Add(Me.txtBusinessLogo)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox1.Location = New System.Drawing.Point(240, 108)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 64)
        Me.GroupBox1.TabIndex = 10007
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Your Business Logo:"
        Me.GroupBox1.Visible = False
        '
        'btnImageSave
        '
        Me.btnImageSave.Image = CType(resources.GetObject("btnImageSave.Image"), System.Drawing.Image)
        Me.btnImageSave.Location = New System.Drawing.Point(368, 16)
        Me.btnImageSave.Name = "btnImageSave"
        Me.btnImageSave.Size = New System.Drawing.Size(40, 40)
        Me.btnImageSave.TabIndex = 4
        '
        'txtBusinessLogo
        '
        Me.txtBusinessLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBusinessLogo.Location = New System.Drawing.Point(8, 32)
        Me.txtBusinessLogo.Name = "txtBusinessLogo"
        Me.txtBusinessLogo.Size = New System.Drawing.Size(304, 20)
        Me.txtBusinessLogo.TabIndex = 2
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkEmailValidation)
        Me.GroupBox5.Controls.Add(Me.txtEmailPassword)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.txtEmailUsername)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.txtEmailSMTP)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.btnEmailSave)
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox5.Location = New System.Drawing.Point(18, 266)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(416, 110)
        Me.GroupBox5.TabIndex = 10009
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Email Settings:"
        '
        'chkEmailValidation
        '
        Me.chkEmailValidation.AutoSize = True
        Me.chkEmailValidation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmailValidation.Location = New System.Drawing.Point(9, 75)
        Me.chkEmailValidation.Name = "chkEmailValidation"
        Me.chkEmailValidation.Size = New System.Drawing.Size(118, 17)
        Me.chkEmailValidation.TabIndex = 21
        Me.chkEmailValidation.Text = "Validation Required"
        Me.chkEmailValidation.UseVisualStyleBackColor = True
        '
        'txtEmailPassword
        '
        Me.txtEmailPassword.Location = New System.Drawing.Point(173, 84)
        Me.txtEmailPassword.Name = "txtEmailPassword"
        Me.txtEmailPassword.Size = New System.Drawing.Size(160, 20)
        Me.txtEmailPassword.TabIndex = 23
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(171, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 100000049
        Me.Label2.Text = "SMTP Password:"
        '
        'txtEmailUsername
        '
        Me.txtEmailUsername.Location = New System.Drawing.Point(173, 40)
        Me.txtEmailUsername.Name = "txtEmailUsername"
        Me.txtEmailUsername.Size = New System.Drawing.Size(160, 20)
        Me.txtEmailUsername.TabIndex = 22
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(171, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 100000047
        Me.Label1.Text = "SMTP UserName:"
        '
        'txtEmailSMTP
        '
        Me.txtEmailSMTP.Location = New System.Drawing.Point(8, 40)
        Me.txtEmailSMTP.Name = "txtEmailSMTP"
        Me.txtEmailSMTP.Size = New System.Drawing.Size(160, 20)
        Me.txtEmailSMTP.TabIndex = 20
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(6, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 100000045
        Me.Label3.Text = "Outgoing SMTP Server:"
        '
        'btnEmailSave
        '
        Me.btnEmailSave.Image = CType(resources.GetObject("btnEmailSave.Image"), System.Drawing.Image)
        Me.btnEmailSave.Location = New System.Drawing.Point(368, 41)
        Me.btnEmailSave.Name = "btnEmailSave"
        Me.btnEmailSave.Size = New System.Drawing.Size(40, 40)
        Me.btnEmailSave.TabIndex = 24
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.radEnlForceFalse)
        Me.GroupBox7.Controls.Add(Me.radEnlForceTrue)
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox7.Location = New System.Drawing.Point(18, 171)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(416, 80)
        Me.GroupBox7.TabIndex = 10008
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Class Enrollment Settings"
        '
        'radEnlForceFalse
        '
        Me.radEnlForceFalse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.radEnlForceFalse.Location = New System.Drawing.Point(222, 24)
        Me.radEnlForceFalse.Name = "radEnlForceFalse"
        Me.radEnlForceFalse.Size = New System.Drawing.Size(186, 48)
        Me.radEnlForceFalse.TabIndex = 11
        Me.radEnlForceFalse.Text = "Enrollments can be recorded without a corresponding sale item."
        '
        'radEnlForceTrue
        '
        Me.radEnlForceTrue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.radEnlForceTrue.Location = New System.Drawing.Point(8, 24)
        Me.radEnlForceTrue.Name = "radEnlForceTrue"
        Me.radEnlForceTrue.Size = New System.Drawing.Size(208, 48)
        Me.radEnlForceTrue.TabIndex = 10
        Me.radEnlForceTrue.Text = "Enrollments can only be registered against an account with a valid sale item."
        '
        'tpgDropDowns
        '
        Me.tpgDropDowns.Controls.Add(Me.GroupBox4)
        Me.tpgDropDowns.Controls.Add(Me.GroupBox3)
        Me.tpgDropDowns.Location = New System.Drawing.Point(4, 25)
        Me.tpgDropDowns.Name = "tpgDropDowns"
        Me.tpgDropDowns.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDropDowns.Size = New System.Drawing.Size(453, 420)
        Me.tpgDropDowns.TabIndex = 0
        Me.tpgDropDowns.Text = "Configure Drop-Down Lists"
        Me.tpgDropDowns.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnInstructorMaint)
        Me.GroupBox4.Controls.Add(Me.btnPaymentBatch)
        Me.GroupBox4.Controls.Add(Me.btnGluDelete)
        Me.GroupBox4.Controls.Add(Me.btnGluRename)
        Me.GroupBox4.Controls.Add(Me.btnGluNew)
        Me.GroupBox4.Controls.Add(Me.lstGeneral)
        Me.GroupBox4.Controls.Add(Me.grdGeneral)
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox4.Location = New System.Drawing.Point(6, 192)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(438, 222)
        Me.GroupBox4.TabIndex = 10008
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Other Drop-Down Lists"
        '
        'btnInstructorMaint
        '
        Me.btnInstructorMaint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnInstructorMaint.Location = New System.Drawing.Point(116, 180)
        Me.btnInstructorMaint.Name = "btnInstructorMaint"
        Me.btnInstructorMaint.Size = New System.Drawing.Size(110, 36)
        Me.btnInstructorMaint.TabIndex = 1000000047
        Me.btnInstructorMaint.Text = "Instructors"
        Me.btnInstructorMaint.UseVisualStyleBackColor = True
        '
        'btnPaymentBatch
        '
        Me.btnPaymentBatch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnPaymentBatch.Location = New System.Drawing.Point(6, 180)
        Me.btnPaymentBatch.Name = "btnPaymentBatch"
        Me.btnPaymentBatch.Size = New System.Drawing.Size(110, 36)
        Me.btnPaymentBatch.TabIndex = 1000000046
        Me.btnPaymentBatch.Text = "Payment Batches"
        Me.btnPaymentBatch.UseVisualStyleBackColor = True
        '
        'btnGluDelete
        '
        Me.btnGluDelete.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnGluDelete.Location = New System.Drawing.Point(116, 130)
        Me.btnGluDelete.Name = "btnGluDelete"
        Me.btnGluDelete.Size = New System.Drawing.Size(55, 36)
        Me.btnGluDelete.TabIndex = 1000000046
        Me.btnGluDelete.Text = "Delete"
        Me.btnGluDelete.UseVisualStyleBackColor = True
        '
        'btnGluRename
        '
        Me.btnGluRename.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnGluRename.Location = New System.Drawing.Point(61, 130)
        Me.btnGluRename.Name = "btnGluRename"
        Me.btnGluRename.Size = New System.Drawing.Size(55, 36)
        Me.btnGluRename.TabIndex = 1000000045
        Me.btnGluRename.Text = "Rename"
        Me.btnGluRename.UseVisualStyleBackColor = True
        '
        'btnGluNew
        '
        Me.btnGluNew.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnGluNew.Location = New System.Drawing.Point(6, 130)
        Me.btnGluNew.Name = "btnGluNew"
        Me.btnGluNew.Size = New System.Drawing.Size(55, 36)
        Me.btnGluNew.TabIndex = 1000000044
        Me.btnGluNew.Text = "New"
        Me.btnGluNew.UseVisualStyleBackColor = True
        '
        'lstGeneral
        '
        Me.lstGeneral.FormattingEnabled = True
        Me.lstGeneral.Location = New System.Drawing.Point(6, 19)
        Me.lstGeneral.Name = "lstGeneral"
        Me.lstGeneral.Size = New System.Drawing.Size(165, 108)
        Me.lstGeneral.TabIndex = 1000000043
        '
        'grdGeneral
        '
        Me.grdGeneral.AllowUserToAddRows = False
        Me.grdGeneral.AllowUserToDeleteRows = False
        Me.grdGeneral.ColumnHeadersHeight = 22
        Me.grdGeneral.Location = New System.Drawing.Point(177, 19)
        Me.grdGeneral.Name = "grdGeneral"
        Me.grdGeneral.ReadOnly = True
        Me.grdGeneral.RowHeadersWidth = 12
        Me.grdGeneral.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdGeneral.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.grdGeneral.RowTemplate.Height = 18
        Me.grdGeneral.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdGeneral.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdGeneral.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdGeneral.Size = New System.Drawing.Size(251, 147)
        Me.grdGeneral.TabIndex = 1000000042
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnSetDefault)
        Me.GroupBox3.Controls.Add(Me.btnAcsCloseToggle)
        Me.GroupBox3.Controls.Add(Me.btnAcsDelete)
        Me.GroupBox3.Controls.Add(Me.btnAcsRename)
        Me.GroupBox3.Controls.Add(Me.btnAcsNew)
        Me.GroupBox3.Controls.Add(Me.grdAccountStatuses)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(438, 180)
        Me.GroupBox3.TabIndex = 10007
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Account Statuses"
        '
        'btnSetDefault
        '
        Me.btnSetDefault.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnSetDefault.Location = New System.Drawing.Point(318, 143)
        Me.btnSetDefault.Name = "btnSetDefault"
        Me.btnSetDefault.Size = New System.Drawing.Size(110, 30)
        Me.btnSetDefault.TabIndex = 1000000046
        Me.btnSetDefault.Text = "Set As Default"
        Me.btnSetDefault.UseVisualStyleBackColor = True
        '
        'btnAcsCloseToggle
        '
        Me.btnAcsCloseToggle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnAcsCloseToggle.Location = New System.Drawing.Point(318, 112)
        Me.btnAcsCloseToggle.Name = "btnAcsCloseToggle"
        Me.btnAcsCloseToggle.Size = New System.Drawing.Size(110, 30)
        Me.btnAcsCloseToggle.TabIndex = 1000000045
        Me.btnAcsCloseToggle.Text = "Toggle Close"
        Me.btnAcsCloseToggle.UseVisualStyleBackColor = True
        '
        'btnAcsDelete
        '
        Me.btnAcsDelete.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnAcsDelete.Location = New System.Drawing.Point(318, 81)
        Me.btnAcsDelete.Name = "btnAcsDelete"
        Me.btnAcsDelete.Size = New System.Drawing.Size(110, 30)
        Me.btnAcsDelete.TabIndex = 1000000044
        Me.btnAcsDelete.Text = "Delete"
        Me.btnAcsDelete.UseVisualStyleBackColor = True
        '
        'btnAcsRename
        '
        Me.btnAcsRename.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnAcsRename.Location = New System.Drawing.Point(318, 50)
        Me.btnAcsRename.Name = "btnAcsRename"
        Me.btnAcsRename.Size = New System.Drawing.Size(110, 30)
        Me.btnAcsRename.TabIndex = 1000000043
        Me.btnAcsRename.Text = "Rename"
        Me.btnAcsRename.UseVisualStyleBackColor = True
        '
        'btnAcsNew
        '
        Me.btnAcsNew.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnAcsNew.Location = New System.Drawing.Point(318, 19)
        Me.btnAcsNew.Name = "btnAcsNew"
        Me.btnAcsNew.Size = New System.Drawing.Size(110, 30)
        Me.btnAcsNew.TabIndex = 1000000042
        Me.btnAcsNew.Text = "Add New"
        Me.btnAcsNew.UseVisualStyleBackColor = True
        '
        'grdAccountStatuses
        '
        Me.grdAccountStatuses.AllowUserToAddRows = False
        Me.grdAccountStatuses.AllowUserToDeleteRows = False
        Me.grdAccountStatuses.ColumnHeadersHeight = 22
        Me.grdAccountStatuses.Location = New System.Drawing.Point(6, 19)
        Me.grdAccountStatuses.Name = "grdAccountStatuses"
        Me.grdAccountStatuses.ReadOnly = True
        Me.grdAccountStatuses.RowHeadersWidth = 12
        Me.grdAccountStatuses.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdAccountStatuses.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.grdAccountStatuses.RowTemplate.Height = 18
        Me.grdAccountStatuses.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAccountStatuses.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdAccountStatuses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAccountStatuses.Size = New System.Drawing.Size(306, 155)
        Me.grdAccountStatuses.TabIndex = 1000000041
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(370, 371)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.TabIndex = 1004
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSystem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(485, 477)
        Me.Controls.Add(Me.tbcSystem)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSystem"
        Me.Text = "System Preferences"
        Me.tbcSystem.ResumeLayout(False)
        Me.tpgBasicSettings.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.tpgDropDowns.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdAccountStatuses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbcSystem As System.Windows.Forms.TabControl
    Friend WithEvents tpgDropDowns As System.Windows.Forms.TabPage
    Friend WithEvents tpgBasicSettings As System.Windows.Forms.TabPage
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNameSave As System.Windows.Forms.Button
    Friend WithEvents txtBusinessName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnImageSave As System.Windows.Forms.Button
    Friend WithEvents btnPublicBrowse As System.Windows.Forms.Button
    Friend WithEvents txtBusinessLogo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents radEnlForceFalse As System.Windows.Forms.RadioButton
    Friend WithEvents radEnlForceTrue As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents grdAccountStatuses As System.Windows.Forms.DataGridView
    Friend WithEvents btnAcsCloseToggle As System.Windows.Forms.Button
    Friend WithEvents btnAcsDelete As System.Windows.Forms.Button
    Friend WithEvents btnAcsRename As System.Windows.Forms.Button
    Friend WithEvents btnAcsNew As System.Windows.Forms.Button
    Friend WithEvents lstGeneral As System.Windows.Forms.ListBox
    Private WithEvents grdGeneral As System.Windows.Forms.DataGridView
    Friend WithEvents btnGluDelete As System.Windows.Forms.Button
    Friend WithEvents btnGluRename As System.Windows.Forms.Button
    Friend WithEvents btnGluNew As System.Windows.Forms.Button
    Friend WithEvents btnPaymentBatch As System.Windows.Forms.Button
    Friend WithEvents btnInstructorMaint As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEmailSave As System.Windows.Forms.Button
    Friend WithEvents txtEmailPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEmailUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEmailSMTP As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkEmailValidation As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBusinessDef As System.Windows.Forms.TextBox
    Friend WithEvents lstBusinessDefs As System.Windows.Forms.ListBox
    Friend WithEvents btnBusinessDefSave As System.Windows.Forms.Button
    Friend WithEvents btnSetDefault As System.Windows.Forms.Button
End Class
