<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClassMaintenance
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClassMaintenance))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstClassTypes = New System.Windows.Forms.ListBox()
        Me.btnClassTypeDel = New System.Windows.Forms.Button()
        Me.btnClassTimeDel = New System.Windows.Forms.Button()
        Me.btnClassTimeNew = New System.Windows.Forms.Button()
        Me.btnClassTypeNew = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grdClassTimes = New System.Windows.Forms.DataGridView()
        CType(Me.grdClassTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Class Names:"
        '
        'lstClassTypes
        '
        Me.lstClassTypes.FormattingEnabled = True
        Me.lstClassTypes.Location = New System.Drawing.Point(12, 36)
        Me.lstClassTypes.Name = "lstClassTypes"
        Me.lstClassTypes.Size = New System.Drawing.Size(302, 95)
        Me.lstClassTypes.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.lstClassTypes, "Double click to rename")
        '
        'btnClassTypeDel
        '
        Me.btnClassTypeDel.Image = My.Resources.Resources.DeleteHS
        Me.btnClassTypeDel.Location = New System.Drawing.Point(289, 8)
        Me.btnClassTypeDel.Name = "btnClassTypeDel"
        Me.btnClassTypeDel.Size = New System.Drawing.Size(25, 25)
        Me.btnClassTypeDel.TabIndex = 100000042
        Me.ToolTip1.SetToolTip(Me.btnClassTypeDel, "Delete")
        Me.btnClassTypeDel.UseVisualStyleBackColor = True
        '
        'btnClassTimeDel
        '
        Me.btnClassTimeDel.Image = My.Resources.Resources.DeleteHS
        Me.btnClassTimeDel.Location = New System.Drawing.Point(289, 142)
        Me.btnClassTimeDel.Name = "btnClassTimeDel"
        Me.btnClassTimeDel.Size = New System.Drawing.Size(25, 25)
        Me.btnClassTimeDel.TabIndex = 100000047
        Me.ToolTip1.SetToolTip(Me.btnClassTimeDel, "Delete")
        Me.btnClassTimeDel.UseVisualStyleBackColor = True
        '
        'btnClassTimeNew
        '
        Me.btnClassTimeNew.Image = My.Resources.Resources.NewCardHS
        Me.btnClassTimeNew.Location = New System.Drawing.Point(245, 142)
        Me.btnClassTimeNew.Name = "btnClassTimeNew"
        Me.btnClassTimeNew.Size = New System.Drawing.Size(25, 25)
        Me.btnClassTimeNew.TabIndex = 100000046
        Me.ToolTip1.SetToolTip(Me.btnClassTimeNew, "Add a new regular class time")
        Me.btnClassTimeNew.UseVisualStyleBackColor = True
        '
        'btnClassTypeNew
        '
        Me.btnClassTypeNew.Image = My.Resources.Resources.NewCardHS
        Me.btnClassTypeNew.Location = New System.Drawing.Point(245, 8)
        Me.btnClassTypeNew.Name = "btnClassTypeNew"
        Me.btnClassTypeNew.Size = New System.Drawing.Size(25, 25)
        Me.btnClassTypeNew.TabIndex = 100000041
        Me.ToolTip1.SetToolTip(Me.btnClassTypeNew, "Add a new class type")
        Me.btnClassTypeNew.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(211, 321)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.TabIndex = 100000043
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 148)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 100000044
        Me.Label2.Text = "Class Times:"
        '
        'grdClassTimes
        '
        Me.grdClassTimes.AllowUserToAddRows = False
        Me.grdClassTimes.AllowUserToDeleteRows = False
        Me.grdClassTimes.ColumnHeadersHeight = 24
        Me.grdClassTimes.Location = New System.Drawing.Point(12, 170)
        Me.grdClassTimes.Name = "grdClassTimes"
        Me.grdClassTimes.ReadOnly = True
        Me.grdClassTimes.RowHeadersWidth = 12
        Me.grdClassTimes.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdClassTimes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdClassTimes.Size = New System.Drawing.Size(302, 182)
        Me.grdClassTimes.TabIndex = 100000045
        '
        'frmClassMaintenance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(322, 365)
        Me.Controls.Add(Me.btnClassTypeDel)
        Me.Controls.Add(Me.btnClassTimeDel)
        Me.Controls.Add(Me.btnClassTimeNew)
        Me.Controls.Add(Me.grdClassTimes)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClassTypeNew)
        Me.Controls.Add(Me.lstClassTypes)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmClassMaintenance"
        Me.Text = "Class & Timetable Maintenance"
        CType(Me.grdClassTimes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lstClassTypes As System.Windows.Forms.ListBox
    Friend WithEvents btnClassTypeDel As System.Windows.Forms.Button
    Friend WithEvents btnClassTypeNew As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents grdClassTimes As System.Windows.Forms.DataGridView
    Friend WithEvents btnClassTimeDel As System.Windows.Forms.Button
    Friend WithEvents btnClassTimeNew As System.Windows.Forms.Button
End Class
