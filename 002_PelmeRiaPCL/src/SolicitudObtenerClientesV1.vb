Imports System.Runtime.Serialization

<DataContract> _
Public Class SolicitudObtenerClientesV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' This flag travels with the request and limits the query to the authenticated client.
    ''' </summary>
    <DataMember> Public Property SoloClienteAutenticado As Boolean
    <DataMember> Public Property IDClienteList As List(Of Integer)

    ''' <summary>
    ''' Each call creates a new operation with Request set to this object.
    ''' </summary>
    Public Function Operacion() As OperacionObtenerClientesV1
        Return New OperacionObtenerClientesV1() With {.Request = Me}
    End Function

End Class
