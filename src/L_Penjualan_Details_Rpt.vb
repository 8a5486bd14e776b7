' Binds the embedded layout L_Penjualan_Details_Rpt.rpt to a typed report class and to a component
' that produces instances for caching. The class returns fixed resource names so the engine can
' load the layout, maps seven section properties to positions 0 to 6, and exposes the first
' parameter field as Parameter_Judul. CachedL_Penjualan_Details_Rpt implements ICachedReport by
' returning a new report from CreateReport and constant values for its caching settings.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Deriving from ReportClass means the engine loads the layout named by the resource properties
''' that follow.
''' </summary>
Public Class L_Penjualan_Details_Rpt
    Inherits ReportClass
    
    ''' <summary>
    ''' The setters here and in the next two properties do nothing, so the resource names cannot be
    ''' redirected at run time.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "L_Penjualan_Details_Rpt.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' NewGenerator is always true.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' This string must match the name under which the .rpt is embedded in the assembly. If the
    ''' layout file or the namespace is renamed without updating it, the report cannot load.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "IxsaDex.L_Penjualan_Details_Rpt.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Browsable(false) and Hidden serialization keep every section and parameter property here out
    ''' of the property grid and out of designer code.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Every section property reads a fixed position in ReportDefinition.Sections.
            ' Inserting or moving a section in the .rpt shifts which section each name returns.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The group header is at index 2 and the group footer at index 4, with Section3 at
            ' index 3 between them.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property GroupFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 6 is the highest position read, so the layout must hold at least seven
            ' sections.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Judul() As CrystalDecisions.[Shared].IParameterField
        Get
            ' Parameter_Judul returns the first parameter field by position; its name is not
            ' checked.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
End Class

'''<summary>
'''Represents the cached version of L_Penjualan_Details_Rpt.
'''</summary>
<ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>  _
Public Class CachedL_Penjualan_Details_Rpt
    Inherits Component
    Implements CrystalDecisions.ReportSource.ICachedReport
    
    ''' <summary>
    ''' Each call returns a new L_Penjualan_Details_Rpt, never a shared one.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As New L_Penjualan_Details_Rpt
        ' The Site is copied so that a report made on a design surface is sited in the same
        ' container as this component.
        rpt.Site = Me.Site
        Return rpt
    End Function
    
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' IsCacheable always returns true and ignores assignments.
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Returning false keeps cached reports from sharing database logon details.
            Return false
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' No custom key is built: Nothing is returned for every request.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing
        
        Return key
    End Function

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' The timeout is the library's DEFAULT_TIMEOUT constant, and assigning a value does
            ' not change it.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
            'Do nothing
        End Set
    End Property
End Class
