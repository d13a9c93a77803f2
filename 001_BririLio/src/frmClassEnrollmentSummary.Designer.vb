<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClassEnrollmentSummary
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
    Me.btnQuery = New System.Windows.Forms.Button
    Me.dtpEnrollFrom = New System.Windows.Forms.DateTimePicker
    Me.dtpEnrollTo = New System.Windows.Forms.DateTimePicker
    Me.Label4 = New System.Windows.Forms.Label
    Me.Label3 = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.grdResults = New System.Windows.Forms.DataGridView
    Me.btnCancel = New System.Windows.Forms.Button
    CType(Me.grdResults, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(6, 9)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(120, 13)
    Me.Label1.TabIndex = 100000078
    Me.Label1.Text = "Define Date Range:"
    '
    'btnQuery
    '
    Me.btnQuery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnQuery.Image = Global.BririLio.My.Resources.Resources.search4people
    Me.btnQuery.Location = New System.Drawing.Point(273, 12)
    Me.btnQuery.Name = "btnQuery"
    Me.btnQuery.Size = New System.Drawing.Size(193, 72)
    Me.btnQuery.TabIndex = 100000077
    Me.btnQuery.Text = "Run Query"
    Me.btnQuery.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.btnQuery.UseVisualStyleBackColor = True
    '
    'dtpEnrollFrom
    '
    Me.dtpEnrollFrom.CustomFormat = "ddd dd-MMM-yyyy"
    Me.dtpEnrollFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.dtpEnrollFrom.Location = New System.Drawing.Point(57, 33)
    Me.dtpEnrollFrom.Name = "dtpEnrollFrom"
    Me.dtpEnrollFrom.Size = New System.Drawing.Size(125, 20)
    Me.dtpEnrollFrom.TabIndex = 100000076
    '
    'dtpEnrollTo
    '
    Me.dtpEnrollTo.CustomFormat = "ddd dd-MMM-yyyy"
    Me.dtpEnrollTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.dtpEnrollTo.Location = New System.Drawing.Point(57, 59)
    Me.dtpEnrollTo.Name = "dtpEnrollTo"
    Me.dtpEnrollTo.Size = New System.Drawing.Size(125, 20)
    Me.dtpEnrollTo.TabIndex = 100000075
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(29, 61)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(26, 13)
    Me.Label4.TabIndex = 100000074
    Me.Label4.Text = "And"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(7, 36)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(49, 13)
    Me.Label3.TabIndex = 100000073
    Me.Label3.Text = "Between"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.Location = New System.Drawing.Point(6, 102)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(70, 13)
    Me.Label2.TabIndex = 100000072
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
    Me.grdResults.Location = New System.Drawing.Point(6, 118)
    Me.grdResults.Name = "grdResults"
    Me.grdResults.ReadOnly = True
    Me.grdResults.RowHeadersWidth = 12
    Me.grdResults.RowTemplate.Height = 18
    Me.grdResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.grdResults.Size = New System.Drawing.Size(460, 323)
    Me.grdResults.TabIndex = 100000071
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Location = New System.Drawing.Point(367, 409)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(75, 23)
    Me.btnCancel.TabIndex = 100000079
    Me.btnCancel.Text = "Close"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'frmClassEnrollmentSummary
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(470, 444)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.btnQuery)
    Me.Controls.Add(Me.dtpEnrollFrom)
    Me.Controls.Add(Me.dtpEnrollTo)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.grdResults)
    Me.Name = "frmClassEnrollmentSummary"
    Me.Text = "Class Enrollment Summary"
    CType(Me.grdResults, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents btnQuery As System.Windows.Forms.Button
  Friend WithEvents dtpEnrollFrom As System.Windows.Forms.DateTimePicker
  Friend WithEvents dtpEnrollTo As System.Windows.Forms.DateTimePicker
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents grdResults As System.Windows.Forms.DataGridView
  Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
