<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberQuery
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMemberQuery))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grdResults = New System.Windows.Forms.DataGridView
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnQueryByRelationship = New System.Windows.Forms.Button
        Me.lstRelationship = New System.Windows.Forms.CheckedListBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkEnrollmentNo = New System.Windows.Forms.CheckBox
        Me.dtpEnrollFrom = New System.Windows.Forms.DateTimePicker
        Me.dtpEnrollTo = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnQueryByEnrollment = New System.Windows.Forms.Button
        Me.lstClassTypes = New System.Windows.Forms.CheckedListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnQueryAccountStatus = New System.Windows.Forms.Button
        Me.lstAccountStatus = New System.Windows.Forms.CheckedListBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatusBar = New System.Windows.Forms.ToolStripStatusLabel
        Me.btnEmail = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnChangeStatus = New System.Windows.Forms.Button
        Me.chkRemoveClosed = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkToggle = New System.Windows.Forms.CheckBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnQueryBySale = New System.Windows.Forms.Button
        Me.lstSales = New System.Windows.Forms.CheckedListBox
        Me.chkPrimaryOnly = New System.Windows.Forms.CheckBox
        Me.btnExtract = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.lblEnrollmentNo = New System.Windows.Forms.Label
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(636, 571)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(112, 41)
        Me.btnCancel.TabIndex = 100000035
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grdResults
        '
        Me.grdResults.AllowUserToAddRows = False
        Me.grdResults.AllowUserToDeleteRows = False
        Me.grdResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdResults.ColumnHeadersHeight = 22
        Me.grdResults.Location = New System.Drawing.Point(6, 294)
        Me.grdResults.Name = "grdResults"
        Me.grdResults.RowHeadersWidth = 12
        Me.grdResults.RowTemplate.Height = 18
        Me.grdResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdResults.Size = New System.Drawing.Size(744, 265)
        Me.grdResults.TabIndex = 100000051
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnQueryByRelationship)
        Me.GroupBox4.Controls.Add(Me.lstRelationship)
        Me.GroupBox4.Location = New System.Drawing.Point(240, 5)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(224, 143)
        Me.GroupBox4.TabIndex = 100000058
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Contact Type:"
        '
        'btnQueryByRelationship
        '
        Me.btnQueryByRelationship.Image = My.Resources.Resources.ARW10SW
        Me.btnQueryByRelationship.Location = New System.Drawing.Point(182, 94)
        Me.btnQueryByRelationship.Name = "btnQueryByRelationship"
        Me.btnQueryByRelationship.Size = New System.Drawing.Size(30, 34)
        Me.btnQueryByRelationship.TabIndex = 100000055
        Me.btnQueryByRelationship.UseVisualStyleBackColor = True
        '
        'lstRelationship
        '
        Me.lstRelationship.CheckOnClick = True
        Me.lstRelationship.FormattingEnabled = True
        Me.lstRelationship.Location = New System.Drawing.Point(6, 19)
        Me.lstRelationship.Name = "lstRelationship"
        Me.lstRelationship.Size = New System.Drawing.Size(170, 109)
        Me.lstRelationship.TabIndex = 100000054
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblEnrollmentNo)
        Me.GroupBox3.Controls.Add(Me.chkEnrollmentNo)
        Me.GroupBox3.Controls.Add(Me.dtpEnrollFrom)
        Me.GroupBox3.Controls.Add(Me.dtpEnrollTo)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.btnQueryByEnrollment)
        Me.GroupBox3.Controls.Add(Me.lstClassTypes)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 154)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(458, 110)
        Me.GroupBox3.TabIndex = 100000057
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Class Enrollment:"
        '
        'chkEnrollmentNo
        '
        Me.chkEnrollmentNo.AutoSize = True
        Me.chkEnrollmentNo.Location = New System.Drawing.Point(226, 19)
        Me.chkEnrollmentNo.Name = "chkEnrollmentNo"
        Me.chkEnrollmentNo.Size = New System.Drawing.Size(134, 17)
        Me.chkEnrollmentNo.TabIndex = 100000062
        Me.chkEnrollmentNo.Text = "No Enrollment (Absent)"
        Me.chkEnrollmentNo.UseVisualStyleBackColor = True
        '
        'dtpEnrollFrom
        '
        Me.dtpEnrollFrom.CustomFormat = "dd-MMM-yyyy"
        Me.dtpEnrollFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnrollFrom.Location = New System.Drawing.Point(226, 78)
        Me.dtpEnrollFrom.Name = "dtpEnrollFrom"
        Me.dtpEnrollFrom.Size = New System.Drawing.Size(110, 20)
        Me.dtpEnrollFrom.TabIndex = 100000061
        '
        'dtpEnrollTo
        '
        Me.dtpEnrollTo.CustomFormat = "dd-MMM-yyyy"
        Me.dtpEnrollTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnrollTo.Location = New System.Drawing.Point(342, 79)
        Me.dtpEnrollTo.Name = "dtpEnrollTo"
        Me.dtpEnrollTo.Size = New System.Drawing.Size(110, 20)
        Me.dtpEnrollTo.TabIndex = 100000060
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(339, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 100000058
        Me.Label4.Text = "And"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(223, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 100000057
        Me.Label3.Text = "Between"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 100000056
        Me.Label1.Text = "Class Type:"
        Me.Label1.Visible = False
        '
        'btnQueryByEnrollment
        '
        Me.btnQueryByEnrollment.Image = My.Resources.Resources.ARW10SW
        Me.btnQueryByEnrollment.Location = New System.Drawing.Point(416, 27)
        Me.btnQueryByEnrollment.Name = "btnQueryByEnrollment"
        Me.btnQueryByEnrollment.Size = New System.Drawing.Size(30, 34)
        Me.btnQueryByEnrollment.TabIndex = 100000055
        Me.btnQueryByEnrollment.UseVisualStyleBackColor = True
        '
        'lstClassTypes
        '
        Me.lstClassTypes.CheckOnClick = True
        Me.lstClassTypes.FormattingEnabled = True
        Me.lstClassTypes.Location = New System.Drawing.Point(6, 19)
        Me.lstClassTypes.Name = "lstClassTypes"
        Me.lstClassTypes.Size = New System.Drawing.Size(206, 79)
        Me.lstClassTypes.TabIndex = 100000054
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnQueryAccountStatus)
        Me.GroupBox2.Controls.Add(Me.lstAccountStatus)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(224, 143)
        Me.GroupBox2.TabIndex = 100000056
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Account Status:"
        '
        'btnQueryAccountStatus
        '
        Me.btnQueryAccountStatus.Image = My.Resources.Resources.ARW10SW
        Me.btnQueryAccountStatus.Location = New System.Drawing.Point(185, 94)
        Me.btnQueryAccountStatus.Name = "btnQueryAccountStatus"
        Me.btnQueryAccountStatus.Size = New System.Drawing.Size(30, 34)
        Me.btnQueryAccountStatus.TabIndex = 100000055
        Me.btnQueryAccountStatus.UseVisualStyleBackColor = True
        '
        'lstAccountStatus
        '
        Me.lstAccountStatus.CheckOnClick = True
        Me.lstAccountStatus.FormattingEnabled = True
        Me.lstAccountStatus.Location = New System.Drawing.Point(9, 19)
        Me.lstAccountStatus.Name = "lstAccountStatus"
        Me.lstAccountStatus.Size = New System.Drawing.Size(170, 109)
        Me.lstAccountStatus.TabIndex = 100000054
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatusBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 620)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(762, 22)
        Me.StatusStrip1.TabIndex = 100000063
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatusBar
        '
        Me.lblStatusBar.Name = "lblStatusBar"
        Me.lblStatusBar.Size = New System.Drawing.Size(747, 17)
        Me.lblStatusBar.Spring = True
        Me.lblStatusBar.Text = "ToolStripStatusLabel1"
        Me.lblStatusBar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEmail
        '
        Me.btnEmail.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEmail.Image = My.Resources.Resources.mail
        Me.btnEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEmail.Location = New System.Drawing.Point(46, 571)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(112, 41)
        Me.btnEmail.TabIndex = 100000064
        Me.btnEmail.Text = "Email"
        Me.btnEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEmail.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClear.Image = My.Resources.Resources.DeleteHS1
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClear.Location = New System.Drawing.Point(518, 571)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(112, 41)
        Me.btnClear.TabIndex = 100000062
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnChangeStatus
        '
        Me.btnChangeStatus.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnChangeStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnChangeStatus.Location = New System.Drawing.Point(282, 571)
        Me.btnChangeStatus.Name = "btnChangeStatus"
        Me.btnChangeStatus.Size = New System.Drawing.Size(112, 41)
        Me.btnChangeStatus.TabIndex = 100000065
        Me.btnChangeStatus.Text = "Change Status"
        Me.btnChangeStatus.UseVisualStyleBackColor = True
        '
        'chkRemoveClosed
        '
        Me.chkRemoveClosed.AutoSize = True
        Me.chkRemoveClosed.Checked = True
        Me.chkRemoveClosed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRemoveClosed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRemoveClosed.ForeColor = System.Drawing.Color.Red
        Me.chkRemoveClosed.Location = New System.Drawing.Point(562, 271)
        Me.chkRemoveClosed.Name = "chkRemoveClosed"
        Me.chkRemoveClosed.Size = New System.Drawing.Size(188, 17)
        Me.chkRemoveClosed.TabIndex = 100000066
        Me.chkRemoveClosed.Text = "Exclude All Closed Accounts"
        Me.chkRemoveClosed.UseVisualStyleBackColor = True
        '
        'chkToggle
        '
        Me.chkToggle.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkToggle.Image = My.Resources.Resources.code_green
        Me.chkToggle.Location = New System.Drawing.Point(11, 571)
        Me.chkToggle.Name = "chkToggle"
        Me.chkToggle.Size = New System.Drawing.Size(29, 41)
        Me.chkToggle.TabIndex = 100000067
        Me.ToolTip1.SetToolTip(Me.chkToggle, "Toggle Check Selection on All Rows")
        Me.chkToggle.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.Image = My.Resources.Resources.printer
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrint.Location = New System.Drawing.Point(164, 571)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(112, 41)
        Me.btnPrint.TabIndex = 100000068
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnQueryBySale)
        Me.GroupBox1.Controls.Add(Me.lstSales)
        Me.GroupBox1.Location = New System.Drawing.Point(470, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 259)
        Me.GroupBox1.TabIndex = 100000069
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "With An Active Sale:"
        '
        'btnQueryBySale
        '
        Me.btnQueryBySale.Image = My.Resources.Resources.ARW10SW
        Me.btnQueryBySale.Location = New System.Drawing.Point(244, 214)
        Me.btnQueryBySale.Name = "btnQueryBySale"
        Me.btnQueryBySale.Size = New System.Drawing.Size(30, 34)
        Me.btnQueryBySale.TabIndex = 100000055
        Me.btnQueryBySale.UseVisualStyleBackColor = True
        '
        'lstSales
        '
        Me.lstSales.CheckOnClick = True
        Me.lstSales.FormattingEnabled = True
        Me.lstSales.Location = New System.Drawing.Point(6, 19)
        Me.lstSales.Name = "lstSales"
        Me.lstSales.Size = New System.Drawing.Size(232, 229)
        Me.lstSales.TabIndex = 100000054
        '
        'chkPrimaryOnly
        '
        Me.chkPrimaryOnly.AutoSize = True
        Me.chkPrimaryOnly.Location = New System.Drawing.Point(6, 271)
        Me.chkPrimaryOnly.Name = "chkPrimaryOnly"
        Me.chkPrimaryOnly.Size = New System.Drawing.Size(129, 17)
        Me.chkPrimaryOnly.TabIndex = 100000070
        Me.chkPrimaryOnly.Text = "Primary Contacts Only"
        Me.chkPrimaryOnly.UseVisualStyleBackColor = True
        '
        'btnExtract
        '
        Me.btnExtract.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExtract.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExtract.Location = New System.Drawing.Point(400, 571)
        Me.btnExtract.Name = "btnExtract"
        Me.btnExtract.Size = New System.Drawing.Size(112, 41)
        Me.btnExtract.TabIndex = 100000071
        Me.btnExtract.Text = "Extract To File"
        Me.btnExtract.UseVisualStyleBackColor = True
        '
        'lblEnrollmentNo
        '
        Me.lblEnrollmentNo.AutoSize = True
        Me.lblEnrollmentNo.Location = New System.Drawing.Point(223, 38)
        Me.lblEnrollmentNo.Name = "lblEnrollmentNo"
        Me.lblEnrollmentNo.Size = New System.Drawing.Size(173, 13)
        Me.lblEnrollmentNo.TabIndex = 100000063
        Me.lblEnrollmentNo.Text = "(No Classes Selected = All Classes)"
        Me.lblEnrollmentNo.Visible = False
        '
        'frmMemberQuery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(762, 642)
        Me.Controls.Add(Me.btnExtract)
        Me.Controls.Add(Me.chkPrimaryOnly)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.chkToggle)
        Me.Controls.Add(Me.chkRemoveClosed)
        Me.Controls.Add(Me.btnChangeStatus)
        Me.Controls.Add(Me.btnEmail)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.grdResults)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMemberQuery"
        Me.Text = "Member Query"
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grdResults As System.Windows.Forms.DataGridView
    Friend WithEvents btnQueryAccountStatus As System.Windows.Forms.Button
    Friend WithEvents lstAccountStatus As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatusBar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnQueryByEnrollment As System.Windows.Forms.Button
    Friend WithEvents lstClassTypes As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpEnrollFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnrollTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnChangeStatus As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnQueryByRelationship As System.Windows.Forms.Button
    Friend WithEvents lstRelationship As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkRemoveClosed As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkToggle As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnQueryBySale As System.Windows.Forms.Button
    Friend WithEvents lstSales As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkPrimaryOnly As System.Windows.Forms.CheckBox
    Friend WithEvents btnExtract As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents chkEnrollmentNo As System.Windows.Forms.CheckBox
    Friend WithEvents lblEnrollmentNo As System.Windows.Forms.Label
End Class
