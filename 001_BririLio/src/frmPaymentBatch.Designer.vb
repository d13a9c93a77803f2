<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaymentBatch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPaymentBatch))
        Me.grdBatches = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtName = New System.Windows.Forms.TextBox
        Me.dtpOpen = New System.Windows.Forms.DateTimePicker
        Me.dtpClosed = New System.Windows.Forms.DateTimePicker
        Me.btnSetDefault = New System.Windows.Forms.Button
        Me.chkClose = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        CType(Me.grdBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdBatches
        '
        Me.grdBatches.AllowUserToAddRows = False
        Me.grdBatches.AllowUserToDeleteRows = False
        Me.grdBatches.ColumnHeadersHeight = 22
        Me.grdBatches.Location = New System.Drawing.Point(186, 21)
        Me.grdBatches.Name = "grdBatches"
        Me.grdBatches.ReadOnly = True
        Me.grdBatches.RowHeadersWidth = 12
        Me.grdBatches.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdBatches.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.grdBatches.RowTemplate.Height = 18
        Me.grdBatches.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdBatches.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdBatches.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdBatches.Size = New System.Drawing.Size(477, 274)
        Me.grdBatches.TabIndex = 1000000042
        Me.grdBatches.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 1000000043
        Me.Label1.Text = "Batch Name:"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(428, 219)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(89, 36)
        Me.btnCancel.TabIndex = 1000000044
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(11, 87)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(160, 20)
        Me.txtName.TabIndex = 12
        '
        'dtpOpen
        '
        Me.dtpOpen.CustomFormat = "dd - MMMM - yyyy"
        Me.dtpOpen.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOpen.Location = New System.Drawing.Point(11, 133)
        Me.dtpOpen.Name = "dtpOpen"
        Me.dtpOpen.Size = New System.Drawing.Size(160, 20)
        Me.dtpOpen.TabIndex = 14
        '
        'dtpClosed
        '
        Me.dtpClosed.CustomFormat = "dd - MMMM - yyyy"
        Me.dtpClosed.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpClosed.Location = New System.Drawing.Point(11, 180)
        Me.dtpClosed.Name = "dtpClosed"
        Me.dtpClosed.Size = New System.Drawing.Size(160, 20)
        Me.dtpClosed.TabIndex = 16
        '
        'btnSetDefault
        '
        Me.btnSetDefault.Location = New System.Drawing.Point(9, 213)
        Me.btnSetDefault.Name = "btnSetDefault"
        Me.btnSetDefault.Size = New System.Drawing.Size(77, 36)
        Me.btnSetDefault.TabIndex = 50
        Me.btnSetDefault.Text = "Set Default"
        Me.btnSetDefault.UseVisualStyleBackColor = True
        '
        'chkClose
        '
        Me.chkClose.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkClose.Location = New System.Drawing.Point(94, 21)
        Me.chkClose.Name = "chkClose"
        Me.chkClose.Size = New System.Drawing.Size(77, 36)
        Me.chkClose.TabIndex = 20
        Me.chkClose.Text = "Batch Closed"
        Me.chkClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkClose.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 1000000051
        Me.Label2.Text = "Open Date"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 163)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 1000000052
        Me.Label3.Text = "Closed Date"
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.ARW10NE
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.Location = New System.Drawing.Point(92, 213)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(79, 36)
        Me.btnSave.TabIndex = 18
        Me.btnSave.Text = "Save"
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save Payment Batch")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.TRASH01
        Me.btnDelete.Location = New System.Drawing.Point(92, 259)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(77, 36)
        Me.btnDelete.TabIndex = 90
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Delete Payment Batch")
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(11, 21)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(77, 36)
        Me.btnNew.TabIndex = 10
        Me.btnNew.Text = "Add New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Image = My.Resources.Resources.Information
        Me.btnHelp.Location = New System.Drawing.Point(9, 259)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(77, 36)
        Me.btnHelp.TabIndex = 1000000053
        Me.ToolTip1.SetToolTip(Me.btnHelp, "Show Help")
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmPaymentBatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(675, 307)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkClose)
        Me.Controls.Add(Me.btnSetDefault)
        Me.Controls.Add(Me.dtpClosed)
        Me.Controls.Add(Me.dtpOpen)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grdBatches)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPaymentBatch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Payment Batch Maintenance"
        CType(Me.grdBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents grdBatches As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents dtpOpen As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpClosed As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSetDefault As System.Windows.Forms.Button
    Friend WithEvents chkClose As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
