<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpt0007_SignIn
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
        Me.lstParamGroups = New System.Windows.Forms.ListBox()
        Me.radParamsPre = New System.Windows.Forms.RadioButton()
        Me.radParamsNew = New System.Windows.Forms.RadioButton()
        Me.grpRpt007 = New System.Windows.Forms.GroupBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstParm007Styles = New System.Windows.Forms.CheckedListBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lstParm007ClassTypes = New System.Windows.Forms.CheckedListBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.grpRpt007.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstParamGroups
        '
        Me.lstParamGroups.FormattingEnabled = True
        Me.lstParamGroups.Location = New System.Drawing.Point(23, 37)
        Me.lstParamGroups.Name = "lstParamGroups"
        Me.lstParamGroups.Size = New System.Drawing.Size(223, 303)
        Me.lstParamGroups.TabIndex = 7
        '
        'radParamsPre
        '
        Me.radParamsPre.AutoSize = True
        Me.radParamsPre.Checked = True
        Me.radParamsPre.Location = New System.Drawing.Point(23, 14)
        Me.radParamsPre.Name = "radParamsPre"
        Me.radParamsPre.Size = New System.Drawing.Size(149, 17)
        Me.radParamsPre.TabIndex = 6
        Me.radParamsPre.TabStop = True
        Me.radParamsPre.Text = "Pre-defined Parameter List"
        Me.radParamsPre.UseVisualStyleBackColor = True
        Me.radParamsPre.Visible = False
        '
        'radParamsNew
        '
        Me.radParamsNew.AutoSize = True
        Me.radParamsNew.Location = New System.Drawing.Point(263, 14)
        Me.radParamsNew.Name = "radParamsNew"
        Me.radParamsNew.Size = New System.Drawing.Size(151, 17)
        Me.radParamsNew.TabIndex = 8
        Me.radParamsNew.Text = "Or Define New Parameters"
        Me.radParamsNew.UseVisualStyleBackColor = True
        Me.radParamsNew.Visible = False
        '
        'grpRpt007
        '
        Me.grpRpt007.Controls.Add(Me.txtDescription)
        Me.grpRpt007.Controls.Add(Me.Label2)
        Me.grpRpt007.Controls.Add(Me.lstParm007Styles)
        Me.grpRpt007.Controls.Add(Me.Label10)
        Me.grpRpt007.Controls.Add(Me.Label9)
        Me.grpRpt007.Controls.Add(Me.lstParm007ClassTypes)
        Me.grpRpt007.Location = New System.Drawing.Point(263, 37)
        Me.grpRpt007.Name = "grpRpt007"
        Me.grpRpt007.Size = New System.Drawing.Size(536, 255)
        Me.grpRpt007.TabIndex = 9
        Me.grpRpt007.TabStop = False
        Me.grpRpt007.Text = "Define The Parameters:"
        Me.grpRpt007.Visible = False
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(6, 40)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(246, 20)
        Me.txtDescription.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Description:"
        '
        'lstParm007Styles
        '
        Me.lstParm007Styles.CheckOnClick = True
        Me.lstParm007Styles.FormattingEnabled = True
        Me.lstParm007Styles.Location = New System.Drawing.Point(6, 85)
        Me.lstParm007Styles.Name = "lstParm007Styles"
        Me.lstParm007Styles.Size = New System.Drawing.Size(246, 154)
        Me.lstParm007Styles.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(5, 68)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(176, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Grading System (leave blank for all):"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(276, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Class Types:"
        '
        'lstParm007ClassTypes
        '
        Me.lstParm007ClassTypes.CheckOnClick = True
        Me.lstParm007ClassTypes.FormattingEnabled = True
        Me.lstParm007ClassTypes.Location = New System.Drawing.Point(279, 40)
        Me.lstParm007ClassTypes.Name = "lstParm007ClassTypes"
        Me.lstParm007ClassTypes.Size = New System.Drawing.Size(246, 199)
        Me.lstParm007ClassTypes.TabIndex = 8
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(593, 298)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(96, 42)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Print Sheet"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(703, 298)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 42)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Pre-defined Parameter List:"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(373, 298)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(96, 42)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(263, 298)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(96, 42)
        Me.btnNew.TabIndex = 12
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(483, 298)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 42)
        Me.btnDelete.TabIndex = 13
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'frmRpt0007_SignIn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(820, 361)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.radParamsNew)
        Me.Controls.Add(Me.grpRpt007)
        Me.Controls.Add(Me.lstParamGroups)
        Me.Controls.Add(Me.radParamsPre)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmRpt0007_SignIn"
        Me.Text = "Print Sign In Sheet"
        Me.grpRpt007.ResumeLayout(False)
        Me.grpRpt007.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstParamGroups As System.Windows.Forms.ListBox
    Friend WithEvents radParamsPre As System.Windows.Forms.RadioButton
    Friend WithEvents radParamsNew As System.Windows.Forms.RadioButton
    Friend WithEvents grpRpt007 As System.Windows.Forms.GroupBox
    Friend WithEvents lstParm007Styles As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lstParm007ClassTypes As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
