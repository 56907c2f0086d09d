''' <summary>
''' Holds one phone entry as a company string and a number string, serialized in that order.
''' </summary>
Public Class RalraLorPhone
    <System.Text.Json.Serialization.JsonPropertyOrder(0)>
    <System.Text.Json.Serialization.JsonPropertyName("company")>
    Public Property Company As String

    <System.Text.Json.Serialization.JsonPropertyOrder(1)>
    <System.Text.Json.Serialization.JsonPropertyName("number")>
    Public Property Number As String
End Class
