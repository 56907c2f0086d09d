''' <summary>
''' Carries the body of a commit request: an approval token, an operation id, a second token, a type
''' and a value, plus a free-form map of extra fields, all written as JSON in that fixed order. The
''' only constructor fills the five strings and starts the map empty.
''' </summary>
Public Class RalraLorCommitOperationRequest
    <System.Text.Json.Serialization.JsonPropertyOrder(0)>
    <System.Text.Json.Serialization.JsonPropertyName("approvalToken")>
    Public Property ApprovalToken As String
    <System.Text.Json.Serialization.JsonPropertyOrder(1)>
    <System.Text.Json.Serialization.JsonPropertyName("operationId")>
    Public Property OperationID As String

    <System.Text.Json.Serialization.JsonPropertyOrder(2)>
    <System.Text.Json.Serialization.JsonPropertyName("sfaToken")>
    Public Property SFAToken As String

    <System.Text.Json.Serialization.JsonPropertyOrder(3)>
    <System.Text.Json.Serialization.JsonPropertyName("type")>
    Public Property Type As String

    <System.Text.Json.Serialization.JsonPropertyOrder(4)>
    <System.Text.Json.Serialization.JsonPropertyName("value")>
    Public Property Value As String

    <System.Text.Json.Serialization.JsonPropertyOrder(5)>
    <System.Text.Json.Serialization.JsonPropertyName("additionalInfo")>
    Public Property AdditionalInfo As Dictionary(Of String, Object)

    ''' <summary>
    ''' Because AdditionalInfo is always created here, it serializes as an empty object rather than
    ''' null, and callers can add entries without a null check.
    ''' </summary>
    Public Sub New(pApprovalToken As String, pOperationID As String, pSFAToken As String, pType As String, pValue As String)
        Me.ApprovalToken = pApprovalToken
        Me.OperationID = pOperationID
        Me.SFAToken = pSFAToken
        Me.Type = pType
        Me.Value = pValue
        Me.AdditionalInfo = New Dictionary(Of String, Object)
    End Sub

End Class
