<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClassMenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClassMenu))
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnInstructorMaint = New System.Windows.Forms.Button()
        Me.btnAccountStatusPermissions = New System.Windows.Forms.Button()
        Me.btnAnalyseBasic = New System.Windows.Forms.Button()
        Me.btnClassMenu = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label6.Location = New System.Drawing.Point(174, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(282, 40)
        Me.Label6.TabIndex = 1003
        Me.Label6.Text = "Setup and maintain your classes and timetable"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(366, 273)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.TabIndex = 100000044
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(174, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(282, 40)
        Me.Label1.TabIndex = 100000046
        Me.Label1.Text = "Quickly look at pre-defined charts that show simple snapshots of class enrollment" & _
            "s over a period of time."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Location = New System.Drawing.Point(174, 149)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(282, 40)
        Me.Label2.TabIndex = 100000048
        Me.Label2.Text = "Define the Permission relationships between Account Status and Classes."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnInstructorMaint
        '
        Me.btnInstructorMaint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnInstructorMaint.Image = My.Resources.Resources.olympic_karate
        Me.btnInstructorMaint.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnInstructorMaint.Location = New System.Drawing.Point(12, 215)
        Me.btnInstructorMaint.Name = "btnInstructorMaint"
        Me.btnInstructorMaint.Size = New System.Drawing.Size(141, 40)
        Me.btnInstructorMaint.TabIndex = 1000000048
        Me.btnInstructorMaint.Text = "      Instructors"
        Me.btnInstructorMaint.UseVisualStyleBackColor = True
        '
        'btnAccountStatusPermissions
        '
        Me.btnAccountStatusPermissions.Image = My.Resources.Resources.Logon
        Me.btnAccountStatusPermissions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAccountStatusPermissions.Location = New System.Drawing.Point(12, 149)
        Me.btnAccountStatusPermissions.Name = "btnAccountStatusPermissions"
        Me.btnAccountStatusPermissions.Size = New System.Drawing.Size(141, 40)
        Me.btnAccountStatusPermissions.TabIndex = 100000047
        Me.btnAccountStatusPermissions.Text = "      Permissions"
        Me.btnAccountStatusPermissions.UseVisualStyleBackColor = True
        '
        'btnAnalyseBasic
        '
        Me.btnAnalyseBasic.Image = My.Resources.Resources.chart_line
        Me.btnAnalyseBasic.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAnalyseBasic.Location = New System.Drawing.Point(12, 83)
        Me.btnAnalyseBasic.Name = "btnAnalyseBasic"
        Me.btnAnalyseBasic.Size = New System.Drawing.Size(141, 40)
        Me.btnAnalyseBasic.TabIndex = 100000045
        Me.btnAnalyseBasic.Text = "Basic Analysis   "
        Me.btnAnalyseBasic.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAnalyseBasic.UseVisualStyleBackColor = True
        '
        'btnClassMenu
        '
        Me.btnClassMenu.Image = My.Resources.Resources.clock01
        Me.btnClassMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClassMenu.Location = New System.Drawing.Point(12, 17)
        Me.btnClassMenu.Name = "btnClassMenu"
        Me.btnClassMenu.Size = New System.Drawing.Size(141, 40)
        Me.btnClassMenu.TabIndex = 3
        Me.btnClassMenu.Text = "Maintenance    "
        Me.btnClassMenu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClassMenu.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label3.Location = New System.Drawing.Point(174, 215)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(282, 40)
        Me.Label3.TabIndex = 1000000049
        Me.Label3.Text = "Define the names of the people who take most of the classes."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmClassMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(468, 313)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnInstructorMaint)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnAccountStatusPermissions)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnAnalyseBasic)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnClassMenu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmClassMenu"
        Me.Text = "Classes Menu"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClassMenu As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnAnalyseBasic As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAccountStatusPermissions As System.Windows.Forms.Button
    Friend WithEvents btnInstructorMaint As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
