Imports System.Runtime.Serialization
Imports System.ServiceModel

<DataContract()> Public Class RespuestaObtenerTipoCambioV1
    Inherits PelmeRiaRespuestaV1

    ''' <summary>
    ''' The rate in V1 form, with Fecha as a Short and the buy and sell rates as strings.
    ''' </summary>
    <DataMember()>
    Public Property TipoCambio As TipoCambioDTOV1
End Class
