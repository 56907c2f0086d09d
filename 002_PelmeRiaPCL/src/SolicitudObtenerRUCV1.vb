Imports System.ServiceModel
Imports System.Runtime.Serialization

<DataContract()>
Public Class SolicitudObtenerRUCV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' The taxpayer number to look up, and the only input of this request.
    ''' </summary>
    <DataMember()>
    Public Property Numero As String

    Public Function Operacion() As OperacionObtenerRUCV1
        ' Wraps this request in an operation bound to the ObtenerRUCV1 client methods.
        Return New OperacionObtenerRUCV1 With {.Request = Me}
    End Function

End Class

<DataContract()>
Public Class RespuestaObtenerRUCV1
    Inherits PelmeRiaRespuestaV1

    ''' <summary>
    ''' Uses the shared RUCDTOV1, so changing that class changes this response too.
    ''' </summary>
    <DataMember()>
    Public Property RUC As RUCDTOV1
    ''' <summary>
    ''' Returned alongside RUC as a plain string.
    ''' </summary>
    <DataMember()>
    Public Property RespuestaSIFEN As String
End Class

Public Class OperacionObtenerRUCV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerRUCV1, RespuestaObtenerRUCV1)

    ''' <summary>
    ''' Codigo del metodo sincrónico que se invocara. Cambio de firma
    ''' </summary>
    Public Overrides Property Method As Func(Of RespuestaObtenerRUCV1) = Function() Client.ObtenerRUCV1(Request)
    ''' <summary>
    ''' Codigo del metodo asincrónico que se invocara. Cambio de firma
    ''' </summary>
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerRUCV1)) = Function() Task(Of RespuestaObtenerRUCV1).Factory.FromAsync(AddressOf Client.BeginObtenerRUCV1, AddressOf Client.EndObtenerRUCV1, Request, Nothing)

    ''' <summary>
    ''' The RUC as SIFEN answers it, with SIFEN's answer; one SIFEN doesn't know comes without RUC.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Await AutenticarClienteAsync(sync, db)
        Dim consulta = SifenConsultaRUCClient.Sifen.ConsultarRUCEnDTO(Request.Numero)
        Response.RUC = consulta.RUC
        Response.RespuestaSIFEN = consulta.RespuestaSIFEN
        Response.Completed = True
    End Function
End Class

Public Class ObtenerRUCV1CompletedEventArgs
    Inherits ComponentModel.AsyncCompletedEventArgs
    Private results As Object
    Public Sub New(ByVal results As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    ''' <summary>
    ''' Results
    ''' </summary>
    Public ReadOnly Property Result() As RespuestaObtenerRUCV1
        Get
            Me.RaiseExceptionIfNecessary()
            ' The response is the first element of the results array. Errors and cancellation
            ' are raised before the cast is reached.
            Return CType(CType(Me.results, Object())(0), RespuestaObtenerRUCV1)
        End Get
    End Property

End Class
