''' <summary>
''' Typed wrapper over the crp009_ClassEnrollments report.
''' </summary>
Public Class crp009_ClassEnrollments
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        ' No sub-report names are passed to the base class.
        MyBase.New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "crp009_ClassEnrollments.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Always reports True; the empty setter means a caller cannot switch it off.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' The BririLio-prefixed form of ResourceName, fixed because assignments are thrown away.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "BririLio.crp009_ClassEnrollments.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
