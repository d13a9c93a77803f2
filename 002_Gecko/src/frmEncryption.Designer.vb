<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEncryption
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
        Me.txtEncryptFrom = New System.Windows.Forms.TextBox()
        Me.txtEncryptTo = New System.Windows.Forms.TextBox()
        Me.txtDecryptFrom = New System.Windows.Forms.TextBox()
        Me.txtDecryptTo = New System.Windows.Forms.TextBox()
        Me.btnEncrypt = New System.Windows.Forms.Button()
        Me.btnDecrypt = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnCCC = New System.Windows.Forms.Button()
        Me.txtCCC = New System.Windows.Forms.TextBox()
        Me.lblCCC = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtEncryptFrom
        '
        Me.txtEncryptFrom.Location = New System.Drawing.Point(12, 52)
        Me.txtEncryptFrom.Name = "txtEncryptFrom"
        Me.txtEncryptFrom.Size = New System.Drawing.Size(177, 20)
        Me.txtEncryptFrom.TabIndex = 0
        '
        'txtEncryptTo
        '
        Me.txtEncryptTo.Location = New System.Drawing.Point(304, 52)
        Me.txtEncryptTo.Name = "txtEncryptTo"
        Me.txtEncryptTo.ReadOnly = True
        Me.txtEncryptTo.Size = New System.Drawing.Size(177, 20)
        Me.txtEncryptTo.TabIndex = 1
        '
        'txtDecryptFrom
        '
        Me.txtDecryptFrom.Location = New System.Drawing.Point(12, 142)
        Me.txtDecryptFrom.Name = "txtDecryptFrom"
        Me.txtDecryptFrom.Size = New System.Drawing.Size(177, 20)
        Me.txtDecryptFrom.TabIndex = 2
        '
        'txtDecryptTo
        '
        Me.txtDecryptTo.Location = New System.Drawing.Point(304, 142)
        Me.txtDecryptTo.Name = "txtDecryptTo"
        Me.txtDecryptTo.ReadOnly = True
        Me.txtDecryptTo.Size = New System.Drawing.Size(177, 20)
        Me.txtDecryptTo.TabIndex = 3
        '
        'btnEncrypt
        '
        Me.btnEncrypt.Location = New System.Drawing.Point(195, 49)
        Me.btnEncrypt.Name = "btnEncrypt"
        Me.btnEncrypt.Size = New System.Drawing.Size(103, 23)
        Me.btnEncrypt.TabIndex = 4
        Me.btnEncrypt.Text = "Encrypt -->"
        Me.btnEncrypt.UseVisualStyleBackColor = True
        '
        'btnDecrypt
        '
        Me.btnDecrypt.Location = New System.Drawing.Point(195, 140)
        Me.btnDecrypt.Name = "btnDecrypt"
        Me.btnDecrypt.Size = New System.Drawing.Size(103, 23)
        Me.btnDecrypt.TabIndex = 5
        Me.btnDecrypt.Text = "Decrypt -->"
        Me.btnDecrypt.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(406, 258)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnCCC
        '
        Me.btnCCC.Location = New System.Drawing.Point(76, 253)
        Me.btnCCC.Name = "btnCCC"
        Me.btnCCC.Size = New System.Drawing.Size(193, 23)
        Me.btnCCC.TabIndex = 7
        Me.btnCCC.Text = "Credit Card Check"
        Me.btnCCC.UseVisualStyleBackColor = True
        '
        'txtCCC
        '
        Me.txtCCC.Location = New System.Drawing.Point(76, 227)
        Me.txtCCC.Name = "txtCCC"
        Me.txtCCC.Size = New System.Drawing.Size(193, 20)
        Me.txtCCC.TabIndex = 8
        '
        'lblCCC
        '
        Me.lblCCC.AutoSize = True
        Me.lblCCC.Location = New System.Drawing.Point(73, 279)
        Me.lblCCC.Name = "lblCCC"
        Me.lblCCC.Size = New System.Drawing.Size(39, 13)
        Me.lblCCC.TabIndex = 9
        Me.lblCCC.Text = "Label1"
        '
        'frmEncryption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(520, 325)
        Me.Controls.Add(Me.lblCCC)
        Me.Controls.Add(Me.txtCCC)
        Me.Controls.Add(Me.btnCCC)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDecrypt)
        Me.Controls.Add(Me.btnEncrypt)
        Me.Controls.Add(Me.txtDecryptTo)
        Me.Controls.Add(Me.txtDecryptFrom)
        Me.Controls.Add(Me.txtEncryptTo)
        Me.Controls.Add(Me.txtEncryptFrom)
        Me.Name = "frmEncryption"
        Me.Text = "frmEncryption"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtEncryptFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtEncryptTo As System.Windows.Forms.TextBox
    Friend WithEvents txtDecryptFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtDecryptTo As System.Windows.Forms.TextBox
    Friend WithEvents btnEncrypt As System.Windows.Forms.Button
    Friend WithEvents btnDecrypt As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnCCC As System.Windows.Forms.Button
    Friend WithEvents txtCCC As System.Windows.Forms.TextBox
    Friend WithEvents lblCCC As System.Windows.Forms.Label
End Class
