''' <summary>
''' Binds the Crystal Reports engine to the embedded report resource "Stock_In_Faktur.rpt", whose
''' full name sits under the IxsaDex namespace. NewGenerator returns True, and every property setter
''' discards the value it is given.
''' </summary>
Public Class Stock_In_Faktur
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "Stock_In_Faktur.rpt"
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
            Return "IxsaDex.Stock_In_Faktur.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
