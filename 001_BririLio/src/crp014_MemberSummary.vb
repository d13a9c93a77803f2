''' <summary>
''' Typed wrapper over the crp014_MemberSummary report; the sub-report names passed to MyBase.New are the ones Subreports(name) finds.
''' </summary>
Public Class crp014_MemberSummary
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New("014sr_Gradings", "014sr_ClassEnrollments", "014sr_EnrollmentChart", "014sr_Comps", "014sr_Notes")
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "crp014_MemberSummary.rpt"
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
            Return "BririLio.crp014_MemberSummary.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
