' Gives Crystal Reports a cached source for the Retur_Penjualan_Invoice report: the report engine
' reads the ICachedReport properties to decide how to cache it and calls CreateReport to get an
' instance. Every property returns a fixed value, and its setter discards whatever is assigned.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.ComponentModel
Imports System.Drawing

<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), _
                "report.bmp")> _
Public Class CachedRetur_Penjualan_Invoice
    Inherits Component
    Implements ICachedReport

    Public Sub New()

    End Sub

    <Browsable(False)> _
    Public Overridable Property IsCacheable() As Boolean _
        Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Always reports the document as cacheable, whatever is assigned.
            Return True
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    <Browsable(False)> _
    Public Overridable Property ShareDBLogonInfo() As Boolean _
        Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Database logon info is never shared between cached instances.
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    <Browsable(False)> _
    Public Overridable Property CacheTimeOut() As TimeSpan _
        Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Uses the library's default timeout, since assignments are ignored.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)

        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument _
        Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport

        ' Each call builds a new report and gives it this component's Site, so it shares the same
        ' container.
        Dim rpt As Retur_Penjualan_Invoice = New Retur_Penjualan_Invoice
        rpt.Site = Me.Site
        Return rpt

    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request _
                                As CrystalDecisions.Shared.RequestContext) As String _
        Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey

        ' Returning Nothing means no request-specific cache key is supplied.
        Dim key As String = Nothing


        Return key

    End Function

End Class
