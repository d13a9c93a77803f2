<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPackageItems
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPackageItems))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdPackageItems = New System.Windows.Forms.DataGridView()
        Me.btnPriceChange = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.txtTax = New System.Windows.Forms.TextBox()
        Me.btnItemAdd = New System.Windows.Forms.Button()
        Me.btnItemDelete = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.lstPackages = New System.Windows.Forms.ListBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnPackageDelete = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnPackageRename = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkShowActiveOnly = New System.Windows.Forms.CheckBox()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdPackageItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(340, 338)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(112, 48)
        Me.btnCancel.TabIndex = 100000045
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdPackageItems)
        Me.GroupBox2.Controls.Add(Me.btnPriceChange)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtTotal)
        Me.GroupBox2.Controls.Add(Me.txtPrice)
        Me.GroupBox2.Controls.Add(Me.txtTax)
        Me.GroupBox2.Controls.Add(Me.btnItemAdd)
        Me.GroupBox2.Controls.Add(Me.btnItemDelete)
        Me.GroupBox2.Controls.Add(Me.btnPrint)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 220)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(476, 176)
        Me.GroupBox2.TabIndex = 100000047
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Package Items:"
        '
        'grdPackageItems
        '
        Me.grdPackageItems.AllowUserToAddRows = False
        Me.grdPackageItems.AllowUserToDeleteRows = False
        Me.grdPackageItems.ColumnHeadersHeight = 22
        Me.grdPackageItems.Location = New System.Drawing.Point(8, 19)
        Me.grdPackageItems.Name = "grdPackageItems"
        Me.grdPackageItems.ReadOnly = True
        Me.grdPackageItems.RowHeadersWidth = 12
        Me.grdPackageItems.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdPackageItems.RowTemplate.Height = 18
        Me.grdPackageItems.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPackageItems.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdPackageItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPackageItems.Size = New System.Drawing.Size(416, 119)
        Me.grdPackageItems.TabIndex = 100000075
        '
        'btnPriceChange
        '
        Me.btnPriceChange.Image = My.Resources.Resources.Till0b
        Me.btnPriceChange.Location = New System.Drawing.Point(429, 72)
        Me.btnPriceChange.Name = "btnPriceChange"
        Me.btnPriceChange.Size = New System.Drawing.Size(40, 40)
        Me.btnPriceChange.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.btnPriceChange, "Change The Price For This Package Item")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(157, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 20)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "Totals: "
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotal
        '
        Me.txtTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(328, 144)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(76, 20)
        Me.txtTotal.TabIndex = 53
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrice
        '
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrice.Location = New System.Drawing.Point(206, 144)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.ReadOnly = True
        Me.txtPrice.Size = New System.Drawing.Size(60, 20)
        Me.txtPrice.TabIndex = 55
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTax
        '
        Me.txtTax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTax.Location = New System.Drawing.Point(267, 144)
        Me.txtTax.Name = "txtTax"
        Me.txtTax.ReadOnly = True
        Me.txtTax.Size = New System.Drawing.Size(60, 20)
        Me.txtTax.TabIndex = 54
        Me.txtTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnItemAdd
        '
        Me.btnItemAdd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnItemAdd.Image = My.Resources.Resources.NewCardHS
        Me.btnItemAdd.Location = New System.Drawing.Point(429, 19)
        Me.btnItemAdd.Name = "btnItemAdd"
        Me.btnItemAdd.Size = New System.Drawing.Size(40, 40)
        Me.btnItemAdd.TabIndex = 52
        Me.ToolTip1.SetToolTip(Me.btnItemAdd, "Add New Item To Package")
        '
        'btnItemDelete
        '
        Me.btnItemDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnItemDelete.Image = My.Resources.Resources.TRASH01
        Me.btnItemDelete.Location = New System.Drawing.Point(430, 125)
        Me.btnItemDelete.Name = "btnItemDelete"
        Me.btnItemDelete.Size = New System.Drawing.Size(40, 40)
        Me.btnItemDelete.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.btnItemDelete, "Delete Item From Package")
        '
        'btnPrint
        '
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.Enabled = False
        Me.btnPrint.Image = My.Resources.Resources.printer
        Me.btnPrint.Location = New System.Drawing.Point(6, 116)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(112, 48)
        Me.btnPrint.TabIndex = 100000049
        Me.ToolTip1.SetToolTip(Me.btnPrint, "Print Sales Item List")
        Me.btnPrint.Visible = False
        '
        'lstPackages
        '
        Me.lstPackages.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstPackages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPackages.Location = New System.Drawing.Point(8, 24)
        Me.lstPackages.Name = "lstPackages"
        Me.lstPackages.Size = New System.Drawing.Size(392, 158)
        Me.lstPackages.TabIndex = 0
        '
        'btnPackageDelete
        '
        Me.btnPackageDelete.Image = My.Resources.Resources.TRASH01
        Me.btnPackageDelete.Location = New System.Drawing.Point(429, 142)
        Me.btnPackageDelete.Name = "btnPackageDelete"
        Me.btnPackageDelete.Size = New System.Drawing.Size(40, 40)
        Me.btnPackageDelete.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.btnPackageDelete, "Delete Item From List")
        '
        'btnNew
        '
        Me.btnNew.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnNew.Image = My.Resources.Resources.NewCardHS
        Me.btnNew.Location = New System.Drawing.Point(429, 20)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(40, 40)
        Me.btnNew.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.btnNew, "Create New")
        '
        'btnPackageRename
        '
        Me.btnPackageRename.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPackageRename.Image = My.Resources.Resources.Book_openHS
        Me.btnPackageRename.Location = New System.Drawing.Point(429, 81)
        Me.btnPackageRename.Name = "btnPackageRename"
        Me.btnPackageRename.Size = New System.Drawing.Size(40, 40)
        Me.btnPackageRename.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnPackageRename, "Rename Package")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnPackageDelete)
        Me.GroupBox1.Controls.Add(Me.chkShowActiveOnly)
        Me.GroupBox1.Controls.Add(Me.btnNew)
        Me.GroupBox1.Controls.Add(Me.btnPackageRename)
        Me.GroupBox1.Controls.Add(Me.lstPackages)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(476, 200)
        Me.GroupBox1.TabIndex = 100000046
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Defined Packages:"
        '
        'chkShowActiveOnly
        '
        Me.chkShowActiveOnly.AutoSize = True
        Me.chkShowActiveOnly.Checked = True
        Me.chkShowActiveOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowActiveOnly.Location = New System.Drawing.Point(317, 19)
        Me.chkShowActiveOnly.Name = "chkShowActiveOnly"
        Me.chkShowActiveOnly.Size = New System.Drawing.Size(108, 17)
        Me.chkShowActiveOnly.TabIndex = 100000076
        Me.chkShowActiveOnly.Text = "Active Items Only"
        Me.chkShowActiveOnly.Visible = False
        '
        'frmPackageItems
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(499, 404)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPackageItems"
        Me.Text = "Maintain Packages Of Items"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdPackageItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPriceChange As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtTax As System.Windows.Forms.TextBox
    Friend WithEvents btnItemAdd As System.Windows.Forms.Button
    Friend WithEvents btnItemDelete As System.Windows.Forms.Button
    Friend WithEvents lstPackages As System.Windows.Forms.ListBox
    Friend WithEvents btnPackageDelete As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnPackageRename As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents grdPackageItems As System.Windows.Forms.DataGridView
    Friend WithEvents chkShowActiveOnly As System.Windows.Forms.CheckBox
End Class
