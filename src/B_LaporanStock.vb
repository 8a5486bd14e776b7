' Defines a report document tied to the embedded L_Stock_Format_2.rpt resource, and a component
' that hands instances of it to Crystal Reports' report caching. L_Stock_Format_2 pins its
' resource names and exposes its first five sections by index. CachedL_Stock_Format_2 builds a new
' report each time CreateReport is called and returns constant cache settings. Every property
' setter in both classes ignores the value given, so what the getters return is fixed.
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Public Class L_Stock_Format_2
    Inherits ReportClass

    ''' <summary>
    ''' This is the name under which ReportClass finds the layout. It must equal the file part of
    ''' FullResourceName below.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "L_Stock_Format_2.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Constant True. The setter ignores assignments.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' This must stay the namespace "IxsaDex." plus ResourceName. Renaming the namespace or the
    ''' .rpt file means changing both strings together.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "IxsaDex.L_Stock_Format_2.rpt"
        End Get
        Set(ByVal value As String)
            'Do nothing 
        End Set
    End Property

    ''' <summary>
    ''' Section1 to Section5 return ReportDefinition.Sections(0) to Sections(4) in that order, so
    ''' Section5 is Sections(4). The .rpt needs at least five sections, and editing the layout's
    ''' section list changes what each property returns. The attributes hide them from the property
    ''' grid and from designer serialization.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(4)
        End Get
    End Property

End Class

''' <summary>
''' ToolboxBitmap only selects the toolbox icon, the report.bmp resource in the assembly that holds
''' ExportOptions.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedL_Stock_Format_2
    Inherits Component
    Implements ICachedReport

    ''' <summary>
    ''' Returns Nothing whatever the request, so no customized cache key is given. The request
    ''' parameter is unused.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing
        Return key
    End Function

    ''' <summary>
    ''' Returns a freshly built L_Stock_Format_2 on each call, carrying over this component's Site.
    ''' That Site is Nothing when the component is not sited in a container.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As New L_Stock_Format_2
        rpt.Site = Site
        Return rpt
    End Function

    ''' <summary>
    ''' Always True: the report is always offered as cacheable.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing    
        End Set
    End Property


    ''' <summary>
    ''' Always False, and assigning True changes nothing.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing    
        End Set
    End Property

    ''' <summary>
    ''' Returns the library's CachedReportConstants.DEFAULT_TIMEOUT. Changing the lifetime means
    ''' editing this getter, because assigned values are dropped.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            'Do nothing
        End Set
    End Property

End Class
