''' <summary>
''' Wraps a caller-supplied integer list; ObtenerNumeros hands back that same list instance, so
''' changes made by either side are shared.
''' </summary>
Public Class ColeccionIntegers
    Implements IColeccionIntegers

    Public Sub New(pIntegers As Collections.Generic.List(Of Integer))
        Integers = pIntegers
    End Sub

    Public Function ObtenerNumeros() As Collections.Generic.List(Of Integer) Implements IColeccionIntegers.ObtenerNumeros
        Return Integers
    End Function

    Public Property Integers As Collections.Generic.List(Of Integer)

End Class
