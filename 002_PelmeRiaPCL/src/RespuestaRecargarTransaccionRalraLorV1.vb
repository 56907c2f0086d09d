Imports System.Runtime.Serialization
<DataContract>
Public Class RespuestaRecargarTransaccionRalraLorV1
    Inherits PelmeRiaRespuestaV1
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Serialized DTO of the transaction after its state was refreshed.
    ''' </summary>
    <DataMember()>
    Public Property Transaccion As RalraLorTransaccionDTOV1
End Class
