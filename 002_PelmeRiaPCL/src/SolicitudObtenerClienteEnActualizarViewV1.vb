Imports System.Runtime.Serialization

<DataContract()> _
Public Class SolicitudObtenerClienteEnActualizarViewV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' This is the list of client IDs to look up, serialized with the request.
    ''' </summary>
    <DataMember> Public Property IDClienteList As List(Of Integer)

    ''' <summary>
    ''' Each call returns a fresh operation whose Request is this request object.
    ''' </summary>
    Public Function Operacion() As OperacionObtenerClienteEnActualizarViewV1
        Return New OperacionObtenerClienteEnActualizarViewV1 With {.Request = Me}
End Function

End Class
