' Response that carries the exchange rate found for a request, serialized after the inherited
' response members.
Imports System.Runtime.Serialization

Namespace Principal.V1

    <DataContract>
    Public Class ObtenerTipoCambioRespuesta
        Inherits RespuestaServicio

        <DataMember(Order:=100)>
        Public Property TipoCambio As TipoCambio

        Public Sub New(ByVal TipoCambio As TipoCambio)
            Me.TipoCambio = TipoCambio
        End Sub

    End Class

End Namespace
