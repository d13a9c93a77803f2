''' <summary>
''' Refreshes the Crystal report viewer control when the form loads.
''' </summary>
Public Class frmReportViewer

    Private Sub frmReportViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CrystalReportViewer1.RefreshReport()
    End Sub

End Class
