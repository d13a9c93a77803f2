<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClassBookings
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
        Me.grdEnrollments = New System.Windows.Forms.DataGridView
        Me.lstClassTypes = New System.Windows.Forms.ListBox
        Me.grdClasses = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnGenerate = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.dtpSummaryFrom = New System.Windows.Forms.DateTimePicker
        Me.btnRegister = New System.Windows.Forms.Button
        Me.grdMembers = New System.Windows.Forms.DataGridView
        Me.txtSurname = New System.Windows.Forms.TextBox
        Me.txtFirst = New System.Windows.Forms.TextBox
        Me.btnMemberSearch = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblEnrollments = New System.Windows.Forms.Label
        Me.chkIncludeClosed = New System.Windows.Forms.CheckBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.btnEnrolRemove = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnReport = New System.Windows.Forms.Button
        Me.btnNewClass = New System.Windows.Forms.Button
        CType(Me.grdEnrollments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdClasses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMembers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdEnrollments
        '
        Me.grdEnrollments.AllowUserToAddRows = False
        Me.grdEnrollments.AllowUserToDeleteRows = False
        Me.grdEnrollments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdEnrollments.Location = New System.Drawing.Point(395, 309)
        Me.grdEnrollments.Margin = New System.Windows.Forms.Padding(4)
        Me.grdEnrollments.Name = "grdEnrollments"
        Me.grdEnrollments.ReadOnly = True
        Me.grdEnrollments.RowHeadersWidth = 12
        Me.grdEnrollments.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdEnrollments.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEnrollments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdEnrollments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdEnrollments.Size = New System.Drawing.Size(470, 265)
        Me.grdEnrollments.TabIndex = 1000000040
        '
        'lstClassTypes
        '
        Me.lstClassTypes.FormattingEnabled = True
        Me.lstClassTypes.Location = New System.Drawing.Point(12, 28)
        Me.lstClassTypes.Name = "lstClassTypes"
        Me.lstClassTypes.Size = New System.Drawing.Size(375, 212)
        Me.lstClassTypes.TabIndex = 1000000044
        '
        'grdClasses
        '
        Me.grdClasses.AllowUserToAddRows = False
        Me.grdClasses.AllowUserToDeleteRows = False
        Me.grdClasses.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdClasses.Location = New System.Drawing.Point(12, 309)
        Me.grdClasses.Margin = New System.Windows.Forms.Padding(4)
        Me.grdClasses.Name = "grdClasses"
        Me.grdClasses.ReadOnly = True
        Me.grdClasses.RowHeadersWidth = 12
        Me.grdClasses.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdClasses.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdClasses.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdClasses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdClasses.Size = New System.Drawing.Size(375, 265)
        Me.grdClasses.TabIndex = 1000000046
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 13)
        Me.Label1.TabIndex = 1000000047
        Me.Label1.Text = "Class Description:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 265)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 13)
        Me.Label2.TabIndex = 1000000048
        Me.Label2.Text = "Display Classes From:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(395, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 13)
        Me.Label3.TabIndex = 1000000049
        Me.Label3.Text = "Member First Name:"
        '
        'btnGenerate
        '
        Me.btnGenerate.Location = New System.Drawing.Point(12, 581)
        Me.btnGenerate.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(119, 40)
        Me.btnGenerate.TabIndex = 1000000050
        Me.btnGenerate.Text = "Generate More"
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(778, 581)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 40)
        Me.btnCancel.TabIndex = 1000000051
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'dtpSummaryFrom
        '
        Me.dtpSummaryFrom.Location = New System.Drawing.Point(12, 283)
        Me.dtpSummaryFrom.Name = "dtpSummaryFrom"
        Me.dtpSummaryFrom.Size = New System.Drawing.Size(200, 20)
        Me.dtpSummaryFrom.TabIndex = 1000000052
        '
        'btnRegister
        '
        Me.btnRegister.Image = My.Resources.Resources.ARW07DN
        Me.btnRegister.Location = New System.Drawing.Point(800, 171)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(65, 69)
        Me.btnRegister.TabIndex = 1000000053
        Me.btnRegister.UseVisualStyleBackColor = True
        '
        'grdMembers
        '
        Me.grdMembers.AllowUserToAddRows = False
        Me.grdMembers.AllowUserToDeleteRows = False
        Me.grdMembers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMembers.Location = New System.Drawing.Point(395, 56)
        Me.grdMembers.Margin = New System.Windows.Forms.Padding(4)
        Me.grdMembers.Name = "grdMembers"
        Me.grdMembers.ReadOnly = True
        Me.grdMembers.RowHeadersWidth = 12
        Me.grdMembers.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdMembers.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMembers.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdMembers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMembers.Size = New System.Drawing.Size(397, 184)
        Me.grdMembers.TabIndex = 1000000060
        '
        'txtSurname
        '
        Me.txtSurname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSurname.Location = New System.Drawing.Point(536, 28)
        Me.txtSurname.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Size = New System.Drawing.Size(152, 20)
        Me.txtSurname.TabIndex = 1000000056
        '
        'txtFirst
        '
        Me.txtFirst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFirst.Location = New System.Drawing.Point(395, 28)
        Me.txtFirst.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFirst.Name = "txtFirst"
        Me.txtFirst.Size = New System.Drawing.Size(132, 20)
        Me.txtFirst.TabIndex = 1000000055
        '
        'btnMemberSearch
        '
        Me.btnMemberSearch.Location = New System.Drawing.Point(800, 56)
        Me.btnMemberSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMemberSearch.Name = "btnMemberSearch"
        Me.btnMemberSearch.Size = New System.Drawing.Size(65, 43)
        Me.btnMemberSearch.TabIndex = 1000000061
        Me.btnMemberSearch.Text = "Search"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(536, 11)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 1000000062
        Me.Label7.Text = "Surname:"
        '
        'lblEnrollments
        '
        Me.lblEnrollments.AutoSize = True
        Me.lblEnrollments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnrollments.Location = New System.Drawing.Point(392, 289)
        Me.lblEnrollments.Name = "lblEnrollments"
        Me.lblEnrollments.Size = New System.Drawing.Size(55, 13)
        Me.lblEnrollments.TabIndex = 1000000063
        Me.lblEnrollments.Text = "Member:"
        '
        'chkIncludeClosed
        '
        Me.chkIncludeClosed.AutoSize = True
        Me.chkIncludeClosed.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.chkIncludeClosed.Location = New System.Drawing.Point(778, 29)
        Me.chkIncludeClosed.Name = "chkIncludeClosed"
        Me.chkIncludeClosed.Size = New System.Drawing.Size(96, 17)
        Me.chkIncludeClosed.TabIndex = 1000000064
        Me.chkIncludeClosed.Text = "Include Closed"
        Me.chkIncludeClosed.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 628)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(880, 22)
        Me.StatusStrip1.TabIndex = 1000000065
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 17)
        '
        'btnEnrolRemove
        '
        Me.btnEnrolRemove.Location = New System.Drawing.Point(676, 581)
        Me.btnEnrolRemove.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEnrolRemove.Name = "btnEnrolRemove"
        Me.btnEnrolRemove.Size = New System.Drawing.Size(95, 40)
        Me.btnEnrolRemove.TabIndex = 1000000066
        Me.btnEnrolRemove.Text = "Remove"
        Me.btnEnrolRemove.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(268, 581)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(119, 40)
        Me.Button1.TabIndex = 1000000067
        Me.Button1.Text = "Define Programmes"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnReport
        '
        Me.btnReport.Image = My.Resources.Resources.process_file
        Me.btnReport.Location = New System.Drawing.Point(592, 581)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(77, 40)
        Me.btnReport.TabIndex = 1000000068
        Me.btnReport.UseVisualStyleBackColor = True
        '
        'btnNewClass
        '
        Me.btnNewClass.Location = New System.Drawing.Point(140, 581)
        Me.btnNewClass.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNewClass.Name = "btnNewClass"
        Me.btnNewClass.Size = New System.Drawing.Size(119, 40)
        Me.btnNewClass.TabIndex = 1000000069
        Me.btnNewClass.Text = "New Class"
        '
        'frmClassBookings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(880, 650)
        Me.Controls.Add(Me.btnNewClass)
        Me.Controls.Add(Me.btnReport)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnEnrolRemove)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.chkIncludeClosed)
        Me.Controls.Add(Me.lblEnrollments)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnMemberSearch)
        Me.Controls.Add(Me.grdMembers)
        Me.Controls.Add(Me.txtSurname)
        Me.Controls.Add(Me.txtFirst)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.dtpSummaryFrom)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnGenerate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grdClasses)
        Me.Controls.Add(Me.lstClassTypes)
        Me.Controls.Add(Me.grdEnrollments)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmClassBookings"
        Me.Text = "Class Bookings"
        CType(Me.grdEnrollments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdClasses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMembers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents grdEnrollments As System.Windows.Forms.DataGridView
    Friend WithEvents lstClassTypes As System.Windows.Forms.ListBox
    Private WithEvents grdClasses As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnGenerate As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dtpSummaryFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Private WithEvents grdMembers As System.Windows.Forms.DataGridView
    Friend WithEvents txtSurname As System.Windows.Forms.TextBox
    Friend WithEvents txtFirst As System.Windows.Forms.TextBox
    Friend WithEvents btnMemberSearch As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblEnrollments As System.Windows.Forms.Label
    Friend WithEvents chkIncludeClosed As System.Windows.Forms.CheckBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnEnrolRemove As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnReport As System.Windows.Forms.Button
    Friend WithEvents btnNewClass As System.Windows.Forms.Button
End Class
