Imports System.Runtime.Serialization

<DataContract> _
Public Class RespuestaObtenerClientesV1
    Inherits PelmeRiaRespuestaV1

    ''' <summary>
    ''' These are the client DTOs returned to the caller and serialized as a data member.
    ''' </summary>
    <DataMember> Public Property ClienteList As List(Of ClienteDTOV1)

End Class
