<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDistributions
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDistributions))
        Me.grpSummary = New System.Windows.Forms.GroupBox()
        Me.lblPrevDistAmt = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblPrevDistDate = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblNextDistAmt = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblNextDistDate = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.grdDistributionMaster = New System.Windows.Forms.DataGridView()
        Me.grdDistributionTrans = New System.Windows.Forms.DataGridView()
        Me.cboBusiness = New System.Windows.Forms.ComboBox()
        Me.btnMarkDistributed = New System.Windows.Forms.Button()
        Me.grpSummary.SuspendLayout()
        CType(Me.grdDistributionMaster, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDistributionTrans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpSummary
        '
        Me.grpSummary.Controls.Add(Me.lblPrevDistAmt)
        Me.grpSummary.Controls.Add(Me.Label7)
        Me.grpSummary.Controls.Add(Me.lblPrevDistDate)
        Me.grpSummary.Controls.Add(Me.Label5)
        Me.grpSummary.Controls.Add(Me.lblNextDistAmt)
        Me.grpSummary.Controls.Add(Me.Label3)
        Me.grpSummary.Controls.Add(Me.lblNextDistDate)
        Me.grpSummary.Controls.Add(Me.Label1)
        Me.grpSummary.Location = New System.Drawing.Point(960, 28)
        Me.grpSummary.Name = "grpSummary"
        Me.grpSummary.Size = New System.Drawing.Size(204, 245)
        Me.grpSummary.TabIndex = 0
        Me.grpSummary.TabStop = False
        '
        'lblPrevDistAmt
        '
        Me.lblPrevDistAmt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrevDistAmt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrevDistAmt.Location = New System.Drawing.Point(11, 212)
        Me.lblPrevDistAmt.Name = "lblPrevDistAmt"
        Me.lblPrevDistAmt.Size = New System.Drawing.Size(183, 23)
        Me.lblPrevDistAmt.TabIndex = 7
        Me.lblPrevDistAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 184)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(183, 23)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Previous Distribution Amount:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrevDistDate
        '
        Me.lblPrevDistDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrevDistDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrevDistDate.Location = New System.Drawing.Point(11, 156)
        Me.lblPrevDistDate.Name = "lblPrevDistDate"
        Me.lblPrevDistDate.Size = New System.Drawing.Size(183, 23)
        Me.lblPrevDistDate.TabIndex = 5
        Me.lblPrevDistDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(183, 23)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Previous Distribution Date:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNextDistAmt
        '
        Me.lblNextDistAmt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNextDistAmt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNextDistAmt.Location = New System.Drawing.Point(11, 100)
        Me.lblNextDistAmt.Name = "lblNextDistAmt"
        Me.lblNextDistAmt.Size = New System.Drawing.Size(183, 23)
        Me.lblNextDistAmt.TabIndex = 3
        Me.lblNextDistAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(183, 23)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Next Distribution Estimate:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNextDistDate
        '
        Me.lblNextDistDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNextDistDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNextDistDate.Location = New System.Drawing.Point(11, 44)
        Me.lblNextDistDate.Name = "lblNextDistDate"
        Me.lblNextDistDate.Size = New System.Drawing.Size(183, 23)
        Me.lblNextDistDate.TabIndex = 1
        Me.lblNextDistDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Next Distribution Date:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(781, 622)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(98, 39)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 269)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(172, 13)
        Me.Label2.TabIndex = 100000057
        Me.Label2.Text = "Selected Distribution Details:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(151, 13)
        Me.Label9.TabIndex = 100000055
        Me.Label9.Text = "Distribution Summary For:"
        '
        'grdDistributionMaster
        '
        Me.grdDistributionMaster.AllowUserToAddRows = False
        Me.grdDistributionMaster.AllowUserToDeleteRows = False
        Me.grdDistributionMaster.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDistributionMaster.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdDistributionMaster.ColumnHeadersHeight = 22
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDistributionMaster.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdDistributionMaster.Location = New System.Drawing.Point(12, 34)
        Me.grdDistributionMaster.Name = "grdDistributionMaster"
        Me.grdDistributionMaster.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDistributionMaster.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdDistributionMaster.RowHeadersWidth = 12
        Me.grdDistributionMaster.RowTemplate.Height = 18
        Me.grdDistributionMaster.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDistributionMaster.Size = New System.Drawing.Size(941, 223)
        Me.grdDistributionMaster.TabIndex = 100000054
        '
        'grdDistributionTrans
        '
        Me.grdDistributionTrans.AllowUserToAddRows = False
        Me.grdDistributionTrans.AllowUserToDeleteRows = False
        Me.grdDistributionTrans.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDistributionTrans.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdDistributionTrans.ColumnHeadersHeight = 22
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDistributionTrans.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdDistributionTrans.Location = New System.Drawing.Point(12, 287)
        Me.grdDistributionTrans.Name = "grdDistributionTrans"
        Me.grdDistributionTrans.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDistributionTrans.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdDistributionTrans.RowHeadersWidth = 12
        Me.grdDistributionTrans.RowTemplate.Height = 18
        Me.grdDistributionTrans.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDistributionTrans.Size = New System.Drawing.Size(1152, 374)
        Me.grdDistributionTrans.TabIndex = 100000056
        '
        'cboBusiness
        '
        Me.cboBusiness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBusiness.FormattingEnabled = True
        Me.cboBusiness.Location = New System.Drawing.Point(169, 7)
        Me.cboBusiness.Name = "cboBusiness"
        Me.cboBusiness.Size = New System.Drawing.Size(276, 21)
        Me.cboBusiness.TabIndex = 100000058
        '
        'btnMarkDistributed
        '
        Me.btnMarkDistributed.Location = New System.Drawing.Point(760, 7)
        Me.btnMarkDistributed.Name = "btnMarkDistributed"
        Me.btnMarkDistributed.Size = New System.Drawing.Size(194, 23)
        Me.btnMarkDistributed.TabIndex = 100000059
        Me.btnMarkDistributed.Text = "Mark Distribution As Distributed"
        Me.btnMarkDistributed.UseVisualStyleBackColor = True
        '
        'frmDistributions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1175, 673)
        Me.Controls.Add(Me.btnMarkDistributed)
        Me.Controls.Add(Me.cboBusiness)
        Me.Controls.Add(Me.grdDistributionMaster)
        Me.Controls.Add(Me.grdDistributionTrans)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grpSummary)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmDistributions"
        Me.Text = "Distributions"
        Me.grpSummary.ResumeLayout(False)
        CType(Me.grdDistributionMaster, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDistributionTrans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpSummary As System.Windows.Forms.GroupBox
    Friend WithEvents lblPrevDistAmt As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPrevDistDate As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblNextDistAmt As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblNextDistDate As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents grdDistributionMaster As System.Windows.Forms.DataGridView
    Friend WithEvents grdDistributionTrans As System.Windows.Forms.DataGridView
    Friend WithEvents cboBusiness As System.Windows.Forms.ComboBox
    Friend WithEvents btnMarkDistributed As System.Windows.Forms.Button
End Class
