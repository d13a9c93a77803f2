<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountStatusSelect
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
        Me.grdAccountStatuses = New System.Windows.Forms.DataGridView
        Me.btnAccept = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.grdAccountStatuses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdAccountStatuses
        '
        Me.grdAccountStatuses.AllowUserToAddRows = False
        Me.grdAccountStatuses.AllowUserToDeleteRows = False
        Me.grdAccountStatuses.ColumnHeadersHeight = 22
        Me.grdAccountStatuses.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdAccountStatuses.Location = New System.Drawing.Point(0, 0)
        Me.grdAccountStatuses.Name = "grdAccountStatuses"
        Me.grdAccountStatuses.ReadOnly = True
        Me.grdAccountStatuses.RowHeadersWidth = 12
        Me.grdAccountStatuses.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdAccountStatuses.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.grdAccountStatuses.RowTemplate.Height = 18
        Me.grdAccountStatuses.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAccountStatuses.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdAccountStatuses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAccountStatuses.Size = New System.Drawing.Size(308, 155)
        Me.grdAccountStatuses.TabIndex = 1000000041
        '
        'btnAccept
        '
        Me.btnAccept.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnAccept.Location = New System.Drawing.Point(12, 161)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(75, 23)
        Me.btnAccept.TabIndex = 1000000042
        Me.btnAccept.Text = "Ok"
        Me.btnAccept.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(221, 161)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1000000043
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmAccountStatusSelect
        '
        Me.AcceptButton = Me.btnAccept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(308, 187)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.grdAccountStatuses)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmAccountStatusSelect"
        Me.Text = "Select Account Status"
        CType(Me.grdAccountStatuses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents grdAccountStatuses As DataGridView
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
