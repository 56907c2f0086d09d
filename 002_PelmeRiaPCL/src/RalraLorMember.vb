''' <summary>
''' Models a member record as JSON: identity fields, lists of RalraLorEmail and RalraLorPhone, a
''' failed-login counter and a map of extra fields. No constructor sets anything, so every reference
''' property stays null until it is assigned or read from JSON.
''' </summary>
Public Class RalraLorMember
    <System.Text.Json.Serialization.JsonPropertyOrder(0)>
    <System.Text.Json.Serialization.JsonPropertyName("name")>
    Public Property Name As String

    <System.Text.Json.Serialization.JsonPropertyOrder(1)>
    <System.Text.Json.Serialization.JsonPropertyName("membershipId")>
    Public Property MembershipID As String

    <System.Text.Json.Serialization.JsonPropertyOrder(2)>
    <System.Text.Json.Serialization.JsonPropertyName("affiliateId")>
    Public Property AffiliateID As String

    <System.Text.Json.Serialization.JsonPropertyOrder(3)>
    <System.Text.Json.Serialization.JsonPropertyName("documentNumber")>
    Public Property DocumentNumber As String

    ''' <summary>
    ''' Written after documentNumber, the reverse of RalraLorEntidad's order.
    ''' </summary>
    <System.Text.Json.Serialization.JsonPropertyOrder(4)>
    <System.Text.Json.Serialization.JsonPropertyName("documentType")>
    Public Property DocumentType As String

    ''' <summary>
    ''' This stays null when the JSON lacks the key, so callers must check it before iterating; the
    ''' same holds for Phones.
    ''' </summary>
    <System.Text.Json.Serialization.JsonPropertyOrder(5)>
    <System.Text.Json.Serialization.JsonPropertyName("emails")>
    Public Property Emails As List(Of RalraLorEmail)

    <System.Text.Json.Serialization.JsonPropertyOrder(6)>
    <System.Text.Json.Serialization.JsonPropertyName("phones")>
    Public Property Phones As List(Of RalraLorPhone)

    ''' <summary>
    ''' This is an Integer, so a missing key reads as 0.
    ''' </summary>
    <System.Text.Json.Serialization.JsonPropertyOrder(7)>
    <System.Text.Json.Serialization.JsonPropertyName("failedLoginAttempts")>
    Public Property FailedLoginAttempts As Integer

    ''' <summary>
    ''' With System.Text.Json, Object values read from JSON arrive as JsonElement, not as plain
    ''' strings or numbers.
    ''' </summary>
    <System.Text.Json.Serialization.JsonPropertyOrder(8)>
    <System.Text.Json.Serialization.JsonPropertyName("additionalInfo")>
    Public Property AdditionalInfo As Dictionary(Of String, Object)

End Class
