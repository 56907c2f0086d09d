''' <summary>
''' An account as the RalraLor API takes it in JSON: account number, cooperative code as affiliate
''' ID, and currency, which stays PYG unless set.
''' </summary>
Public Class RalraLorAccount
    <System.Text.Json.Serialization.JsonPropertyOrder(0)>
    <System.Text.Json.Serialization.JsonPropertyName("accountNumber")>
    Public Property AccountNumber As String

    <System.Text.Json.Serialization.JsonPropertyOrder(1)>
    <System.Text.Json.Serialization.JsonPropertyName("affiliateId")>
    Public Property AffiliateID As String

    <System.Text.Json.Serialization.JsonPropertyOrder(2)>
    <System.Text.Json.Serialization.JsonPropertyName("currency")>
    Public Property Currency As String = "PYG"

    Public Sub New()
    End Sub

    Public Sub New(pCooperativa As RalraLorEnums.CooperativaRalraLor, pAccountNumber As String)
        ' NONE gives an empty affiliate ID; any other cooperative gives its enum name, such as
        ' "CHOR".
        Me.AffiliateID = RalraLorExtensions.ObtenerAffiliateID(pCooperativa)
        Me.AccountNumber = pAccountNumber
    End Sub
End Class
