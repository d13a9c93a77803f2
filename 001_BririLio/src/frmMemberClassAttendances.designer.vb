<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberClassAttendances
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMemberClassAttendances))
        Me.Label2 = New System.Windows.Forms.Label
        Me.grdResults = New System.Windows.Forms.DataGridView
        Me.dtpEnrollFrom = New System.Windows.Forms.DateTimePicker
        Me.dtpEnrollTo = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnQuery = New System.Windows.Forms.Button
        Me.lstClassTypes = New System.Windows.Forms.CheckedListBox
        Me.chkAllClasses = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 177)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 100000054
        Me.Label2.Text = "Result Set:"
        '
        'grdResults
        '
        Me.grdResults.AllowUserToAddRows = False
        Me.grdResults.AllowUserToDeleteRows = False
        Me.grdResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdResults.ColumnHeadersHeight = 22
        Me.grdResults.Location = New System.Drawing.Point(0, 202)
        Me.grdResults.Name = "grdResults"
        Me.grdResults.ReadOnly = True
        Me.grdResults.RowHeadersWidth = 12
        Me.grdResults.RowTemplate.Height = 18
        Me.grdResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdResults.Size = New System.Drawing.Size(735, 327)
        Me.grdResults.TabIndex = 100000053
        '
        'dtpEnrollFrom
        '
        Me.dtpEnrollFrom.CustomFormat = "ddd dd-MMM-yyyy"
        Me.dtpEnrollFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnrollFrom.Location = New System.Drawing.Point(359, 49)
        Me.dtpEnrollFrom.Name = "dtpEnrollFrom"
        Me.dtpEnrollFrom.Size = New System.Drawing.Size(125, 20)
        Me.dtpEnrollFrom.TabIndex = 100000065
        '
        'dtpEnrollTo
        '
        Me.dtpEnrollTo.CustomFormat = "ddd dd-MMM-yyyy"
        Me.dtpEnrollTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnrollTo.Location = New System.Drawing.Point(359, 81)
        Me.dtpEnrollTo.Name = "dtpEnrollTo"
        Me.dtpEnrollTo.Size = New System.Drawing.Size(125, 20)
        Me.dtpEnrollTo.TabIndex = 100000064
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(331, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 100000063
        Me.Label4.Text = "And"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(309, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 100000062
        Me.Label3.Text = "Between"
        '
        'btnQuery
        '
        Me.btnQuery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuery.Image = My.Resources.Resources.search4people
        Me.btnQuery.Location = New System.Drawing.Point(548, 35)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(174, 120)
        Me.btnQuery.TabIndex = 100000066
        Me.btnQuery.Text = "Run Query"
        Me.btnQuery.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnQuery.UseVisualStyleBackColor = True
        '
        'lstClassTypes
        '
        Me.lstClassTypes.CheckOnClick = True
        Me.lstClassTypes.FormattingEnabled = True
        Me.lstClassTypes.Location = New System.Drawing.Point(12, 46)
        Me.lstClassTypes.Name = "lstClassTypes"
        Me.lstClassTypes.Size = New System.Drawing.Size(208, 109)
        Me.lstClassTypes.TabIndex = 100000067
        '
        'chkAllClasses
        '
        Me.chkAllClasses.AutoSize = True
        Me.chkAllClasses.Checked = True
        Me.chkAllClasses.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAllClasses.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllClasses.Location = New System.Drawing.Point(12, 23)
        Me.chkAllClasses.Name = "chkAllClasses"
        Me.chkAllClasses.Size = New System.Drawing.Size(218, 17)
        Me.chkAllClasses.TabIndex = 100000068
        Me.chkAllClasses.Text = "Include All Class Types or Define:"
        Me.chkAllClasses.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(647, 494)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 100000069
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(308, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 13)
        Me.Label1.TabIndex = 100000070
        Me.Label1.Text = "Define Date Range:"
        '
        'frmMemberClassAttendances
        '
        Me.AcceptButton = Me.btnQuery
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(734, 529)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkAllClasses)
        Me.Controls.Add(Me.lstClassTypes)
        Me.Controls.Add(Me.btnQuery)
        Me.Controls.Add(Me.dtpEnrollFrom)
        Me.Controls.Add(Me.dtpEnrollTo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.grdResults)
        Me.Controls.Add(Me.btnCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMemberClassAttendances"
        Me.Text = "Member Class Attendances"
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grdResults As System.Windows.Forms.DataGridView
    Friend WithEvents dtpEnrollFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnrollTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnQuery As System.Windows.Forms.Button
    Friend WithEvents lstClassTypes As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkAllClasses As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
