<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblStatusBar = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblDatabase = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblUserName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblBusinessName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblExpiry = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblVersion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.timGecko = New System.Windows.Forms.Timer(Me.components)
        Me.timElrotra = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeckoMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SwitchToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MembersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MemberSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MemberQueryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.PermanentlyDeleteAMemberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClassesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClassMaintenanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClassRegistrationScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MultipleClassBookingScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefineSalesItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PaymentBatchMaintenanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaymentBatchReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewLatestReleaseNotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LaunchHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OnlineVideosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatusBar, Me.lblDatabase, Me.lblUserName, Me.lblBusinessName, Me.lblExpiry, Me.lblVersion})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 472)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(760, 24)
        Me.StatusStrip1.TabIndex = 1004
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatusBar
        '
        Me.lblStatusBar.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblStatusBar.Name = "lblStatusBar"
        Me.lblStatusBar.Size = New System.Drawing.Size(687, 19)
        Me.lblStatusBar.Spring = True
        Me.lblStatusBar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatabase
        '
        Me.lblDatabase.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(4, 19)
        '
        'lblUserName
        '
        Me.lblUserName.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(4, 19)
        '
        'lblBusinessName
        '
        Me.lblBusinessName.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblBusinessName.Name = "lblBusinessName"
        Me.lblBusinessName.Size = New System.Drawing.Size(4, 19)
        '
        'lblExpiry
        '
        Me.lblExpiry.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblExpiry.Name = "lblExpiry"
        Me.lblExpiry.Size = New System.Drawing.Size(42, 19)
        Me.lblExpiry.Text = "Expiry"
        '
        'lblVersion
        '
        Me.lblVersion.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(4, 19)
        '
        'timGecko
        '
        Me.timGecko.Interval = 3600000
        '
        'timElrotra
        '
        Me.timElrotra.Enabled = True
        Me.timElrotra.Interval = 3600000
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.MembersToolStripMenuItem, Me.ClassesToolStripMenuItem, Me.SalesToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(760, 24)
        Me.MenuStrip1.TabIndex = 1006
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MainMenuToolStripMenuItem, Me.GeckoMenuToolStripMenuItem, Me.ToolStripMenuItem4, Me.SwitchToToolStripMenuItem, Me.ToolStripMenuItem5, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'MainMenuToolStripMenuItem
        '
        Me.MainMenuToolStripMenuItem.Name = "MainMenuToolStripMenuItem"
        Me.MainMenuToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.MainMenuToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.MainMenuToolStripMenuItem.Text = "Show Main Menu"
        '
        'GeckoMenuToolStripMenuItem
        '
        Me.GeckoMenuToolStripMenuItem.Name = "GeckoMenuToolStripMenuItem"
        Me.GeckoMenuToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.GeckoMenuToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.GeckoMenuToolStripMenuItem.Text = "Show &Gecko Menu"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(212, 6)
        '
        'SwitchToToolStripMenuItem
        '
        Me.SwitchToToolStripMenuItem.Name = "SwitchToToolStripMenuItem"
        Me.SwitchToToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.SwitchToToolStripMenuItem.Text = "Switch View"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(212, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'MembersToolStripMenuItem
        '
        Me.MembersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MemberSearchToolStripMenuItem, Me.MemberQueryToolStripMenuItem, Me.ToolStripMenuItem3, Me.PermanentlyDeleteAMemberToolStripMenuItem})
        Me.MembersToolStripMenuItem.Name = "MembersToolStripMenuItem"
        Me.MembersToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.MembersToolStripMenuItem.Text = "&Members"
        '
        'MemberSearchToolStripMenuItem
        '
        Me.MemberSearchToolStripMenuItem.Name = "MemberSearchToolStripMenuItem"
        Me.MemberSearchToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.MemberSearchToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.MemberSearchToolStripMenuItem.Text = "Member &Search"
        '
        'MemberQueryToolStripMenuItem
        '
        Me.MemberQueryToolStripMenuItem.Name = "MemberQueryToolStripMenuItem"
        Me.MemberQueryToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.MemberQueryToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.MemberQueryToolStripMenuItem.Text = "Member &Query"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(233, 6)
        '
        'PermanentlyDeleteAMemberToolStripMenuItem
        '
        Me.PermanentlyDeleteAMemberToolStripMenuItem.Name = "PermanentlyDeleteAMemberToolStripMenuItem"
        Me.PermanentlyDeleteAMemberToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.PermanentlyDeleteAMemberToolStripMenuItem.Text = "Permanently Delete A Member"
        '
        'ClassesToolStripMenuItem
        '
        Me.ClassesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClassMaintenanceToolStripMenuItem, Me.ClassRegistrationScreenToolStripMenuItem, Me.MultipleClassBookingScreenToolStripMenuItem})
        Me.ClassesToolStripMenuItem.Name = "ClassesToolStripMenuItem"
        Me.ClassesToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.ClassesToolStripMenuItem.Text = "&Classes"
        '
        'ClassMaintenanceToolStripMenuItem
        '
        Me.ClassMaintenanceToolStripMenuItem.Name = "ClassMaintenanceToolStripMenuItem"
        Me.ClassMaintenanceToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.ClassMaintenanceToolStripMenuItem.Text = "Class &Maintenance"
        '
        'ClassRegistrationScreenToolStripMenuItem
        '
        Me.ClassRegistrationScreenToolStripMenuItem.Name = "ClassRegistrationScreenToolStripMenuItem"
        Me.ClassRegistrationScreenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ClassRegistrationScreenToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.ClassRegistrationScreenToolStripMenuItem.Text = "Simple Class &Registration Screen"
        '
        'MultipleClassBookingScreenToolStripMenuItem
        '
        Me.MultipleClassBookingScreenToolStripMenuItem.Name = "MultipleClassBookingScreenToolStripMenuItem"
        Me.MultipleClassBookingScreenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.MultipleClassBookingScreenToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.MultipleClassBookingScreenToolStripMenuItem.Text = "Multiple Class &Booking Screen"
        '
        'SalesToolStripMenuItem
        '
        Me.SalesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DefineSalesItemsToolStripMenuItem, Me.ToolStripMenuItem2, Me.PaymentBatchMaintenanceToolStripMenuItem, Me.PaymentBatchReportToolStripMenuItem})
        Me.SalesToolStripMenuItem.Name = "SalesToolStripMenuItem"
        Me.SalesToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.SalesToolStripMenuItem.Text = "&Sales"
        '
        'DefineSalesItemsToolStripMenuItem
        '
        Me.DefineSalesItemsToolStripMenuItem.Name = "DefineSalesItemsToolStripMenuItem"
        Me.DefineSalesItemsToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.DefineSalesItemsToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.DefineSalesItemsToolStripMenuItem.Text = "Define &Sales Items"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(223, 6)
        '
        'PaymentBatchMaintenanceToolStripMenuItem
        '
        Me.PaymentBatchMaintenanceToolStripMenuItem.Name = "PaymentBatchMaintenanceToolStripMenuItem"
        Me.PaymentBatchMaintenanceToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.PaymentBatchMaintenanceToolStripMenuItem.Text = "Payment Batch Maintenance"
        '
        'PaymentBatchReportToolStripMenuItem
        '
        Me.PaymentBatchReportToolStripMenuItem.Name = "PaymentBatchReportToolStripMenuItem"
        Me.PaymentBatchReportToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.PaymentBatchReportToolStripMenuItem.Text = "Payment Batch Report"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LaunchHelpToolStripMenuItem, Me.ToolStripMenuItem1, Me.OnlineVideosToolStripMenuItem, Me.ToolStripMenuItem6, Me.ViewLatestReleaseNotesToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'ViewLatestReleaseNotesToolStripMenuItem
        '
        Me.ViewLatestReleaseNotesToolStripMenuItem.Name = "ViewLatestReleaseNotesToolStripMenuItem"
        Me.ViewLatestReleaseNotesToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ViewLatestReleaseNotesToolStripMenuItem.Text = "View Latest Release Notes"
        '
        'LaunchHelpToolStripMenuItem
        '
        Me.LaunchHelpToolStripMenuItem.Name = "LaunchHelpToolStripMenuItem"
        Me.LaunchHelpToolStripMenuItem.ShortcutKeyDisplayString = "F1"
        Me.LaunchHelpToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.LaunchHelpToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.LaunchHelpToolStripMenuItem.Text = "Launch &Help"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(206, 6)
        '
        'OnlineVideosToolStripMenuItem
        '
        Me.OnlineVideosToolStripMenuItem.Name = "OnlineVideosToolStripMenuItem"
        Me.OnlineVideosToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.OnlineVideosToolStripMenuItem.Text = "How-To Videos"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(206, 6)
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 496)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "Elrotra - Gym Management Software"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatusBar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblDatabase As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblUserName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblBusinessName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents timGecko As System.Windows.Forms.Timer
    Friend WithEvents timElrotra As System.Windows.Forms.Timer
    Friend WithEvents lblVersion As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LaunchHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MembersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MemberSearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeckoMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MemberQueryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClassesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClassMaintenanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClassRegistrationScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MultipleClassBookingScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefineSalesItemsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PaymentBatchMaintenanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaymentBatchReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OnlineVideosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PermanentlyDeleteAMemberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblExpiry As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SwitchToToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewLatestReleaseNotesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
