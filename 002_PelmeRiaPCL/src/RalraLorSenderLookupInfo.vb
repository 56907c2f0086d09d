''' <summary>
''' Pairs a sender party with the account to debit, written as sender and then debitAccount; the
''' empty constructor serves JSON reading, and the other sets both.
''' </summary>
Public Class RalraLorSenderLookupInfo
    <System.Text.Json.Serialization.JsonPropertyOrder(0)>
    <System.Text.Json.Serialization.JsonPropertyName("sender")>
    Public Property Sender As RalraLorEntidad

    <System.Text.Json.Serialization.JsonPropertyOrder(1)>
    <System.Text.Json.Serialization.JsonPropertyName("debitAccount")>
    Public Property DebitAccount As RalraLorAccount

    Public Sub New()
    End Sub

    Public Sub New(pSender As RalraLorEntidad, pDebitAccount As RalraLorAccount)
        Me.Sender = pSender
        Me.DebitAccount = pDebitAccount
    End Sub

End Class
