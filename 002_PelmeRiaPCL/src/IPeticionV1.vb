''' <summary>
''' Exposes a read-only Identificador string and a settable Throwable flag.
''' </summary>
Public Interface IPeticionV1
     ReadOnly Property Identificador As String
     Property Throwable As Boolean
End Interface
