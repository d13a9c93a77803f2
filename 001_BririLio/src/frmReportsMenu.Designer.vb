<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportsMenu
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportsMenu))
    Me.btnCancel = New System.Windows.Forms.Button
    Me.tbcReports = New System.Windows.Forms.TabControl
    Me.tpgClasses = New System.Windows.Forms.TabPage
    Me.Label7 = New System.Windows.Forms.Label
    Me.btnRpt007 = New System.Windows.Forms.Button
    Me.Label6 = New System.Windows.Forms.Label
    Me.btnEnrollmentsByClass = New System.Windows.Forms.Button
    Me.Label5 = New System.Windows.Forms.Label
    Me.btnMemberClassAttendances = New System.Windows.Forms.Button
    Me.Label4 = New System.Windows.Forms.Label
    Me.btnMemberStats = New System.Windows.Forms.Button
    Me.Label1 = New System.Windows.Forms.Label
    Me.btnClsEnrollment = New System.Windows.Forms.Button
    Me.tpgFinancial = New System.Windows.Forms.TabPage
    Me.Label3 = New System.Windows.Forms.Label
    Me.btnRpt0004 = New System.Windows.Forms.Button
    Me.Label2 = New System.Windows.Forms.Label
    Me.btnRpt0003 = New System.Windows.Forms.Button
    Me.tpgCustomisable = New System.Windows.Forms.TabPage
    Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
    Me.btnReport = New System.Windows.Forms.Button
    Me.lstReportTypes = New System.Windows.Forms.ListBox
    Me.Label8 = New System.Windows.Forms.Label
    Me.lblDesc = New System.Windows.Forms.Label
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.tbcReports.SuspendLayout()
    Me.tpgClasses.SuspendLayout()
    Me.tpgFinancial.SuspendLayout()
    Me.SuspendLayout()
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Location = New System.Drawing.Point(429, 159)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(98, 57)
    Me.btnCancel.TabIndex = 0
    Me.btnCancel.Text = "Close"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'tbcReports
    '
    Me.tbcReports.Appearance = System.Windows.Forms.TabAppearance.Buttons
    Me.tbcReports.Controls.Add(Me.tpgClasses)
    Me.tbcReports.Controls.Add(Me.tpgFinancial)
    Me.tbcReports.Controls.Add(Me.tpgCustomisable)
    Me.tbcReports.ImageList = Me.ImageList1
    Me.tbcReports.Location = New System.Drawing.Point(74, 120)
    Me.tbcReports.Name = "tbcReports"
    Me.tbcReports.SelectedIndex = 0
    Me.tbcReports.Size = New System.Drawing.Size(185, 96)
    Me.tbcReports.TabIndex = 1004
    Me.tbcReports.Visible = False
    '
    'tpgClasses
    '
    Me.tpgClasses.Controls.Add(Me.Label7)
    Me.tpgClasses.Controls.Add(Me.btnRpt007)
    Me.tpgClasses.Controls.Add(Me.Label6)
    Me.tpgClasses.Controls.Add(Me.btnEnrollmentsByClass)
    Me.tpgClasses.Controls.Add(Me.Label5)
    Me.tpgClasses.Controls.Add(Me.btnMemberClassAttendances)
    Me.tpgClasses.Controls.Add(Me.Label4)
    Me.tpgClasses.Controls.Add(Me.btnMemberStats)
    Me.tpgClasses.Controls.Add(Me.Label1)
    Me.tpgClasses.Controls.Add(Me.btnClsEnrollment)
    Me.tpgClasses.ImageIndex = 0
    Me.tpgClasses.Location = New System.Drawing.Point(4, 26)
    Me.tpgClasses.Name = "tpgClasses"
    Me.tpgClasses.Size = New System.Drawing.Size(177, 66)
    Me.tpgClasses.TabIndex = 1
    Me.tpgClasses.Text = "Classes & Enrollments"
    Me.tpgClasses.UseVisualStyleBackColor = True
    '
    'Label7
    '
    Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Label7.Enabled = False
    Me.Label7.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.Label7.Location = New System.Drawing.Point(155, 272)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(306, 40)
    Me.Label7.TabIndex = 100000058
    Me.Label7.Text = "Print the sign in sheet for the kids classes"
    Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btnRpt007
    '
    Me.btnRpt007.Enabled = False
    Me.btnRpt007.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnRpt007.Location = New System.Drawing.Point(8, 272)
    Me.btnRpt007.Name = "btnRpt007"
    Me.btnRpt007.Size = New System.Drawing.Size(141, 40)
    Me.btnRpt007.TabIndex = 100000057
    Me.btnRpt007.Text = "Kids Sign In Sheet"
    Me.btnRpt007.UseVisualStyleBackColor = True
    '
    'Label6
    '
    Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Label6.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.Label6.Location = New System.Drawing.Point(155, 146)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(306, 40)
    Me.Label6.TabIndex = 100000056
    Me.Label6.Text = "Look at how many people have attended classes over a period of time"
    Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btnEnrollmentsByClass
    '
    Me.btnEnrollmentsByClass.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnEnrollmentsByClass.Location = New System.Drawing.Point(8, 146)
    Me.btnEnrollmentsByClass.Name = "btnEnrollmentsByClass"
    Me.btnEnrollmentsByClass.Size = New System.Drawing.Size(141, 40)
    Me.btnEnrollmentsByClass.TabIndex = 100000055
    Me.btnEnrollmentsByClass.Text = "Attendences By Class"
    Me.btnEnrollmentsByClass.UseVisualStyleBackColor = True
    '
    'Label5
    '
    Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Label5.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.Label5.Location = New System.Drawing.Point(155, 83)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(306, 40)
    Me.Label5.TabIndex = 100000054
    Me.Label5.Text = "Look at how many classes people have attended over a period of time"
    Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btnMemberClassAttendances
    '
    Me.btnMemberClassAttendances.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnMemberClassAttendances.Location = New System.Drawing.Point(8, 83)
    Me.btnMemberClassAttendances.Name = "btnMemberClassAttendances"
    Me.btnMemberClassAttendances.Size = New System.Drawing.Size(141, 40)
    Me.btnMemberClassAttendances.TabIndex = 100000053
    Me.btnMemberClassAttendances.Text = "Attendences By Member"
    Me.btnMemberClassAttendances.UseVisualStyleBackColor = True
    '
    'Label4
    '
    Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Label4.Enabled = False
    Me.Label4.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.Label4.Location = New System.Drawing.Point(155, 209)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(306, 40)
    Me.Label4.TabIndex = 100000052
    Me.Label4.Text = "Basic Member Statistics"
    Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btnMemberStats
    '
    Me.btnMemberStats.Enabled = False
    Me.btnMemberStats.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnMemberStats.Location = New System.Drawing.Point(8, 209)
    Me.btnMemberStats.Name = "btnMemberStats"
    Me.btnMemberStats.Size = New System.Drawing.Size(141, 40)
    Me.btnMemberStats.TabIndex = 100000051
    Me.btnMemberStats.Text = "Member Stats"
    Me.btnMemberStats.UseVisualStyleBackColor = True
    '
    'Label1
    '
    Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.Label1.Location = New System.Drawing.Point(155, 20)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(306, 40)
    Me.Label1.TabIndex = 100000050
    Me.Label1.Text = "Quickly look at pre-defined charts that show simple snapshots of class enrollment" & _
        "s over a period of time."
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btnClsEnrollment
    '
    Me.btnClsEnrollment.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnClsEnrollment.Location = New System.Drawing.Point(8, 20)
    Me.btnClsEnrollment.Name = "btnClsEnrollment"
    Me.btnClsEnrollment.Size = New System.Drawing.Size(141, 40)
    Me.btnClsEnrollment.TabIndex = 100000049
    Me.btnClsEnrollment.Text = "Basic Analysis   "
    Me.btnClsEnrollment.UseVisualStyleBackColor = True
    '
    'tpgFinancial
    '
    Me.tpgFinancial.Controls.Add(Me.Label3)
    Me.tpgFinancial.Controls.Add(Me.btnRpt0004)
    Me.tpgFinancial.Controls.Add(Me.Label2)
    Me.tpgFinancial.Controls.Add(Me.btnRpt0003)
    Me.tpgFinancial.ImageIndex = 1
    Me.tpgFinancial.Location = New System.Drawing.Point(4, 26)
    Me.tpgFinancial.Name = "tpgFinancial"
    Me.tpgFinancial.Padding = New System.Windows.Forms.Padding(3)
    Me.tpgFinancial.Size = New System.Drawing.Size(177, 66)
    Me.tpgFinancial.TabIndex = 0
    Me.tpgFinancial.Text = "Finance & Payments"
    Me.tpgFinancial.UseVisualStyleBackColor = True
    '
    'Label3
    '
    Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.Label3.Location = New System.Drawing.Point(153, 91)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(306, 40)
    Me.Label3.TabIndex = 100000054
    Me.Label3.Text = "Displays a specified range of Sales and their Payments and Balances."
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btnRpt0004
    '
    Me.btnRpt0004.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnRpt0004.Location = New System.Drawing.Point(6, 91)
    Me.btnRpt0004.Name = "btnRpt0004"
    Me.btnRpt0004.Size = New System.Drawing.Size(141, 40)
    Me.btnRpt0004.TabIndex = 100000053
    Me.btnRpt0004.Text = "Sales && Payments"
    Me.btnRpt0004.UseVisualStyleBackColor = True
    '
    'Label2
    '
    Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.Label2.Location = New System.Drawing.Point(153, 20)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(306, 40)
    Me.Label2.TabIndex = 100000052
    Me.Label2.Text = "Query the database to see what money has come into the business, selected and gro" & _
        "uped by Accounting Batch."
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btnRpt0003
    '
    Me.btnRpt0003.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnRpt0003.Location = New System.Drawing.Point(6, 20)
    Me.btnRpt0003.Name = "btnRpt0003"
    Me.btnRpt0003.Size = New System.Drawing.Size(141, 40)
    Me.btnRpt0003.TabIndex = 100000051
    Me.btnRpt0003.Text = "Accounting Batches"
    Me.btnRpt0003.UseVisualStyleBackColor = True
    '
    'tpgCustomisable
    '
    Me.tpgCustomisable.Location = New System.Drawing.Point(4, 26)
    Me.tpgCustomisable.Name = "tpgCustomisable"
    Me.tpgCustomisable.Size = New System.Drawing.Size(177, 66)
    Me.tpgCustomisable.TabIndex = 2
    Me.tpgCustomisable.Text = "Customisable"
    Me.tpgCustomisable.UseVisualStyleBackColor = True
    '
    'ImageList1
    '
    Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
    Me.ImageList1.Images.SetKeyName(0, "Clipboard.ico")
    Me.ImageList1.Images.SetKeyName(1, "Money.ico")
    '
    'btnReport
    '
    Me.btnReport.Location = New System.Drawing.Point(306, 159)
    Me.btnReport.Name = "btnReport"
    Me.btnReport.Size = New System.Drawing.Size(98, 57)
    Me.btnReport.TabIndex = 7
    Me.btnReport.Text = "Select"
    Me.ToolTip1.SetToolTip(Me.btnReport, "Select Report / Chart")
    Me.btnReport.UseVisualStyleBackColor = True
    '
    'lstReportTypes
    '
    Me.lstReportTypes.FormattingEnabled = True
    Me.lstReportTypes.Location = New System.Drawing.Point(16, 30)
    Me.lstReportTypes.Name = "lstReportTypes"
    Me.lstReportTypes.Size = New System.Drawing.Size(274, 186)
    Me.lstReportTypes.TabIndex = 4
    '
    'Label8
    '
    Me.Label8.AutoSize = True
    Me.Label8.Location = New System.Drawing.Point(13, 10)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(102, 13)
    Me.Label8.TabIndex = 0
    Me.Label8.Text = "Select Report Type:"
    '
    'lblDesc
    '
    Me.lblDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblDesc.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.lblDesc.Location = New System.Drawing.Point(306, 30)
    Me.lblDesc.Name = "lblDesc"
    Me.lblDesc.Size = New System.Drawing.Size(221, 116)
    Me.lblDesc.TabIndex = 100000053
    '
    'frmReportsMenu
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(544, 230)
    Me.Controls.Add(Me.lblDesc)
    Me.Controls.Add(Me.lstReportTypes)
    Me.Controls.Add(Me.Label8)
    Me.Controls.Add(Me.btnReport)
    Me.Controls.Add(Me.tbcReports)
    Me.Controls.Add(Me.btnCancel)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.Name = "frmReportsMenu"
    Me.Text = "Reports & Charts Main Menu"
    Me.tbcReports.ResumeLayout(False)
    Me.tpgClasses.ResumeLayout(False)
    Me.tpgFinancial.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents tbcReports As System.Windows.Forms.TabControl
  Friend WithEvents tpgFinancial As System.Windows.Forms.TabPage
  Friend WithEvents tpgClasses As System.Windows.Forms.TabPage
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents btnClsEnrollment As System.Windows.Forms.Button
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents btnRpt0003 As System.Windows.Forms.Button
  Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents btnRpt0004 As System.Windows.Forms.Button
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents btnMemberStats As System.Windows.Forms.Button
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents btnMemberClassAttendances As System.Windows.Forms.Button
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents btnEnrollmentsByClass As System.Windows.Forms.Button
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents btnRpt007 As System.Windows.Forms.Button
  Friend WithEvents tpgCustomisable As System.Windows.Forms.TabPage
  Friend WithEvents lstReportTypes As System.Windows.Forms.ListBox
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents btnReport As System.Windows.Forms.Button
  Friend WithEvents lblDesc As System.Windows.Forms.Label
  Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
