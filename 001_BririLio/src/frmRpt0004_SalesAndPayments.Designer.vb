<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpt0004_SalesAndPayments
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRpt0004_SalesAndPayments))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grdSales = New System.Windows.Forms.DataGridView()
        Me.dtpFrDate = New System.Windows.Forms.DateTimePicker()
        Me.chkFrDate = New System.Windows.Forms.CheckBox()
        Me.chkToDate = New System.Windows.Forms.CheckBox()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.chkMinBal = New System.Windows.Forms.CheckBox()
        Me.nudMinBal = New System.Windows.Forms.NumericUpDown()
        Me.btnExec = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblStatusBar = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.grdSales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMinBal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(638, 421)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 34)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grdSales
        '
        Me.grdSales.AllowUserToAddRows = False
        Me.grdSales.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSales.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdSales.ColumnHeadersHeight = 24
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdSales.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdSales.Location = New System.Drawing.Point(12, 82)
        Me.grdSales.Name = "grdSales"
        Me.grdSales.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSales.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdSales.RowHeadersWidth = 12
        Me.grdSales.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdSales.RowTemplate.Height = 20
        Me.grdSales.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSales.Size = New System.Drawing.Size(726, 373)
        Me.grdSales.TabIndex = 204
        '
        'dtpFrDate
        '
        Me.dtpFrDate.Location = New System.Drawing.Point(12, 32)
        Me.dtpFrDate.Name = "dtpFrDate"
        Me.dtpFrDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpFrDate.TabIndex = 206
        '
        'chkFrDate
        '
        Me.chkFrDate.AutoSize = True
        Me.chkFrDate.Location = New System.Drawing.Point(12, 12)
        Me.chkFrDate.Name = "chkFrDate"
        Me.chkFrDate.Size = New System.Drawing.Size(78, 17)
        Me.chkFrDate.TabIndex = 207
        Me.chkFrDate.Text = "From Date:"
        Me.chkFrDate.UseVisualStyleBackColor = True
        '
        'chkToDate
        '
        Me.chkToDate.AutoSize = True
        Me.chkToDate.Location = New System.Drawing.Point(256, 12)
        Me.chkToDate.Name = "chkToDate"
        Me.chkToDate.Size = New System.Drawing.Size(68, 17)
        Me.chkToDate.TabIndex = 209
        Me.chkToDate.Text = "To Date:"
        Me.chkToDate.UseVisualStyleBackColor = True
        '
        'dtpToDate
        '
        Me.dtpToDate.Location = New System.Drawing.Point(256, 32)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpToDate.TabIndex = 208
        '
        'chkMinBal
        '
        Me.chkMinBal.AutoSize = True
        Me.chkMinBal.Location = New System.Drawing.Point(510, 12)
        Me.chkMinBal.Name = "chkMinBal"
        Me.chkMinBal.Size = New System.Drawing.Size(112, 17)
        Me.chkMinBal.TabIndex = 210
        Me.chkMinBal.Text = "Minimum Balance:"
        Me.chkMinBal.UseVisualStyleBackColor = True
        '
        'nudMinBal
        '
        Me.nudMinBal.DecimalPlaces = 2
        Me.nudMinBal.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudMinBal.Location = New System.Drawing.Point(510, 32)
        Me.nudMinBal.Name = "nudMinBal"
        Me.nudMinBal.Size = New System.Drawing.Size(103, 20)
        Me.nudMinBal.TabIndex = 211
        Me.nudMinBal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMinBal.ThousandsSeparator = True
        Me.nudMinBal.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnExec
        '
        Me.btnExec.Image = My.Resources.Resources.process_file
        Me.btnExec.Location = New System.Drawing.Point(663, 12)
        Me.btnExec.Name = "btnExec"
        Me.btnExec.Size = New System.Drawing.Size(75, 64)
        Me.btnExec.TabIndex = 212
        Me.btnExec.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatusBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 462)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(750, 22)
        Me.StatusStrip1.TabIndex = 1004
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatusBar
        '
        Me.lblStatusBar.Name = "lblStatusBar"
        Me.lblStatusBar.Size = New System.Drawing.Size(735, 17)
        Me.lblStatusBar.Spring = True
        Me.lblStatusBar.Text = "ToolStripStatusLabel1"
        Me.lblStatusBar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmRpt0004_SalesAndPayments
        '
        Me.AcceptButton = Me.btnExec
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(750, 484)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnExec)
        Me.Controls.Add(Me.nudMinBal)
        Me.Controls.Add(Me.chkMinBal)
        Me.Controls.Add(Me.chkToDate)
        Me.Controls.Add(Me.dtpToDate)
        Me.Controls.Add(Me.chkFrDate)
        Me.Controls.Add(Me.dtpFrDate)
        Me.Controls.Add(Me.grdSales)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRpt0004_SalesAndPayments"
        Me.Text = "Sales And Payments"
        CType(Me.grdSales, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMinBal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grdSales As System.Windows.Forms.DataGridView
    Friend WithEvents dtpFrDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkFrDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkToDate As System.Windows.Forms.CheckBox
    Friend WithEvents dtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkMinBal As System.Windows.Forms.CheckBox
    Friend WithEvents nudMinBal As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnExec As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatusBar As System.Windows.Forms.ToolStripStatusLabel
End Class
