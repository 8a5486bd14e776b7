' Stand-in for the Crystal Reports runtime, namespace CrystalDecisions.ReportSource: what the generated Cached* report classes implement.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.ReportSource

    ''' <summary>A component that creates report instances and says how they may be cached.</summary>
    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As ReportDocument
        Function GetCustomizedCacheKey(ByVal request As RequestContext) As String
    End Interface

    Public NotInheritable Class CachedReportConstants
        Private Sub New()
        End Sub

        ''' <summary>How long a cached report is kept when its class does not say otherwise.</summary>
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromMinutes(10)
    End Class

End Namespace
