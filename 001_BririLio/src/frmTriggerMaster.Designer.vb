<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTriggerMaster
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTriggerMaster))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdTriggers = New System.Windows.Forms.DataGridView()
        Me.grdSparks = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnContactSave = New System.Windows.Forms.Button()
        Me.btnContactDelete = New System.Windows.Forms.Button()
        Me.btnTriggerNew = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTriggerName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboTriggerEffect = New System.Windows.Forms.ComboBox()
        Me.cboTriggerResult = New System.Windows.Forms.ComboBox()
        CType(Me.grdTriggers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSparks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(450, 450)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(105, 36)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Define Triggers:"
        '
        'grdTriggers
        '
        Me.grdTriggers.AllowUserToAddRows = False
        Me.grdTriggers.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTriggers.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdTriggers.ColumnHeadersHeight = 24
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdTriggers.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdTriggers.Location = New System.Drawing.Point(15, 90)
        Me.grdTriggers.Name = "grdTriggers"
        Me.grdTriggers.ReadOnly = True
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTriggers.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdTriggers.RowHeadersWidth = 12
        Me.grdTriggers.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdTriggers.RowTemplate.Height = 20
        Me.grdTriggers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTriggers.Size = New System.Drawing.Size(535, 150)
        Me.grdTriggers.TabIndex = 201
        '
        'grdSparks
        '
        Me.grdSparks.AllowUserToAddRows = False
        Me.grdSparks.AllowUserToDeleteRows = False
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSparks.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdSparks.ColumnHeadersHeight = 24
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdSparks.DefaultCellStyle = DataGridViewCellStyle9
        Me.grdSparks.Location = New System.Drawing.Point(12, 276)
        Me.grdSparks.Name = "grdSparks"
        Me.grdSparks.ReadOnly = True
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSparks.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.grdSparks.RowHeadersWidth = 12
        Me.grdSparks.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdSparks.RowTemplate.Height = 20
        Me.grdSparks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSparks.Size = New System.Drawing.Size(459, 152)
        Me.grdSparks.TabIndex = 203
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 260)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(146, 13)
        Me.Label2.TabIndex = 202
        Me.Label2.Text = "Selected Trigger Sparked By:"
        '
        'btnContactSave
        '
        Me.btnContactSave.Image = My.Resources.Resources.saveHS1
        Me.btnContactSave.Location = New System.Drawing.Point(497, 59)
        Me.btnContactSave.Name = "btnContactSave"
        Me.btnContactSave.Size = New System.Drawing.Size(25, 25)
        Me.btnContactSave.TabIndex = 100000044
        Me.btnContactSave.UseVisualStyleBackColor = True
        '
        'btnContactDelete
        '
        Me.btnContactDelete.Image = My.Resources.Resources.TRASH01
        Me.btnContactDelete.Location = New System.Drawing.Point(525, 59)
        Me.btnContactDelete.Name = "btnContactDelete"
        Me.btnContactDelete.Size = New System.Drawing.Size(25, 25)
        Me.btnContactDelete.TabIndex = 100000043
        Me.btnContactDelete.UseVisualStyleBackColor = True
        '
        'btnTriggerNew
        '
        Me.btnTriggerNew.Image = My.Resources.Resources.NewCardHS
        Me.btnTriggerNew.Location = New System.Drawing.Point(469, 59)
        Me.btnTriggerNew.Name = "btnTriggerNew"
        Me.btnTriggerNew.Size = New System.Drawing.Size(25, 25)
        Me.btnTriggerNew.TabIndex = 100000042
        Me.btnTriggerNew.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 100000045
        Me.Label3.Text = "Trigger Name:"
        '
        'txtTriggerName
        '
        Me.txtTriggerName.Location = New System.Drawing.Point(15, 59)
        Me.txtTriggerName.Name = "txtTriggerName"
        Me.txtTriggerName.Size = New System.Drawing.Size(132, 20)
        Me.txtTriggerName.TabIndex = 100000046
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(150, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 13)
        Me.Label4.TabIndex = 100000047
        Me.Label4.Text = "Effect Of Trigger:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(308, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 13)
        Me.Label5.TabIndex = 100000048
        Me.Label5.Text = "Resulting Value:"
        '
        'cboTriggerEffect
        '
        Me.cboTriggerEffect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTriggerEffect.FormattingEnabled = True
        Me.cboTriggerEffect.Location = New System.Drawing.Point(153, 59)
        Me.cboTriggerEffect.Name = "cboTriggerEffect"
        Me.cboTriggerEffect.Size = New System.Drawing.Size(152, 21)
        Me.cboTriggerEffect.TabIndex = 100000049
        '
        'cboTriggerResult
        '
        Me.cboTriggerResult.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTriggerResult.FormattingEnabled = True
        Me.cboTriggerResult.Location = New System.Drawing.Point(311, 59)
        Me.cboTriggerResult.Name = "cboTriggerResult"
        Me.cboTriggerResult.Size = New System.Drawing.Size(152, 21)
        Me.cboTriggerResult.TabIndex = 100000050
        '
        'frmTriggerMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(562, 492)
        Me.Controls.Add(Me.cboTriggerResult)
        Me.Controls.Add(Me.cboTriggerEffect)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtTriggerName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnContactSave)
        Me.Controls.Add(Me.btnContactDelete)
        Me.Controls.Add(Me.btnTriggerNew)
        Me.Controls.Add(Me.grdSparks)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.grdTriggers)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmTriggerMaster"
        Me.Text = "Trigger Maintenance"
        CType(Me.grdTriggers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSparks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdTriggers As System.Windows.Forms.DataGridView
    Friend WithEvents grdSparks As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnContactSave As System.Windows.Forms.Button
    Friend WithEvents btnContactDelete As System.Windows.Forms.Button
    Friend WithEvents btnTriggerNew As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTriggerName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboTriggerEffect As System.Windows.Forms.ComboBox
    Friend WithEvents cboTriggerResult As System.Windows.Forms.ComboBox
End Class
