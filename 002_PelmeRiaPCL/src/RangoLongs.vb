''' <summary>
''' Immutable pair of Long bounds, set once by the constructor and exposed through IRangoLongs.
''' </summary>
Public Class RangoLongs
    Implements IRangoLongs

    Public ReadOnly Property Inicio As Long Implements IRangoLongs.Inicio
    Public ReadOnly Property Fin As Long Implements IRangoLongs.Fin

    Public Sub New(pInicio As Long, pFin As Long)
        _Inicio = pInicio
        _Fin = pFin
    End Sub
End Class
