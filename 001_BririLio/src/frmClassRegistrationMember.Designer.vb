<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClassRegistrationMember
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClassRegistrationMember))
        Me.lblWelcome = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMemberCode = New System.Windows.Forms.TextBox()
        Me.btnCodeEnter = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grdClasses = New System.Windows.Forms.DataGridView()
        Me.grdEnrollments = New System.Windows.Forms.DataGridView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pgbRefresh = New System.Windows.Forms.ToolStripProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.grdClasses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEnrollments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblWelcome
        '
        Me.lblWelcome.AutoSize = True
        Me.lblWelcome.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcome.Location = New System.Drawing.Point(13, 18)
        Me.lblWelcome.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWelcome.Name = "lblWelcome"
        Me.lblWelcome.Size = New System.Drawing.Size(97, 20)
        Me.lblWelcome.TabIndex = 0
        Me.lblWelcome.Text = "Welcome To"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 335)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(326, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Please Scan Or Enter In Your Member Code:"
        '
        'txtMemberCode
        '
        Me.txtMemberCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemberCode.Location = New System.Drawing.Point(344, 332)
        Me.txtMemberCode.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtMemberCode.Name = "txtMemberCode"
        Me.txtMemberCode.Size = New System.Drawing.Size(193, 26)
        Me.txtMemberCode.TabIndex = 0
        '
        'btnCodeEnter
        '
        Me.btnCodeEnter.Image = My.Resources.ARW10SW
        Me.btnCodeEnter.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCodeEnter.Location = New System.Drawing.Point(548, 323)
        Me.btnCodeEnter.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnCodeEnter.Name = "btnCodeEnter"
        Me.btnCodeEnter.Size = New System.Drawing.Size(213, 44)
        Me.btnCodeEnter.TabIndex = 2
        Me.btnCodeEnter.Text = "Register"
        Me.btnCodeEnter.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 53)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(169, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Currently Enrolling For:"
        '
        'grdClasses
        '
        Me.grdClasses.AllowUserToAddRows = False
        Me.grdClasses.AllowUserToDeleteRows = False
        Me.grdClasses.ColumnHeadersHeight = 25
        Me.grdClasses.Location = New System.Drawing.Point(17, 86)
        Me.grdClasses.Margin = New System.Windows.Forms.Padding(6)
        Me.grdClasses.Name = "grdClasses"
        Me.grdClasses.ReadOnly = True
        Me.grdClasses.RowHeadersWidth = 12
        Me.grdClasses.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdClasses.RowTemplate.Height = 25
        Me.grdClasses.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdClasses.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdClasses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdClasses.Size = New System.Drawing.Size(744, 220)
        Me.grdClasses.TabIndex = 1000000039
        '
        'grdEnrollments
        '
        Me.grdEnrollments.AllowUserToAddRows = False
        Me.grdEnrollments.AllowUserToDeleteRows = False
        Me.grdEnrollments.ColumnHeadersHeight = 25
        Me.grdEnrollments.Location = New System.Drawing.Point(17, 376)
        Me.grdEnrollments.Margin = New System.Windows.Forms.Padding(4)
        Me.grdEnrollments.Name = "grdEnrollments"
        Me.grdEnrollments.ReadOnly = True
        Me.grdEnrollments.RowHeadersWidth = 12
        Me.grdEnrollments.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdEnrollments.RowTemplate.Height = 25
        Me.grdEnrollments.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEnrollments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdEnrollments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdEnrollments.Size = New System.Drawing.Size(744, 282)
        Me.grdEnrollments.TabIndex = 1000000040
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.pgbRefresh})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 676)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.ShowItemToolTips = True
        Me.StatusStrip1.Size = New System.Drawing.Size(770, 22)
        Me.StatusStrip1.TabIndex = 1000000042
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(79, 17)
        Me.ToolStripStatusLabel1.Text = "Refreshing In:"
        '
        'pgbRefresh
        '
        Me.pgbRefresh.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.pgbRefresh.Name = "pgbRefresh"
        Me.pgbRefresh.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.pgbRefresh.RightToLeftLayout = True
        Me.pgbRefresh.Size = New System.Drawing.Size(670, 16)
        Me.pgbRefresh.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(663, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 20)
        Me.Label1.TabIndex = 1000000043
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'frmClassRegistrationMember
        '
        Me.AcceptButton = Me.btnCodeEnter
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(770, 698)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.grdEnrollments)
        Me.Controls.Add(Me.grdClasses)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnCodeEnter)
        Me.Controls.Add(Me.txtMemberCode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblWelcome)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmClassRegistrationMember"
        Me.Text = "Class Registration"
        CType(Me.grdClasses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEnrollments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblWelcome As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMemberCode As System.Windows.Forms.TextBox
    Friend WithEvents btnCodeEnter As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents grdClasses As System.Windows.Forms.DataGridView
    Private WithEvents grdEnrollments As System.Windows.Forms.DataGridView
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pgbRefresh As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
