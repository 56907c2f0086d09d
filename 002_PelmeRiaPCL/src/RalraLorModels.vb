' Holds the RalraLor transaction entity, its client-facing DTO and the request, response and
' operation for looking up a member's accounts. The entity is mapped to its table by Map, a
' client's row is loaded with DelClienteAsync and GenerarDTOV1 projects it for answers. For the
' account lookup, a request builds its operation, whose Method and AsyncMethod call the remote
' service, while ProcessAsync runs on the server. That path authenticates the client, checks the
' RUC/CI, fetches the member and then its accounts, and keeps only PYG accounts in the response.
Imports System.Text.Json
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization
Imports System.Security.Cryptography
Imports System.ServiceModel
Imports Microsoft.EntityFrameworkCore
Imports PelmeRia.PCL.Principal.V1
Imports PelmeRia.PCL.Principal.V1.PrincipalEnums
Imports PelmeRia.PCL.RalraLor.V1

#Region "RalraLorTransaccion"

Public Class RalraLorTransaccion
    Inherits PelmeRiaPCLBaseModel

    'Entidad relacionada
    Public Property IDCliente As Integer 'AS Cliente
    Public Property Cliente As Cliente

    Public Overrides ReadOnly Property Display As String
        Get
            Return Me.GUID
        End Get
    End Property

    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.RalraLorTransaccion
    End Function

    Public Property GUID As String
    Public Property FechaCreacion As Date

    Public Property CooperativaDebito As Integer
    Public Property CuentaDebito As String

    Public Property CooperativaCredito As Integer
    Public Property CuentaCredito As String

    Public Property NombreDebito As String
    Public Property Importe As Decimal
    Public Property DireccionAprobacion As String ' ApprovalAddress
    Public Property ApprovalToken As String
    Public Property OperationID As String
    Public Property SFAToken As String
    Public Property SFAType As String
    ''' <summary>
    ''' Estado is stored as an Integer, and DTOs cast it to RalraLorServiceEstados.
    ''' </summary>
    Public Property Estado As Integer 'AS RalraLorServiceEstados

    ''' <summary>
    ''' The transaction as the operations answer it.
    ''' </summary>
    Public Function GenerarDTOV1() As RalraLorTransaccionDTOV1
        ' Only part of the entity is copied: the credit cooperative and account, the approval and
        ' SFA tokens and OperationID are left out, so they never reach the caller.
        Return New RalraLorTransaccionDTOV1 With {.ID = ID, .GUID = GUID, .FechaCreacion = FechaCreacion, .CooperativaDebito = CooperativaDebito, .CuentaDebito = CuentaDebito,
            .NombreDebito = NombreDebito, .Importe = Importe, .DireccionAprobacion = DireccionAprobacion, .Estado = Estado}
    End Function

    ''' <summary>
    ''' The client's stored transaction; another client's or a missing one faults.
    ''' </summary>
    Public Shared Async Function DelClienteAsync(sync As Boolean, db As PelmeRiaPCLDBContext, cliente As Cliente, id As Integer) As Task(Of RalraLorTransaccion)
        Dim transaccion = Await db.RalraLorTransaccion.Where(Function(t) t.ID = id AndAlso t.IDCliente = cliente.ID).FirstOrDefaultAsyncSync(sync)
        If transaccion Is Nothing Then Throw FaultException("Transacción no encontrada")
        Return transaccion
    End Function

    ''' <summary>
    ''' The state RalraLor's status gives: IN_REVIEW is in verification, STARTED (and any other) has its code confirmed.
    ''' </summary>
    Public Shared Function EstadoDe(operacion As RalraLorTransaction) As Integer
        ' The comparison is an exact, case-sensitive string match, so a status such as "in_review"
        ' or an empty one yields CodigoConfirmado.
        Return If(operacion.Status = "IN_REVIEW", RalraLorServiceEstados.EnVerificacion, RalraLorServiceEstados.CodigoConfirmado)
    End Function

#Region "Map"

    Public Shared Sub Map(modelBuilder As Microsoft.EntityFrameworkCore.ModelBuilder)
        With modelBuilder.Entity(Of RalraLorTransaccion)
            ' The table name does not follow the class name; the base model columns are mapped
            ' before the one-to-many link from Cliente through IDCliente.
            .ToTable("broscotransaccionv2")
            .MapBaseModelProperties()

            'Relaciones
            .HasOne(Function(x) x.Cliente).WithMany(Function(x) x.RalraLorTransaccionList).HasForeignKey(Function(x) x.IDCliente)
        End With
    End Sub

#End Region

End Class

#End Region

#Region "RalraLorTransaccionDTOV1"

<DataContract>
Public Class RalraLorTransaccionDTOV1
    Inherits PelmeRiaPCLDTOV1

    ''' <summary>
    ''' Raw integer fields are hidden from generated views with AutoGenerateField False and shown
    ''' through the read-only Display properties, which carry no DataMember and so are computed
    ''' wherever the DTO is read instead of being serialized.
    ''' </summary>
    <Display(Name:="Fecha")>
    <DisplayFormat(DataFormatString:="dd/MM/yyyy HH:mm")>
    <DataMember>
    Public Property FechaCreacion As Date

    <Display(AutoGenerateField:=False)>
    <DataMember>
    Public Property CooperativaDebito As Integer
    <Display(Name:="Cooperativa")>
    Public ReadOnly Property CooperativaDebitoDisplay As String
        Get
            ' Casting to the enum and calling ToString gives the member name; an integer that
            ' matches no member comes out as the number's digits.
            Return CType(Me.CooperativaDebito, RalraLorServiceCooperativas).ToString
        End Get
    End Property

    <Display(Name:="Cuenta")>
    <DataMember>
    Public Property CuentaDebito As String

    <Display(Name:="Nombre")>
    <DataMember>
    Public Property NombreDebito As String

    <DisplayFormat(DataFormatString:="n0")>
    <DataMember>
    Public Property Importe As Decimal

    <Display(Name:="Método Aprobación")>
    <DataMember>
    Public Property DireccionAprobacion As String 'AS ApprovalAddress

    <Display(AutoGenerateField:=False)>
    <DataMember>
    Public Property Estado As Integer
    <Display(Name:="Estado")>
    Public ReadOnly Property EstadoDisplay As String
        Get
            ' Same as the cooperative: an undefined state value is shown as its digits.
            Return CType(Me.Estado, RalraLorServiceEstados).ToString
        End Get
    End Property

    <Display(AutoGenerateField:=False)>
    <DataMember>
    Public Property GUID As String

End Class

#End Region

#Region "ObtenerCuentasRalraLorV1"


<DataContract>
Public Class CuentaRalraLor

    <DataMember>
    Public Property Cooperativa As RalraLorServiceCooperativas
    <DataMember>
    Public Property Numero As String

#Region "ToString"

    Public Overrides Function ToString() As String
        ' Produces the cooperative enum name and the account number separated by a space.
        Return $"{Me.Cooperativa} {Me.Numero}"
    End Function

#End Region

End Class

#Region "SolicitudObtenerCuentasRalraLorV1"

<DataContract>
Public Class SolicitudObtenerCuentasRalraLorV1
    Inherits PelmeRiaSolicitudV1

    <DataMember>
    Public Property Cooperativa As RalraLorServiceCooperativas

    <DataMember>
    Public Property RUCCI As String

#Region "Operacion"

    Public Function Operacion() As OperacionObtenerCuentasRalraLorV1
        Return New OperacionObtenerCuentasRalraLorV1 With {
            .Request = Me
        }
    End Function

#End Region

End Class

#End Region

#Region "RespuestaObtenerCuentasRalraLorV1"

<DataContract>
Public Class RespuestaObtenerCuentasRalraLorV1
    Inherits PelmeRiaRespuestaV1

    <DataMember>
    Public Property CuentaList As List(Of CuentaRalraLor)

End Class

#End Region

#Region "OperacionObtenerCuentasRalraLorV1"

Public Class OperacionObtenerCuentasRalraLorV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerCuentasRalraLorV1, RespuestaObtenerCuentasRalraLorV1)

    ''' <summary>
    ''' Method calls the synchronous client proxy, while AsyncMethod wraps the Begin/End pair into a
    ''' Task with FromAsync, passing the same Request.
    ''' </summary>
    Public Overrides Property Method As Func(Of RespuestaObtenerCuentasRalraLorV1) = Function() Client.ObtenerCuentasRalraLorV1(Me.Request)
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerCuentasRalraLorV1)) = Function() Task(Of RespuestaObtenerCuentasRalraLorV1).Factory.FromAsync(Of SolicitudObtenerCuentasRalraLorV1)(AddressOf Client.BeginObtenerCuentasRalraLorV1, AddressOf Client.EndObtenerCuentasRalraLorV1, Me.Request, Nothing)

    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task

        ' Authentication comes first because the client's RalraLor API key and test-environment
        ' flag feed both remote calls below.
        Dim Cliente As Cliente = Await AutenticarClienteAsync(sync, db)

        Dim IDMember As String
        If Me.Request.RUCCI Is Nothing Then
            Throw FaultException("RUC/CI no definido")
        ElseIf Me.Request.RUCCI.EsRUC Then
            ' For a value that EsRUC accepts, only the part before the first hyphen is sent, so
            ' "1234567-8" becomes "1234567".
            IDMember = Me.Request.RUCCI.Split("-")(0)
        ElseIf Me.Request.RUCCI.EsNumero Then
            IDMember = Me.Request.RUCCI
        Else
            ' The rejected value is logged before the fault, and the fault message itself does not
            ' echo it.
            Await LogInformacion(sync, db, $"RUC/CI inválido: {Me.Request.RUCCI}")
            Throw FaultException("RUC/CI inválido")
        End If

        Await LogDetalle(sync, db, $"Buscando cuentas {Me.Request.Cooperativa} RUC/CI {Me.Request.RUCCI}")

        Dim Member As RalraLorMember

        Try
            ' The document type follows the same EsRUC test as the identifier, so a RUC is sent
            ' with its check digit removed and anything else as a CI.
            Member = Await RalraLorClient.Instance.GetMemberAsync(Cliente.APIKeyRalralor, Cliente.AmbientePruebasRalraLor, Me.Request.Cooperativa.ObtenerCooperativaRalraLor, IDMember, If(Me.Request.RUCCI.EsRUC = True, RalraLorEnums.DocumentTypes.RUC, RalraLorEnums.DocumentTypes.CI))
        Catch EX_fault As FaultException
            ' Visual Basic does not allow Await inside a Catch block, so logging here is run
            ' synchronously and blocked on before rethrowing.
            LogDetalle(True, db, EX_fault.Message).GetAwaiter.GetResult()
            Throw EX_fault
        Catch EX As Exception
            ' Unexpected errors are logged with their details, but the caller only receives the
            ' generic fault message.
            LogExcepcion(True, db, "Ocurrió un error inesperado al llamar el servicio de RalraLor", EX).GetAwaiter.GetResult()
            Throw FaultException("Ocurrió un error inesperado al llamar el servicio de cobros")
        End Try

        Dim AccountList As List(Of RalraLorAccount)

        Try
            ' Accounts are requested with the MembershipID and affiliate of the member found, not
            ' with the cooperative given in the request.
            AccountList = Await RalraLorClient.Instance.GetAccountsAsync(Cliente.APIKeyRalralor, Cliente.AmbientePruebasRalraLor, Member.MembershipID, Member.AffiliateID.ObtenerCooperativaRalraLor)
        Catch EX_fault As FaultException
            LogDetalle(True, db, EX_fault.Message).GetAwaiter.GetResult()
            Throw EX_fault
        Catch EX As Exception
            LogExcepcion(True, db, "Ocurrió un error inesperado al llamar el servicio de RalraLor", EX).GetAwaiter.GetResult()
            Throw FaultException("Ocurrió un error inesperado al llamar el servicio de cobros")
        End Try

        Dim Resultado As New List(Of CuentaRalraLor)

        For Each Cuenta In AccountList
            ' Only guaraní accounts are kept; every other currency is logged and skipped, so an
            ' empty or all-foreign list still completes with an empty CuentaList.
            If {"PYG"}.Contains(Cuenta.Currency) Then
                Dim CuentaRalraLor As New CuentaRalraLor With {
                    .Cooperativa = Cuenta.AffiliateID.ObtenerCooperativaRalraLor.ObtenerCooperativaServicio,
                    .Numero = Cuenta.AccountNumber
                }
                Resultado.Add(CuentaRalraLor)
            Else
                Await LogInformacion(sync, db, $"Moneda no esperada: {Cuenta.Currency}, omitiendo cuenta")
            End If
        Next

        Me.Response.CuentaList = Resultado

        ' Completed is set only after the list is assigned, once both remote calls have succeeded.
        Me.Response.Completed = True

    End Function

End Class


#End Region

#Region "ObtenerCuentasRalraLorV1CompletedEventArgs"

''' <summary>
''' Carries the result of an event-based asynchronous call, where results holds an object array
''' whose first element is the response.
''' </summary>
Public Class ObtenerCuentasRalraLorV1CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(results As Object, exception As Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result As RespuestaObtenerCuentasRalraLorV1
        Get
            ' This throws the stored exception when the call failed, or an exception when it was
            ' cancelled, so Result is never read from a failed call.
            MyBase.RaiseExceptionIfNecessary()
            Return CType(CType(Me.results, Object())(0), RespuestaObtenerCuentasRalraLorV1)
        End Get
    End Property

End Class

#End Region

#End Region
