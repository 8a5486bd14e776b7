' Stand-in for the Crystal Reports runtime, namespace CrystalDecisions.Shared: parameter values and marker types src/ names.
Namespace CrystalDecisions.Shared

    ''' <summary>One value handed to a report parameter.</summary>
    Public Class ParameterDiscreteValue
        Public Property Value As Object
    End Class

    ''' <summary>The values of one report parameter, in the order they were added.</summary>
    Public Class ParameterValues
        Inherits System.Collections.ObjectModel.Collection(Of ParameterDiscreteValue)
    End Class

    ''' <summary>A report parameter as the generated report classes return it.</summary>
    Public Interface IParameterField
        ReadOnly Property Name As String
        ReadOnly Property CurrentValues As ParameterValues
    End Interface

    ''' <summary>Named only as the type of the generated classes' toolbox bitmap attribute.</summary>
    Public Class ExportOptions
    End Class

    ''' <summary>The request a cached report builds its cache key from.</summary>
    Public Class RequestContext
    End Class

End Namespace
