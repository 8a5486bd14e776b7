''' <summary>
''' Links this Crystal Reports class to L_Stock_Penjualan.rpt: the getters return fixed file and
''' namespaced resource names, NewGenerator returns True, and the empty setters leave all three
''' properties unchanged.
''' </summary>
Public Class L_Stock_Penjualan
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "L_Stock_Penjualan.rpt"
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
            Return "IxsaDex.L_Stock_Penjualan.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
