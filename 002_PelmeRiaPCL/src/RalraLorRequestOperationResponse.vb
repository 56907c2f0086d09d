' Carries the reply to an operation request as read by System.Text.Json, matching fields by JSON
' name: the operation id, approval token, a RalraLorSFAEntry, status, timing and approval method.
Imports System.Text.Json.Serialization
Imports PelmeRia.PCL.RalraLorEnums

Public Class RalraLorRequestOperationResponse

    <JsonPropertyName("operationId")>
    Public Property OperationID As String

    <JsonPropertyName("approvalToken")>
    Public Property ApprovalToken As String

    <JsonPropertyName("sfaEntry")>
    Public Property SFAEntry As RalraLorSFAEntry

    <JsonPropertyName("operationType")>
    Public Property OperationType As String

    ''' <summary>
    ''' Created and ExpirationTime are Date, so their JSON text must parse as a date or reading the
    ''' reply fails.
    ''' </summary>
    <JsonPropertyName("created")>
    Public Property Created As Date

    <JsonPropertyName("expirationTime")>
    Public Property ExpirationTime As Date

    <JsonPropertyName("status")>
    Public Property Status As String

    <JsonPropertyName("operationApprovalMethod")>
    Public Property OperationApprovalMethod As RalraLorOperationApprovalMethod

    <JsonPropertyName("additonalInfo")>
    Public Property AdditionalInfo As Dictionary(Of String, Object)

End Class
