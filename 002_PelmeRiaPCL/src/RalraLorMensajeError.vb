''' <summary>
''' Error body of the RalraLor API.
''' </summary>
Public Class RalraLorMensajeError
    <System.Text.Json.Serialization.JsonPropertyName("code")>
    Public Property Code As String

    <System.Text.Json.Serialization.JsonPropertyName("message")>
    Public Property Message As String
End Class
