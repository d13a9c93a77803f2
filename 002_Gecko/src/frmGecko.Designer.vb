<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGecko
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuMainMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuArrangements = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoads = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPaymentsDue = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCorrespondence = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEncryption = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainMenu, Me.mnuArrangements, Me.mnuLoads, Me.mnuPaymentsDue, Me.mnuCorrespondence, Me.mnuEncryption, Me.mnuExit})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.mnuMainMenu.Text = "&Main Menu"
        Me.mnuArrangements.Text = "&Arrangements"
        Me.mnuLoads.Text = "&Loads"
        Me.mnuPaymentsDue.Text = "&Payments Due"
        Me.mnuCorrespondence.Text = "&Correspondence Log"
        Me.mnuEncryption.Text = "E&ncryption"
        Me.mnuExit.Text = "E&xit"
        '
        'frmGecko
        '
        Me.ClientSize = New System.Drawing.Size(1100, 760)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmGecko"
        Me.Text = "Pritaza Gecko"
        Me.MenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuMainMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuArrangements As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoads As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPaymentsDue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCorrespondence As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEncryption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
End Class
