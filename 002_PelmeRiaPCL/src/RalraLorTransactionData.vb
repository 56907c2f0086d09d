''' <summary>
''' Inner details of a transaction. Sender and beneficiary share the RalraLorEntidad shape.
''' </summary>
Public Class RalraLorTransactionData

    <System.Text.Json.Serialization.JsonPropertyName("transactionChannel")>
    Public Property TransactionChannel As String

    ''' <summary>
    ''' This is read through the parameterless RalraLorEntidad constructor, so DocumentType comes
    ''' straight from the JSON string and is not limited to CI or RUC; the same holds for Sender.
    ''' </summary>
    <System.Text.Json.Serialization.JsonPropertyName("beneficiary")>
    Public Property Beneficiary As RalraLorEntidad

    <System.Text.Json.Serialization.JsonPropertyName("apiKey")>
    Public Property APIKey As String

    <System.Text.Json.Serialization.JsonPropertyName("sender")>
    Public Property Sender As RalraLorEntidad

    <System.Text.Json.Serialization.JsonPropertyName("concept")>
    Public Property Concept As String

    ''' <summary>
    ''' The affiliate ids are kept here as strings, while RalraLorTransaction carries the affiliate
    ''' names separately.
    ''' </summary>
    <System.Text.Json.Serialization.JsonPropertyName("sourceAffiliateId")>
    Public Property SourceAffiliateID As String

    <System.Text.Json.Serialization.JsonPropertyName("destinationAffiliateId")>
    Public Property DestinationAffiliateID As String

    <System.Text.Json.Serialization.JsonPropertyName("patchStatus")>
    Public Property PatchStatus As String

End Class
