''' <summary>
''' Abstract response base that adds no members and inherits everything from RespuestaV1.
''' </summary>
Public MustInherit Class Respuesta
    Inherits RespuestaV1

End Class
