<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpt0013_AccountSource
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
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRpt0013_AccountSource))
        Me.btnChartSimple = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chtPieSource1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grdSource1 = New System.Windows.Forms.DataGridView()
        Me.grdSource2 = New System.Windows.Forms.DataGridView()
        Me.chtPieSource2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabSimple = New System.Windows.Forms.TabPage()
        Me.tabPeriodical = New System.Windows.Forms.TabPage()
        Me.chtColSource1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.grdColSource1 = New System.Windows.Forms.DataGridView()
        CType(Me.chtPieSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSource2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chtPieSource2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabSimple.SuspendLayout()
        Me.tabPeriodical.SuspendLayout()
        CType(Me.chtColSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdColSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnChartSimple
        '
        Me.btnChartSimple.Image = Global.BririLio.My.Resources.Resources.chart_line
        Me.btnChartSimple.Location = New System.Drawing.Point(12, 102)
        Me.btnChartSimple.Name = "btnChartSimple"
        Me.btnChartSimple.Size = New System.Drawing.Size(200, 39)
        Me.btnChartSimple.TabIndex = 1005
        Me.btnChartSimple.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(547, 480)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(119, 45)
        Me.btnCancel.TabIndex = 1006
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chtPieSource1
        '
        Me.chtPieSource1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chtPieSource1.BorderlineColor = System.Drawing.Color.Black
        Me.chtPieSource1.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea1.Name = "ChartArea1"
        Me.chtPieSource1.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Source"
        Me.chtPieSource1.Legends.Add(Legend1)
        Me.chtPieSource1.Location = New System.Drawing.Point(6, 11)
        Me.chtPieSource1.Name = "chtPieSource1"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
        Series1.Legend = "Source"
        Series1.Name = "Series1"
        Me.chtPieSource1.Series.Add(Series1)
        Me.chtPieSource1.Size = New System.Drawing.Size(567, 301)
        Me.chtPieSource1.TabIndex = 1007
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(12, 74)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(200, 20)
        Me.dtpTo.TabIndex = 1004
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label3.Location = New System.Drawing.Point(9, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 1003
        Me.Label3.Text = "And To:"
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(12, 25)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(200, 20)
        Me.dtpFrom.TabIndex = 1002
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Location = New System.Drawing.Point(9, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 13)
        Me.Label2.TabIndex = 1001
        Me.Label2.Text = "Define Date Range, From:"
        '
        'grdSource1
        '
        Me.grdSource1.AllowUserToAddRows = False
        Me.grdSource1.AllowUserToDeleteRows = False
        Me.grdSource1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSource1.ColumnHeadersVisible = False
        Me.grdSource1.Location = New System.Drawing.Point(12, 148)
        Me.grdSource1.Margin = New System.Windows.Forms.Padding(4)
        Me.grdSource1.Name = "grdSource1"
        Me.grdSource1.ReadOnly = True
        Me.grdSource1.RowHeadersWidth = 12
        Me.grdSource1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdSource1.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSource1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSource1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSource1.Size = New System.Drawing.Size(200, 227)
        Me.grdSource1.TabIndex = 1000000047
        '
        'grdSource2
        '
        Me.grdSource2.AllowUserToAddRows = False
        Me.grdSource2.AllowUserToDeleteRows = False
        Me.grdSource2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdSource2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSource2.ColumnHeadersVisible = False
        Me.grdSource2.Location = New System.Drawing.Point(12, 383)
        Me.grdSource2.Margin = New System.Windows.Forms.Padding(4)
        Me.grdSource2.Name = "grdSource2"
        Me.grdSource2.ReadOnly = True
        Me.grdSource2.RowHeadersWidth = 12
        Me.grdSource2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdSource2.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSource2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSource2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSource2.Size = New System.Drawing.Size(200, 270)
        Me.grdSource2.TabIndex = 1000000049
        '
        'chtPieSource2
        '
        Me.chtPieSource2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chtPieSource2.BorderlineColor = System.Drawing.Color.Black
        Me.chtPieSource2.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea2.Name = "ChartArea1"
        Me.chtPieSource2.ChartAreas.Add(ChartArea2)
        Legend2.Name = "Source"
        Me.chtPieSource2.Legends.Add(Legend2)
        Me.chtPieSource2.Location = New System.Drawing.Point(6, 320)
        Me.chtPieSource2.Name = "chtPieSource2"
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
        Series2.Legend = "Source"
        Series2.Name = "Series1"
        Me.chtPieSource2.Series.Add(Series2)
        Me.chtPieSource2.Size = New System.Drawing.Size(567, 278)
        Me.chtPieSource2.TabIndex = 1000000048
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabSimple)
        Me.TabControl1.Controls.Add(Me.tabPeriodical)
        Me.TabControl1.Location = New System.Drawing.Point(219, 25)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(587, 630)
        Me.TabControl1.TabIndex = 1000000050
        '
        'tabSimple
        '
        Me.tabSimple.Controls.Add(Me.chtPieSource2)
        Me.tabSimple.Controls.Add(Me.chtPieSource1)
        Me.tabSimple.Location = New System.Drawing.Point(4, 22)
        Me.tabSimple.Name = "tabSimple"
        Me.tabSimple.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSimple.Size = New System.Drawing.Size(579, 604)
        Me.tabSimple.TabIndex = 0
        Me.tabSimple.Text = "Simple"
        Me.tabSimple.UseVisualStyleBackColor = True
        '
        'tabPeriodical
        '
        Me.tabPeriodical.Controls.Add(Me.chtColSource1)
        Me.tabPeriodical.Controls.Add(Me.grdColSource1)
        Me.tabPeriodical.Location = New System.Drawing.Point(4, 22)
        Me.tabPeriodical.Name = "tabPeriodical"
        Me.tabPeriodical.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPeriodical.Size = New System.Drawing.Size(679, 620)
        Me.tabPeriodical.TabIndex = 1
        Me.tabPeriodical.Text = "Month By Month"
        Me.tabPeriodical.UseVisualStyleBackColor = True
        '
        'chtColSource1
        '
        Me.chtColSource1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chtColSource1.BorderlineColor = System.Drawing.Color.Black
        Me.chtColSource1.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea3.Name = "ChartArea1"
        Me.chtColSource1.ChartAreas.Add(ChartArea3)
        Legend3.Name = "Source"
        Me.chtColSource1.Legends.Add(Legend3)
        Me.chtColSource1.Location = New System.Drawing.Point(9, 6)
        Me.chtColSource1.Name = "chtColSource1"
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedColumn
        Series3.Legend = "Source"
        Series3.Name = "Series1"
        Me.chtColSource1.Series.Add(Series3)
        Me.chtColSource1.Size = New System.Drawing.Size(667, 608)
        Me.chtColSource1.TabIndex = 1008
        '
        'grdColSource1
        '
        Me.grdColSource1.AllowUserToAddRows = False
        Me.grdColSource1.AllowUserToDeleteRows = False
        Me.grdColSource1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdColSource1.ColumnHeadersVisible = False
        Me.grdColSource1.Location = New System.Drawing.Point(85, 286)
        Me.grdColSource1.Margin = New System.Windows.Forms.Padding(4)
        Me.grdColSource1.Name = "grdColSource1"
        Me.grdColSource1.ReadOnly = True
        Me.grdColSource1.RowHeadersWidth = 12
        Me.grdColSource1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdColSource1.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdColSource1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdColSource1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdColSource1.Size = New System.Drawing.Size(253, 274)
        Me.grdColSource1.TabIndex = 1000000048
        '
        'frmRpt0013_AccountSource
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(816, 671)
        Me.Controls.Add(Me.btnChartSimple)
        Me.Controls.Add(Me.grdSource1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.grdSource2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.Label3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRpt0013_AccountSource"
        Me.Text = "Account Source"
        CType(Me.chtPieSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSource2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chtPieSource2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabSimple.ResumeLayout(False)
        Me.tabPeriodical.ResumeLayout(False)
        CType(Me.chtColSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdColSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnChartSimple As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chtPieSource1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents grdSource1 As System.Windows.Forms.DataGridView
    Private WithEvents grdSource2 As System.Windows.Forms.DataGridView
    Friend WithEvents chtPieSource2 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabSimple As System.Windows.Forms.TabPage
    Friend WithEvents tabPeriodical As System.Windows.Forms.TabPage
    Friend WithEvents chtColSource1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Private WithEvents grdColSource1 As System.Windows.Forms.DataGridView
End Class
