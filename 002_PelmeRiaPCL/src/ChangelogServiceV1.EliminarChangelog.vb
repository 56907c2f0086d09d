' Deletes one changelog entry by its ID. A request builds an operation bound to itself, and the
' operation's constructor wires the client call two ways: a direct call and a Task over the
' Begin/End pair. ProcessAsync is the server path: it authenticates the caller, loads the entry,
' removes it inside a transaction and then marks the response completed.
Imports System.Runtime.ExceptionServices
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.Threading.Tasks

<DataContract>
Public Class SolicitudEliminarChangelogV1
    Inherits PelmeRiaSolicitudV1

    <DataMember()>
    Public Property ID As Integer

    Public Function Operacion() As OperacionEliminarChangelogV1
        Return New OperacionEliminarChangelogV1 With {
            .Request = Me
        }
    End Function
End Class

<DataContract>
Public Class RespuestaEliminarChangelogV1
    Inherits PelmeRiaRespuestaV1

End Class

Public Class OperacionEliminarChangelogV1
    Inherits PelmeRiaOperacionV1(Of SolicitudEliminarChangelogV1, RespuestaEliminarChangelogV1)

    Public Sub New()
        Method = Function() Client.EliminarChangelogV1(Request)
        ' FromAsync turns the Begin/End pair into a Task, passing Request as the single argument
        ' and no state object.
        AsyncMethod = Function() Task.Factory.FromAsync(Of SolicitudEliminarChangelogV1, RespuestaEliminarChangelogV1)(AddressOf Client.BeginEliminarChangelogV1, AddressOf Client.EndEliminarChangelogV1, Request, Nothing)
    End Sub

    Public Overrides Property Method As Func(Of RespuestaEliminarChangelogV1)
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaEliminarChangelogV1))

    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task

        Await AutenticarClienteAsync(sync, db)
        Dim changelog As Changelog = Await GetChangelog(Request.ID, db)

        Try
            db.Database.BeginTransaction()
            db.Changelog.Remove(changelog)
            Await db.SaveChangesAsync()
            db.Database.CommitTransaction()
        Catch ex As Exception
            ' Rethrowing through ExceptionDispatchInfo keeps the original stack trace, so callers
            ' see where the save or commit failed.
            ExceptionDispatchInfo.Capture(ex).Throw()
        End Try

        Response = New RespuestaEliminarChangelogV1 With {.Completed = True}
    End Function
End Class
