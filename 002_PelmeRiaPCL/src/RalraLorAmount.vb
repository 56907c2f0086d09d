''' <summary>
''' An amount as the RalraLor API takes it in JSON, written as value then currency; the currency
''' stays PYG unless set.
''' </summary>
Public Class RalraLorAmount
    <System.Text.Json.Serialization.JsonPropertyOrder(0)>
    <System.Text.Json.Serialization.JsonPropertyName("value")>
    Public Property Value As Decimal

    <System.Text.Json.Serialization.JsonPropertyOrder(1)>
    <System.Text.Json.Serialization.JsonPropertyName("currency")>
    Public Property Currency As String = "PYG"

    Public Sub New()
    End Sub

    Public Sub New(pValue As Decimal)
        Me.Value = pValue
    End Sub
End Class
