Imports System.Runtime.Serialization
<DataContract>
Public Class SolicitudRecargarTransaccionRalraLorV1
    Inherits PelmeRiaSolicitudV1
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Transaction key, looked up among the authenticated client's transactions.
    ''' </summary>
    <DataMember()>
    Public Property ID As Integer
    ''' <summary>
    ''' Returns a new operation bound to this request.
    ''' </summary>
    Public Function Operacion() As OperacionRecargarTransaccionRalraLorV1
        Return New OperacionRecargarTransaccionRalraLorV1() With {.Request = Me}
    End Function
End Class
