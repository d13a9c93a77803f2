<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClassAccountStatusPermissions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClassAccountStatusPermissions))
        Me.lstClassesDenied = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lstAccountStatuses = New System.Windows.Forms.ListBox()
        Me.lstClassesAllowed = New System.Windows.Forms.ListBox()
        Me.btnPermissionAdd = New System.Windows.Forms.Button()
        Me.btnPermissionRemove = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lstClassesDenied
        '
        Me.lstClassesDenied.FormattingEnabled = True
        Me.lstClassesDenied.Location = New System.Drawing.Point(668, 24)
        Me.lstClassesDenied.Name = "lstClassesDenied"
        Me.lstClassesDenied.Size = New System.Drawing.Size(260, 381)
        Me.lstClassesDenied.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(666, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Classes Denied:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(302, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Classes Permissable"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Account Statuses:"
        '
        'lstAccountStatuses
        '
        Me.lstAccountStatuses.FormattingEnabled = True
        Me.lstAccountStatuses.Location = New System.Drawing.Point(12, 24)
        Me.lstAccountStatuses.Name = "lstAccountStatuses"
        Me.lstAccountStatuses.Size = New System.Drawing.Size(260, 381)
        Me.lstAccountStatuses.TabIndex = 8
        '
        'lstClassesAllowed
        '
        Me.lstClassesAllowed.FormattingEnabled = True
        Me.lstClassesAllowed.Location = New System.Drawing.Point(305, 24)
        Me.lstClassesAllowed.Name = "lstClassesAllowed"
        Me.lstClassesAllowed.Size = New System.Drawing.Size(260, 381)
        Me.lstClassesAllowed.TabIndex = 9
        '
        'btnPermissionAdd
        '
        Me.btnPermissionAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPermissionAdd.Location = New System.Drawing.Point(577, 24)
        Me.btnPermissionAdd.Name = "btnPermissionAdd"
        Me.btnPermissionAdd.Size = New System.Drawing.Size(79, 63)
        Me.btnPermissionAdd.TabIndex = 10
        Me.btnPermissionAdd.Text = "<---"
        Me.ToolTip1.SetToolTip(Me.btnPermissionAdd, "Allow the Selected Class for This Account Status")
        Me.btnPermissionAdd.UseVisualStyleBackColor = True
        '
        'btnPermissionRemove
        '
        Me.btnPermissionRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPermissionRemove.Location = New System.Drawing.Point(577, 342)
        Me.btnPermissionRemove.Name = "btnPermissionRemove"
        Me.btnPermissionRemove.Size = New System.Drawing.Size(79, 63)
        Me.btnPermissionRemove.TabIndex = 11
        Me.btnPermissionRemove.Text = "--->"
        Me.ToolTip1.SetToolTip(Me.btnPermissionRemove, "Deny the Selected Class for This Account Status")
        Me.btnPermissionRemove.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(285, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(10, 215)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "|||||||||||||||||||||||||||"
        '
        'frmClassAccountStatusPermissions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(941, 417)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnPermissionRemove)
        Me.Controls.Add(Me.btnPermissionAdd)
        Me.Controls.Add(Me.lstClassesAllowed)
        Me.Controls.Add(Me.lstAccountStatuses)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lstClassesDenied)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmClassAccountStatusPermissions"
        Me.Text = "Define Classes For Each Account Status"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstClassesDenied As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lstAccountStatuses As System.Windows.Forms.ListBox
    Friend WithEvents lstClassesAllowed As System.Windows.Forms.ListBox
    Friend WithEvents btnPermissionAdd As System.Windows.Forms.Button
    Friend WithEvents btnPermissionRemove As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
