' Stands in for the Crystal Reports viewer control: shows the report's title and a grid per data table, its own and each subreport's.
Imports CrystalDecisions.CrystalReports.Engine

Namespace Windows.Forms
    Public Class CrystalReportViewer
        Inherits UserControl
        Private ReadOnly lblTitle As New Label With {.Dock = DockStyle.Top, .AutoSize = True, .Padding = New Padding(6), .Font = New Drawing.Font(Control.DefaultFont.FontFamily, 12, Drawing.FontStyle.Bold)}
        Private ReadOnly tabs As New TabControl With {.Dock = DockStyle.Fill}
        Public Property ReportSource As Object
        Public Property ActiveViewIndex As Integer

        Public Sub New()
            Controls.Add(tabs)
            Controls.Add(lblTitle)
        End Sub

        Public Sub RefreshReport()
            tabs.TabPages.Clear()
            Dim rpt As ReportDocument = TryCast(ReportSource, ReportDocument)
            If rpt Is Nothing Then Return
            lblTitle.Text = (rpt.SummaryInfo.ReportTitle & vbCrLf & rpt.SummaryInfo.ReportComments).Trim()
            AddTables(rpt.Data, "")
            For Each subreport As KeyValuePair(Of String, ReportDocument) In rpt.Subreports
                AddTables(subreport.Value.Data, subreport.Key & ": ")
            Next
        End Sub

        Private Sub AddTables(ByVal data As DataSet, ByVal prefix As String)
            If data Is Nothing Then Return
            For Each table As DataTable In data.Tables
                Dim page As New TabPage(prefix & table.TableName)
                page.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells, .DataSource = table})
                tabs.TabPages.Add(page)
            Next
        End Sub
    End Class
End Namespace
