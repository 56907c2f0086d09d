''' <summary>
''' Exposes a settable flag saying whether a request allows null.
''' </summary>
Public Interface IPeticionPermitirNull
     Property PermitirNull As Boolean
End Interface
