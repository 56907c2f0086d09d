Imports PelmeRia.PCL.Operaciones
Imports System.ServiceModel
Imports PelmeRia.PCL.Principal.V1
Imports PelmeRia.PCL.RalraLor
Imports PelmeRia.PCL.RalraLor.V1

''' <summary>
''' Its base class is typed by request and response; the constructor wires the client calls, and
''' ProcessAsync validates, calls RalraLor, then stores the transaction.
''' </summary>
Public Class OperacionCrearTransaccionRalraLorV1
    Inherits PelmeRiaOperacionV1(Of SolicitudCrearTransaccionRalraLorV1, RespuestaCrearTransaccionRalraLorV1)

    Public Sub New()
        MyBase.New()
        ' Both lambdas read Request when invoked, not when built, so setting Request after New, as
        ' SolicitudCrearTransaccionRalraLorV1.Operacion does, is enough. AsyncMethod turns the
        ' Begin/End pair into a Task through FromAsync, with Nothing as state.
        Method =
           Function()
               Return Client.CrearTransaccionRalraLorV1(Request)
           End Function
        AsyncMethod =
            Function()
                Return Task(Of RespuestaCrearTransaccionRalraLorV1).Factory.FromAsync(AddressOf Client.BeginCrearTransaccionRalraLorV1, AddressOf Client.EndCrearTransaccionRalraLorV1, Request, Nothing)
            End Function
    End Sub

    Public Overrides Property Method As Func(Of RespuestaCrearTransaccionRalraLorV1)

    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaCrearTransaccionRalraLorV1))

    ''' <summary>
    ''' sync is passed unchanged to every helper call that takes it.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Dim Cliente = Await AutenticarClienteAsync(sync, db)
        ' Both checks run before anything is sent or stored; MetodoAprobacion is read below for
        ' the owner name, document and delivery address.
        If Request.NumeroCuenta Is Nothing Then Throw FaultException("Numero cuenta no definida")
        If Request.MetodoAprobacion Is Nothing Then Throw FaultException("Método de aprobación no definido")
        ' The merchant's own account is credited unless the request names another one.
        Dim cooperativaCredito = If(Request.NumeroCuentaCredito Is Nothing, CType(Cliente.CooperativaRalraLor, Principal.V1.PrincipalEnums.RalraLorServiceCooperativas), Request.CooperativaCredito)
        ' The new GUID identifies the operation to RalraLor, and the reload operation later
        ' queries the service with this same GUID.
        Dim transaccion As New RalraLorTransaccion With {.IDCliente = Cliente.ID, .GUID = Guid.NewGuid.ToString, .FechaCreacion = Date.Now,
            .CooperativaDebito = Request.Cooperativa, .CuentaDebito = Request.NumeroCuenta, .CooperativaCredito = cooperativaCredito,
            .CuentaCredito = If(Request.NumeroCuentaCredito, Cliente.NumeroCuentaRalraLor), .NombreDebito = Request.MetodoAprobacion.NombrePropietario,
            .Importe = Request.Importe, .DireccionAprobacion = Request.MetodoAprobacion.DireccionMetodoAprobacion}
        Await LogDetalle(sync, db, $"Solicitando transacción RalraLor '{transaccion.GUID}'")
        ' Debit side: payer and request account; credit side: the client's own document and name
        ' with the credit cooperative and account chosen above. Any nonzero
        ' AmbientePruebasRalraLor becomes True.
        Dim respuesta = Await RalraLorClient.Instance.RequestOperationAsync(Cliente.APIKeyRalralor, Cliente.AmbientePruebasRalraLor <> 0, transaccion.GUID, Request.MetodoAprobacion.TipoMetodoAprobacion,
            New RalraLorEntidad(RalraLorServiceExtensions.ObtenerDocumentTypeRalraLor(Request.MetodoAprobacion.TipoDocumentoPropietario), Request.MetodoAprobacion.NumeroDocumentoPropietario, transaccion.NombreDebito),
            transaccion.DireccionAprobacion, New RalraLorAccount(RalraLorServiceExtensions.ObtenerCooperativaRalraLor(Request.Cooperativa), transaccion.CuentaDebito),
            New RalraLorEntidad(RalraLorServiceExtensions.ObtenerDocumentTypeRalraLor(Cliente.TipoDocumentoRalraLor), Cliente.NumeroDocumentoRalraLor, Cliente.NombreMiembroRalraLor),
            New RalraLorAccount(RalraLorServiceExtensions.ObtenerCooperativaRalraLor(cooperativaCredito), transaccion.CuentaCredito), transaccion.FechaCreacion, transaccion.Importe)
        ' Tokens from the reply are copied before saving; if the service call throws, the record
        ' is never added to the database.
        transaccion.ApprovalToken = respuesta.ApprovalToken
        transaccion.OperationID = respuesta.OperationID
        transaccion.SFAToken = respuesta.SFAEntry.Token
        transaccion.SFAType = respuesta.SFAEntry.Type
        ' The response is filled only after SaveChanges returns, so Completed is set only for a
        ' stored transaction.
        Await db.AddAsyncSync(sync, transaccion)
        Await db.SaveChangesAsyncSync(sync)
        Response.Transaccion = transaccion.GenerarDTOV1
        Response.Completed = True
    End Function

End Class
