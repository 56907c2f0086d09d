''' <summary>
''' One approval method of an account and the person it belongs to.
''' </summary>
Public Class RalraLorApprovalInfo
    <System.Text.Json.Serialization.JsonPropertyOrder(0)>
    <System.Text.Json.Serialization.JsonPropertyName("approvalMethod")>
    Public Property ApprovalMethod As RalraLorOperationApprovalMethod

    <System.Text.Json.Serialization.JsonPropertyOrder(1)>
    <System.Text.Json.Serialization.JsonPropertyName("owner")>
    Public Property Owner As RalraLorEntidad
End Class
