' An empty RespuestaV1 subtype used as the non-generic OperacionLocalV1's response.
Imports System.Text.Json.Serialization

Public Class RespuestaGenericaV1
    Inherits RespuestaV1
End Class
