' Fetches changelog entries by a list of IDs. The request carries the ID list, the operation's
' constructor binds the direct and Begin/End client calls, and ProcessAsync on the server passes
' the list straight to the ObtenerChangelogs query and returns its DTOs. This path calls no
' authentication, opens no transaction and writes nothing.
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.Threading.Tasks

<DataContract>
Public Class SolicitudObtenerChangelogsV1
    Inherits PelmeRiaSolicitudV1

    <DataMember()>
    Public Property IDList As List(Of Integer)

    Public Function Operacion() As OperacionObtenerChangelogsV1
        Return New OperacionObtenerChangelogsV1 With {
            .Request = Me
        }
    End Function
End Class

<DataContract>
Public Class RespuestaObtenerChangelogsV1
    Inherits PelmeRiaRespuestaV1

    <DataMember()>
    Public Property ChangelogList As List(Of ChangelogDTOV1)
End Class

Public Class OperacionObtenerChangelogsV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerChangelogsV1, RespuestaObtenerChangelogsV1)

    Public Sub New()
        Method = Function() Client.ObtenerChangelogsV1(Request)
        AsyncMethod = Function() Task.Factory.FromAsync(Of SolicitudObtenerChangelogsV1, RespuestaObtenerChangelogsV1)(AddressOf Client.BeginObtenerChangelogsV1, AddressOf Client.EndObtenerChangelogsV1, Request, Nothing)
    End Sub

    Public Overrides Property Method As Func(Of RespuestaObtenerChangelogsV1)
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerChangelogsV1))

    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' The list is forwarded unchanged, so filtering, ordering and the handling of an empty or
        ' missing list are decided by ObtenerChangelogs.
        Dim changelogList = Await db.Changelog.ObtenerChangelogs(Request.IDList)
        Response = New RespuestaObtenerChangelogsV1 With {
            .Completed = True,
            .ChangelogList = changelogList
        }
    End Function
End Class

Public Class ObtenerChangelogsV1CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(ByVal results As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As RespuestaObtenerChangelogsV1
        Get
            Me.RaiseExceptionIfNecessary()
            ' The response is the first element of the results array, read only after
            ' RaiseExceptionIfNecessary has checked for an error or cancellation.
            Return CType(CType(Me.results, Object())(0), RespuestaObtenerChangelogsV1)
        End Get
    End Property
End Class
