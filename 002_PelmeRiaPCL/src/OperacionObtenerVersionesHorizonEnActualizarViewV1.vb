' Lists horizon versions for the update view as flat records with the date already turned into
' text. A request carries an optional list of version IDs. Its Operacion method builds the
' operation bound to that request. ProcessAsync then queries the context and fills the response,
' while Method and AsyncMethod send the same request through the client proxy. The completed-event
' args unwrap the proxy's result as the typed response.
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Threading.Tasks
Imports Microsoft.EntityFrameworkCore

<DataContract>
Public Class SolicitudObtenerVersionesHorizonEnActualizarViewV1
    Inherits PelmeRiaSolicitudV1

    <DataMember>
    Public Property IDVersionHorizonList As List(Of Int32)

    ''' <summary>
    ''' Binds this request to a new operation, so callers can go from request to operation in one
    ''' step.
    ''' </summary>
    Public Function Operacion() As OperacionObtenerVersionesHorizonEnActualizarViewV1
        Return New OperacionObtenerVersionesHorizonEnActualizarViewV1 With {.Request = Me}
    End Function
End Class

<DataContract>
Public Class RespuestaObtenerVersionesHorizonEnActualizarViewV1
    Inherits PelmeRiaRespuestaV1

    <DataMember>
    Public Property VersionHorizonList As List(Of VersionHorizonEnActualizarViewV1)
End Class

Partial Public Class OperacionObtenerVersionesHorizonEnActualizarViewV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerVersionesHorizonEnActualizarViewV1, RespuestaObtenerVersionesHorizonEnActualizarViewV1)

    ''' <summary>
    ''' The versions of the list (all when it is Nothing), the date as day/month/year.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Dim consulta = db.VersionHorizon.AsQueryable
        ' When the list is present, only versions whose ID is in it are kept. An empty list
        ' therefore returns an empty result rather than every version. Repeated IDs do not repeat
        ' rows, because the list only filters.
        If Request.IDVersionHorizonList IsNot Nothing Then consulta = consulta.Where(Function(v) Request.IDVersionHorizonList.Contains(v.ID))
        ' The rows are loaded first and projected in memory, so the date formatting runs on the
        ' client and not in the query. The "/" in the format is the current culture's date
        ' separator, so the text can differ between machines.
        Response.VersionHorizonList = (Await consulta.ToListAsyncSync(sync)).Select(Function(v) New VersionHorizonEnActualizarViewV1 With {
            .ID = v.ID, .Nombre = v.Nombre, .Version = v.Version, .Fecha = v.Fecha.ToString("dd/MM/yyyy"), .Usuario = v.Usuario}).ToList
        ' Completed is set only after the list is filled; any exception above leaves it unset.
        Response.Completed = True
    End Function

    Public Overrides Property Method As Func(Of RespuestaObtenerVersionesHorizonEnActualizarViewV1) = Function()
                                                                                                          Return Client.ObtenerVersionesHorizonEnActualizarViewV1(Request)
                                                                                                      End Function
    ''' <summary>
    ''' Same Begin/End wrapping as the other operations: Request is the argument and there is no
    ''' state object.
    ''' </summary>
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerVersionesHorizonEnActualizarViewV1)) = Function()
                                                                                                                         Return Task(Of RespuestaObtenerVersionesHorizonEnActualizarViewV1).Factory.FromAsync(
                                                                                                                                 AddressOf Client.BeginObtenerVersionesHorizonEnActualizarViewV1,
                                                                                                                                 AddressOf Client.EndObtenerVersionesHorizonEnActualizarViewV1,
                                                                                                                                 Request,
                                                                                                                                 Nothing)
                                                                                                                     End Function

End Class

Public Class ObtenerVersionesHorizonEnActualizarViewV1CompletedEventArgs
    Inherits AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(results As Object, exception As Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result As RespuestaObtenerVersionesHorizonEnActualizarViewV1
        Get
            Me.RaiseExceptionIfNecessary()
            ' Throws first if the call failed or was cancelled, then casts the first element of
            ' the results array.
            Return CType(CType(Me.results, Object())(0), RespuestaObtenerVersionesHorizonEnActualizarViewV1)
        End Get
    End Property
End Class
