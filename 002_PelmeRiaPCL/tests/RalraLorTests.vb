Imports System.ServiceModel
Imports PelmeRia.PCL.Principal.V1
Imports PelmeRia.PCL.RalraLor.V1

''' <summary>
''' The RalraLor V1 service through the host, whose replacement of the RalraLor API keeps members,
''' accounts and operations and checks the API key and the signature of what is sent.
''' </summary>
<Collection("Principal V1")>
Public Class RalraLorTests

    Private Const Cooperativa = PrincipalEnums.RalraLorServiceCooperativas.Chortitzer
    Private Const CuentaPagador = "654321"
    Private Const CelularPagador = "0981200200"

    ''' <summary>
    ''' The key the host signs with is made here, once, where the host reads it.
    ''' </summary>
    Public Sub New()
        PrincipalTests.Configurar()
        RalraLorServiceConfiguracion.Conexion = If(Environment.GetEnvironmentVariable("PELMERIA_TEST_RALRALOR"), "http://127.0.0.1:5080/RalraLor/V1/RalraLorService.svc")
        Dim archivo = If(Environment.GetEnvironmentVariable("RALRALOR_CLAVE_PRIVADA"), IO.Path.Combine(IO.Path.GetTempPath(), "ralralor-clave-privada.pem"))
        If Not IO.File.Exists(archivo) Then
            Using rsa = Global.System.Security.Cryptography.RSA.Create(2048)
                IO.File.WriteAllText(archivo, $"-----BEGIN PRIVATE KEY-----{vbLf}{Convert.ToBase64String(rsa.ExportPkcs8PrivateKey, Base64FormattingOptions.InsertLineBreaks)}{vbLf}-----END PRIVATE KEY-----{vbLf}")
            End Using
        End If
        Dim clave = Guid.NewGuid.ToString("N")
        OperacionLocalTests.Ejecutar("INSERT INTO broscoapikey (Nombre, `Key`, NumeroCuentaRalraLor, CooperativaRalraLor, NumeroDocumentoRalraLor, TipoDocumentoRalraLor, NombreMiembroRalraLor, APIKeyRalraLor) " &
                                     "VALUES ('Comercio', @p0, '123456', 0, '80012345', 'RUC', 'COMERCIAL DEL ESTE S.A.', 'clave-comercio-ralralor')", clave)
        Aplicacion.DatosSolicitud.APIKey = clave
    End Sub

    Private Shared Async Function Codigo() As Task(Of String)
        Using cliente As New Net.Http.HttpClient
            Return Await cliente.GetStringAsync($"http://127.0.0.1:5080/ralralor/mensajes/{CelularPagador}")
        End Using
    End Function

    Private Shared Async Function Crear(importe As Decimal) As Task(Of RalraLorServiceTransaccion)
        Dim metodo = (Await New ObtenerMetodosAprobacionRalraLorSolicitud With {.Cooperativa = Cooperativa, .NumeroCuenta = CuentaPagador}.Ejecutar(False)).MetodosAprobacion.Single
        Return (Await New CrearRalraLorServiceTransaccionSolicitud(Cooperativa, CuentaPagador, importe, metodo).Ejecutar(False)).Transaccion
    End Function

    <Fact>
    Public Async Function AMembersAccountsAndItsApprovalMethodAreFound() As Task
        Dim cuentas = (Await New ObtenerCuentasRalraLorSolicitud With {.Cooperativa = Cooperativa, .RUCCI = "1234567"}.Ejecutar(False)).Cuentas
        Assert.Equal(CuentaPagador, cuentas.Single.Numero)

        Dim metodo = (Await New ObtenerMetodosAprobacionRalraLorSolicitud With {.Cooperativa = Cooperativa, .NumeroCuenta = CuentaPagador}.Ejecutar(False)).MetodosAprobacion.Single
        Assert.Equal({"JUAN PEREZ", "1234567"}, {metodo.NombrePropietario, metodo.NumeroDocumentoPropietario})
    End Function

    <Fact>
    Public Async Function ATransactionIsCreatedConfirmedWithItsCodeReloadedAndListed() As Task
        Dim transaccion = Await Crear(150000)
        Assert.Equal(PrincipalEnums.RalraLorServiceEstados.Solicitado, transaccion.Estado)

        Dim incorrecto = Await Assert.ThrowsAnyAsync(Of FaultException)(Function() New ConfirmarRalraLorServiceTransaccionSolicitud(transaccion.ID, "000000").Ejecutar(False))
        Assert.Equal("Código incorrecto", incorrecto.Message)
        Dim confirmada = (Await New ConfirmarRalraLorServiceTransaccionSolicitud(transaccion.ID, Await Codigo()).Ejecutar(False)).Transaccion
        Assert.Equal(PrincipalEnums.RalraLorServiceEstados.CodigoConfirmado, confirmada.Estado)

        OperacionLocalTests.Ejecutar("UPDATE broscotransaccion SET Estado = 0 WHERE ID = @p0", transaccion.ID)
        Assert.Equal(PrincipalEnums.RalraLorServiceEstados.CodigoConfirmado, (Await New RecargarTransaccionSolicitud With {.ID = transaccion.ID}.Ejecutar(False)).Transaccion.Estado)
        Dim lista = (Await New ObtenerRalraLorServiceTransaccionesSolicitud With {.IDs = {transaccion.ID}.ToList, .CooperativaDebito = Cooperativa}.Ejecutar(False)).RalraLorServiceTransacciones
        Assert.Equal(150000D, lista.Single.Importe)
    End Function

    <Fact>
    Public Async Function AResentCodeReplacesTheFirst() As Task
        Dim transaccion = Await Crear(5000)
        Dim primero = Await Codigo()

        Await New ReenviarCodigoAprobacionRalraLorServiceTransaccionSolicitud(transaccion.ID).Ejecutar(False)
        Dim segundo = Await Codigo()

        Assert.NotEqual(primero, segundo)
        Assert.Equal("Código incorrecto", (Await Assert.ThrowsAnyAsync(Of FaultException)(Function() New ConfirmarRalraLorServiceTransaccionSolicitud(transaccion.ID, primero).Ejecutar(False))).Message)
        Assert.Equal(PrincipalEnums.RalraLorServiceEstados.CodigoConfirmado, (Await New ConfirmarRalraLorServiceTransaccionSolicitud(transaccion.ID, segundo).Ejecutar(False)).Transaccion.Estado)
    End Function

    Private Shared Comercio As String

    Private Shared Function Servicio(Of T As {IOperation, IServiceOperation})(op As T) As T
        Return PelmeRiaOperacionesTests.PorServicio(op, Comercio)
    End Function

    ''' <summary>
    ''' The newest operations: the merchant's RalraLor data stand on its client.
    ''' </summary>
    <Fact>
    Public Async Function TheNewestOperationsFindCreateConfirmResendReloadAndList() As Task
        Dim apiKey = OperacionLocalTests.CrearCliente()
        OperacionLocalTests.Ejecutar("UPDATE cliente SET APIKeyRalralor = 'clave-comercio-ralralor', CooperativaRalraLor = 0, NumeroCuentaRalraLor = '123456', " &
                                     "NumeroDocumentoRalraLor = '80012345', TipoDocumentoRalraLor = 'RUC', NombreMiembroRalraLor = 'COMERCIAL DEL ESTE S.A.' WHERE APIKey = @p0", apiKey)
        Comercio = apiKey

        Assert.Equal(CuentaPagador, (Await Servicio(New SolicitudObtenerCuentasRalraLorV1 With {.Cooperativa = Cooperativa, .RUCCI = "1234567"}.Operacion()).ExecuteAsync()).CuentaList.Single.Numero)
        Dim metodo = (Await Servicio(New SolicitudObtenerMetodosAprobacionRalraLorV1 With {.Cooperativa = Cooperativa, .NumeroCuenta = CuentaPagador}.Operacion()).ExecuteAsync()).MetodoAprobacionList.Single
        Dim creada = (Await Servicio(New SolicitudCrearTransaccionRalraLorV1 With {.Cooperativa = Cooperativa, .NumeroCuenta = CuentaPagador, .Importe = 70000, .MetodoAprobacion = metodo}.Operacion()).ExecuteAsync()).Transaccion
        Dim primero = Await Codigo()
        Await Servicio(New SolicitudReenviarCodigoAprobacionRalraLorV1 With {.IDTransaccion = creada.ID}.Operacion()).ExecuteAsync()
        Dim incorrecto = Await Assert.ThrowsAnyAsync(Of FaultException)(Function() Servicio(New SolicitudConfirmarTransaccionRalraLorV1 With {.IDTransaccion = creada.ID, .CodigoAprobacion = primero}.Operacion()).ExecuteAsync())
        Dim confirmada = (Await Servicio(New SolicitudConfirmarTransaccionRalraLorV1 With {.IDTransaccion = creada.ID, .CodigoAprobacion = Await Codigo()}.Operacion()).ExecuteAsync()).Transaccion
        OperacionLocalTests.Ejecutar("UPDATE broscotransaccionv2 SET Estado = 0 WHERE ID = @p0", creada.ID)
        Dim recargada = (Await Servicio(New SolicitudRecargarTransaccionRalraLorV1 With {.ID = creada.ID}.Operacion()).ExecuteAsync()).Transaccion
        Dim lista = (Await Servicio(New SolicitudObtenerTransaccionesRalraLorV1 With {.IDs = {creada.ID}.ToList, .CooperativaDebito = Cooperativa}.Operacion()).ExecuteAsync()).TransaccionList

        Assert.Equal(CInt(PrincipalEnums.RalraLorServiceEstados.Solicitado), creada.Estado)
        Assert.Equal("Código incorrecto", incorrecto.Message)
        Assert.Equal({CInt(PrincipalEnums.RalraLorServiceEstados.CodigoConfirmado), CInt(PrincipalEnums.RalraLorServiceEstados.CodigoConfirmado)}, {confirmada.Estado, recargada.Estado})
        Assert.Equal(70000D, lista.Single.Importe)
    End Function

End Class
