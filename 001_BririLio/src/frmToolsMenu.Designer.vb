<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToolsMenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToolsMenu))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnGeckoPayments = New System.Windows.Forms.Button()
        Me.btnTools = New System.Windows.Forms.Button()
        Me.btnSyncGradings = New System.Windows.Forms.Button()
        Me.btnCreateGradeFiles = New System.Windows.Forms.Button()
        Me.btnRunAuto = New System.Windows.Forms.Button()
        Me.btnUpdateVersion = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(417, 296)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(105, 36)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnGeckoPayments
        '
        Me.btnGeckoPayments.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGeckoPayments.Location = New System.Drawing.Point(12, 110)
        Me.btnGeckoPayments.Name = "btnGeckoPayments"
        Me.btnGeckoPayments.Size = New System.Drawing.Size(156, 71)
        Me.btnGeckoPayments.TabIndex = 11
        Me.btnGeckoPayments.Text = "Gecko Payments"
        Me.btnGeckoPayments.UseVisualStyleBackColor = True
        '
        'btnTools
        '
        Me.btnTools.Image = My.Resources.Resources.bundle
        Me.btnTools.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTools.Location = New System.Drawing.Point(12, 12)
        Me.btnTools.Name = "btnTools"
        Me.btnTools.Size = New System.Drawing.Size(156, 63)
        Me.btnTools.TabIndex = 10
        Me.btnTools.Text = "      Import Payments"
        Me.btnTools.UseVisualStyleBackColor = True
        '
        'btnSyncGradings
        '
        Me.btnSyncGradings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSyncGradings.Location = New System.Drawing.Point(12, 216)
        Me.btnSyncGradings.Name = "btnSyncGradings"
        Me.btnSyncGradings.Size = New System.Drawing.Size(156, 71)
        Me.btnSyncGradings.TabIndex = 12
        Me.btnSyncGradings.Text = "Sync Gradings"
        Me.btnSyncGradings.UseVisualStyleBackColor = True
        '
        'btnCreateGradeFiles
        '
        Me.btnCreateGradeFiles.Location = New System.Drawing.Point(206, 216)
        Me.btnCreateGradeFiles.Name = "btnCreateGradeFiles"
        Me.btnCreateGradeFiles.Size = New System.Drawing.Size(173, 71)
        Me.btnCreateGradeFiles.TabIndex = 13
        Me.btnCreateGradeFiles.Text = "--> Create XML Files"
        Me.btnCreateGradeFiles.UseVisualStyleBackColor = True
        '
        'btnRunAuto
        '
        Me.btnRunAuto.Location = New System.Drawing.Point(206, 110)
        Me.btnRunAuto.Name = "btnRunAuto"
        Me.btnRunAuto.Size = New System.Drawing.Size(173, 71)
        Me.btnRunAuto.TabIndex = 14
        Me.btnRunAuto.Text = "Run Auto Tasks"
        Me.btnRunAuto.UseVisualStyleBackColor = True
        '
        'btnUpdateVersion
        '
        Me.btnUpdateVersion.Location = New System.Drawing.Point(206, 21)
        Me.btnUpdateVersion.Name = "btnUpdateVersion"
        Me.btnUpdateVersion.Size = New System.Drawing.Size(159, 54)
        Me.btnUpdateVersion.TabIndex = 15
        Me.btnUpdateVersion.Text = "Set Version"
        Me.btnUpdateVersion.UseVisualStyleBackColor = True
        '
        'frmToolsMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(534, 344)
        Me.Controls.Add(Me.btnUpdateVersion)
        Me.Controls.Add(Me.btnRunAuto)
        Me.Controls.Add(Me.btnCreateGradeFiles)
        Me.Controls.Add(Me.btnSyncGradings)
        Me.Controls.Add(Me.btnGeckoPayments)
        Me.Controls.Add(Me.btnTools)
        Me.Controls.Add(Me.btnCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmToolsMenu"
        Me.Text = "Elrotra Tools & Utilities"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnTools As System.Windows.Forms.Button
    Friend WithEvents btnGeckoPayments As System.Windows.Forms.Button
    Friend WithEvents btnSyncGradings As System.Windows.Forms.Button
    Friend WithEvents btnCreateGradeFiles As System.Windows.Forms.Button
    Friend WithEvents btnRunAuto As System.Windows.Forms.Button
    Friend WithEvents btnUpdateVersion As System.Windows.Forms.Button
End Class
