' Asks RalraLor to send the approval code for a stored transaction again. Operacion wraps the
' request, and Method or AsyncMethod carry it through the service client. ProcessAsync
' authenticates the client, loads its transaction and calls RetryDeliveryAsync with the stored
' tokens. It then returns the transaction unchanged as a DTO, because nothing is written to the
' database. The event args class unpacks an event-based asynchronous result.
Imports PelmeRia.PCL.RalraLor.V1
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.Text.Json

<DataContract>
Public Class SolicitudReenviarCodigoAprobacionRalraLorV1
    Inherits PelmeRiaSolicitudV1

    <DataMember>
    Public Property IDTransaccion As Integer

    <DataMember>
    Public Property AmbientePruebas As Boolean

    ''' <summary>
    ''' The operation refers to this request object itself.
    ''' </summary>
    Public Function Operacion() As OperacionReenviarCodigoAprobacionRalraLorV1
        Return New OperacionReenviarCodigoAprobacionRalraLorV1 With {.Request = Me}
    End Function

End Class

<DataContract>
Public Class RespuestaReenviarCodigoAprobacionRalraLorV1
    Inherits PelmeRiaRespuestaV1

    <DataMember>
    Public Property Transaccion As RalraLorTransaccionDTOV1

End Class

Public Class OperacionReenviarCodigoAprobacionRalraLorV1
    Inherits PelmeRiaOperacionV1(Of SolicitudReenviarCodigoAprobacionRalraLorV1, RespuestaReenviarCodigoAprobacionRalraLorV1)

    ''' <summary>
    ''' Synchronous path through the client, using the current Request.
    ''' </summary>
    Overrides Property Method As Func(Of RespuestaReenviarCodigoAprobacionRalraLorV1) = Function() Client.ReenviarCodigoAprobacionRalraLorV1(Me.Request)
    ''' <summary>
    ''' Adapts the client's Begin/End pair into an awaitable Task.
    ''' </summary>
    Overrides Property AsyncMethod As Func(Of Task(Of RespuestaReenviarCodigoAprobacionRalraLorV1)) = Function() Task(Of RespuestaReenviarCodigoAprobacionRalraLorV1).Factory.FromAsync(AddressOf Client.BeginReenviarCodigoAprobacionRalraLorV1, AddressOf Client.EndReenviarCodigoAprobacionRalraLorV1, Me.Request, Nothing)

    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' Authentication precedes the lookup so only this client's transaction is resent.
        Dim Cliente = Await AutenticarClienteAsync(sync, db)
        Dim transaccion = Await RalraLorTransaccion.DelClienteAsync(sync, db, Cliente, Request.IDTransaccion)
        ' Passes the stored approval token, operation ID and second-factor token; a nonzero
        ' AmbientePruebasRalraLor selects the test environment. A failure here propagates before
        ' Completed is set.
        Await RalraLorClient.Instance.RetryDeliveryAsync(Cliente.APIKeyRalralor, Cliente.AmbientePruebasRalraLor <> 0, transaccion.ApprovalToken, transaccion.OperationID, transaccion.SFAToken)
        ' No state is changed or saved, so the DTO shows the transaction as it was stored.
        Response.Transaccion = transaccion.GenerarDTOV1
        Response.Completed = True
    End Function

End Class

Public Class ReenviarCodigoAprobacionRalraLorV1CompletedEventArgs
    Inherits AsyncCompletedEventArgs

    Private results As Object
    Public Sub New(ByVal results As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result As RespuestaReenviarCodigoAprobacionRalraLorV1
        Get
            ' Throws for a failed or cancelled call; otherwise the first element of the results
            ' array is the response.
            RaiseExceptionIfNecessary()
            Return CType(CType(Me.results, Object())(0), RespuestaReenviarCodigoAprobacionRalraLorV1)
        End Get
    End Property
End Class
