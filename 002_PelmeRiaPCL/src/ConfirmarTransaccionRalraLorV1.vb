' Confirms a RalraLor transaction with an approval code the user received. A caller builds the
' request and calls Operacion to wrap it; the operation's Method and AsyncMethod send it through
' the service client. On the processing side, ProcessAsync authenticates the client and loads its
' stored transaction. It commits the operation at RalraLor using the stored tokens, stores the
' resulting state and returns the transaction as a DTO. The event args class unpacks the response
' of an event-based asynchronous call.
Imports PelmeRia.PCL.RalraLor.V1
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.Text.Json

<DataContract>
Public Class SolicitudConfirmarTransaccionRalraLorV1
    Inherits PelmeRiaSolicitudV1

    <DataMember>
    Public Property IDTransaccion As Integer

    <DataMember>
    Public Property CodigoAprobacion As String

    <DataMember>
    Public Property AmbientePruebas As Boolean

    ''' <summary>
    ''' The operation holds a reference to this same request object, not a copy.
    ''' </summary>
    Public Function Operacion() As OperacionConfirmarTransaccionRalraLorV1
        Return New OperacionConfirmarTransaccionRalraLorV1 With {.Request = Me}
    End Function

End Class

<DataContract>
Public Class RespuestaConfirmarTransaccionRalraLorV1
    Inherits PelmeRiaRespuestaV1

    <DataMember>
    Public Property Transaccion As RalraLorTransaccionDTOV1

End Class

Public Class OperacionConfirmarTransaccionRalraLorV1
    Inherits PelmeRiaOperacionV1(Of SolicitudConfirmarTransaccionRalraLorV1, RespuestaConfirmarTransaccionRalraLorV1)

    ''' <summary>
    ''' Synchronous path: it calls the client with the current Request each time it is invoked.
    ''' </summary>
    Overrides Property Method As Func(Of RespuestaConfirmarTransaccionRalraLorV1) = Function() Client.ConfirmarTransaccionRalraLorV1(Me.Request)
    ''' <summary>
    ''' Wraps the client's Begin/End pair into a Task, so callers can await the same remote call.
    ''' </summary>
    Overrides Property AsyncMethod As Func(Of Task(Of RespuestaConfirmarTransaccionRalraLorV1)) = Function() Task(Of RespuestaConfirmarTransaccionRalraLorV1).Factory.FromAsync(AddressOf Client.BeginConfirmarTransaccionRalraLorV1, AddressOf Client.EndConfirmarTransaccionRalraLorV1, Me.Request, Nothing)

    ''' <summary>
    ''' A code already applied reads the operation back from RalraLor instead.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' The sync flag is passed to every data step, and authentication comes first so the
        ' transaction lookup is scoped to a known client.
        Dim Cliente = Await AutenticarClienteAsync(sync, db)
        Dim transaccion = Await RalraLorTransaccion.DelClienteAsync(sync, db, Cliente, Request.IDTransaccion)
        Dim operacion As RalraLorTransaction
        Try
            ' Any nonzero AmbientePruebasRalraLor on the client selects the test environment; the
            ' tokens come from the stored transaction and only the code comes from the request.
            operacion = Await RalraLorClient.Instance.CommitOperationAsync(Cliente.APIKeyRalralor, Cliente.AmbientePruebasRalraLor <> 0, transaccion.ApprovalToken, transaccion.OperationID, transaccion.SFAToken, transaccion.SFAType, Request.CodigoAprobacion)
        Catch ex As FaultException When ex.Message = RalraLorClient.CODIGO_YA_APLICADO
            operacion = Nothing
        End Try
        ' This also covers a commit that returns Nothing, so both cases end with the transaction
        ' read back by its GUID.
        If operacion Is Nothing Then operacion = Await RalraLorClient.Instance.GetTransactionAsync(Cliente.APIKeyRalralor, Cliente.AmbientePruebasRalraLor <> 0, transaccion.GUID)
        ' The state is derived from whichever result was obtained and then saved, so the returned
        ' DTO reflects the new state.
        transaccion.Estado = RalraLorTransaccion.EstadoDe(operacion)
        Await db.SaveChangesAsyncSync(sync)
        Response.Transaccion = transaccion.GenerarDTOV1
        Response.Completed = True
    End Function
End Class

Public Class ConfirmarTransaccionRalraLorV1CompletedEventArgs
    Inherits AsyncCompletedEventArgs

    Private results As Object
    Public Sub New(ByVal results As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result As RespuestaConfirmarTransaccionRalraLorV1
        Get
            ' Throws if the call failed or was cancelled; otherwise the results are expected to be
            ' an object array whose first element is the response.
            RaiseExceptionIfNecessary()
            Return CType(CType(Me.results, Object())(0), RespuestaConfirmarTransaccionRalraLorV1)
        End Get
    End Property
End Class
