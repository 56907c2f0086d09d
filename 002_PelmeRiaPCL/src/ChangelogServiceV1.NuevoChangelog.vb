' Creates a changelog entry for a given version and returns it as stored. ProcessAsync builds a
' new entity, lets the validation callback parse the version text into it, authenticates the
' caller, fills the remaining fields from the request and fixed defaults, then adds and saves it
' inside a transaction. The saved entity's ID is used to re-read the entry for the response, and
' the completed-event args hand that result to event-based callers.
Imports System.Runtime.ExceptionServices
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.Threading.Tasks

<DataContract>
Public Class SolicitudNuevoChangelogV1
    Inherits PelmeRiaSolicitudV1

    <DataMember()>
    Public Property VersionString As String

    <DataMember()>
    Public Property Usuario As String

    ''' <summary>
    ''' With Order 1, Ticket is serialized after the members that have no explicit order.
    ''' </summary>
    <DataMember(Order:=1)>
    Public Property Ticket As String

    Public Function Operacion() As OperacionNuevoChangelogV1
        Return New OperacionNuevoChangelogV1 With {
            .Request = Me
        }
    End Function
End Class

<DataContract>
Public Class RespuestaNuevoChangelogV1
    Inherits PelmeRiaRespuestaV1

    <DataMember()>
    Public Property Changelog As ChangelogDTOV1
End Class

Public Class OperacionNuevoChangelogV1
    Inherits PelmeRiaOperacionV1(Of SolicitudNuevoChangelogV1, RespuestaNuevoChangelogV1)

    Public Sub New()
        Method = Function() Client.NuevoChangelogV1(Request)
        AsyncMethod = Function() Task.Factory.FromAsync(Of SolicitudNuevoChangelogV1, RespuestaNuevoChangelogV1)(AddressOf Client.BeginNuevoChangelogV1, AddressOf Client.EndNuevoChangelogV1, Request, Nothing)
    End Sub

    Public Overrides Property Method As Func(Of RespuestaNuevoChangelogV1)
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaNuevoChangelogV1))

    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' The entity exists before validation so the callback has somewhere to store the parsed
        ' version code; the callback returns "Versión no válida" when the text cannot be converted
        ' and no message otherwise.
        Dim changelog As New Changelog
        Dim validationErrors As String = Await V(Async Function(req, res)
                                                     Dim versionString As String = CType(req, TextInput).Text
                                                     Try
                                                         changelog.VersionCodigo = PelmeRiaPCLUtilidades.ConvertirEnVersionCodigo(versionString)
                                                     Catch
                                                         Return "Versión no válida"
                                                     End Try
                                                 End Function)


        Await AutenticarClienteAsync(sync, db)

        With changelog
            ' The timestamp is the server's local clock, not UTC.
            .Fecha = DateTime.Now
            ' A new entry is a novelty of the general module, each stored as its index in the
            ' model's list and as that list's text.
            .Tipo = 0
            .TipoString = Changelog.ObtenerTipos(.Tipo)
            .Modulo = 0
            .ModuloString = Changelog.ObtenerModulos(.Modulo)
            ' The request's Ticket becomes the entry's description.
            .Descripcion = Request.Ticket
            .Usuario = Request.Usuario
        End With

        ' Declared outside the Try so the response can read it; if the save fails, the rethrow
        ' leaves the method before that read.
        Dim changelogEntry As Microsoft.EntityFrameworkCore.ChangeTracking.EntityEntry(Of Changelog)
        Try
            db.Database.BeginTransaction()
            ' Add returns the tracking entry; its Entity is read after the save, so any key the
            ' save assigns is the one used for the lookup below.
            changelogEntry = db.Changelog.Add(changelog)
            Await db.SaveChangesAsync()
            db.Database.CommitTransaction()
        Catch ex As Exception
            ExceptionDispatchInfo.Capture(ex).Throw()
        End Try

        Response = New RespuestaNuevoChangelogV1 With {
            .Completed = True,
            .Changelog = (Await db.Changelog.ObtenerChangelogs(changelogEntry.Entity.ID)).First
        }

    End Function
End Class

Public Class NuevoChangelogV1CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(ByVal results As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As RespuestaNuevoChangelogV1
        Get
            Me.RaiseExceptionIfNecessary()
            ' The first element of the results array is the response; RaiseExceptionIfNecessary
            ' throws first when the call failed or was cancelled.
            Return CType(CType(Me.results, Object())(0), RespuestaNuevoChangelogV1)
        End Get
    End Property
End Class
