' Stands in for Crystal Reports' CrystalDecisions.Shared: the parameter value types the code fills,
' and the types it names only. No PaperSize here: System.Drawing.Printing's must stay visible to the
' files that import this namespace.
Imports System.Collections.ObjectModel

Namespace Global.CrystalDecisions.Shared

    Public Interface IParameterField
    End Interface

    Public Class ParameterValues
        Inherits Collection(Of ParameterDiscreteValue)
    End Class

    Public Class ParameterDiscreteValue
        Private mValue As Object

        Public Property Value() As Object
            Get
                Return mValue
            End Get
            Set(ByVal value As Object)
                mValue = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Named only by the report factories' toolbox attribute.
    ''' </summary>
    Public Class ExportOptions
    End Class

    ''' <summary>
    ''' Named only as the parameter type of ICachedReport.GetCustomizedCacheKey.
    ''' </summary>
    Public Class RequestContext
    End Class

End Namespace
