''' <summary>
''' Exposes read-only Inicio and Fin bounds as 64-bit Long values.
''' </summary>
Public Interface IRangoLongs
     ReadOnly Property Inicio As Long
     ReadOnly Property Fin As Long
End Interface
