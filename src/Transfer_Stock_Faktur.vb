''' <summary>
''' Exposes a Crystal Reports layout packaged with the program as a typed report, plus a component
''' that hands out fresh instances of it for caching. A caller either constructs
''' Transfer_Stock_Faktur directly or goes through CachedTransfer_Stock_Faktur.CreateReport, which
''' builds one and passes on its Site. The report finds its layout through the resource-name
''' properties. Its section properties reach into the loaded definition by position. Every property
''' setter here discards the assigned value, so these members act as fixed constants.
''' </summary>
Public Class Transfer_Stock_Faktur
    Inherits Global.CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Short resource name of the layout file. Assigning to it has no effect, so the same name is
    ''' always reported.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "Transfer_Stock_Faktur.rpt"
        End Get
        Set
            '''Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Reported as True on every read, and any assigned value is discarded.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set
            '''Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Resource name qualified with the root namespace. It must match the name under which the .rpt
    ''' file is embedded in the assembly, or the layout cannot be located.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "IxsaDex.Transfer_Stock_Faktur.rpt"
        End Get
        Set
            '''Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Each SectionN property picks a section purely by its position in ReportDefinition.Sections.
    ''' Adding, removing or reordering sections in the layout shifts these indexes. They would then
    ''' silently return a different section, or fail if the index runs past the end.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     Global.System.ComponentModel.Browsable(false)> _
    Public ReadOnly Property Section1() As Global.CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     Global.System.ComponentModel.Browsable(false)> _
    Public ReadOnly Property Section2() As Global.CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     Global.System.ComponentModel.Browsable(false)> _
    Public ReadOnly Property Section3() As Global.CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     Global.System.ComponentModel.Browsable(false)> _
    Public ReadOnly Property Section4() As Global.CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     Global.System.ComponentModel.Browsable(false)> _
    Public ReadOnly Property Section5() As Global.CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 4 is the fifth entry, so this class expects the layout to define at least five
            ' sections.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
End Class

''' <summary>
''' Caching wrapper for Transfer_Stock_Faktur. Its ICachedReport answers are fixed values rather
''' than stored state.
''' </summary>
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(Global.CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedTransfer_Stock_Faktur
    Inherits Global.System.ComponentModel.Component
    Implements Global.CrystalDecisions.ReportSource.ICachedReport

    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Always reports the report as cacheable. Writes are ignored.
    ''' </summary>
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Public Overridable Property IsCacheable() As Boolean Implements Global.CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return true
        End Get
        Set
            '''Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Always False, so database logon information is not declared as shared between cached copies.
    ''' </summary>
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements Global.CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return false
        End Get
        Set
            '''Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Passes through the library's default timeout constant. An assigned TimeSpan is discarded.
    ''' </summary>
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Public Overridable Property CacheTimeOut() As Global.System.TimeSpan Implements Global.CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return Global.CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
            '''Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Each call builds a new Transfer_Stock_Faktur, so no instance is reused by this method
    ''' itself.
    ''' </summary>
    Public Overridable Function CreateReport() As Global.CrystalDecisions.CrystalReports.Engine.ReportDocument Implements Global.CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim tempReport As Transfer_Stock_Faktur = New Transfer_Stock_Faktur
        ' Copies this component's Site so the new report sits in the same container context, which
        ' may be Nothing.
        tempReport.Site = Me.Site
        Return tempReport
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As Global.CrystalDecisions.Shared.RequestContext) As String Implements Global.CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing

        ' Key stays Nothing and request is never read, so no request-specific cache key is
        ' supplied for any call.
        Return key
    End Function

End Class
