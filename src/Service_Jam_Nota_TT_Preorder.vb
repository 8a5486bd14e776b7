''' <summary>
''' Wraps the embedded Crystal report Service_Jam_Nota_TT_Preorder.rpt as a typed report class,
''' found through the fixed FullResourceName under the IxsaDex prefix. NewGenerator always returns
''' True, and every setter ignores its value, so callers cannot override these settings.
''' </summary>
Public Class Service_Jam_Nota_TT_Preorder
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "Service_Jam_Nota_TT_Preorder.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "IxsaDex.Service_Jam_Nota_TT_Preorder.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
