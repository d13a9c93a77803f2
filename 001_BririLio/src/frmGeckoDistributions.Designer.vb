<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGeckoDistributions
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGeckoDistributions))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grdDistributionMaster = New System.Windows.Forms.DataGridView()
        Me.grdDistributionTrans = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPrevDistAmt = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblPrevDistDate = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblNextDistAmt = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblNextDistDate = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnRpt0014 = New System.Windows.Forms.Button()
        Me.btnToggle = New System.Windows.Forms.Button()
        Me.chtDistributions = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.lblTransFrom = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTransTo = New System.Windows.Forms.Label()
        CType(Me.grdDistributionMaster, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDistributionTrans, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chtDistributions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(680, 514)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(92, 36)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grdDistributionMaster
        '
        Me.grdDistributionMaster.AllowUserToAddRows = False
        Me.grdDistributionMaster.AllowUserToDeleteRows = False
        Me.grdDistributionMaster.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDistributionMaster.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDistributionMaster.Location = New System.Drawing.Point(8, 12)
        Me.grdDistributionMaster.Name = "grdDistributionMaster"
        Me.grdDistributionMaster.ReadOnly = True
        Me.grdDistributionMaster.Size = New System.Drawing.Size(575, 298)
        Me.grdDistributionMaster.TabIndex = 4
        '
        'grdDistributionTrans
        '
        Me.grdDistributionTrans.AllowUserToAddRows = False
        Me.grdDistributionTrans.AllowUserToDeleteRows = False
        Me.grdDistributionTrans.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDistributionTrans.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.grdDistributionTrans.ColumnHeadersHeight = 22
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDistributionTrans.DefaultCellStyle = DataGridViewCellStyle14
        Me.grdDistributionTrans.Location = New System.Drawing.Point(8, 340)
        Me.grdDistributionTrans.Name = "grdDistributionTrans"
        Me.grdDistributionTrans.ReadOnly = True
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDistributionTrans.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.grdDistributionTrans.RowHeadersWidth = 12
        Me.grdDistributionTrans.RowTemplate.Height = 18
        Me.grdDistributionTrans.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDistributionTrans.Size = New System.Drawing.Size(765, 216)
        Me.grdDistributionTrans.TabIndex = 100000058
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 320)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(267, 13)
        Me.Label2.TabIndex = 100000059
        Me.Label2.Text = "Selected Distribution Transactions - Between:"
        '
        'lblPrevDistAmt
        '
        Me.lblPrevDistAmt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrevDistAmt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrevDistAmt.Location = New System.Drawing.Point(568, 413)
        Me.lblPrevDistAmt.Name = "lblPrevDistAmt"
        Me.lblPrevDistAmt.Size = New System.Drawing.Size(183, 23)
        Me.lblPrevDistAmt.TabIndex = 7
        Me.lblPrevDistAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPrevDistAmt.Visible = False
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(568, 385)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(183, 23)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Previous Distribution Amount:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Visible = False
        '
        'lblPrevDistDate
        '
        Me.lblPrevDistDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPrevDistDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrevDistDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrevDistDate.Location = New System.Drawing.Point(589, 133)
        Me.lblPrevDistDate.Name = "lblPrevDistDate"
        Me.lblPrevDistDate.Size = New System.Drawing.Size(183, 23)
        Me.lblPrevDistDate.TabIndex = 5
        Me.lblPrevDistDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(589, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(183, 23)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Previous Distribution Date:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNextDistAmt
        '
        Me.lblNextDistAmt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNextDistAmt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNextDistAmt.Location = New System.Drawing.Point(568, 488)
        Me.lblNextDistAmt.Name = "lblNextDistAmt"
        Me.lblNextDistAmt.Size = New System.Drawing.Size(183, 23)
        Me.lblNextDistAmt.TabIndex = 3
        Me.lblNextDistAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNextDistAmt.Visible = False
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(568, 460)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(183, 23)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Next Distribution Estimate:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Visible = False
        '
        'lblNextDistDate
        '
        Me.lblNextDistDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNextDistDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNextDistDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNextDistDate.Location = New System.Drawing.Point(589, 194)
        Me.lblNextDistDate.Name = "lblNextDistDate"
        Me.lblNextDistDate.Size = New System.Drawing.Size(183, 23)
        Me.lblNextDistDate.TabIndex = 1
        Me.lblNextDistDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(589, 166)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Next Distribution Date:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Location = New System.Drawing.Point(589, 12)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(183, 35)
        Me.btnRefresh.TabIndex = 100000061
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnRpt0014
        '
        Me.btnRpt0014.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRpt0014.Location = New System.Drawing.Point(589, 275)
        Me.btnRpt0014.Name = "btnRpt0014"
        Me.btnRpt0014.Size = New System.Drawing.Size(183, 35)
        Me.btnRpt0014.TabIndex = 100000062
        Me.btnRpt0014.Text = "Print"
        Me.btnRpt0014.UseVisualStyleBackColor = True
        '
        'btnToggle
        '
        Me.btnToggle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnToggle.Location = New System.Drawing.Point(589, 60)
        Me.btnToggle.Name = "btnToggle"
        Me.btnToggle.Size = New System.Drawing.Size(183, 35)
        Me.btnToggle.TabIndex = 100000063
        Me.btnToggle.Text = "Toggle Grid/Chart"
        Me.btnToggle.UseVisualStyleBackColor = True
        '
        'chtDistributions
        '
        Me.chtDistributions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea1.Name = "ChartArea1"
        Me.chtDistributions.ChartAreas.Add(ChartArea1)
        Me.chtDistributions.Location = New System.Drawing.Point(12, 21)
        Me.chtDistributions.Name = "chtDistributions"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StepLine
        Series1.MarkerSize = 10
        Series1.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Triangle
        Series1.Name = "Series1"
        Series1.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Date
        Me.chtDistributions.Series.Add(Series1)
        Me.chtDistributions.Size = New System.Drawing.Size(496, 250)
        Me.chtDistributions.TabIndex = 100000064
        Me.chtDistributions.Visible = False
        '
        'lblTransFrom
        '
        Me.lblTransFrom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTransFrom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTransFrom.Location = New System.Drawing.Point(278, 315)
        Me.lblTransFrom.Name = "lblTransFrom"
        Me.lblTransFrom.Size = New System.Drawing.Size(134, 23)
        Me.lblTransFrom.TabIndex = 100000065
        Me.lblTransFrom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(418, 320)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 100000066
        Me.Label6.Text = "And:"
        '
        'lblTransTo
        '
        Me.lblTransTo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTransTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTransTo.Location = New System.Drawing.Point(457, 315)
        Me.lblTransTo.Name = "lblTransTo"
        Me.lblTransTo.Size = New System.Drawing.Size(134, 23)
        Me.lblTransTo.TabIndex = 100000067
        Me.lblTransTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmGeckoDistributions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.lblTransTo)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblTransFrom)
        Me.Controls.Add(Me.lblPrevDistDate)
        Me.Controls.Add(Me.lblPrevDistAmt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblNextDistDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chtDistributions)
        Me.Controls.Add(Me.btnToggle)
        Me.Controls.Add(Me.btnRpt0014)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lblNextDistAmt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.grdDistributionTrans)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.grdDistributionMaster)
        Me.Controls.Add(Me.btnCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmGeckoDistributions"
        Me.Text = "Gecko Distributions"
        CType(Me.grdDistributionMaster, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDistributionTrans, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chtDistributions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grdDistributionMaster As System.Windows.Forms.DataGridView
    Friend WithEvents grdDistributionTrans As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPrevDistAmt As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPrevDistDate As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblNextDistAmt As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblNextDistDate As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnRpt0014 As System.Windows.Forms.Button
    Friend WithEvents btnToggle As System.Windows.Forms.Button
    Friend WithEvents chtDistributions As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents lblTransFrom As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTransTo As System.Windows.Forms.Label
End Class
