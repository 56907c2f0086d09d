' Returns horizon versions for the versions view, optionally limited to a list of IDs. The
' request's Operacion builds the bound operation. ProcessAsync narrows the query and hands the
' shaping of each result to EnVersionesViewV1. Method and AsyncMethod send the same request
' through the client proxy instead. The event-args class exposes the typed response once the
' asynchronous proxy call completes.
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Threading.Tasks
Imports Microsoft.EntityFrameworkCore

<DataContract>
Public Class SolicitudObtenerVersionesHorizonEnVersionesViewV1
    Inherits PelmeRiaSolicitudV1

    <DataMember>
    Public Property IDVersionHorizonList As List(Of Int32)

    ''' <summary>
    ''' Creates the operation with this request already assigned to its Request property.
    ''' </summary>
    Public Function Operacion() As OperacionObtenerVersionesHorizonEnVersionesViewV1
        Return New OperacionObtenerVersionesHorizonEnVersionesViewV1 With {.Request = Me}
    End Function
End Class

<DataContract>
Public Class RespuestaObtenerVersionesHorizonEnVersionesViewV1
    Inherits PelmeRiaRespuestaV1

    <DataMember>
    Public Property VersionHorizonList As List(Of VersionHorizonEnVersionesViewV1)
End Class

Partial Public Class OperacionObtenerVersionesHorizonEnVersionesViewV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerVersionesHorizonEnVersionesViewV1, RespuestaObtenerVersionesHorizonEnVersionesViewV1)

    ''' <summary>
    ''' The versions of the list (all when it is Nothing) with their files.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Dim consulta = db.VersionHorizon.AsQueryable
        ' A Nothing list means no filter. An empty list matches no version, so the response is
        ' empty.
        If Request.IDVersionHorizonList IsNot Nothing Then consulta = consulta.Where(Function(v) Request.IDVersionHorizonList.Contains(v.ID))
        ' The query is still unexecuted here; EnVersionesViewV1 receives it along with the sync
        ' flag and produces the list.
        Response.VersionHorizonList = Await consulta.EnVersionesViewV1(sync)
        Response.Completed = True
    End Function

    Public Overrides Property Method As Func(Of RespuestaObtenerVersionesHorizonEnVersionesViewV1) = Function()
                                                                                                         Return Client.ObtenerVersionesHorizonEnVersionesViewV1(Request)
                                                                                                     End Function
    ''' <summary>
    ''' Wraps the proxy's Begin/End pair into a Task, passing Request as the argument and Nothing as
    ''' the state.
    ''' </summary>
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerVersionesHorizonEnVersionesViewV1)) = Function()
                                                                                                                        Return Task(Of RespuestaObtenerVersionesHorizonEnVersionesViewV1).Factory.FromAsync(
                                                                                                                                AddressOf Client.BeginObtenerVersionesHorizonEnVersionesViewV1,
                                                                                                                                AddressOf Client.EndObtenerVersionesHorizonEnVersionesViewV1,
                                                                                                                                Request,
                                                                                                                                Nothing)
                                                                                                                    End Function

End Class

Public Class ObtenerVersionesHorizonEnVersionesViewV1CompletedEventArgs
    Inherits AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(results As Object, exception As Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result As RespuestaObtenerVersionesHorizonEnVersionesViewV1
        Get
            ' Raises the stored error or cancellation before the result can be read.
            Me.RaiseExceptionIfNecessary()
            ' Assumes the results object is an Object array with the response at index 0.
            Return CType(CType(Me.results, Object())(0), RespuestaObtenerVersionesHorizonEnVersionesViewV1)
        End Get
    End Property
End Class
