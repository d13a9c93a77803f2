<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemMaster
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmItemMaster))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.nudAuto = New System.Windows.Forms.NumericUpDown
        Me.chkAuto = New System.Windows.Forms.CheckBox
        Me.chkOnce = New System.Windows.Forms.CheckBox
        Me.nudClasses = New System.Windows.Forms.NumericUpDown
        Me.nudDays = New System.Windows.Forms.NumericUpDown
        Me.nudMonths = New System.Windows.Forms.NumericUpDown
        Me.nudYears = New System.Windows.Forms.NumericUpDown
        Me.nudTotal = New System.Windows.Forms.NumericUpDown
        Me.nudTax = New System.Windows.Forms.NumericUpDown
        Me.nudPrice = New System.Windows.Forms.NumericUpDown
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.grdItems = New System.Windows.Forms.DataGridView
        Me.chkShowActiveOnly = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnPackages = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnCalc = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.chkGecko = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboExpiry = New System.Windows.Forms.ComboBox
        Me.cboPermitFor = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.nudPermitFor = New System.Windows.Forms.NumericUpDown
        Me.chkPermitFor = New System.Windows.Forms.CheckBox
        Me.radValidOnce = New System.Windows.Forms.RadioButton
        Me.nudExpiry = New System.Windows.Forms.NumericUpDown
        Me.chkExpiry = New System.Windows.Forms.CheckBox
        Me.radValidClasses = New System.Windows.Forms.RadioButton
        Me.radValidTime = New System.Windows.Forms.RadioButton
        CType(Me.nudAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudClasses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMonths, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudYears, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudPermitFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpiry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(471, 527)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 48)
        Me.btnCancel.TabIndex = 100000044
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(490, 442)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 100000072
        Me.Label8.Text = "Times"
        Me.Label8.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(191, 85)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 13)
        Me.Label9.TabIndex = 100000070
        Me.Label9.Text = "Classes"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(175, 469)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(18, 13)
        Me.Label10.TabIndex = 100000069
        Me.Label10.Text = "Or"
        Me.Label10.Visible = False
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(153, 443)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 13)
        Me.Label7.TabIndex = 100000068
        Me.Label7.Text = "And / Or"
        Me.Label7.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(68, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 13)
        Me.Label6.TabIndex = 100000067
        Me.Label6.Text = "Days"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(68, 116)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.TabIndex = 100000066
        Me.Label5.Text = "Months"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(68, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 100000065
        Me.Label4.Text = "Years"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 433)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 100000064
        Me.Label3.Text = "Valid For:"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 378)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 100000058
        Me.Label2.Text = "Selected Item:"
        Me.Label2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 100000045
        Me.Label1.Text = "Existing Items:"
        '
        'nudAuto
        '
        Me.nudAuto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudAuto.Location = New System.Drawing.Point(472, 440)
        Me.nudAuto.Name = "nudAuto"
        Me.nudAuto.Size = New System.Drawing.Size(31, 20)
        Me.nudAuto.TabIndex = 100000057
        Me.nudAuto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAuto.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.nudAuto.Visible = False
        '
        'chkAuto
        '
        Me.chkAuto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAuto.AutoSize = True
        Me.chkAuto.Location = New System.Drawing.Point(14, 170)
        Me.chkAuto.Name = "chkAuto"
        Me.chkAuto.Size = New System.Drawing.Size(90, 17)
        Me.chkAuto.TabIndex = 100000056
        Me.chkAuto.Text = "Autogenerate"
        '
        'chkOnce
        '
        Me.chkOnce.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkOnce.AutoSize = True
        Me.chkOnce.Location = New System.Drawing.Point(207, 468)
        Me.chkOnce.Name = "chkOnce"
        Me.chkOnce.Size = New System.Drawing.Size(141, 17)
        Me.chkOnce.TabIndex = 100000055
        Me.chkOnce.Text = "Is A Once Only Payment"
        Me.chkOnce.Visible = False
        '
        'nudClasses
        '
        Me.nudClasses.Location = New System.Drawing.Point(134, 83)
        Me.nudClasses.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudClasses.Name = "nudClasses"
        Me.nudClasses.Size = New System.Drawing.Size(48, 20)
        Me.nudClasses.TabIndex = 100000054
        Me.nudClasses.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudDays
        '
        Me.nudDays.Location = New System.Drawing.Point(14, 141)
        Me.nudDays.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudDays.Name = "nudDays"
        Me.nudDays.Size = New System.Drawing.Size(48, 20)
        Me.nudDays.TabIndex = 100000053
        Me.nudDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudMonths
        '
        Me.nudMonths.Location = New System.Drawing.Point(14, 112)
        Me.nudMonths.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.nudMonths.Name = "nudMonths"
        Me.nudMonths.Size = New System.Drawing.Size(48, 20)
        Me.nudMonths.TabIndex = 100000052
        Me.nudMonths.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudYears
        '
        Me.nudYears.Location = New System.Drawing.Point(14, 83)
        Me.nudYears.Name = "nudYears"
        Me.nudYears.Size = New System.Drawing.Size(48, 20)
        Me.nudYears.TabIndex = 100000051
        Me.nudYears.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudTotal
        '
        Me.nudTotal.BackColor = System.Drawing.SystemColors.Window
        Me.nudTotal.DecimalPlaces = 2
        Me.nudTotal.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudTotal.Location = New System.Drawing.Point(459, 27)
        Me.nudTotal.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudTotal.Name = "nudTotal"
        Me.nudTotal.Size = New System.Drawing.Size(70, 20)
        Me.nudTotal.TabIndex = 100000050
        Me.nudTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudTax
        '
        Me.nudTax.DecimalPlaces = 2
        Me.nudTax.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudTax.Location = New System.Drawing.Point(387, 27)
        Me.nudTax.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudTax.Name = "nudTax"
        Me.nudTax.Size = New System.Drawing.Size(70, 20)
        Me.nudTax.TabIndex = 100000049
        Me.nudTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudPrice
        '
        Me.nudPrice.DecimalPlaces = 2
        Me.nudPrice.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudPrice.Location = New System.Drawing.Point(315, 27)
        Me.nudPrice.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudPrice.Name = "nudPrice"
        Me.nudPrice.Size = New System.Drawing.Size(70, 20)
        Me.nudPrice.TabIndex = 100000048
        Me.nudPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Location = New System.Drawing.Point(11, 27)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(99, 21)
        Me.cboType.TabIndex = 100000046
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(114, 27)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(200, 20)
        Me.txtName.TabIndex = 100000047
        '
        'grdItems
        '
        Me.grdItems.AllowUserToAddRows = False
        Me.grdItems.AllowUserToDeleteRows = False
        Me.grdItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdItems.ColumnHeadersHeight = 22
        Me.grdItems.Location = New System.Drawing.Point(14, 28)
        Me.grdItems.Name = "grdItems"
        Me.grdItems.ReadOnly = True
        Me.grdItems.RowHeadersWidth = 12
        Me.grdItems.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdItems.RowTemplate.Height = 18
        Me.grdItems.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdItems.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdItems.Size = New System.Drawing.Size(544, 290)
        Me.grdItems.TabIndex = 100000073
        '
        'chkShowActiveOnly
        '
        Me.chkShowActiveOnly.AutoSize = True
        Me.chkShowActiveOnly.Checked = True
        Me.chkShowActiveOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowActiveOnly.Location = New System.Drawing.Point(453, 9)
        Me.chkShowActiveOnly.Name = "chkShowActiveOnly"
        Me.chkShowActiveOnly.Size = New System.Drawing.Size(108, 17)
        Me.chkShowActiveOnly.TabIndex = 100000074
        Me.chkShowActiveOnly.Text = "Active Items Only"
        '
        'btnPackages
        '
        Me.btnPackages.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPackages.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPackages.Image = Global.BririLio.My.Resources.Resources.full_box
        Me.btnPackages.Location = New System.Drawing.Point(287, 527)
        Me.btnPackages.Name = "btnPackages"
        Me.btnPackages.Size = New System.Drawing.Size(82, 48)
        Me.btnPackages.TabIndex = 100000075
        Me.ToolTip1.SetToolTip(Me.btnPackages, "Maintain Item Packages")
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(379, 527)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(82, 48)
        Me.btnDelete.TabIndex = 100000063
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.Enabled = False
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Location = New System.Drawing.Point(285, 527)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(82, 48)
        Me.btnPrint.TabIndex = 100000062
        '
        'btnCalc
        '
        Me.btnCalc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCalc.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCalc.Image = CType(resources.GetObject("btnCalc.Image"), System.Drawing.Image)
        Me.btnCalc.Location = New System.Drawing.Point(103, 527)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(82, 48)
        Me.btnCalc.TabIndex = 100000060
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNew.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.Location = New System.Drawing.Point(12, 527)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(82, 48)
        Me.btnNew.TabIndex = 100000059
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(194, 527)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(82, 48)
        Me.btnSave.TabIndex = 100000061
        '
        'chkGecko
        '
        Me.chkGecko.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkGecko.AutoSize = True
        Me.chkGecko.Location = New System.Drawing.Point(134, 170)
        Me.chkGecko.Name = "chkGecko"
        Me.chkGecko.Size = New System.Drawing.Size(170, 17)
        Me.chkGecko.TabIndex = 100000076
        Me.chkGecko.Text = "Links to a Gecko Arrangement"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboExpiry)
        Me.GroupBox1.Controls.Add(Me.chkGecko)
        Me.GroupBox1.Controls.Add(Me.cboPermitFor)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.nudPermitFor)
        Me.GroupBox1.Controls.Add(Me.chkPermitFor)
        Me.GroupBox1.Controls.Add(Me.radValidOnce)
        Me.GroupBox1.Controls.Add(Me.nudExpiry)
        Me.GroupBox1.Controls.Add(Me.chkExpiry)
        Me.GroupBox1.Controls.Add(Me.radValidClasses)
        Me.GroupBox1.Controls.Add(Me.radValidTime)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.nudYears)
        Me.GroupBox1.Controls.Add(Me.chkAuto)
        Me.GroupBox1.Controls.Add(Me.nudMonths)
        Me.GroupBox1.Controls.Add(Me.nudDays)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.nudClasses)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.cboType)
        Me.GroupBox1.Controls.Add(Me.nudPrice)
        Me.GroupBox1.Controls.Add(Me.nudTax)
        Me.GroupBox1.Controls.Add(Me.nudTotal)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 324)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(549, 197)
        Me.GroupBox1.TabIndex = 100000077
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Selected Item:"
        '
        'cboExpiry
        '
        Me.cboExpiry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExpiry.FormattingEnabled = True
        Me.cboExpiry.Location = New System.Drawing.Point(296, 112)
        Me.cboExpiry.Name = "cboExpiry"
        Me.cboExpiry.Size = New System.Drawing.Size(105, 21)
        Me.cboExpiry.TabIndex = 100000088
        '
        'cboPermitFor
        '
        Me.cboPermitFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPermitFor.FormattingEnabled = True
        Me.cboPermitFor.Location = New System.Drawing.Point(296, 143)
        Me.cboPermitFor.Name = "cboPermitFor"
        Me.cboPermitFor.Size = New System.Drawing.Size(105, 21)
        Me.cboPermitFor.TabIndex = 100000087
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(235, 147)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 13)
        Me.Label12.TabIndex = 100000086
        Me.Label12.Text = "Classes Per"
        '
        'nudPermitFor
        '
        Me.nudPermitFor.Location = New System.Drawing.Point(185, 143)
        Me.nudPermitFor.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudPermitFor.Name = "nudPermitFor"
        Me.nudPermitFor.Size = New System.Drawing.Size(48, 20)
        Me.nudPermitFor.TabIndex = 100000085
        Me.nudPermitFor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPermitFor
        '
        Me.chkPermitFor.AutoSize = True
        Me.chkPermitFor.Location = New System.Drawing.Point(134, 144)
        Me.chkPermitFor.Name = "chkPermitFor"
        Me.chkPermitFor.Size = New System.Drawing.Size(58, 17)
        Me.chkPermitFor.TabIndex = 100000084
        Me.chkPermitFor.Text = "Permit "
        Me.chkPermitFor.UseVisualStyleBackColor = True
        '
        'radValidOnce
        '
        Me.radValidOnce.AutoSize = True
        Me.radValidOnce.Location = New System.Drawing.Point(327, 57)
        Me.radValidOnce.Name = "radValidOnce"
        Me.radValidOnce.Size = New System.Drawing.Size(140, 17)
        Me.radValidOnce.TabIndex = 100000082
        Me.radValidOnce.TabStop = True
        Me.radValidOnce.Text = "Is A Once Only Payment"
        Me.radValidOnce.UseVisualStyleBackColor = True
        '
        'nudExpiry
        '
        Me.nudExpiry.Location = New System.Drawing.Point(240, 112)
        Me.nudExpiry.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudExpiry.Name = "nudExpiry"
        Me.nudExpiry.Size = New System.Drawing.Size(48, 20)
        Me.nudExpiry.TabIndex = 100000081
        Me.nudExpiry.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkExpiry
        '
        Me.chkExpiry.AutoSize = True
        Me.chkExpiry.Location = New System.Drawing.Point(134, 114)
        Me.chkExpiry.Name = "chkExpiry"
        Me.chkExpiry.Size = New System.Drawing.Size(108, 17)
        Me.chkExpiry.TabIndex = 100000080
        Me.chkExpiry.Text = "Has Expiration Of"
        Me.chkExpiry.UseVisualStyleBackColor = True
        '
        'radValidClasses
        '
        Me.radValidClasses.AutoSize = True
        Me.radValidClasses.Location = New System.Drawing.Point(134, 57)
        Me.radValidClasses.Name = "radValidClasses"
        Me.radValidClasses.Size = New System.Drawing.Size(102, 17)
        Me.radValidClasses.TabIndex = 100000079
        Me.radValidClasses.TabStop = True
        Me.radValidClasses.Text = "Valid By Classes"
        Me.radValidClasses.UseVisualStyleBackColor = True
        '
        'radValidTime
        '
        Me.radValidTime.AutoSize = True
        Me.radValidTime.Location = New System.Drawing.Point(14, 57)
        Me.radValidTime.Name = "radValidTime"
        Me.radValidTime.Size = New System.Drawing.Size(89, 17)
        Me.radValidTime.TabIndex = 100000078
        Me.radValidTime.TabStop = True
        Me.radValidTime.Text = "Valid By Time"
        Me.radValidTime.UseVisualStyleBackColor = True
        '
        'frmItemMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(572, 590)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnPackages)
        Me.Controls.Add(Me.grdItems)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkShowActiveOnly)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudAuto)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnCalc)
        Me.Controls.Add(Me.chkOnce)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmItemMaster"
        Me.Text = "Sales Item Maintenance"
        CType(Me.nudAuto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudClasses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMonths, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudYears, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudPermitFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpiry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudAuto As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnCalc As System.Windows.Forms.Button
    Friend WithEvents chkOnce As System.Windows.Forms.CheckBox
    Friend WithEvents nudClasses As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMonths As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudYears As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents nudTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudTax As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Private WithEvents grdItems As System.Windows.Forms.DataGridView
    Friend WithEvents chkShowActiveOnly As System.Windows.Forms.CheckBox
    Friend WithEvents btnPackages As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkGecko As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nudExpiry As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkExpiry As System.Windows.Forms.CheckBox
    Friend WithEvents radValidClasses As System.Windows.Forms.RadioButton
    Friend WithEvents radValidTime As System.Windows.Forms.RadioButton
    Friend WithEvents cboPermitFor As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents nudPermitFor As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPermitFor As System.Windows.Forms.CheckBox
    Friend WithEvents radValidOnce As System.Windows.Forms.RadioButton
    Friend WithEvents cboExpiry As System.Windows.Forms.ComboBox
End Class
