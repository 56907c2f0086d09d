' Lists stored RalraLor transactions, narrowed by optional filters in the request. The request is
' wrapped by Operacion and sent through the client's synchronous or Begin/End methods.
' ProcessAsync authenticates, builds one Entity Framework query by chaining the filters, runs it
' once and converts each row to a DTO. The event args class unpacks an event-based asynchronous
' result.
Imports PelmeRia.PCL.RalraLor.V1
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports PelmeRia.PCL.Principal.V1
Imports System.Text.Json
Imports System.Security.Cryptography

<DataContract>
Public Class SolicitudObtenerTransaccionesRalraLorV1
    Inherits PelmeRiaSolicitudV1

    <DataMember>
    Public Property IDs As List(Of Integer)

    <DataMember>
    Public Property IDDiferentes As List(Of Integer)

    <DataMember>
    Public Property IncluirDeOtrosAPIKeys As Boolean

    <DataMember>
    Public Property CooperativaDebito As PrincipalEnums.RalraLorServiceCooperativas

    <DataMember>
    Public Property CuentaDebito As String

    Public Function Operacion() As OperacionObtenerTransaccionesRalraLorV1
        Return New OperacionObtenerTransaccionesRalraLorV1 With {.Request = Me}
    End Function

End Class

<DataContract>
Public Class RespuestaObtenerTransaccionesRalraLorV1
    Inherits PelmeRiaRespuestaV1

    <DataMember>
    Public Property TransaccionList As List(Of RalraLorTransaccionDTOV1)

End Class

Public Class OperacionObtenerTransaccionesRalraLorV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerTransaccionesRalraLorV1, RespuestaObtenerTransaccionesRalraLorV1)

    Overrides Property Method As Func(Of RespuestaObtenerTransaccionesRalraLorV1) = Function() Client.ObtenerTransaccionesRalraLorV1(Me.Request)
    Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerTransaccionesRalraLorV1)) = Function() Task(Of RespuestaObtenerTransaccionesRalraLorV1).Factory.FromAsync(AddressOf Client.BeginObtenerTransaccionesRalraLorV1, AddressOf Client.EndObtenerTransaccionesRalraLorV1, Me.Request, Nothing)

    ''' <summary>
    ''' The client's transactions; with IncluirDeOtrosAPIKeys, an administrator's of every client.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' If evaluates only the chosen branch, so exactly one authentication runs; asking for
        ' other API keys requires administrator rights.
        Dim Cliente = If(Request.IncluirDeOtrosAPIKeys, Await AutenticarAdministradorAsync(sync, db), Await AutenticarClienteAsync(sync, db))
        ' When IncluirDeOtrosAPIKeys is true the predicate holds for every row, so rows of all
        ' clients remain.
        Dim consulta = db.RalraLorTransaccion.Where(Function(t) Request.IncluirDeOtrosAPIKeys OrElse t.IDCliente = Cliente.ID)
        ' Nothing skips this filter, while an empty list matches no rows; for example IDs {3, 5}
        ' with IDDiferentes {5} leaves only 3.
        If Request.IDs IsNot Nothing Then consulta = consulta.Where(Function(t) Request.IDs.Contains(t.ID))
        ' An empty exclusion list removes nothing.
        If Request.IDDiferentes IsNot Nothing Then consulta = consulta.Where(Function(t) Not Request.IDDiferentes.Contains(t.ID))
        ' Nothing skips the account filter; any other value must match exactly.
        If Request.CuentaDebito IsNot Nothing Then consulta = consulta.Where(Function(t) t.CuentaDebito = Request.CuentaDebito)
        ' This filter is always applied, so a request that leaves CooperativaDebito unset filters
        ' on the enum's zero value.
        consulta = consulta.Where(Function(t) t.CooperativaDebito = CInt(Request.CooperativaDebito))
        ' The query runs here, once; the DTOs are then built in memory from the loaded rows.
        Response.TransaccionList = (Await consulta.ToListAsyncSync(sync)).Select(Function(t) t.GenerarDTOV1).ToList
        Response.Completed = True
    End Function

End Class

Public Class ObtenerTransaccionesRalraLorV1CompletedEventArgs
    Inherits AsyncCompletedEventArgs

    Private results As Object
    Public Sub New(ByVal results As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result As RespuestaObtenerTransaccionesRalraLorV1
        Get
            ' Throws for a failed or cancelled call before the first element of the object array
            ' is cast to the response.
            RaiseExceptionIfNecessary()
            Return CType(CType(Me.results, Object())(0), RespuestaObtenerTransaccionesRalraLorV1)
        End Get
    End Property
End Class
