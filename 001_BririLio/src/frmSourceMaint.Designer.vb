<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSourceMaint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSourceMaint))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grdSource1 = New System.Windows.Forms.DataGridView
        Me.grdSource2 = New System.Windows.Forms.DataGridView
        Me.grdSource3 = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btn1New = New System.Windows.Forms.Button
        Me.btn1Delete = New System.Windows.Forms.Button
        Me.btn1Toggle = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn2Toggle = New System.Windows.Forms.Button
        Me.btn2Delete = New System.Windows.Forms.Button
        Me.btn2New = New System.Windows.Forms.Button
        Me.btn3Toggle = New System.Windows.Forms.Button
        Me.btn3Delete = New System.Windows.Forms.Button
        Me.btn3New = New System.Windows.Forms.Button
        CType(Me.grdSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSource2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSource3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(669, 381)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(119, 45)
        Me.btnCancel.TabIndex = 1007
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grdSource1
        '
        Me.grdSource1.AllowUserToAddRows = False
        Me.grdSource1.AllowUserToDeleteRows = False
        Me.grdSource1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSource1.Location = New System.Drawing.Point(13, 40)
        Me.grdSource1.Margin = New System.Windows.Forms.Padding(4)
        Me.grdSource1.Name = "grdSource1"
        Me.grdSource1.ReadOnly = True
        Me.grdSource1.RowHeadersWidth = 12
        Me.grdSource1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdSource1.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSource1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSource1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSource1.Size = New System.Drawing.Size(253, 299)
        Me.grdSource1.TabIndex = 1000000048
        '
        'grdSource2
        '
        Me.grdSource2.AllowUserToAddRows = False
        Me.grdSource2.AllowUserToDeleteRows = False
        Me.grdSource2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSource2.Location = New System.Drawing.Point(274, 40)
        Me.grdSource2.Margin = New System.Windows.Forms.Padding(4)
        Me.grdSource2.Name = "grdSource2"
        Me.grdSource2.ReadOnly = True
        Me.grdSource2.RowHeadersWidth = 12
        Me.grdSource2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdSource2.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSource2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSource2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSource2.Size = New System.Drawing.Size(253, 299)
        Me.grdSource2.TabIndex = 1000000050
        '
        'grdSource3
        '
        Me.grdSource3.AllowUserToAddRows = False
        Me.grdSource3.AllowUserToDeleteRows = False
        Me.grdSource3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSource3.Location = New System.Drawing.Point(535, 40)
        Me.grdSource3.Margin = New System.Windows.Forms.Padding(4)
        Me.grdSource3.Name = "grdSource3"
        Me.grdSource3.ReadOnly = True
        Me.grdSource3.RowHeadersWidth = 12
        Me.grdSource3.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdSource3.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSource3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSource3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSource3.Size = New System.Drawing.Size(253, 299)
        Me.grdSource3.TabIndex = 1000000051
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 13)
        Me.Label1.TabIndex = 1000000052
        Me.Label1.Text = "Level 1: Source Type"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(273, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 13)
        Me.Label2.TabIndex = 1000000053
        Me.Label2.Text = "Level 2: Source Description"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(532, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 13)
        Me.Label3.TabIndex = 1000000054
        Me.Label3.Text = "Level 3: Specific Code"
        '
        'btn1New
        '
        Me.btn1New.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn1New.Location = New System.Drawing.Point(13, 342)
        Me.btn1New.Name = "btn1New"
        Me.btn1New.Size = New System.Drawing.Size(85, 30)
        Me.btn1New.TabIndex = 1000000055
        Me.btn1New.Text = "Add New"
        Me.btn1New.UseVisualStyleBackColor = True
        '
        'btn1Delete
        '
        Me.btn1Delete.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn1Delete.Location = New System.Drawing.Point(181, 342)
        Me.btn1Delete.Name = "btn1Delete"
        Me.btn1Delete.Size = New System.Drawing.Size(85, 30)
        Me.btn1Delete.TabIndex = 1000000056
        Me.btn1Delete.Text = "Delete"
        Me.btn1Delete.UseVisualStyleBackColor = True
        '
        'btn1Toggle
        '
        Me.btn1Toggle.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn1Toggle.Location = New System.Drawing.Point(97, 342)
        Me.btn1Toggle.Name = "btn1Toggle"
        Me.btn1Toggle.Size = New System.Drawing.Size(85, 30)
        Me.btn1Toggle.TabIndex = 1000000057
        Me.btn1Toggle.Text = "Toggle" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btn1Toggle.UseVisualStyleBackColor = True
        '
        'btn2Toggle
        '
        Me.btn2Toggle.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn2Toggle.Location = New System.Drawing.Point(358, 342)
        Me.btn2Toggle.Name = "btn2Toggle"
        Me.btn2Toggle.Size = New System.Drawing.Size(85, 30)
        Me.btn2Toggle.TabIndex = 1000000060
        Me.btn2Toggle.Text = "Toggle" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btn2Toggle.UseVisualStyleBackColor = True
        '
        'btn2Delete
        '
        Me.btn2Delete.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn2Delete.Location = New System.Drawing.Point(442, 342)
        Me.btn2Delete.Name = "btn2Delete"
        Me.btn2Delete.Size = New System.Drawing.Size(85, 30)
        Me.btn2Delete.TabIndex = 1000000059
        Me.btn2Delete.Text = "Delete"
        Me.btn2Delete.UseVisualStyleBackColor = True
        '
        'btn2New
        '
        Me.btn2New.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn2New.Location = New System.Drawing.Point(274, 342)
        Me.btn2New.Name = "btn2New"
        Me.btn2New.Size = New System.Drawing.Size(85, 30)
        Me.btn2New.TabIndex = 1000000058
        Me.btn2New.Text = "Add New"
        Me.btn2New.UseVisualStyleBackColor = True
        '
        'btn3Toggle
        '
        Me.btn3Toggle.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn3Toggle.Location = New System.Drawing.Point(619, 342)
        Me.btn3Toggle.Name = "btn3Toggle"
        Me.btn3Toggle.Size = New System.Drawing.Size(85, 30)
        Me.btn3Toggle.TabIndex = 1000000063
        Me.btn3Toggle.Text = "Toggle" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btn3Toggle.UseVisualStyleBackColor = True
        '
        'btn3Delete
        '
        Me.btn3Delete.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn3Delete.Location = New System.Drawing.Point(703, 342)
        Me.btn3Delete.Name = "btn3Delete"
        Me.btn3Delete.Size = New System.Drawing.Size(85, 30)
        Me.btn3Delete.TabIndex = 1000000062
        Me.btn3Delete.Text = "Delete"
        Me.btn3Delete.UseVisualStyleBackColor = True
        '
        'btn3New
        '
        Me.btn3New.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn3New.Location = New System.Drawing.Point(535, 342)
        Me.btn3New.Name = "btn3New"
        Me.btn3New.Size = New System.Drawing.Size(85, 30)
        Me.btn3New.TabIndex = 1000000061
        Me.btn3New.Text = "Add New"
        Me.btn3New.UseVisualStyleBackColor = True
        '
        'frmSourceMaint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(803, 437)
        Me.Controls.Add(Me.btn3Toggle)
        Me.Controls.Add(Me.btn3Delete)
        Me.Controls.Add(Me.btn3New)
        Me.Controls.Add(Me.btn2Toggle)
        Me.Controls.Add(Me.btn2Delete)
        Me.Controls.Add(Me.btn2New)
        Me.Controls.Add(Me.btn1Toggle)
        Me.Controls.Add(Me.btn1Delete)
        Me.Controls.Add(Me.btn1New)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grdSource3)
        Me.Controls.Add(Me.grdSource2)
        Me.Controls.Add(Me.grdSource1)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSourceMaint"
        Me.Text = "Maintain Lead Sources"
        CType(Me.grdSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSource2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSource3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Private WithEvents grdSource1 As System.Windows.Forms.DataGridView
    Private WithEvents grdSource2 As System.Windows.Forms.DataGridView
    Private WithEvents grdSource3 As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btn1New As System.Windows.Forms.Button
    Friend WithEvents btn1Delete As System.Windows.Forms.Button
    Friend WithEvents btn1Toggle As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btn2Toggle As System.Windows.Forms.Button
    Friend WithEvents btn2Delete As System.Windows.Forms.Button
    Friend WithEvents btn2New As System.Windows.Forms.Button
    Friend WithEvents btn3Toggle As System.Windows.Forms.Button
    Friend WithEvents btn3Delete As System.Windows.Forms.Button
    Friend WithEvents btn3New As System.Windows.Forms.Button
End Class
