''' <summary>
''' Lets Crystal Reports load the embedded Buku_Besar_Potrait.rpt through its namespace-qualified
''' resource name. Each setter is empty and each getter returns a fixed value, so assigning to these
''' properties has no effect.
''' </summary>
Public Class Buku_Besar_Potrait
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "Buku_Besar_Potrait.rpt"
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
            Return "IxsaDex.Buku_Besar_Potrait.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
