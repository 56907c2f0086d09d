''' <summary>
''' Pairs a Texto string with an integer Weight for each suggestion.
''' </summary>
Public Interface ISugerenciaTexto
     Property Texto As String
     Property Weight As Integer
End Interface
