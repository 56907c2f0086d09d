''' <summary>
''' Exposes a response's Falta, its forms list and a Completado flag.
''' </summary>
Public Interface IRespuesta
     Property Falta As FaltaV1
     Property Formularios As List(Of FormularioV1)
     Property Completado As Boolean
End Interface
