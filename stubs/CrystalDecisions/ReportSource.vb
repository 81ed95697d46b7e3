' Stands in for Crystal Reports' CrystalDecisions.ReportSource: the report-cache interface that the
' report factory components implement, and its default timeout.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.CrystalDecisions.ReportSource

    Public Interface ICachedReport
        Function CreateReport() As ReportDocument
        Function GetCustomizedCacheKey(ByVal request As RequestContext) As String
        Property IsCacheable() As Boolean
        Property ShareDBLogonInfo() As Boolean
        Property CacheTimeOut() As TimeSpan
    End Interface

    Public Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = New TimeSpan(0, 6, 0)
    End Class

End Namespace
