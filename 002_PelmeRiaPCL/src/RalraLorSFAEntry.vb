' Describes one SFA entry in JSON: a token with its type and transaction type, a user type and
' value, status and delivery, counters for failures and retries, and three timestamps. The order
' attributes fix how properties are written, while reading matches by name only.
Imports System.Text.Json.Serialization

Public Class RalraLorSFAEntry

    <JsonPropertyOrder(0)>
    <JsonPropertyName("token")>
    Public Property Token As String

    <JsonPropertyOrder(1)>
    <JsonPropertyName("type")>
    Public Property Type As String

    <JsonPropertyOrder(2)>
    <JsonPropertyName("transactionType")>
    Public Property TransactionType As String

    <JsonPropertyOrder(3)>
    <JsonPropertyName("userType")>
    Public Property UserType As String

    <JsonPropertyOrder(4)>
    <JsonPropertyName("userValue")>
    Public Property UserValue As String

    <JsonPropertyOrder(5)>
    <JsonPropertyName("status")>
    Public Property Status As String

    <JsonPropertyOrder(6)>
    <JsonPropertyName("delivery")>
    Public Property Delivery As String

    ''' <summary>
    ''' FailureCount and RetryCount are Integer, so the JSON must hold numbers here, and an absent
    ''' field leaves 0.
    ''' </summary>
    <JsonPropertyOrder(7)>
    <JsonPropertyName("failureCount")>
    Public Property FailureCount As Integer

    <JsonPropertyOrder(8)>
    <JsonPropertyName("retryCount")>
    Public Property RetryCount As Integer

    ''' <summary>
    ''' Created, Validated and Expiration stay as raw strings, so no date parsing happens here,
    ''' unlike the Date fields of the operation response.
    ''' </summary>
    <JsonPropertyOrder(9)>
    <JsonPropertyName("created")>
    Public Property Created As String

    <JsonPropertyOrder(10)>
    <JsonPropertyName("validated")>
    Public Property Validated As String

    <JsonPropertyOrder(11)>
    <JsonPropertyName("expiration")>
    Public Property Expiration As String

    <JsonPropertyOrder(12)>
    <JsonPropertyName("additionalInfo")>
    Public Property AdditionalInfo As Dictionary(Of String, Object)

End Class
