<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoProcessing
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
        Me.components = New System.ComponentModel.Container
        Me.grdTasks = New System.Windows.Forms.DataGridView
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnRunNow = New System.Windows.Forms.Button
        Me.grdLog = New System.Windows.Forms.DataGridView
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.chkTimerOn = New System.Windows.Forms.CheckBox
        CType(Me.grdTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdTasks
        '
        Me.grdTasks.AllowUserToAddRows = False
        Me.grdTasks.AllowUserToDeleteRows = False
        Me.grdTasks.ColumnHeadersHeight = 25
        Me.grdTasks.Location = New System.Drawing.Point(8, 13)
        Me.grdTasks.Margin = New System.Windows.Forms.Padding(4)
        Me.grdTasks.Name = "grdTasks"
        Me.grdTasks.ReadOnly = True
        Me.grdTasks.RowHeadersWidth = 12
        Me.grdTasks.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdTasks.RowTemplate.Height = 25
        Me.grdTasks.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTasks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdTasks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTasks.Size = New System.Drawing.Size(646, 534)
        Me.grdTasks.TabIndex = 1000000039
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(907, 524)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1000000040
        Me.btnCancel.Text = "&Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnRunNow
        '
        Me.btnRunNow.Location = New System.Drawing.Point(661, 13)
        Me.btnRunNow.Name = "btnRunNow"
        Me.btnRunNow.Size = New System.Drawing.Size(161, 41)
        Me.btnRunNow.TabIndex = 1000000041
        Me.btnRunNow.Text = "Run Selected Task Now"
        Me.btnRunNow.UseVisualStyleBackColor = True
        '
        'grdLog
        '
        Me.grdLog.AllowUserToAddRows = False
        Me.grdLog.AllowUserToDeleteRows = False
        Me.grdLog.ColumnHeadersHeight = 25
        Me.grdLog.Location = New System.Drawing.Point(661, 61)
        Me.grdLog.Margin = New System.Windows.Forms.Padding(4)
        Me.grdLog.Name = "grdLog"
        Me.grdLog.ReadOnly = True
        Me.grdLog.RowHeadersWidth = 12
        Me.grdLog.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdLog.RowTemplate.Height = 25
        Me.grdLog.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdLog.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLog.Size = New System.Drawing.Size(320, 486)
        Me.grdLog.TabIndex = 1000000042
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 556)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(994, 22)
        Me.StatusStrip1.TabIndex = 1000000043
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(59, 17)
        Me.lblStatus.Text = "Task Desc"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(500, 16)
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'Timer1
        '
        Me.Timer1.Interval = 60000
        '
        'chkTimerOn
        '
        Me.chkTimerOn.AutoSize = True
        Me.chkTimerOn.Location = New System.Drawing.Point(871, 26)
        Me.chkTimerOn.Name = "chkTimerOn"
        Me.chkTimerOn.Size = New System.Drawing.Size(103, 17)
        Me.chkTimerOn.TabIndex = 1000000044
        Me.chkTimerOn.Text = "Auto Run Tasks"
        Me.chkTimerOn.UseVisualStyleBackColor = True
        '
        'frmAutoProcessing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(994, 578)
        Me.Controls.Add(Me.chkTimerOn)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.grdLog)
        Me.Controls.Add(Me.btnRunNow)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grdTasks)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmAutoProcessing"
        Me.Text = "Elrotra Auto Processing"
        CType(Me.grdTasks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents grdTasks As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnRunNow As System.Windows.Forms.Button
    Private WithEvents grdLog As System.Windows.Forms.DataGridView
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents chkTimerOn As System.Windows.Forms.CheckBox
End Class
