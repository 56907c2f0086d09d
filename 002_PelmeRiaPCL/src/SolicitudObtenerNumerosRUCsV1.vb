' Defines the request, response and operation for getting every stored RUC number. Operacion wraps
' a request in an operation. On the client, Method calls the service client directly, and
' AsyncMethod wraps its Begin/End pair in a Task. On the server, ProcessAsync authenticates the
' caller, then fills Numeros from the RUCV2 table. The CompletedEventArgs class unpacks the
' response for event-based asynchronous callers.
Imports System.ServiceModel
Imports System.Runtime.Serialization

<DataContract()>
Public Class SolicitudObtenerNumerosRUCsV1
    Inherits PelmeRiaSolicitudV1
    Public Function Operacion() As OperacionObtenerNumerosRUCsV1
        ' Each call creates a new operation whose Request is this same request instance.
        Return New OperacionObtenerNumerosRUCsV1 With {.Request = Me}
    End Function

End Class

<DataContract()>
Public Class RespuestaObtenerNumerosRUCsV1
    Inherits PelmeRiaRespuestaV1

    <DataMember()>
    Public Property Numeros As List(Of String)
End Class

Public Class OperacionObtenerNumerosRUCsV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerNumerosRUCsV1, RespuestaObtenerNumerosRUCsV1)

    ''' <summary>
    ''' Codigo del metodo sincrónico que se invocara. Cambio de firma
    ''' </summary>
    Public Overrides Property Method As Func(Of RespuestaObtenerNumerosRUCsV1) = Function() Client.ObtenerNumerosRUCsV1(Request)
    ''' <summary>
    ''' Codigo del metodo asincrónico que se invocara. Cambio de firma
    ''' </summary>
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerNumerosRUCsV1)) = Function() Task(Of RespuestaObtenerNumerosRUCsV1).Factory.FromAsync(AddressOf Client.BeginObtenerNumerosRUCsV1, AddressOf Client.EndObtenerNumerosRUCsV1, Request, Nothing)

    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' Authentication runs before the query. If it throws, Numeros stays unset and Completed is
        ' never set to True.
        Await AutenticarClienteAsync(sync, db)
        Dim resp = Response
        ' The query has no filter or ordering, so every RUCV2 row adds its Numero and duplicates
        ' are kept. The sync flag is passed through unchanged.
        resp.Numeros = Await PelmeRiaPCLExtensions.ToListAsyncSync((From r In db.RUCV2 Select r.Numero), sync)
        Response.Completed = True
    End Function

End Class

Public Class ObtenerNumerosRUCsV1CompletedEventArgs
    Inherits ComponentModel.AsyncCompletedEventArgs
    ''' <summary>
    ''' Kept untyped until Result reads it.
    ''' </summary>
    Private results As Object
    Public Sub New(ByVal results As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    ''' <summary>
    ''' Results
    ''' </summary>
    Public ReadOnly Property Result() As RespuestaObtenerNumerosRUCsV1
        Get
            Me.RaiseExceptionIfNecessary()
            ' RaiseExceptionIfNecessary throws first if the call failed or was cancelled.
            ' Otherwise results must be an object array with the response at index 0.
            Return CType(CType(Me.results, Object())(0), RespuestaObtenerNumerosRUCsV1)
        End Get
    End Property

End Class
