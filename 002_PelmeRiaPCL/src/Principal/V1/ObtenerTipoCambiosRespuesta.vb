' Holds the list of exchange rates returned for an exchange rate query, serialized as a data
' contract member with order 100.
Imports System.ServiceModel
Imports System.Runtime.Serialization

Namespace Principal.V1
<DataContract()>
Public Class ObtenerTipoCambiosRespuesta
    Inherits RespuestaServicio
    <DataMember(Order:=100)>
    Public Property TipoCambios As List(Of TipoCambio)
    Sub New(TipoCambios As List(Of TipoCambio))
        Me.TipoCambios = TipoCambios
    End Sub
End Class
End Namespace
