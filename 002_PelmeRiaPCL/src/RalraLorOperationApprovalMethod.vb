''' <summary>
''' Describes how an operation is approved: a type, a delivery channel, extra fields, a timestamp
''' kept as text, and client type, version and signature strings, written in that order.
''' </summary>
Public Class RalraLorOperationApprovalMethod
    <System.Text.Json.Serialization.JsonPropertyOrder(0)>
    <System.Text.Json.Serialization.JsonPropertyName("type")>
    Public Property Type As String

    <System.Text.Json.Serialization.JsonPropertyOrder(1)>
    <System.Text.Json.Serialization.JsonPropertyName("delivery")>
    Public Property Delivery As String

    ''' <summary>
    ''' The JSON key is spelled additonalInfo exactly as in the attribute, and payloads must use
    ''' that spelling to bind to this property.
    ''' </summary>
    <System.Text.Json.Serialization.JsonPropertyOrder(2)>
    <System.Text.Json.Serialization.JsonPropertyName("additonalInfo")>
    Public Property AdditionalInfo As Dictionary(Of String, Object)

    ''' <summary>
    ''' This is kept as a string, so no date parsing or format check happens when it is read.
    ''' </summary>
    <System.Text.Json.Serialization.JsonPropertyOrder(3)>
    <System.Text.Json.Serialization.JsonPropertyName("tstamp")>
    Public Property TStamp As String

    <System.Text.Json.Serialization.JsonPropertyOrder(4)>
    <System.Text.Json.Serialization.JsonPropertyName("clientType")>
    Public Property ClientType As String

    <System.Text.Json.Serialization.JsonPropertyOrder(5)>
    <System.Text.Json.Serialization.JsonPropertyName("clientVersion")>
    Public Property ClientVersion As String

    <System.Text.Json.Serialization.JsonPropertyOrder(6)>
    <System.Text.Json.Serialization.JsonPropertyName("clientSsign")>
    Public Property ClientSSign As String
End Class
