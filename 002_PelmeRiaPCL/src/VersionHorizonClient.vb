' Declares the data-contract shapes and operations used to create and delete version records.
' ProcessAsync in the create operation takes the version and its file list from a prompt, then
' turns it into entities and saves them. It then reloads the saved row as a view object for the
' response. Method and AsyncMethod send the same request through a client proxy instead. The file
' view also carries upload state per file: tasks, bytes and a list of parts that three derived
' lists split by upload progress.
Imports System.ComponentModel.DataAnnotations
Imports System.Linq.Expressions
Imports System.Runtime.Serialization
Imports System.Security.Cryptography
Imports PelmeRia.PCL.Archivos.V2

<DataContract>
Public Class VersionHorizonEnActualizarViewV1
    Inherits PelmeRiaPCLDTOV1

    <DataMember>
    Public Property Nombre As String
    <DataMember>
    Public Property Version As String
    <DataMember>
    Public Property Fecha As String
    <DataMember>
    Public Property Usuario As String

    Public ReadOnly Property DisplayText As String
        Get
            ' For example, Version "2.0" and Nombre "Horizon" give "2.0 - Horizon".
            Return $"{Version} - {Nombre}"
        End Get
    End Property

End Class

<DataContract>
Public Class VersionHorizonEnVersionesViewV1
    Inherits PelmeRiaPCLDTOV1

    ''' <summary>
    ''' The negative Order asks grids that sort columns by Display.Order to put this column ahead of
    ''' ones that set no order.
    ''' </summary>
    <DataMember>
    <Display(Name:="Fecha", Order:=-1)>
    Public Property Fecha As Date

    <DataMember>
    <Display(Name:="Nombre")>
    Public Property Nombre As String
    <DataMember>
    <Display(Name:="Versión")>
    Public Property Version As String

    <DataMember>
    <Display(Name:="Usuario")>
    Public Property Usuario As String

    <DataMember>
    <Display(Name:="Creación")>
    <DisplayFormat(DataFormatString:="dd/MM/yyyy HH:mm:ss")>
    Public Property FechaHoraCreacion As Date

    <DataMember>
    <Display(AutoGenerateField:=False)>
    Public Property VersionHorizonArchivoList As List(Of VersionHorizonArchivoEnVersionesViewV1) = New List(Of VersionHorizonArchivoEnVersionesViewV1)

End Class

<DataContract>
Public Class VersionHorizonArchivoEnVersionesViewV1
    Inherits PelmeRiaPCLDTOV1

    <DataMember>
    <Display(Name:="Tipo")>
    Public Property Tipo As String
    <DataMember>
    <Display(Name:="Dirección")>
    Public Property Direccion As String
    <DataMember>
    <Display(Name:="Nombre")>
    Public Property Nombre As String
    <DataMember>
    <Display(Name:="Checksum")>
    Public Property Checksum As String = ""
    <DataMember>
    <Display(Name:="Excluido")>
    Public Property EsExcluido As Boolean
    ''' <summary>
    ''' The members from here on carry no DataMember, so data-contract serialization leaves them
    ''' out. They hold only local working state for checksum, download, compression and upload.
    ''' </summary>
    Public Property Archivo As Archivo

    Public Property DireccionCompleta As String

    Public Property TaskCalcularChecksum As Task(Of String)
    Public Property TaskObtenerArchivo As Task(Of ObtenerArchivosRespuesta)
    Public Property TaskComprimir As Task(Of Byte())
    Public Property Bytes As Byte()
    Public Property TaskGuardarArchivo As Task(Of GuardarArchivoRespuesta)

    Public Property ParteArchivoList As List(Of ParteArchivo) = New List(Of ParteArchivo)

    Public ReadOnly Property ParteArchivoListPendienteSubir As List(Of ParteArchivo)
        Get
            ' A part is pending while it has no ID and no save task. Each call builds a new list,
            ' so adding to the result does not change ParteArchivoList.
            Return Me.ParteArchivoList.Where(Function(x) x.ID = 0 AndAlso x.TaskGuardarParteArchivo Is Nothing).ToList
        End Get
    End Property

    Public ReadOnly Property ParteArchivoListSubiendo As List(Of ParteArchivo)
        Get
            ' Any part with a save task counts here, whatever its ID. That keeps the three lists
            ' disjoint.
            Return Me.ParteArchivoList.Where(Function(x) x.TaskGuardarParteArchivo IsNot Nothing).ToList
        End Get
    End Property

    Public ReadOnly Property ParteArchivoListCompletadoSubir As List(Of ParteArchivo)
        Get
            ' For example, parts (ID 0, no task), (ID 0, task) and (ID 7, no task) fall in
            ' pending, uploading and completed respectively. Every part lands in exactly one list.
            Return Me.ParteArchivoList.Where(Function(x) x.ID <> 0 AndAlso x.TaskGuardarParteArchivo Is Nothing).ToList
        End Get
    End Property

    Public Property TaskGuardarArchivoCompleto As Task(Of GuardarArchivoRespuesta)

    Public Property Estado As String

    Public Property Anterior As Boolean

End Class

<DataContract>
Public Class SolicitudNuevaVersionHorizonV1
    Inherits PelmeRiaSolicitudV1

    Public Function Operacion() As OperacionNuevaVersionHorizonV1

        ' Wraps this request in a fresh operation so the caller can run it.
        Dim o = New OperacionNuevaVersionHorizonV1

        o.Request = Me

        Return o

    End Function

End Class

<DataContract>
Public Class RespuestaNuevaVersionHorizonV1
    Inherits PelmeRiaRespuestaV1

    <DataMember>
    Public Property VersionHorizon As VersionHorizonEnVersionesViewV1

End Class

Public Class OperacionNuevaVersionHorizonV1
    Inherits PelmeRiaOperacionV1(Of SolicitudNuevaVersionHorizonV1, RespuestaNuevaVersionHorizonV1)

    ''' <summary>
    ''' The version and its files come through VersionHorizonPrompt.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' The request body itself carries no version data; the version and its files are read from
        ' the answered prompt.
        Dim datos = (Await Me.VersionHorizonPrompt(sync, db).AssignPromptAsync(sync)).VersionHorizon
        HandlePrompts()
        ' The creation time is stamped here with local time, not taken from the caller. EsExcluido
        ' becomes 1 or 0 as a Short for storage.
        Dim version As New VersionHorizon With {.Fecha = datos.Fecha, .Nombre = datos.Nombre, .Version = datos.Version, .Usuario = datos.Usuario, .FechaHoraCreacion = Date.Now,
            .VersionHorizonArchivos = datos.VersionHorizonArchivoList.Select(Function(a) New VersionHorizonArchivo With {
                .Tipo = a.Tipo, .Direccion = a.Direccion, .Nombre = a.Nombre, .Checksum = a.Checksum, .EsExcluido = If(a.EsExcluido, 1S, 0S)}).ToList}
        Await db.AddAsyncSync(sync, version)
        Await db.SaveChangesAsyncSync(sync)
        ' Reloads the saved row by version.ID and projects it to the view shape. Single throws if
        ' the query finds no row or more than one.
        Response.VersionHorizon = (Await db.VersionHorizon.Where(Function(v) v.ID = version.ID).EnVersionesViewV1(sync)).Single
        Response.Completed = True
    End Function

    Public Overrides Property Method As Func(Of RespuestaNuevaVersionHorizonV1) = Function()
                                                                                      ' Sends the request synchronously through the client
                                                                                      ' proxy.
                                                                                      Return Me.Client.NuevaVersionHorizonV1(Me.Request)
                                                                                  End Function

    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaNuevaVersionHorizonV1)) = Function()
                                                                                                    ' Wraps the proxy's Begin/End pair into a Task, so
                                                                                                    ' callers can await a remote call built on the older
                                                                                                    ' callback pattern.
                                                                                                    Return Task(Of RespuestaNuevaVersionHorizonV1).Factory.FromAsync(Of SolicitudNuevaVersionHorizonV1)(AddressOf Me.Client.BeginNuevaVersionHorizonV1, AddressOf Me.Client.EndNuevaVersionHorizonV1, Me.Request, Nothing)
                                                                                                End Function

End Class

Public Class NuevaVersionHorizonV1CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Public ReadOnly Property Result As RespuestaNuevaVersionHorizonV1
        Get
            ' Throws before any result is read if the call failed or was cancelled.
            MyBase.RaiseExceptionIfNecessary()
            ' Expects results to be an object array whose first element is the response.
            Return CType(CType(Me.results, Object())(0), RespuestaNuevaVersionHorizonV1)
        End Get
    End Property

    Public Sub New(results As Object, exception As Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    Private results As Object

End Class

<DataContract>
Public Class SolicitudEliminarVersionHorizonV1
    Inherits PelmeRiaSolicitudV1

    <DataMember>
    Public Property ID As Integer

    Public Function Operacion() As OperacionEliminarVersionHorizonV1

        ' Same wrapping as the create request, for the delete operation.
        Dim o = New OperacionEliminarVersionHorizonV1

        o.Request = Me

        Return o

    End Function

End Class

<DataContract>
Public Class RespuestaEliminarVersionHorizonV1
    Inherits PelmeRiaRespuestaV1

End Class
