''' <summary>
''' Exposes read-only Inicio and Fin integer bounds that callers cannot reassign.
''' </summary>
Public Interface IRangoIntegers
     ReadOnly Property Inicio As Integer
     ReadOnly Property Fin As Integer
End Interface
