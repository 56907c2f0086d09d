''' <summary>
''' Inclusive integer range fixed at construction; ObtenerNumeros builds a new list on each call, so
''' Inicio 3 and Fin 5 give 3, 4, 5, and Inicio above Fin gives an empty list.
''' </summary>
Public Class RangoIntegers
    Implements IRangoIntegers, IColeccionIntegers

    Public ReadOnly Property Inicio As Integer Implements IRangoIntegers.Inicio
    Public ReadOnly Property Fin As Integer Implements IRangoIntegers.Fin

    Public Sub New(pInicio As Integer, pFin As Integer)
        _Inicio = pInicio
        _Fin = pFin
    End Sub

    Public Function ObtenerNumeros() As List(Of Integer) Implements IColeccionIntegers.ObtenerNumeros
        Dim numeros As New List(Of Integer)

        For i As Integer = Inicio To Fin
            numeros.Add(i)
        Next

        Return numeros
    End Function
End Class
