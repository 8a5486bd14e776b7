''' <summary>
''' Crystal Reports report class whose layout is found through the fixed resource names below; each
''' setter discards its value.
''' </summary>
Public Class Purchase_Preorder_Faktur
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "Purchase_Preorder_Faktur.rpt"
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
            ' The full name adds the root namespace prefix to ResourceName and must match the
            ' embedded resource's name exactly.
            Return "IxsaDex.Purchase_Preorder_Faktur.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
