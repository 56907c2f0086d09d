Imports System.ServiceModel
Imports System.Runtime.Serialization

''' <summary>
''' Same fields as SolicitudObtenerRUCV1 but a separate contract type. Changes here leave the V1
''' contract as it is.
''' </summary>
<DataContract()>
Public Class SolicitudObtenerRUCV2
    Inherits PelmeRiaSolicitudV1

    <DataMember()>
    Public Property Numero As String

    Public Function Operacion() As OperacionObtenerRUCV2
        ' Wraps this request in an operation bound to the ObtenerRUCV2 client methods.
        Return New OperacionObtenerRUCV2 With {.Request = Me}
    End Function

End Class

<DataContract()>
Public Class RespuestaObtenerRUCV2
    Inherits PelmeRiaRespuestaV1

    ''' <summary>
    ''' Still uses RUCDTOV1, so changes to that class affect both V1 and V2 responses.
    ''' </summary>
    <DataMember()>
    Public Property RUC As RUCDTOV1
    <DataMember()>
    Public Property RespuestaSIFEN As String
End Class

Public Class OperacionObtenerRUCV2
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerRUCV2, RespuestaObtenerRUCV2)

    ''' <summary>
    ''' Codigo del metodo sincrónico que se invocara. Cambio de firma
    ''' </summary>
    Public Overrides Property Method As Func(Of RespuestaObtenerRUCV2) = Function() Client.ObtenerRUCV2(Request)
    ''' <summary>
    ''' Codigo del metodo asincrónico que se invocara. Cambio de firma
    ''' </summary>
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerRUCV2)) = Function() Task(Of RespuestaObtenerRUCV2).Factory.FromAsync(AddressOf Client.BeginObtenerRUCV2, AddressOf Client.EndObtenerRUCV2, Request, Nothing)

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

Public Class ObtenerRUCV2CompletedEventArgs
    Inherits ComponentModel.AsyncCompletedEventArgs
    Private results As Object
    Public Sub New(ByVal results As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    ''' <summary>
    ''' Results
    ''' </summary>
    Public ReadOnly Property Result() As RespuestaObtenerRUCV2
        Get
            Me.RaiseExceptionIfNecessary()
            ' The response is the first element of the results array. Errors and cancellation
            ' are raised before the cast is reached.
            Return CType(CType(Me.results, Object())(0), RespuestaObtenerRUCV2)
        End Get
    End Property

End Class
