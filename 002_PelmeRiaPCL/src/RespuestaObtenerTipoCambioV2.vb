Imports System.Runtime.Serialization
Imports System.ServiceModel

<DataContract()> Public Class RespuestaObtenerTipoCambioV2
    Inherits PelmeRiaRespuestaV1

    <DataMember()>
    Public Property TipoCambio As TipoCambioDTOV2
    ''' <summary>
    ''' Set only when the first local lookup failed and the external request returned a rate.
    ''' </summary>
    <DataMember()>
    Public Property UltimoTipoCambio As TipoCambioDTOV2
End Class
