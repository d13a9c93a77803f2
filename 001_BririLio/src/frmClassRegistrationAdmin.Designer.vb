<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClassRegistrationAdmin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClassRegistrationAdmin))
        Me.grdStyleClasses = New System.Windows.Forms.DataGridTableStyle()
        Me.colClassName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.colInstructor = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.colStart = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.colClassMasterID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.colTTID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTotalCount = New System.Windows.Forms.Label()
        Me.btnNewClass = New System.Windows.Forms.Button()
        Me.nudNonMembers = New System.Windows.Forms.NumericUpDown()
        Me.btnEnrolRemove = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblMembers = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.chkCancel = New System.Windows.Forms.CheckBox()
        Me.btnMemberSearch = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.chkIncludeClosed = New System.Windows.Forms.CheckBox()
        Me.btnReport = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSurname = New System.Windows.Forms.TextBox()
        Me.txtFirst = New System.Windows.Forms.TextBox()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.pnlText = New System.Windows.Forms.StatusBarPanel()
        Me.txtMemberID = New System.Windows.Forms.TextBox()
        Me.dtpDisplay = New System.Windows.Forms.DateTimePicker()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grdClasses = New System.Windows.Forms.DataGridView()
        Me.grdEnrollments = New System.Windows.Forms.DataGridView()
        Me.grdMembers = New System.Windows.Forms.DataGridView()
        Me.picTimer03 = New System.Windows.Forms.PictureBox()
        Me.picTimer02 = New System.Windows.Forms.PictureBox()
        Me.picTimer01 = New System.Windows.Forms.PictureBox()
        Me.btnPrintEnrolments = New System.Windows.Forms.Button()
        Me.btnPrintBarcodes = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnGenerate = New System.Windows.Forms.Button()
        Me.chkScanner = New System.Windows.Forms.CheckBox()
        CType(Me.nudNonMembers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pnlText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdClasses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEnrollments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMembers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTimer03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTimer02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTimer01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdStyleClasses
        '
        Me.grdStyleClasses.DataGrid = Nothing
        Me.grdStyleClasses.HeaderForeColor = System.Drawing.SystemColors.ControlText
        '
        'colClassName
        '
        Me.colClassName.Format = ""
        Me.colClassName.FormatInfo = Nothing
        Me.colClassName.HeaderText = "Class Name"
        Me.colClassName.MappingName = "ctp_Name"
        Me.colClassName.ReadOnly = True
        Me.colClassName.Width = 175
        '
        'colInstructor
        '
        Me.colInstructor.Format = ""
        Me.colInstructor.FormatInfo = Nothing
        Me.colInstructor.HeaderText = "Instructor"
        Me.colInstructor.MappingName = "ins_Name"
        Me.colInstructor.NullText = "(not defined)"
        Me.colInstructor.ReadOnly = True
        Me.colInstructor.Width = 75
        '
        'colStart
        '
        Me.colStart.Format = "h:mm tt"
        Me.colStart.FormatInfo = Nothing
        Me.colStart.HeaderText = "Start"
        Me.colStart.MappingName = "cms_Start"
        Me.colStart.ReadOnly = True
        Me.colStart.Width = 75
        '
        'colClassMasterID
        '
        Me.colClassMasterID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colClassMasterID.Format = ""
        Me.colClassMasterID.FormatInfo = Nothing
        Me.colClassMasterID.HeaderText = "cms_ID"
        Me.colClassMasterID.MappingName = "cms_ID"
        Me.colClassMasterID.ReadOnly = True
        Me.colClassMasterID.Width = 7
        '
        'colTTID
        '
        Me.colTTID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colTTID.Format = ""
        Me.colTTID.FormatInfo = Nothing
        Me.colTTID.HeaderText = "cms_TimeTableID"
        Me.colTTID.MappingName = "cms_TimeTableID"
        Me.colTTID.ReadOnly = True
        Me.colTTID.Width = 7
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Location = New System.Drawing.Point(9, 73)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(218, 31)
        Me.Label9.TabIndex = 1000000002
        Me.Label9.Text = "Non-Members / Guests:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalCount
        '
        Me.lblTotalCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalCount.Location = New System.Drawing.Point(225, 123)
        Me.lblTotalCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalCount.Name = "lblTotalCount"
        Me.lblTotalCount.Size = New System.Drawing.Size(52, 31)
        Me.lblTotalCount.TabIndex = 1
        Me.lblTotalCount.Text = "0"
        Me.lblTotalCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnNewClass
        '
        Me.btnNewClass.Location = New System.Drawing.Point(469, 54)
        Me.btnNewClass.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNewClass.Name = "btnNewClass"
        Me.btnNewClass.Size = New System.Drawing.Size(118, 47)
        Me.btnNewClass.TabIndex = 1000000031
        Me.btnNewClass.Text = "New Class"
        Me.ToolTip1.SetToolTip(Me.btnNewClass, "Define A New Class For Today")
        '
        'nudNonMembers
        '
        Me.nudNonMembers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudNonMembers.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNonMembers.Location = New System.Drawing.Point(225, 76)
        Me.nudNonMembers.Margin = New System.Windows.Forms.Padding(4)
        Me.nudNonMembers.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudNonMembers.Name = "nudNonMembers"
        Me.nudNonMembers.Size = New System.Drawing.Size(52, 24)
        Me.nudNonMembers.TabIndex = 1000000003
        Me.nudNonMembers.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnEnrolRemove
        '
        Me.btnEnrolRemove.Image = My.Resources.Resources.DeleteHS
        Me.btnEnrolRemove.Location = New System.Drawing.Point(330, 23)
        Me.btnEnrolRemove.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEnrolRemove.Name = "btnEnrolRemove"
        Me.btnEnrolRemove.Size = New System.Drawing.Size(90, 61)
        Me.btnEnrolRemove.TabIndex = 1000000004
        Me.ToolTip1.SetToolTip(Me.btnEnrolRemove, "Remove Enrollment")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblMembers)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.btnEnrolRemove)
        Me.GroupBox1.Controls.Add(Me.nudNonMembers)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.lblTotalCount)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Location = New System.Drawing.Point(721, 503)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(436, 165)
        Me.GroupBox1.TabIndex = 1000000027
        Me.GroupBox1.TabStop = False
        '
        'lblMembers
        '
        Me.lblMembers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMembers.Location = New System.Drawing.Point(225, 23)
        Me.lblMembers.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMembers.Name = "lblMembers"
        Me.lblMembers.Size = New System.Drawing.Size(52, 31)
        Me.lblMembers.TabIndex = 1000000035
        Me.lblMembers.Text = "0"
        Me.lblMembers.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Location = New System.Drawing.Point(9, 23)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(218, 31)
        Me.Label11.TabIndex = 1000000034
        Me.Label11.Text = "Members Enrolled:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(9, 123)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(218, 31)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Total Enrollments:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(330, 94)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 61)
        Me.btnRefresh.TabIndex = 1000000028
        Me.ToolTip1.SetToolTip(Me.btnRefresh, "Refresh List")
        '
        'chkCancel
        '
        Me.chkCancel.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCancel.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCancel.Location = New System.Drawing.Point(595, 54)
        Me.chkCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCancel.Name = "chkCancel"
        Me.chkCancel.Size = New System.Drawing.Size(118, 47)
        Me.chkCancel.TabIndex = 1000000032
        Me.chkCancel.Text = "Cancel Class"
        Me.chkCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkCancel, "Mark The Class As Cancelled")
        '
        'btnMemberSearch
        '
        Me.btnMemberSearch.Location = New System.Drawing.Point(1072, 52)
        Me.btnMemberSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMemberSearch.Name = "btnMemberSearch"
        Me.btnMemberSearch.Size = New System.Drawing.Size(82, 49)
        Me.btnMemberSearch.TabIndex = 1000000014
        Me.btnMemberSearch.Text = "Search"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(951, 49)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 18)
        Me.Label7.TabIndex = 1000000026
        Me.Label7.Text = "Surname:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(408, 293)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 18)
        Me.Label5.TabIndex = 1000000023
        Me.Label5.Text = "Selected Class:"
        Me.Label5.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 16)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(239, 18)
        Me.Label3.TabIndex = 1000000020
        Me.Label3.Text = "Step 1. Select Date And Class:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 49)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(145, 18)
        Me.Label1.TabIndex = 1000000011
        Me.Label1.Text = "Display Classes For:"
        '
        'btnSearch
        '
        Me.btnSearch.Enabled = False
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.Location = New System.Drawing.Point(721, 72)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(24, 24)
        Me.btnSearch.TabIndex = 1000000018
        Me.btnSearch.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnSearch, "Scan Or Enter Member ID Number Or Search:")
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(755, 600)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 67)
        Me.btnDelete.TabIndex = 1000000034
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Delete The Class")
        Me.btnDelete.Visible = False
        '
        'btnRegister
        '
        Me.btnRegister.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnRegister.Image = CType(resources.GetObject("btnRegister.Image"), System.Drawing.Image)
        Me.btnRegister.Location = New System.Drawing.Point(721, 451)
        Me.btnRegister.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(161, 53)
        Me.btnRegister.TabIndex = 1000000016
        Me.ToolTip1.SetToolTip(Me.btnRegister, "Add Enrolment Record")
        '
        'chkIncludeClosed
        '
        Me.chkIncludeClosed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIncludeClosed.Location = New System.Drawing.Point(987, 451)
        Me.chkIncludeClosed.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIncludeClosed.Name = "chkIncludeClosed"
        Me.chkIncludeClosed.Size = New System.Drawing.Size(166, 44)
        Me.chkIncludeClosed.TabIndex = 1000000041
        Me.chkIncludeClosed.Text = "Include Closed Accounts"
        Me.chkIncludeClosed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkIncludeClosed, "Mark The Class As Cancelled")
        '
        'btnReport
        '
        Me.btnReport.Image = My.Resources.Resources.process_file
        Me.btnReport.Location = New System.Drawing.Point(889, 450)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(109, 54)
        Me.btnReport.TabIndex = 1000000043
        Me.ToolTip1.SetToolTip(Me.btnReport, "Print Class Enrollments")
        Me.btnReport.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(721, 50)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 18)
        Me.Label2.TabIndex = 1000000024
        Me.Label2.Text = "Member Code:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(838, 49)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 18)
        Me.Label6.TabIndex = 1000000025
        Me.Label6.Text = "First Name:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(721, 16)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(184, 18)
        Me.Label4.TabIndex = 1000000021
        Me.Label4.Text = "Step 2. Select Member:"
        '
        'txtSurname
        '
        Me.txtSurname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSurname.Location = New System.Drawing.Point(952, 72)
        Me.txtSurname.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Size = New System.Drawing.Size(114, 24)
        Me.txtSurname.TabIndex = 1000000013
        '
        'txtFirst
        '
        Me.txtFirst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFirst.Location = New System.Drawing.Point(839, 72)
        Me.txtFirst.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFirst.Name = "txtFirst"
        Me.txtFirst.Size = New System.Drawing.Size(110, 24)
        Me.txtFirst.TabIndex = 1000000012
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 673)
        Me.StatusBar1.Margin = New System.Windows.Forms.Padding(4)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlText})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(1169, 31)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 1000000022
        '
        'pnlText
        '
        Me.pnlText.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlText.Name = "pnlText"
        Me.pnlText.Width = 1169
        '
        'txtMemberID
        '
        Me.txtMemberID.BackColor = System.Drawing.SystemColors.Window
        Me.txtMemberID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMemberID.Location = New System.Drawing.Point(747, 72)
        Me.txtMemberID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMemberID.Name = "txtMemberID"
        Me.txtMemberID.Size = New System.Drawing.Size(90, 24)
        Me.txtMemberID.TabIndex = 1000000010
        '
        'dtpDisplay
        '
        Me.dtpDisplay.Location = New System.Drawing.Point(12, 70)
        Me.dtpDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpDisplay.Name = "dtpDisplay"
        Me.dtpDisplay.Size = New System.Drawing.Size(280, 24)
        Me.dtpDisplay.TabIndex = 1000000009
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(951, 598)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(204, 67)
        Me.btnCancel.TabIndex = 1000000029
        Me.btnCancel.Text = "Close"
        '
        'grdClasses
        '
        Me.grdClasses.AllowUserToAddRows = False
        Me.grdClasses.AllowUserToDeleteRows = False
        Me.grdClasses.ColumnHeadersHeight = 25
        Me.grdClasses.Location = New System.Drawing.Point(12, 105)
        Me.grdClasses.Margin = New System.Windows.Forms.Padding(4)
        Me.grdClasses.Name = "grdClasses"
        Me.grdClasses.ReadOnly = True
        Me.grdClasses.RowHeadersWidth = 12
        Me.grdClasses.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdClasses.RowTemplate.Height = 25
        Me.grdClasses.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdClasses.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdClasses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdClasses.Size = New System.Drawing.Size(701, 232)
        Me.grdClasses.TabIndex = 1000000038
        '
        'grdEnrollments
        '
        Me.grdEnrollments.AllowUserToAddRows = False
        Me.grdEnrollments.AllowUserToDeleteRows = False
        Me.grdEnrollments.ColumnHeadersHeight = 25
        Me.grdEnrollments.Location = New System.Drawing.Point(12, 352)
        Me.grdEnrollments.Margin = New System.Windows.Forms.Padding(4)
        Me.grdEnrollments.Name = "grdEnrollments"
        Me.grdEnrollments.ReadOnly = True
        Me.grdEnrollments.RowHeadersWidth = 12
        Me.grdEnrollments.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdEnrollments.RowTemplate.Height = 25
        Me.grdEnrollments.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEnrollments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdEnrollments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdEnrollments.Size = New System.Drawing.Size(701, 315)
        Me.grdEnrollments.TabIndex = 1000000039
        '
        'grdMembers
        '
        Me.grdMembers.AllowUserToAddRows = False
        Me.grdMembers.AllowUserToDeleteRows = False
        Me.grdMembers.ColumnHeadersHeight = 25
        Me.grdMembers.Location = New System.Drawing.Point(721, 105)
        Me.grdMembers.Margin = New System.Windows.Forms.Padding(4)
        Me.grdMembers.Name = "grdMembers"
        Me.grdMembers.ReadOnly = True
        Me.grdMembers.RowHeadersWidth = 12
        Me.grdMembers.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdMembers.RowTemplate.Height = 25
        Me.grdMembers.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMembers.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdMembers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMembers.Size = New System.Drawing.Size(432, 338)
        Me.grdMembers.TabIndex = 1000000040
        '
        'picTimer03
        '
        Me.picTimer03.Image = CType(resources.GetObject("picTimer03.Image"), System.Drawing.Image)
        Me.picTimer03.Location = New System.Drawing.Point(1105, 5)
        Me.picTimer03.Margin = New System.Windows.Forms.Padding(4)
        Me.picTimer03.Name = "picTimer03"
        Me.picTimer03.Size = New System.Drawing.Size(48, 44)
        Me.picTimer03.TabIndex = 1000000037
        Me.picTimer03.TabStop = False
        Me.picTimer03.Visible = False
        '
        'picTimer02
        '
        Me.picTimer02.Image = CType(resources.GetObject("picTimer02.Image"), System.Drawing.Image)
        Me.picTimer02.Location = New System.Drawing.Point(1105, 5)
        Me.picTimer02.Margin = New System.Windows.Forms.Padding(4)
        Me.picTimer02.Name = "picTimer02"
        Me.picTimer02.Size = New System.Drawing.Size(48, 44)
        Me.picTimer02.TabIndex = 1000000036
        Me.picTimer02.TabStop = False
        Me.picTimer02.Visible = False
        '
        'picTimer01
        '
        Me.picTimer01.Image = CType(resources.GetObject("picTimer01.Image"), System.Drawing.Image)
        Me.picTimer01.Location = New System.Drawing.Point(1105, 5)
        Me.picTimer01.Margin = New System.Windows.Forms.Padding(4)
        Me.picTimer01.Name = "picTimer01"
        Me.picTimer01.Size = New System.Drawing.Size(48, 44)
        Me.picTimer01.TabIndex = 1000000035
        Me.picTimer01.TabStop = False
        Me.picTimer01.Visible = False
        '
        'btnPrintEnrolments
        '
        Me.btnPrintEnrolments.Enabled = False
        Me.btnPrintEnrolments.Image = CType(resources.GetObject("btnPrintEnrolments.Image"), System.Drawing.Image)
        Me.btnPrintEnrolments.Location = New System.Drawing.Point(749, 600)
        Me.btnPrintEnrolments.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPrintEnrolments.Name = "btnPrintEnrolments"
        Me.btnPrintEnrolments.Size = New System.Drawing.Size(90, 67)
        Me.btnPrintEnrolments.TabIndex = 1000000033
        Me.btnPrintEnrolments.Visible = False
        '
        'btnPrintBarcodes
        '
        Me.btnPrintBarcodes.Enabled = False
        Me.btnPrintBarcodes.Image = CType(resources.GetObject("btnPrintBarcodes.Image"), System.Drawing.Image)
        Me.btnPrintBarcodes.Location = New System.Drawing.Point(737, 503)
        Me.btnPrintBarcodes.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPrintBarcodes.Name = "btnPrintBarcodes"
        Me.btnPrintBarcodes.Size = New System.Drawing.Size(96, 67)
        Me.btnPrintBarcodes.TabIndex = 1000000030
        Me.btnPrintBarcodes.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.Enabled = False
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.Location = New System.Drawing.Point(983, 511)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 67)
        Me.btnHelp.TabIndex = 1000000019
        '
        'btnGenerate
        '
        Me.btnGenerate.Location = New System.Drawing.Point(469, 6)
        Me.btnGenerate.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(244, 40)
        Me.btnGenerate.TabIndex = 1000000042
        Me.btnGenerate.Text = "Generate Classes"
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'chkScanner
        '
        Me.chkScanner.AutoSize = True
        Me.chkScanner.Location = New System.Drawing.Point(924, 16)
        Me.chkScanner.Name = "chkScanner"
        Me.chkScanner.Size = New System.Drawing.Size(142, 22)
        Me.chkScanner.TabIndex = 1000000044
        Me.chkScanner.Text = "Barcode Scanner"
        Me.chkScanner.UseVisualStyleBackColor = True
        '
        'frmClassRegistrationAdmin
        '
        Me.AcceptButton = Me.btnMemberSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1169, 704)
        Me.Controls.Add(Me.chkScanner)
        Me.Controls.Add(Me.btnReport)
        Me.Controls.Add(Me.btnGenerate)
        Me.Controls.Add(Me.chkIncludeClosed)
        Me.Controls.Add(Me.grdMembers)
        Me.Controls.Add(Me.grdEnrollments)
        Me.Controls.Add(Me.grdClasses)
        Me.Controls.Add(Me.picTimer03)
        Me.Controls.Add(Me.chkCancel)
        Me.Controls.Add(Me.picTimer02)
        Me.Controls.Add(Me.picTimer01)
        Me.Controls.Add(Me.btnNewClass)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnMemberSearch)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtSurname)
        Me.Controls.Add(Me.txtFirst)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.txtMemberID)
        Me.Controls.Add(Me.dtpDisplay)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrintBarcodes)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnPrintEnrolments)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmClassRegistrationAdmin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Class Attendance Registration"
        CType(Me.nudNonMembers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.pnlText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdClasses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEnrollments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMembers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTimer03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTimer02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTimer01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdStyleClasses As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents colClassName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colInstructor As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colStart As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colClassMasterID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colTTID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents picTimer03 As System.Windows.Forms.PictureBox
    Friend WithEvents picTimer02 As System.Windows.Forms.PictureBox
    Friend WithEvents picTimer01 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblTotalCount As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnNewClass As System.Windows.Forms.Button
    Friend WithEvents btnPrintEnrolments As System.Windows.Forms.Button
    Friend WithEvents nudNonMembers As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnPrintBarcodes As System.Windows.Forms.Button
    Friend WithEvents btnEnrolRemove As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnMemberSearch As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents chkCancel As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSurname As System.Windows.Forms.TextBox
    Friend WithEvents txtFirst As System.Windows.Forms.TextBox
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents pnlText As System.Windows.Forms.StatusBarPanel
    Friend WithEvents txtMemberID As System.Windows.Forms.TextBox
    Friend WithEvents dtpDisplay As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Private WithEvents grdClasses As System.Windows.Forms.DataGridView
    Private WithEvents grdEnrollments As System.Windows.Forms.DataGridView
    Private WithEvents grdMembers As System.Windows.Forms.DataGridView
    Friend WithEvents chkIncludeClosed As System.Windows.Forms.CheckBox
    Friend WithEvents lblMembers As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnGenerate As System.Windows.Forms.Button
    Friend WithEvents btnReport As System.Windows.Forms.Button
    Friend WithEvents chkScanner As System.Windows.Forms.CheckBox
End Class
