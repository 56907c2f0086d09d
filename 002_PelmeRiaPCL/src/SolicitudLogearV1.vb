' Defines a request to write one log entry with a level and a description, its empty response, and
' the operation that carries it. Operacion wraps the request in an operation whose Method and
' AsyncMethod send it through the client's LogearV1 call, synchronously or through its Begin/End
' pair. ProcessAsync handles the request against a database context: it authenticates the client,
' builds a Log from CrearLog, copies the two request fields into it, and saves it.
Imports System.Runtime.Serialization

<DataContract()> Public Class SolicitudLogearV1
    Inherits PelmeRiaSolicitudV1

    <DataMember()> Public Property Nivel As Log.NivelLog
    <DataMember()> Public Property Descripcion As String

    ''' <summary>
    ''' The new operation's Request is this instance, so its client calls and ProcessAsync read
    ''' these fields.
    ''' </summary>
    Public Function Operacion() As OperacionLogearV1
        Return New OperacionLogearV1() With {.Request = Me}
    End Function

End Class

<DataContract()> Public Class RespuestaLogearV1
    Inherits PelmeRiaRespuestaV1

End Class

Public Class OperacionLogearV1
    Inherits PelmeRiaOperacionV1(Of SolicitudLogearV1, RespuestaLogearV1)

    Overrides Property Method() As Func(Of RespuestaLogearV1) = Function()
                                                                    Return Client.LogearV1(Request)
                                                                End Function

    Overrides Property AsyncMethod() As Func(Of Task(Of RespuestaLogearV1)) = Function()
                                                                                  ' FromAsync turns the Begin/End pair into a Task,
                                                                                  ' passing Request as the call argument and Nothing
                                                                                  ' as state.
                                                                                  Return Task(Of RespuestaLogearV1).Factory.FromAsync(AddressOf Client.BeginLogearV1, AddressOf Client.EndLogearV1, Request, Nothing)
                                                                              End Function

    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' Authentication is awaited before the entry is built, so nothing is added until it
        ' completes.
        Await AutenticarClienteAsync(sync, db)
        Dim Registro As Log = CrearLog()
        Registro.Nivel = Request.Nivel
        Registro.Descripcion = Request.Descripcion
        Await db.AddAsyncSync(sync, Registro)
        Await db.SaveChangesAsyncSync(sync)
        ' Completed is set only after the save has been awaited.
        Response.Completed = True
    End Function

End Class

Public Class LogearV1CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(ByVal results As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As RespuestaLogearV1
        Get
            ' RaiseExceptionIfNecessary throws if the call was cancelled or failed, so the cast
            ' below runs only for a finished call; results must be an object array whose first
            ' element is the response.
            Me.RaiseExceptionIfNecessary()
            Return CType(CType(Me.results, Object())(0), RespuestaLogearV1)
        End Get
    End Property

End Class
