' Stands in for the Crystal Reports runtime's shared types and report cache interface.
Namespace [Shared]
    Public Enum PaperOrientation
        Portrait
        Landscape
    End Enum

    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class
End Namespace

Namespace ReportSource
    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As [Shared].RequestContext) As String
    End Interface

    Public Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromMinutes(10)
    End Class
End Namespace
