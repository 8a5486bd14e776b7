''' <summary>
''' Wraps a second embedded Crystal Reports layout as a typed report, together with a component that
''' produces new instances of it for a report cache. CachedTransfer_Stock_Faktur_SR.CreateReport is
''' the single place here that builds the report, copying its own Site onto it. The report locates
''' its layout through the resource-name properties. Seven read-only properties map onto the
''' layout's sections by fixed position, including a group header and a group footer. Property
''' setters throughout discard their values, so the cache settings and names cannot be changed at
''' run time.
''' </summary>
Public Class Transfer_Stock_Faktur_SR
    Inherits Global.CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' File name of the layout resource. Writes are accepted but have no effect.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "Transfer_Stock_Faktur_SR.rpt"
        End Get
        Set
            '''Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Fixed at True. Any value assigned is dropped.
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
    ''' Namespace-qualified name the engine uses to find the embedded .rpt. Renaming the file or the
    ''' root namespace without updating this string leaves the layout unreachable.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "IxsaDex.Transfer_Stock_Faktur_SR.rpt"
        End Get
        Set
            '''Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Sections are fetched by index into ReportDefinition.Sections, so these properties depend on
    ''' the layout keeping its current section order.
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

    ''' <summary>
    ''' The group header sits at index 2, which pushes the later numbered sections one place back
    ''' relative to their names.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     Global.System.ComponentModel.Browsable(false)> _
    Public ReadOnly Property GroupHeaderSection1() As Global.CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     Global.System.ComponentModel.Browsable(false)> _
    Public ReadOnly Property Section3() As Global.CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section3 reads index 3, not 2, because GroupHeaderSection1 occupies index 2. Names
            ' and indexes diverge from here on.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     Global.System.ComponentModel.Browsable(false)> _
    Public ReadOnly Property GroupFooterSection1() As Global.CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The group footer follows Section3 at index 4, so Section3 lies between the header
            ' and footer of the group.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     Global.System.ComponentModel.Browsable(false)> _
    Public ReadOnly Property Section4() As Global.CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section4 maps to index 5 because two group sections precede it. The offset from its
            ' number is two.
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     Global.System.ComponentModel.Browsable(false)> _
    Public ReadOnly Property Section5() As Global.CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 6 is the seventh section, so this layout must define at least seven sections
            ' for every property to resolve.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property
End Class

''' <summary>
''' Cache-facing companion of Transfer_Stock_Faktur_SR. Every ICachedReport member returns a
''' constant or a new report.
''' </summary>
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(Global.CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedTransfer_Stock_Faktur_SR
    Inherits Global.System.ComponentModel.Component
    Implements Global.CrystalDecisions.ReportSource.ICachedReport

    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Always True. Setting it changes nothing.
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
    ''' Always False, so cached copies of this report do not declare shared database logon details.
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
    ''' Returns the library's default timeout constant regardless of anything assigned.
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
    ''' A new Transfer_Stock_Faktur_SR is built per call.
    ''' </summary>
    Public Overridable Function CreateReport() As Global.CrystalDecisions.CrystalReports.Engine.ReportDocument Implements Global.CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim tempReport As Transfer_Stock_Faktur_SR = New Transfer_Stock_Faktur_SR
        ' The report takes over this component's Site, which is Nothing when the component is not
        ' sited in a container.
        tempReport.Site = Me.Site
        Return tempReport
    End Function

    ''' <summary>
    ''' The request context is ignored. The result is Nothing for every request, so no custom key
    ''' distinguishes one caller's cached copy from another's.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As Global.CrystalDecisions.Shared.RequestContext) As String Implements Global.CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing

        Return key
    End Function

End Class
