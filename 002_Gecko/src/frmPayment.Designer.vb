<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPayment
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
        Me.components = New System.ComponentModel.Container()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtIdentifier = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboMethod = New System.Windows.Forms.ComboBox()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNumber2 = New System.Windows.Forms.TextBox()
        Me.txtNumber1 = New System.Windows.Forms.TextBox()
        Me.grpFailedPayment = New System.Windows.Forms.GroupBox()
        Me.chkFailureSendEmail = New System.Windows.Forms.CheckBox()
        Me.chkFailureAddCost = New System.Windows.Forms.CheckBox()
        Me.cboFailureReason = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkFailedPayment = New System.Windows.Forms.CheckBox()
        Me.grpFailedPayment.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = Global.Gecko.My.Resources.Resources.saveHS
        Me.btnSave.Location = New System.Drawing.Point(267, 212)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(95, 32)
        Me.btnSave.TabIndex = 118
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(423, 212)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(95, 32)
        Me.btnCancel.TabIndex = 122
        Me.btnCancel.Text = "X"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(127, 199)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 16)
        Me.Label4.TabIndex = 121
        Me.Label4.Text = "Reference:"
        '
        'txtIdentifier
        '
        Me.txtIdentifier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIdentifier.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdentifier.Location = New System.Drawing.Point(130, 218)
        Me.txtIdentifier.MaxLength = 30
        Me.txtIdentifier.Name = "txtIdentifier"
        Me.txtIdentifier.Size = New System.Drawing.Size(95, 22)
        Me.txtIdentifier.TabIndex = 117
        Me.txtIdentifier.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 199)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 120
        Me.Label3.Text = "Amount:"
        '
        'cboMethod
        '
        Me.cboMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMethod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMethod.Location = New System.Drawing.Point(7, 78)
        Me.cboMethod.Name = "cboMethod"
        Me.cboMethod.Size = New System.Drawing.Size(221, 24)
        Me.cboMethod.TabIndex = 114
        '
        'txtAmount
        '
        Me.txtAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.Location = New System.Drawing.Point(7, 218)
        Me.txtAmount.MaxLength = 100
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(95, 22)
        Me.txtAmount.TabIndex = 115
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 119
        Me.Label2.Text = "Method:"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "ddd dd-MMM-yyyy hh:mm tt"
        Me.dtpDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(7, 27)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(220, 22)
        Me.dtpDate.TabIndex = 113
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 116
        Me.Label1.Text = "Date and Time:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 115)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(149, 16)
        Me.Label5.TabIndex = 123
        Me.Label5.Text = "Account Details On File:"
        '
        'txtNumber2
        '
        Me.txtNumber2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumber2.Location = New System.Drawing.Point(7, 173)
        Me.txtNumber2.Name = "txtNumber2"
        Me.txtNumber2.ReadOnly = True
        Me.txtNumber2.Size = New System.Drawing.Size(220, 22)
        Me.txtNumber2.TabIndex = 100000081
        '
        'txtNumber1
        '
        Me.txtNumber1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumber1.Location = New System.Drawing.Point(7, 140)
        Me.txtNumber1.Name = "txtNumber1"
        Me.txtNumber1.ReadOnly = True
        Me.txtNumber1.Size = New System.Drawing.Size(220, 22)
        Me.txtNumber1.TabIndex = 100000080
        '
        'grpFailedPayment
        '
        Me.grpFailedPayment.Controls.Add(Me.chkFailureSendEmail)
        Me.grpFailedPayment.Controls.Add(Me.chkFailureAddCost)
        Me.grpFailedPayment.Controls.Add(Me.cboFailureReason)
        Me.grpFailedPayment.Controls.Add(Me.Label6)
        Me.grpFailedPayment.Enabled = False
        Me.grpFailedPayment.Location = New System.Drawing.Point(233, 27)
        Me.grpFailedPayment.Name = "grpFailedPayment"
        Me.grpFailedPayment.Size = New System.Drawing.Size(285, 168)
        Me.grpFailedPayment.TabIndex = 100000082
        Me.grpFailedPayment.TabStop = False
        '
        'chkFailureSendEmail
        '
        Me.chkFailureSendEmail.AutoSize = True
        Me.chkFailureSendEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFailureSendEmail.Location = New System.Drawing.Point(6, 126)
        Me.chkFailureSendEmail.Name = "chkFailureSendEmail"
        Me.chkFailureSendEmail.Size = New System.Drawing.Size(96, 20)
        Me.chkFailureSendEmail.TabIndex = 125
        Me.chkFailureSendEmail.Text = "Send Email"
        Me.chkFailureSendEmail.UseVisualStyleBackColor = True
        '
        'chkFailureAddCost
        '
        Me.chkFailureAddCost.AutoSize = True
        Me.chkFailureAddCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFailureAddCost.Location = New System.Drawing.Point(6, 88)
        Me.chkFailureAddCost.Name = "chkFailureAddCost"
        Me.chkFailureAddCost.Size = New System.Drawing.Size(82, 20)
        Me.chkFailureAddCost.TabIndex = 124
        Me.chkFailureAddCost.Text = "Add Cost"
        Me.chkFailureAddCost.UseVisualStyleBackColor = True
        '
        'cboFailureReason
        '
        Me.cboFailureReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFailureReason.Location = New System.Drawing.Point(6, 51)
        Me.cboFailureReason.MaxLength = 100
        Me.cboFailureReason.Name = "cboFailureReason"
        Me.cboFailureReason.Size = New System.Drawing.Size(221, 24)
        Me.cboFailureReason.TabIndex = 123
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(126, 16)
        Me.Label6.TabIndex = 122
        Me.Label6.Text = "Reason For Failure:"
        '
        'chkFailedPayment
        '
        Me.chkFailedPayment.AutoSize = True
        Me.chkFailedPayment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFailedPayment.Location = New System.Drawing.Point(239, 12)
        Me.chkFailedPayment.Name = "chkFailedPayment"
        Me.chkFailedPayment.Size = New System.Drawing.Size(124, 20)
        Me.chkFailedPayment.TabIndex = 0
        Me.chkFailedPayment.Text = "Payment Failed:"
        Me.chkFailedPayment.UseVisualStyleBackColor = True
        '
        'frmPayment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(531, 259)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkFailedPayment)
        Me.Controls.Add(Me.grpFailedPayment)
        Me.Controls.Add(Me.txtNumber2)
        Me.Controls.Add(Me.txtNumber1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtIdentifier)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboMethod)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmPayment"
        Me.Text = "Payment Details"
        Me.grpFailedPayment.ResumeLayout(False)
        Me.grpFailedPayment.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtIdentifier As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboMethod As System.Windows.Forms.ComboBox
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNumber2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNumber1 As System.Windows.Forms.TextBox
    Friend WithEvents grpFailedPayment As System.Windows.Forms.GroupBox
    Friend WithEvents chkFailedPayment As System.Windows.Forms.CheckBox
    Friend WithEvents chkFailureSendEmail As System.Windows.Forms.CheckBox
    Friend WithEvents chkFailureAddCost As System.Windows.Forms.CheckBox
    Friend WithEvents cboFailureReason As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
