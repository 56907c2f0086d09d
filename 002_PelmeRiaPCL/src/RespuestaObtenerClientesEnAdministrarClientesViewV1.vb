Imports System.Runtime.Serialization

<DataContract> _
Partial Public Class RespuestaObtenerClientesEnAdministrarClientesViewV1
    Inherits PelmeRiaRespuestaV1

    ''' <summary>
    ''' ProcessAsync fills this list, and it is sent to the caller as a data member.
    ''' </summary>
    <DataMember> Public Property ClienteList As List(Of ClienteEnAdministrarClientesViewV1)

End Class
