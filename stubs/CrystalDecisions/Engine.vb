' Stands in for the Crystal Reports runtime's report engine: a report holds its title and the DataSets it was given.
Namespace CrystalReports.Engine
    Public Class ReportDocument
        Inherits System.ComponentModel.Component
        Friend Data As DataSet
        Public ReadOnly Property SummaryInfo As New SummaryInfo
        Public ReadOnly Property PrintOptions As New PrintOptions
        Public ReadOnly Property ReportDefinition As New ReportDefinition
        Public ReadOnly Property Subreports As New Dictionary(Of String, ReportDocument)

        Public Sub SetDataSource(ByVal dataSet As DataSet)
            Data = dataSet
        End Sub
    End Class

    ' A report class names its subreports when it calls MyBase.New.
    Public Class ReportClass
        Inherits ReportDocument
        Public Overridable Property ResourceName As String
        Public Overridable Property FullResourceName As String
        Public Overridable Property NewGenerator As Boolean

        Public Sub New(ByVal ParamArray subreportNames() As String)
            For Each name As String In subreportNames
                Subreports.Add(name, New ReportDocument)
            Next
        End Sub
    End Class

    Public Class SummaryInfo
        Public Property ReportTitle As String = ""
        Public Property ReportComments As String = ""
    End Class

    Public Class PrintOptions
        Public Property PaperOrientation As [Shared].PaperOrientation
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections(ByVal index As Integer) As Section
            Get
                Return New Section
            End Get
        End Property
    End Class

    Public Class Section
    End Class
End Namespace
