''' <summary>
''' The answer to a resend of the approval code: a new token and the approval method, in that JSON
''' order.
''' </summary>
Public Class RalraLorRetryDeliveryResponse
    <System.Text.Json.Serialization.JsonPropertyOrder(0)>
    <System.Text.Json.Serialization.JsonPropertyName("sfaToken")>
    Public Property SFAToken As String

    <System.Text.Json.Serialization.JsonPropertyOrder(1)>
    <System.Text.Json.Serialization.JsonPropertyName("approvalMethod")>
    Public Property ApprovalMethod As RalraLorOperationApprovalMethod
End Class
