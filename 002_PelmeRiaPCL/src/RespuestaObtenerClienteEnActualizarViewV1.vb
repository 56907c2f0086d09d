Imports System.Runtime.Serialization

<DataContract()> _
Public Class RespuestaObtenerClienteEnActualizarViewV1
    Inherits PelmeRiaRespuestaV1

    ''' <summary>
    ''' These are the client rows returned to the caller, serialized through the DataMember
    ''' attribute.
    ''' </summary>
    <DataMember> Public Property ClienteList As List(Of ClienteEnClientesViewV1)

End Class
