''' <summary>
''' Exposes a settable integer used as a list order value.
''' </summary>
Public Interface IOrdenLista
     Property OrdenLista As Integer
End Interface
