<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainMenu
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnImport = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblImportCount = New System.Windows.Forms.Label
        Me.btnImportFindFile = New System.Windows.Forms.Button
        Me.txtImport = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnGecko = New System.Windows.Forms.Button
        Me.btnBookings = New System.Windows.Forms.Button
        Me.btnTools = New System.Windows.Forms.Button
        Me.btnReports = New System.Windows.Forms.Button
        Me.btnSystemMaint = New System.Windows.Forms.Button
        Me.btnRegistration = New System.Windows.Forms.Button
        Me.btnSalesItems = New System.Windows.Forms.Button
        Me.btnClassMenu = New System.Windows.Forms.Button
        Me.btnMembers = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(196, 371)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(105, 46)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(9, 64)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 5
        Me.btnImport.Text = "import"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblImportCount)
        Me.GroupBox1.Controls.Add(Me.btnImportFindFile)
        Me.GroupBox1.Controls.Add(Me.txtImport)
        Me.GroupBox1.Controls.Add(Me.btnImport)
        Me.GroupBox1.Location = New System.Drawing.Point(207, 317)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(79, 30)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "import from MDB Elrotra"
        Me.GroupBox1.Visible = False
        '
        'lblImportCount
        '
        Me.lblImportCount.AutoSize = True
        Me.lblImportCount.Location = New System.Drawing.Point(147, 69)
        Me.lblImportCount.Name = "lblImportCount"
        Me.lblImportCount.Size = New System.Drawing.Size(39, 13)
        Me.lblImportCount.TabIndex = 7
        Me.lblImportCount.Text = "Label1"
        '
        'btnImportFindFile
        '
        Me.btnImportFindFile.Location = New System.Drawing.Point(216, 64)
        Me.btnImportFindFile.Name = "btnImportFindFile"
        Me.btnImportFindFile.Size = New System.Drawing.Size(75, 23)
        Me.btnImportFindFile.TabIndex = 6
        Me.btnImportFindFile.Text = "browse"
        Me.btnImportFindFile.UseVisualStyleBackColor = True
        '
        'txtImport
        '
        Me.txtImport.Location = New System.Drawing.Point(9, 28)
        Me.txtImport.Name = "txtImport"
        Me.txtImport.Size = New System.Drawing.Size(282, 20)
        Me.txtImport.TabIndex = 0
        Me.txtImport.Text = "C:\Users\Owner\_Club\Data\elrotra_club.mdb"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(207, 214)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'btnGecko
        '
        Me.btnGecko.Image = My.Resources.Resources.the_lizard
        Me.btnGecko.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGecko.Location = New System.Drawing.Point(310, 284)
        Me.btnGecko.Name = "btnGecko"
        Me.btnGecko.Size = New System.Drawing.Size(156, 63)
        Me.btnGecko.TabIndex = 12
        Me.btnGecko.Text = "Gecko Menu"
        Me.btnGecko.UseVisualStyleBackColor = True
        '
        'btnBookings
        '
        Me.btnBookings.Image = My.Resources.Resources.calendar
        Me.btnBookings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBookings.Location = New System.Drawing.Point(310, 194)
        Me.btnBookings.Name = "btnBookings"
        Me.btnBookings.Size = New System.Drawing.Size(156, 63)
        Me.btnBookings.TabIndex = 11
        Me.btnBookings.Text = "Class Bookings"
        Me.btnBookings.UseVisualStyleBackColor = True
        '
        'btnTools
        '
        Me.btnTools.Image = My.Resources.Resources.devtool
        Me.btnTools.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTools.Location = New System.Drawing.Point(30, 361)
        Me.btnTools.Name = "btnTools"
        Me.btnTools.Size = New System.Drawing.Size(156, 63)
        Me.btnTools.TabIndex = 9
        Me.btnTools.Text = "Tools"
        Me.btnTools.UseVisualStyleBackColor = True
        Me.btnTools.Visible = False
        '
        'btnReports
        '
        Me.btnReports.Image = My.Resources.Resources.pamphlet
        Me.btnReports.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReports.Location = New System.Drawing.Point(30, 106)
        Me.btnReports.Name = "btnReports"
        Me.btnReports.Size = New System.Drawing.Size(156, 63)
        Me.btnReports.TabIndex = 8
        Me.btnReports.Text = "Reports && Charts  "
        Me.btnReports.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReports.UseVisualStyleBackColor = True
        '
        'btnSystemMaint
        '
        Me.btnSystemMaint.Image = My.Resources.Resources.bookshelf
        Me.btnSystemMaint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSystemMaint.Location = New System.Drawing.Point(30, 284)
        Me.btnSystemMaint.Name = "btnSystemMaint"
        Me.btnSystemMaint.Size = New System.Drawing.Size(156, 63)
        Me.btnSystemMaint.TabIndex = 7
        Me.btnSystemMaint.Text = "System Preferences"
        Me.btnSystemMaint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSystemMaint.UseVisualStyleBackColor = True
        '
        'btnRegistration
        '
        Me.btnRegistration.Image = My.Resources.Resources.Clipboard
        Me.btnRegistration.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRegistration.Location = New System.Drawing.Point(310, 106)
        Me.btnRegistration.Name = "btnRegistration"
        Me.btnRegistration.Size = New System.Drawing.Size(156, 63)
        Me.btnRegistration.TabIndex = 4
        Me.btnRegistration.Text = "Registration Screen    "
        Me.btnRegistration.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRegistration.UseVisualStyleBackColor = True
        '
        'btnSalesItems
        '
        Me.btnSalesItems.Image = My.Resources.Resources.Till0b
        Me.btnSalesItems.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSalesItems.Location = New System.Drawing.Point(30, 194)
        Me.btnSalesItems.Name = "btnSalesItems"
        Me.btnSalesItems.Size = New System.Drawing.Size(156, 63)
        Me.btnSalesItems.TabIndex = 3
        Me.btnSalesItems.Text = "Sales Items"
        Me.btnSalesItems.UseVisualStyleBackColor = True
        '
        'btnClassMenu
        '
        Me.btnClassMenu.Image = My.Resources.Resources.boxing01
        Me.btnClassMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClassMenu.Location = New System.Drawing.Point(310, 18)
        Me.btnClassMenu.Name = "btnClassMenu"
        Me.btnClassMenu.Size = New System.Drawing.Size(156, 63)
        Me.btnClassMenu.TabIndex = 2
        Me.btnClassMenu.Text = "                      Timetable Maintenance"
        Me.btnClassMenu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClassMenu.UseVisualStyleBackColor = True
        '
        'btnMembers
        '
        Me.btnMembers.Image = My.Resources.Resources.users
        Me.btnMembers.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMembers.Location = New System.Drawing.Point(30, 18)
        Me.btnMembers.Name = "btnMembers"
        Me.btnMembers.Size = New System.Drawing.Size(156, 63)
        Me.btnMembers.TabIndex = 1
        Me.btnMembers.Text = "Members && Accounts"
        Me.btnMembers.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMembers.UseVisualStyleBackColor = True
        '
        'frmMainMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(496, 437)
        Me.Controls.Add(Me.btnGecko)
        Me.Controls.Add(Me.btnBookings)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnTools)
        Me.Controls.Add(Me.btnReports)
        Me.Controls.Add(Me.btnSystemMaint)
        Me.Controls.Add(Me.btnRegistration)
        Me.Controls.Add(Me.btnSalesItems)
        Me.Controls.Add(Me.btnClassMenu)
        Me.Controls.Add(Me.btnMembers)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMainMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Main Menu"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnMembers As System.Windows.Forms.Button
    Friend WithEvents btnClassMenu As System.Windows.Forms.Button
    Friend WithEvents btnSalesItems As System.Windows.Forms.Button
    Friend WithEvents btnRegistration As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnImportFindFile As System.Windows.Forms.Button
    Friend WithEvents txtImport As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblImportCount As System.Windows.Forms.Label
    Friend WithEvents btnSystemMaint As System.Windows.Forms.Button
    Friend WithEvents btnReports As System.Windows.Forms.Button
    Friend WithEvents btnTools As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnBookings As System.Windows.Forms.Button
    Friend WithEvents btnGecko As System.Windows.Forms.Button
End Class
