<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaymentsDue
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
        Me.grdPayments = New System.Windows.Forms.DataGridView()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.radTypesAll = New System.Windows.Forms.RadioButton()
        Me.radTypesBankAccounts = New System.Windows.Forms.RadioButton()
        Me.radTypesCC = New System.Windows.Forms.RadioButton()
        CType(Me.grdPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdPayments
        '
        Me.grdPayments.AllowUserToAddRows = False
        Me.grdPayments.AllowUserToDeleteRows = False
        Me.grdPayments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPayments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPayments.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdPayments.ColumnHeadersHeight = 22
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPayments.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdPayments.Location = New System.Drawing.Point(12, 59)
        Me.grdPayments.Name = "grdPayments"
        Me.grdPayments.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPayments.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdPayments.RowHeadersWidth = 12
        Me.grdPayments.RowTemplate.Height = 18
        Me.grdPayments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPayments.Size = New System.Drawing.Size(842, 476)
        Me.grdPayments.TabIndex = 100000053
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(751, 541)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(103, 67)
        Me.btnCancel.TabIndex = 100000056
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'radTypesAll
        '
        Me.radTypesAll.AutoSize = True
        Me.radTypesAll.Location = New System.Drawing.Point(12, 21)
        Me.radTypesAll.Name = "radTypesAll"
        Me.radTypesAll.Size = New System.Drawing.Size(111, 17)
        Me.radTypesAll.TabIndex = 100000057
        Me.radTypesAll.TabStop = True
        Me.radTypesAll.Text = "All Account Types"
        Me.radTypesAll.UseVisualStyleBackColor = True
        '
        'radTypesBankAccounts
        '
        Me.radTypesBankAccounts.AutoSize = True
        Me.radTypesBankAccounts.Location = New System.Drawing.Point(186, 21)
        Me.radTypesBankAccounts.Name = "radTypesBankAccounts"
        Me.radTypesBankAccounts.Size = New System.Drawing.Size(122, 17)
        Me.radTypesBankAccounts.TabIndex = 100000058
        Me.radTypesBankAccounts.TabStop = True
        Me.radTypesBankAccounts.Text = "Bank Accounts Only"
        Me.radTypesBankAccounts.UseVisualStyleBackColor = True
        '
        'radTypesCC
        '
        Me.radTypesCC.AutoSize = True
        Me.radTypesCC.Checked = True
        Me.radTypesCC.Location = New System.Drawing.Point(371, 21)
        Me.radTypesCC.Name = "radTypesCC"
        Me.radTypesCC.Size = New System.Drawing.Size(106, 17)
        Me.radTypesCC.TabIndex = 100000059
        Me.radTypesCC.TabStop = True
        Me.radTypesCC.Text = "Credit Cards Only"
        Me.radTypesCC.UseVisualStyleBackColor = True
        '
        'frmPaymentsDue
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(866, 613)
        Me.Controls.Add(Me.radTypesCC)
        Me.Controls.Add(Me.radTypesBankAccounts)
        Me.Controls.Add(Me.radTypesAll)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grdPayments)
        Me.Name = "frmPaymentsDue"
        Me.Text = "frmPaymentsDue"
        CType(Me.grdPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdPayments As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents radTypesAll As System.Windows.Forms.RadioButton
    Friend WithEvents radTypesBankAccounts As System.Windows.Forms.RadioButton
    Friend WithEvents radTypesCC As System.Windows.Forms.RadioButton
End Class
