' Changes the version of an existing changelog entry and returns it refreshed. The request carries
' only the entry's ID; the new version text comes through the validation callback passed to V,
' which parses it onto the loaded entity. Unlike deletion, the entry is loaded and validated
' before the caller is authenticated, and the response is rebuilt from the database after the
' commit.
Imports System.Runtime.ExceptionServices
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.Threading.Tasks

<DataContract>
Public Class SolicitudModificarChangelogV1
    Inherits PelmeRiaSolicitudV1

    <DataMember()>
    Public Property ID As Integer

    Public Function Operacion() As OperacionModificarChangelogV1
        Return New OperacionModificarChangelogV1 With {
            .Request = Me
        }
    End Function
End Class

<DataContract>
Public Class RespuestaModificarChangelogV1
    Inherits PelmeRiaRespuestaV1

    <DataMember()>
    Public Property Changelog As ChangelogDTOV1
End Class

Public Class OperacionModificarChangelogV1
    Inherits PelmeRiaOperacionV1(Of SolicitudModificarChangelogV1, RespuestaModificarChangelogV1)

    Public Sub New()
        Method = Function() Client.ModificarChangelogV1(Request)
        AsyncMethod = Function() Task.Factory.FromAsync(Of SolicitudModificarChangelogV1, RespuestaModificarChangelogV1)(AddressOf Client.BeginModificarChangelogV1, AddressOf Client.EndModificarChangelogV1, Request, Nothing)
    End Sub

    Public Overrides Property Method As Func(Of RespuestaModificarChangelogV1)
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaModificarChangelogV1))

    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Dim changelog As Changelog = Await GetChangelog(Request.ID, db)
        ' The callback reads the version text from a TextInput and writes its code onto the loaded
        ' entity; a failed conversion becomes the error message, and success falls through with no
        ' message.
        Await V(Async Function(req, res)
                    Dim versionString As String = CType(req, TextInput).Text
                    Try
                        changelog.VersionCodigo = PelmeRiaPCLUtilidades.ConvertirEnVersionCodigo(versionString)
                    Catch
                        Return "Versión no válida"
                    End Try
                End Function)


        Await AutenticarClienteAsync(sync, db)

        Try
            db.Database.BeginTransaction()
            ' No Update call is made: the save relies on the context tracking the entity that
            ' GetChangelog returned.
            Await db.SaveChangesAsync()
            db.Database.CommitTransaction()
        Catch ex As Exception
            ExceptionDispatchInfo.Capture(ex).Throw()
        End Try

        ' The entry is re-read through ObtenerChangelogs so the response carries the stored values
        ' as a DTO; First throws if that query returns nothing.
        Response = New RespuestaModificarChangelogV1 With {
            .Completed = True,
            .Changelog = (Await db.Changelog.ObtenerChangelogs(changelog.ID)).First
        }

    End Function
End Class

Public Class ModificarChangelogV1CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(ByVal results As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As RespuestaModificarChangelogV1
        Get
            Me.RaiseExceptionIfNecessary()
            ' results must be an Object array whose first element is the response;
            ' RaiseExceptionIfNecessary throws first if the call failed or was cancelled.
            Return CType(CType(Me.results, Object())(0), RespuestaModificarChangelogV1)
        End Get
    End Property
End Class
