''' <summary>
''' Maps a transaction record from JSON: ids, type, status, timestamp, completion flag, credit and
''' debit sides with their totals, nested transaction data, a reference number and affiliate names.
''' No property carries JsonPropertyOrder, so output follows the default property order rather than
''' a fixed one.
''' </summary>
Public Class RalraLorTransaction

    <System.Text.Json.Serialization.JsonPropertyName("txId")>
    Public Property TXID As String

    ''' <summary>
    ''' The value types here, this Integer and the Complete and HasClearingBank Booleans, read as 0
    ''' or False when their key is absent, so a missing field cannot be told apart from a real zero
    ''' or false.
    ''' </summary>
    <System.Text.Json.Serialization.JsonPropertyName("txNumber")>
    Public Property TXNumber As Integer

    <System.Text.Json.Serialization.JsonPropertyName("aoid")>
    Public Property AOID As String

    <System.Text.Json.Serialization.JsonPropertyName("type")>
    Public Property Type As String

    <System.Text.Json.Serialization.JsonPropertyName("status")>
    Public Property Status As String

    <System.Text.Json.Serialization.JsonPropertyName("tstamp")>
    Public Property TStamp As String

    <System.Text.Json.Serialization.JsonPropertyName("complete")>
    Public Property Complete As Boolean

    <System.Text.Json.Serialization.JsonPropertyName("creditAccount")>
    Public Property CreditAccount As RalraLorAccount

    <System.Text.Json.Serialization.JsonPropertyName("totalCreditAmount")>
    Public Property TotalCreditAmount As RalraLorAmount

    <System.Text.Json.Serialization.JsonPropertyName("debitAccount")>
    Public Property DebitAccount As RalraLorAccount

    <System.Text.Json.Serialization.JsonPropertyName("totalDebitAmount")>
    Public Property TotalDebitAmount As RalraLorAmount

    ''' <summary>
    ''' This binds through the transactionData key; the property name itself does not affect the
    ''' JSON.
    ''' </summary>
    <System.Text.Json.Serialization.JsonPropertyName("transactionData")>
    Public Property TransacionData As RalraLorTransactionData

    <System.Text.Json.Serialization.JsonPropertyName("referenceNumber")>
    Public Property ReferenceNumber As String

    <System.Text.Json.Serialization.JsonPropertyName("sourceAffiliateName")>
    Public Property SourceAffiliateName As String

    <System.Text.Json.Serialization.JsonPropertyName("destinationAffiliateName")>
    Public Property DestinationAffiliateName As String

    <System.Text.Json.Serialization.JsonPropertyName("clearingBankAffiliateName")>
    Public Property ClearingBankAffiliateName As String

    <System.Text.Json.Serialization.JsonPropertyName("hasClearingBank")>
    Public Property HasClearingBank As Boolean

    <System.Text.Json.Serialization.JsonPropertyName("channel")>
    Public Property Channel As String

End Class
