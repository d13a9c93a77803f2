<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPriceCalculator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPriceCalculator))
        Me.nudNewTotal = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.nudNewTax = New System.Windows.Forms.NumericUpDown()
        Me.nudNewPrice = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.nudCurTotal = New System.Windows.Forms.NumericUpDown()
        Me.nudCurTax = New System.Windows.Forms.NumericUpDown()
        Me.nudCurPrice = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        CType(Me.nudNewTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudNewTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNewPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudCurTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCurTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCurPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nudNewTotal
        '
        Me.nudNewTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudNewTotal.DecimalPlaces = 2
        Me.nudNewTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNewTotal.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudNewTotal.Location = New System.Drawing.Point(8, 136)
        Me.nudNewTotal.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudNewTotal.Name = "nudNewTotal"
        Me.nudNewTotal.Size = New System.Drawing.Size(88, 20)
        Me.nudNewTotal.TabIndex = 5
        Me.nudNewTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.nudNewTotal)
        Me.GroupBox2.Controls.Add(Me.nudNewTax)
        Me.GroupBox2.Controls.Add(Me.nudNewPrice)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(124, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(104, 168)
        Me.GroupBox2.TabIndex = 1004
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "New Price:"
        '
        'nudNewTax
        '
        Me.nudNewTax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudNewTax.DecimalPlaces = 2
        Me.nudNewTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNewTax.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudNewTax.Location = New System.Drawing.Point(8, 88)
        Me.nudNewTax.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudNewTax.Name = "nudNewTax"
        Me.nudNewTax.Size = New System.Drawing.Size(88, 20)
        Me.nudNewTax.TabIndex = 4
        Me.nudNewTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudNewPrice
        '
        Me.nudNewPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudNewPrice.DecimalPlaces = 2
        Me.nudNewPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNewPrice.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudNewPrice.Location = New System.Drawing.Point(8, 40)
        Me.nudNewPrice.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudNewPrice.Name = "nudNewPrice"
        Me.nudNewPrice.Size = New System.Drawing.Size(88, 20)
        Me.nudNewPrice.TabIndex = 3
        Me.nudNewPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Total:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Tax:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Base:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.nudCurTotal)
        Me.GroupBox1.Controls.Add(Me.nudCurTax)
        Me.GroupBox1.Controls.Add(Me.nudCurPrice)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(104, 168)
        Me.GroupBox1.TabIndex = 1003
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Current Price:"
        '
        'nudCurTotal
        '
        Me.nudCurTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudCurTotal.DecimalPlaces = 2
        Me.nudCurTotal.Enabled = False
        Me.nudCurTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudCurTotal.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudCurTotal.Location = New System.Drawing.Point(8, 136)
        Me.nudCurTotal.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudCurTotal.Name = "nudCurTotal"
        Me.nudCurTotal.Size = New System.Drawing.Size(88, 20)
        Me.nudCurTotal.TabIndex = 5
        Me.nudCurTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudCurTax
        '
        Me.nudCurTax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudCurTax.DecimalPlaces = 2
        Me.nudCurTax.Enabled = False
        Me.nudCurTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudCurTax.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudCurTax.Location = New System.Drawing.Point(8, 88)
        Me.nudCurTax.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudCurTax.Name = "nudCurTax"
        Me.nudCurTax.Size = New System.Drawing.Size(88, 20)
        Me.nudCurTax.TabIndex = 4
        Me.nudCurTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudCurPrice
        '
        Me.nudCurPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudCurPrice.DecimalPlaces = 2
        Me.nudCurPrice.Enabled = False
        Me.nudCurPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudCurPrice.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudCurPrice.Location = New System.Drawing.Point(8, 40)
        Me.nudCurPrice.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudCurPrice.Name = "nudCurPrice"
        Me.nudCurPrice.Size = New System.Drawing.Size(88, 20)
        Me.nudCurPrice.TabIndex = 3
        Me.nudCurPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Total:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Tax:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Base:"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(236, 136)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(82, 48)
        Me.btnCancel.TabIndex = 1007
        Me.btnCancel.Text = "Cancel"
        '
        'btnCalc
        '
        Me.btnCalc.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnCalc.Image = CType(resources.GetObject("btnCalc.Image"), System.Drawing.Image)
        Me.btnCalc.Location = New System.Drawing.Point(236, 24)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(82, 48)
        Me.btnCalc.TabIndex = 1005
        '
        'btnSave
        '
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(236, 80)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(82, 48)
        Me.btnSave.TabIndex = 1006
        '
        'frmPriceCalculator
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(330, 195)
        Me.Controls.Add(Me.btnCalc)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPriceCalculator"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Change Price:"
        CType(Me.nudNewTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudNewTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNewPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudCurTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCurTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCurPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCalc As System.Windows.Forms.Button
    Friend WithEvents nudNewTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents nudNewTax As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudNewPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nudCurTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudCurTax As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudCurPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
