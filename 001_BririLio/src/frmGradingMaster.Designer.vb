<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGradingMaster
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnStyleDelete = New System.Windows.Forms.Button()
        Me.btnStyleNew = New System.Windows.Forms.Button()
        Me.lstStyles = New System.Windows.Forms.ListBox()
        Me.grdGradings = New System.Windows.Forms.DataGridView()
        Me.txtGradeDesc = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtGradeClasses = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSortDown = New System.Windows.Forms.Button()
        Me.btnSortUp = New System.Windows.Forms.Button()
        Me.btnGradeDel = New System.Windows.Forms.Button()
        Me.btnGradeNew = New System.Windows.Forms.Button()
        Me.btnGradeSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.grdGradings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnStyleDelete
        '
        Me.btnStyleDelete.Image = My.Resources.Resources.TRASH01
        Me.btnStyleDelete.Location = New System.Drawing.Point(364, 119)
        Me.btnStyleDelete.Name = "btnStyleDelete"
        Me.btnStyleDelete.Size = New System.Drawing.Size(25, 25)
        Me.btnStyleDelete.TabIndex = 2
        Me.btnStyleDelete.UseVisualStyleBackColor = True
        '
        'btnStyleNew
        '
        Me.btnStyleNew.Image = My.Resources.Resources.NewCardHS
        Me.btnStyleNew.Location = New System.Drawing.Point(364, 36)
        Me.btnStyleNew.Name = "btnStyleNew"
        Me.btnStyleNew.Size = New System.Drawing.Size(25, 25)
        Me.btnStyleNew.TabIndex = 1
        Me.btnStyleNew.UseVisualStyleBackColor = True
        '
        'lstStyles
        '
        Me.lstStyles.FormattingEnabled = True
        Me.lstStyles.Location = New System.Drawing.Point(12, 36)
        Me.lstStyles.Name = "lstStyles"
        Me.lstStyles.Size = New System.Drawing.Size(346, 108)
        Me.lstStyles.TabIndex = 0
        '
        'grdGradings
        '
        Me.grdGradings.AllowUserToAddRows = False
        Me.grdGradings.AllowUserToDeleteRows = False
        Me.grdGradings.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdGradings.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdGradings.ColumnHeadersHeight = 22
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdGradings.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdGradings.Location = New System.Drawing.Point(12, 200)
        Me.grdGradings.MultiSelect = False
        Me.grdGradings.Name = "grdGradings"
        Me.grdGradings.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdGradings.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdGradings.RowHeadersWidth = 12
        Me.grdGradings.RowTemplate.Height = 18
        Me.grdGradings.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdGradings.Size = New System.Drawing.Size(346, 258)
        Me.grdGradings.TabIndex = 8
        '
        'txtGradeDesc
        '
        Me.txtGradeDesc.Location = New System.Drawing.Point(43, 174)
        Me.txtGradeDesc.Name = "txtGradeDesc"
        Me.txtGradeDesc.Size = New System.Drawing.Size(221, 20)
        Me.txtGradeDesc.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 158)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 13)
        Me.Label1.TabIndex = 100000060
        Me.Label1.Text = "Belt / Level Description:"
        '
        'txtGradeClasses
        '
        Me.txtGradeClasses.Location = New System.Drawing.Point(270, 174)
        Me.txtGradeClasses.Name = "txtGradeClasses"
        Me.txtGradeClasses.Size = New System.Drawing.Size(52, 20)
        Me.txtGradeClasses.TabIndex = 5
        Me.txtGradeClasses.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(267, 158)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 100000067
        Me.Label2.Text = "Classes:"
        '
        'btnSortDown
        '
        Me.btnSortDown.Image = My.Resources.Resources.ARW07DN
        Me.btnSortDown.Location = New System.Drawing.Point(364, 378)
        Me.btnSortDown.Name = "btnSortDown"
        Me.btnSortDown.Size = New System.Drawing.Size(75, 29)
        Me.btnSortDown.TabIndex = 10
        Me.btnSortDown.Text = "   "
        Me.btnSortDown.UseVisualStyleBackColor = True
        '
        'btnSortUp
        '
        Me.btnSortUp.Image = My.Resources.Resources.ARW07UP
        Me.btnSortUp.Location = New System.Drawing.Point(364, 200)
        Me.btnSortUp.Name = "btnSortUp"
        Me.btnSortUp.Size = New System.Drawing.Size(75, 29)
        Me.btnSortUp.TabIndex = 9
        Me.btnSortUp.Text = "   "
        Me.btnSortUp.UseVisualStyleBackColor = True
        '
        'btnGradeDel
        '
        Me.btnGradeDel.Image = My.Resources.Resources.TRASH01
        Me.btnGradeDel.Location = New System.Drawing.Point(364, 172)
        Me.btnGradeDel.Name = "btnGradeDel"
        Me.btnGradeDel.Size = New System.Drawing.Size(25, 25)
        Me.btnGradeDel.TabIndex = 7
        Me.btnGradeDel.UseVisualStyleBackColor = True
        '
        'btnGradeNew
        '
        Me.btnGradeNew.Image = My.Resources.Resources.NewCardHS
        Me.btnGradeNew.Location = New System.Drawing.Point(12, 172)
        Me.btnGradeNew.Name = "btnGradeNew"
        Me.btnGradeNew.Size = New System.Drawing.Size(25, 25)
        Me.btnGradeNew.TabIndex = 3
        Me.btnGradeNew.UseVisualStyleBackColor = True
        '
        'btnGradeSave
        '
        Me.btnGradeSave.Image = My.Resources.Resources.saveHS1
        Me.btnGradeSave.Location = New System.Drawing.Point(333, 172)
        Me.btnGradeSave.Name = "btnGradeSave"
        Me.btnGradeSave.Size = New System.Drawing.Size(25, 25)
        Me.btnGradeSave.TabIndex = 6
        Me.btnGradeSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(364, 426)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 32)
        Me.btnCancel.TabIndex = 999
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 100000069
        Me.Label3.Text = "Grading Styles:"
        '
        'frmGradingMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(451, 469)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnStyleDelete)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnStyleNew)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lstStyles)
        Me.Controls.Add(Me.txtGradeClasses)
        Me.Controls.Add(Me.btnSortDown)
        Me.Controls.Add(Me.btnSortUp)
        Me.Controls.Add(Me.btnGradeDel)
        Me.Controls.Add(Me.btnGradeNew)
        Me.Controls.Add(Me.btnGradeSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtGradeDesc)
        Me.Controls.Add(Me.grdGradings)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmGradingMaster"
        Me.Text = "Define Styles & Gradings"
        CType(Me.grdGradings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstStyles As System.Windows.Forms.ListBox
    Friend WithEvents btnStyleDelete As System.Windows.Forms.Button
    Friend WithEvents btnStyleNew As System.Windows.Forms.Button
    Friend WithEvents grdGradings As System.Windows.Forms.DataGridView
    Friend WithEvents txtGradeDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnGradeSave As System.Windows.Forms.Button
    Friend WithEvents btnGradeNew As System.Windows.Forms.Button
    Friend WithEvents btnGradeDel As System.Windows.Forms.Button
    Friend WithEvents btnSortUp As System.Windows.Forms.Button
    Friend WithEvents btnSortDown As System.Windows.Forms.Button
    Friend WithEvents txtGradeClasses As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
