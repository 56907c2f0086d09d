''' <summary>
''' Holds one email address as a value string and a domain string, serialized in that order.
''' </summary>
Public Class RalraLorEmail
    <System.Text.Json.Serialization.JsonPropertyOrder(0)>
    <System.Text.Json.Serialization.JsonPropertyName("value")>
    Public Property Value As String

    <System.Text.Json.Serialization.JsonPropertyOrder(1)>
    <System.Text.Json.Serialization.JsonPropertyName("domain")>
    Public Property Domain As String
End Class
