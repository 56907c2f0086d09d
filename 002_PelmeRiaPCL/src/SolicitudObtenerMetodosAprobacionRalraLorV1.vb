Imports System.Runtime.Serialization
<DataContract>
Public Class SolicitudObtenerMetodosAprobacionRalraLorV1
    Inherits PelmeRiaSolicitudV1
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Unset, this enum holds its default member, not Nothing.
    ''' </summary>
    <DataMember()>
    Public Property Cooperativa As PelmeRia.PCL.Principal.V1.PrincipalEnums.RalraLorServiceCooperativas
    ''' <summary>
    ''' The only field the operation validates.
    ''' </summary>
    <DataMember()>
    Public Property NumeroCuenta As String
    ''' <summary>
    ''' Returns a new operation bound to this request.
    ''' </summary>
    Public Function Operacion() As OperacionObtenerMetodosAprobacionRalraLorV1
        Return New OperacionObtenerMetodosAprobacionRalraLorV1() With {.Request = Me}
    End Function
End Class
