Imports System.Runtime.Serialization
<DataContract>
Public Class SolicitudCrearTransaccionRalraLorV1
    Inherits PelmeRiaSolicitudV1
    Public Sub New()
    End Sub
    <DataMember()>
    Public Property Cooperativa As PelmeRia.PCL.Principal.V1.PrincipalEnums.RalraLorServiceCooperativas
    <DataMember()>
    Public Property NumeroCuenta As String
    <DataMember()>
    Public Property Importe As Decimal
    <DataMember()>
    Public Property MetodoAprobacion As RalraLor.V1.MetodoAprobacionRalraLor
    ''' <summary>
    ''' Used only when NumeroCuentaCredito is set; otherwise the client's own cooperative is
    ''' credited.
    ''' </summary>
    <DataMember()>
    Public Property CooperativaCredito As PelmeRia.PCL.Principal.V1.PrincipalEnums.RalraLorServiceCooperativas
    ''' <summary>
    ''' When Nothing, the client's own account number is credited instead.
    ''' </summary>
    <DataMember()>
    Public Property NumeroCuentaCredito As String
    ''' <summary>
    ''' Not read by the create operation, which takes the environment from the client record.
    ''' </summary>
    <DataMember()>
    Public Property AmbientePruebas As Boolean
    ''' <summary>
    ''' Returns a new operation bound to this request.
    ''' </summary>
    Public Function Operacion() As OperacionCrearTransaccionRalraLorV1
        Return New OperacionCrearTransaccionRalraLorV1() With {.Request = Me}
    End Function
End Class
