''' <summary>
''' Body of a resend of the approval code; the identifiers travel in the URL and the token.
''' </summary>
Public Class RalraLorRetryDeliveryRequest
    <System.Text.Json.Serialization.JsonPropertyName("additionalInfo")>
    Public Property AdditionalInfo As New Dictionary(Of String, Object)
End Class
