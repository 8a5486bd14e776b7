' Binds the Retur_Penjualan_Invoice report layout to a typed class. ReportClass uses ResourceName
' and FullResourceName to locate the embedded report definition. Section1 through Section5 expose
' the report's sections by position, each reading ReportDefinition.Sections, so the layout must
' contain at least five sections before any of them is used. Every overridden property returns a
' constant, and its setter ignores the value, so the names cannot be changed at run time.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel


Public Class Retur_Penjualan_Invoice
    Inherits ReportClass

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Short file name of the embedded report, and fixed.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "Retur_Penjualan_Invoice.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' A constant True is returned to the base class, and assignments have no effect.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' The qualified resource name under which the report definition is looked up; it must match
    ''' the embedded resource or loading fails.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "IxsaDex.Retur_Penjualan_Invoice.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' These section properties are hidden from the designer and never serialized, since they only
    ''' read the loaded definition.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As Section
        Get
            ' Section1 maps to index 0, so SectionN is Sections(N - 1); for example Section5 reads
            ' Sections(4).
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property


    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

End Class
