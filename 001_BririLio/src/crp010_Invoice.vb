''' <summary>
''' Typed wrapper over the crp010_Invoice report; the sub-report names passed to MyBase.New are the ones Subreports(name) finds.
''' </summary>
Public Class crp010_Invoice
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New("crp005_SaleReceipt_Lines", "crp005_SaleReceipt_Payments")
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "crp010_Invoice.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "BririLio.crp010_Invoice.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
