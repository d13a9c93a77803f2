<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBankAccount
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblAccountName = New System.Windows.Forms.Label
        Me.txtAccountName = New System.Windows.Forms.TextBox
        Me.lblNumber3 = New System.Windows.Forms.Label
        Me.cboContact = New System.Windows.Forms.ComboBox
        Me.lblNumber2 = New System.Windows.Forms.Label
        Me.lblNumber1 = New System.Windows.Forms.Label
        Me.txtNumber3 = New System.Windows.Forms.TextBox
        Me.txtNumber2 = New System.Windows.Forms.TextBox
        Me.txtNumber1 = New System.Windows.Forms.TextBox
        Me.cboAccountType = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnCancelArng = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnSendExpiryEmail = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(198, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 13)
        Me.Label1.TabIndex = 100000088
        Me.Label1.Text = "Associated With Contact:"
        Me.Label1.Visible = False
        '
        'lblAccountName
        '
        Me.lblAccountName.AutoSize = True
        Me.lblAccountName.Location = New System.Drawing.Point(10, 63)
        Me.lblAccountName.Name = "lblAccountName"
        Me.lblAccountName.Size = New System.Drawing.Size(85, 13)
        Me.lblAccountName.TabIndex = 100000087
        Me.lblAccountName.Text = "lblAccountName"
        '
        'txtAccountName
        '
        Me.txtAccountName.Location = New System.Drawing.Point(12, 81)
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.Size = New System.Drawing.Size(168, 20)
        Me.txtAccountName.TabIndex = 100000076
        '
        'lblNumber3
        '
        Me.lblNumber3.AutoSize = True
        Me.lblNumber3.Location = New System.Drawing.Point(10, 207)
        Me.lblNumber3.Name = "lblNumber3"
        Me.lblNumber3.Size = New System.Drawing.Size(60, 13)
        Me.lblNumber3.TabIndex = 100000086
        Me.lblNumber3.Text = "lblNumber3"
        '
        'cboContact
        '
        Me.cboContact.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContact.FormattingEnabled = True
        Me.cboContact.Location = New System.Drawing.Point(198, 58)
        Me.cboContact.Name = "cboContact"
        Me.cboContact.Size = New System.Drawing.Size(168, 21)
        Me.cboContact.TabIndex = 100000074
        Me.cboContact.Visible = False
        '
        'lblNumber2
        '
        Me.lblNumber2.AutoSize = True
        Me.lblNumber2.Location = New System.Drawing.Point(10, 159)
        Me.lblNumber2.Name = "lblNumber2"
        Me.lblNumber2.Size = New System.Drawing.Size(60, 13)
        Me.lblNumber2.TabIndex = 100000085
        Me.lblNumber2.Text = "lblNumber2"
        '
        'lblNumber1
        '
        Me.lblNumber1.AutoSize = True
        Me.lblNumber1.Location = New System.Drawing.Point(10, 111)
        Me.lblNumber1.Name = "lblNumber1"
        Me.lblNumber1.Size = New System.Drawing.Size(60, 13)
        Me.lblNumber1.TabIndex = 100000084
        Me.lblNumber1.Text = "lblNumber1"
        '
        'txtNumber3
        '
        Me.txtNumber3.Location = New System.Drawing.Point(12, 225)
        Me.txtNumber3.Name = "txtNumber3"
        Me.txtNumber3.Size = New System.Drawing.Size(168, 20)
        Me.txtNumber3.TabIndex = 100000079
        '
        'txtNumber2
        '
        Me.txtNumber2.Location = New System.Drawing.Point(12, 177)
        Me.txtNumber2.Name = "txtNumber2"
        Me.txtNumber2.Size = New System.Drawing.Size(168, 20)
        Me.txtNumber2.TabIndex = 100000078
        '
        'txtNumber1
        '
        Me.txtNumber1.Location = New System.Drawing.Point(12, 129)
        Me.txtNumber1.Name = "txtNumber1"
        Me.txtNumber1.Size = New System.Drawing.Size(168, 20)
        Me.txtNumber1.TabIndex = 100000077
        '
        'cboAccountType
        '
        Me.cboAccountType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountType.FormattingEnabled = True
        Me.cboAccountType.Location = New System.Drawing.Point(12, 32)
        Me.cboAccountType.Name = "cboAccountType"
        Me.cboAccountType.Size = New System.Drawing.Size(168, 21)
        Me.cboAccountType.TabIndex = 100000075
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 13)
        Me.Label6.TabIndex = 100000083
        Me.Label6.Text = "Account Type:"
        '
        'btnCancelArng
        '
        Me.btnCancelArng.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelArng.Location = New System.Drawing.Point(198, 155)
        Me.btnCancelArng.Name = "btnCancelArng"
        Me.btnCancelArng.Size = New System.Drawing.Size(168, 42)
        Me.btnCancelArng.TabIndex = 100000081
        Me.btnCancelArng.Text = "Delete"
        Me.btnCancelArng.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancel.Location = New System.Drawing.Point(287, 207)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(79, 42)
        Me.btnCancel.TabIndex = 100000082
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.saveHS
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.Location = New System.Drawing.Point(198, 96)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(168, 42)
        Me.btnSave.TabIndex = 100000080
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClear.Location = New System.Drawing.Point(198, 28)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(168, 42)
        Me.btnClear.TabIndex = 100000089
        Me.btnClear.Text = "Clear && Add New"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnSendExpiryEmail
        '
        Me.btnSendExpiryEmail.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSendExpiryEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSendExpiryEmail.Location = New System.Drawing.Point(198, 207)
        Me.btnSendExpiryEmail.Name = "btnSendExpiryEmail"
        Me.btnSendExpiryEmail.Size = New System.Drawing.Size(79, 42)
        Me.btnSendExpiryEmail.TabIndex = 100000090
        Me.btnSendExpiryEmail.Text = "CC Expiry Email"
        Me.btnSendExpiryEmail.UseVisualStyleBackColor = True
        Me.btnSendExpiryEmail.Visible = False
        '
        'frmBankAccount
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(401, 265)
        Me.Controls.Add(Me.btnSendExpiryEmail)
        Me.Controls.Add(Me.txtAccountName)
        Me.Controls.Add(Me.txtNumber3)
        Me.Controls.Add(Me.txtNumber2)
        Me.Controls.Add(Me.txtNumber1)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblAccountName)
        Me.Controls.Add(Me.lblNumber3)
        Me.Controls.Add(Me.cboContact)
        Me.Controls.Add(Me.lblNumber2)
        Me.Controls.Add(Me.lblNumber1)
        Me.Controls.Add(Me.cboAccountType)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnCancelArng)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBankAccount"
        Me.Text = "Bank Account Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblAccountName As System.Windows.Forms.Label
    Friend WithEvents txtAccountName As System.Windows.Forms.TextBox
    Friend WithEvents lblNumber3 As System.Windows.Forms.Label
    Friend WithEvents cboContact As System.Windows.Forms.ComboBox
    Friend WithEvents lblNumber2 As System.Windows.Forms.Label
    Friend WithEvents lblNumber1 As System.Windows.Forms.Label
    Friend WithEvents txtNumber3 As System.Windows.Forms.TextBox
    Friend WithEvents txtNumber2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNumber1 As System.Windows.Forms.TextBox
    Friend WithEvents cboAccountType As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnCancelArng As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnSendExpiryEmail As System.Windows.Forms.Button
End Class
