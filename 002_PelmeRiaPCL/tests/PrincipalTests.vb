Imports System.ServiceModel
Imports PelmeRia.PCL.Principal.V1

''' <summary>
''' Principal V1 requests as a client program makes them: the request built, then Ejecutar with the
''' host's address (stubs/Servicios hosting IPrincipalService), and the rows checked in MariaDB. One
''' collection (with the requests built on Principal V1), so no two tests change the shared settings at once.
''' </summary>
<Collection("Principal V1")>
Public Class PrincipalTests

    Private Shared ReadOnly Servicio As String = If(Environment.GetEnvironmentVariable("PELMERIA_TEST_PRINCIPAL"),
        "http://127.0.0.1:5080/Principal/V1/PrincipalService.svc")

    ''' <summary>
    ''' A client program sets the address and a handler; this one hands every failure to the test.
    ''' </summary>
    Public Sub New()
        Configurar()
    End Sub

    Friend Shared Sub Configurar()
        PrincipalConfiguracion.Conexion = Servicio
        Aplicacion.ExcepcionHandler = Function(solicitud, ex, sync) Task.FromException(Of Boolean)(ex)
        Aplicacion.DatosSolicitud = New DatosSolicitud
    End Sub

    Friend Shared Function Leer(sql As String, ParamArray valores() As Object) As Object
        Return BaseDatosPrueba.Leer(OperacionLocalTests.Conexion, sql, valores)
    End Function

    ''' <summary>
    ''' Stores a client with a BCrypt password and logs in as it; answers its ID.
    ''' </summary>
    Friend Shared Async Function Entrar(Optional administrador As Boolean = False) As Task(Of Integer)
        Dim usuario = "u" & Guid.NewGuid.ToString("N").Substring(0, 12)
        Dim id = OperacionLocalTests.Ejecutar("INSERT INTO cliente (Nombre, Username, PasswordHash, EsAdministrador) VALUES (@p0, @p1, @p2, @p3)",
                                             "Cliente " & usuario, usuario, BCrypt.Net.BCrypt.EnhancedHashPassword("clave"), If(administrador, 1, 0))
        Aplicacion.DatosSolicitud.UsernameEncoded = usuario.Encode
        Await New LoginSolicitud("clave".Encode).Ejecutar(False)
        Return id
    End Function

    Friend Shared Async Function Falla(Of T)(ejecutar As Func(Of Task(Of T))) As Task(Of String)
        Return (Await Assert.ThrowsAnyAsync(Of FaultException)(Function() ejecutar())).Message
    End Function

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Async Function LoginIssuesATokenThatLaterRequestsSend(porServicio As Boolean) As Task
        If Not porServicio Then PrincipalConfiguracion.Conexion = OperacionLocalTests.Conexion
        Dim id = Await Entrar()

        Assert.Equal(id, CInt(Leer("SELECT IDCliente FROM token WHERE GUID = @p0 AND RStatus = 1", Aplicacion.DatosSolicitud.Token)))
        Assert.NotEmpty(CStr(Leer("SELECT APIKey FROM cliente WHERE ID = @p0", id)))
        ' The first login creates the network password; the client's NULL columns stay NULL.
        Assert.NotEmpty(CStr(Leer("SELECT ContraseniaRedEncoded FROM cliente WHERE ID = @p0", id)))
        Assert.Equal(1, CInt(Leer("SELECT DireccionActualizacion IS NULL AND ServidorBD IS NULL AND ContraseniaBD IS NULL FROM cliente WHERE ID = @p0", id)))
        Dim descripcion = "logear " & Guid.NewGuid.ToString("N")
        Await New LogearSolicitud(Principal.V1.Log.NivelLog.Informacion, descripcion).Ejecutar(False)
        Assert.Equal(id, CInt(Leer("SELECT IDCliente FROM log WHERE Descripcion = @p0", descripcion)))
    End Function

    ''' <summary>
    ''' A request made through the host closes its channel and the channel's factory, so no
    ''' connection to the host stays open after it; only another collection's call in flight may.
    ''' </summary>
    <Fact>
    Public Async Function RequestsThroughTheHostLeaveNoConnectionOpen() As Task
        Await Entrar()
        Dim abiertas = Function() Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().GetActiveTcpConnections().
            Count(Function(c) c.RemoteEndPoint.Port = New Uri(Servicio).Port AndAlso c.State = Net.NetworkInformation.TcpState.Established)
        Dim antes = abiertas()
        For i = 1 To 10
            Await New ObtenerTipoCambiosSolicitud With {.Monedas = New List(Of String) From {"USD"}}.Ejecutar(False)
            Await New ObtenerTipoCambiosSolicitud With {.Monedas = New List(Of String) From {"USD"}}.Ejecutar(True)
        Next
        Assert.InRange(abiertas() - antes, Integer.MinValue, 5)
    End Function

    <Fact>
    Public Async Function WrongPasswordBadTokenAndNonAdministratorFault() As Task
        Await Entrar()

        Assert.Equal("Usuario o contrasenia invalido", Await Falla(Function() New LoginSolicitud("otra".Encode).Ejecutar(False)))
        Assert.Equal(SolicitudServicio.ERROR_NO_AUTORIZADO, Await Falla(Function() New ObtenerClientesSolicitud().Ejecutar(False)))
        Aplicacion.DatosSolicitud.Token = Guid.NewGuid.ToString
        Assert.Equal(SolicitudServicio.ERROR_AUTENTICAR, Await Falla(Function() New ObtenerClientesSolicitud().Ejecutar(False)))
        Aplicacion.DatosSolicitud.Token = Nothing
        Assert.Equal(SolicitudServicio.ERROR_AUTENTICAR, Await Falla(Function() New GuardarClienteProgramaSolicitud(New Principal.V1.ClientePrograma With {.IDCliente = 1, .TipoArchivo = Principal.V1.ClientePrograma.ArchivoTipo.Horizon}).Ejecutar(False)))
    End Function

    <Fact>
    Public Async Function AnAdministratorCreatesChangesListsAndDeletesAClient() As Task
        Await Entrar(administrador:=True)

        Dim nuevo = (Await New GuardarClienteSolicitud(New Cliente With {.Nombre = "Nuevo", .Username = "n" & Guid.NewGuid.ToString("N")}).Ejecutar(False)).Cliente
        Assert.Equal("Nuevo", CStr(Leer("SELECT Nombre FROM cliente WHERE ID = @p0", nuevo.ID)))
        nuevo.Nombre = "Cambiado"
        Dim cambiado = (Await New GuardarClienteSolicitud(nuevo).Ejecutar(False)).Cliente
        Assert.Equal("Cambiado", (Await New ObtenerClientesSolicitud With {.IDs = {nuevo.ID}.ToList}.Ejecutar(False)).Clientes.Single.Nombre)
        cambiado.RStatus = 0
        Await New GuardarClienteSolicitud(cambiado).Ejecutar(False)

        Assert.Equal(0, CInt(Leer("SELECT RStatus FROM cliente WHERE ID = @p0", nuevo.ID)))
        Assert.Empty((Await New ObtenerClientesSolicitud With {.IDs = {nuevo.ID}.ToList}.Ejecutar(False)).Clientes)
    End Function

    <Fact>
    Public Async Function StaleCopiesOtherClientsAndClientsWithFilesAreRefused() As Task
        Dim id = Await Entrar()
        OperacionLocalTests.Ejecutar("INSERT INTO clientearchivo (IDCliente, Nombre) VALUES (@p0, 'contrato.pdf')", id)
        Dim otro = OperacionLocalTests.Ejecutar("INSERT INTO cliente (Nombre) VALUES ('Otro')")
        Assert.Equal(SolicitudServicio.ERROR_NO_AUTORIZADO, Await Falla(Function() New GuardarClienteSolicitud(New Cliente With {.ID = otro, .Nombre = "Mío"}).Ejecutar(False)))
        Assert.Equal(SolicitudServicio.ERROR_NO_AUTORIZADO, Await Falla(Function() New GuardarClienteArchivoSolicitud(New Principal.V1.ClienteArchivo With {.IDCliente = otro, .Nombre = "x"}).Ejecutar(False)))

        Await Entrar(administrador:=True)
        ' Change times count to the second: the stored one is put a minute back, so the next save differs.
        OperacionLocalTests.Ejecutar("UPDATE cliente SET FH_Modificacion = NOW() - INTERVAL 1 MINUTE WHERE ID = @p0", id)
        Dim cliente = (Await New ObtenerClientesSolicitud With {.IDs = {id}.ToList}.Ejecutar(False)).Clientes.Single
        cliente.Comentario = "primera"
        Await New GuardarClienteSolicitud(cliente).Ejecutar(False)
        cliente.Comentario = "copia vieja"
        Assert.StartsWith("Se ha detectado una modificación", Await Falla(Function() New GuardarClienteSolicitud(cliente).Ejecutar(False)))
        cliente = (Await New ObtenerClientesSolicitud With {.IDs = {id}.ToList}.Ejecutar(False)).Clientes.Single
        cliente.RStatus = 0
        Assert.Equal("Todavia existen archivos relacionados", Await Falla(Function() New GuardarClienteSolicitud(cliente).Ejecutar(False)))
        Assert.Equal(1, CInt(Leer("SELECT RStatus FROM cliente WHERE ID = @p0", id)))
    End Function

    <Fact>
    Public Async Function AClientSavesAndListsItsOwnFilesAndPrograms() As Task
        Dim id = Await Entrar()

        Await New GuardarClienteArchivoSolicitud(New Principal.V1.ClienteArchivo With {.IDCliente = id, .Nombre = "factura.xml"}).Ejecutar(False)
        Dim programa = (Await New GuardarClienteProgramaSolicitud(New Principal.V1.ClientePrograma With {
            .IDCliente = id, .Nombre = "Horizon", .TipoArchivo = Principal.V1.ClientePrograma.ArchivoTipo.Horizon, .NombreBD = "horizon"}).Ejecutar(False)).ClientePrograma

        Assert.Equal("factura.xml", (Await New ObtenerClienteArchivosSolicitud With {.IDClientes = {id}.ToList}.Ejecutar(False)).ClienteArchivos.Single.Nombre)
        Assert.Equal(programa.ID, (Await New ObtenerClienteProgramasSolicitud With {.IDClientes = {id}.ToList}.Ejecutar(False)).ClienteProgramas.Single.ID)
        Assert.Equal("horizon", CStr(Leer("SELECT NombreBD FROM clienteprograma WHERE ID = @p0 AND IDCliente = @p1", programa.ID, id)))
    End Function

    <Fact>
    Public Async Function AProgramTakesItsUnitsLastCompleteBackupAndStaysWhileUnitsReferToIt() As Task
        Dim id = Await Entrar()
        Dim programa = (Await New GuardarClienteProgramaSolicitud(New Principal.V1.ClientePrograma With {
            .IDCliente = id, .Nombre = "Horizon", .TipoArchivo = Principal.V1.ClientePrograma.ArchivoTipo.Horizon}).Ejecutar(False)).ClientePrograma
        Dim viejo = OperacionLocalTests.Ejecutar("INSERT INTO unidadcontrolhistorico (IDUnidadControl, IDZipHistorico, EsCompleto, FechaHoraDump) VALUES (0, 0, 1, NOW() - INTERVAL 1 DAY)")
        Dim nuevo = OperacionLocalTests.Ejecutar("INSERT INTO unidadcontrolhistorico (IDUnidadControl, IDZipHistorico, EsCompleto, FechaHoraDump) VALUES (0, 0, 1, NOW())")
        OperacionLocalTests.Ejecutar("INSERT INTO unidadcontrol (IDClientePrograma, Direccion, IDUltimoHistoricoCompleto) VALUES (@p0, 'datos', @p1), (@p0, 'fotos', @p2)", programa.ID, viejo, nuevo)

        programa.Nombre = "Horizon Central"
        programa = (Await New GuardarClienteProgramaSolicitud(programa).Ejecutar(False)).ClientePrograma

        Assert.Equal(nuevo, CInt(Leer("SELECT IDUltimoHistoricoCompleto FROM clienteprograma WHERE ID = @p0", programa.ID)))
        programa.RStatus = RStatus.Eliminado
        Assert.Equal("Todavia existen unidades control relacionados", Await Falla(Function() New GuardarClienteProgramaSolicitud(programa).Ejecutar(False)))
        Assert.Equal(1, CInt(Leer("SELECT RStatus FROM clienteprograma WHERE ID = @p0", programa.ID)))
    End Function

    <Fact>
    Public Async Function LogsAreWrittenAndListedByDayAndLevel() As Task
        Await Entrar(administrador:=True)
        Dim descripcion = "advertencia " & Guid.NewGuid.ToString("N")

        Await New Principal.V1.Log With {.Nivel = Principal.V1.Log.NivelLog.Advertencia, .FechaHora = Date.Now, .Descripcion = descripcion}.GuardarSolicitud.Ejecutar(False)

        Dim hoy = Date.Today
        Assert.Contains((Await New ObtenerLogsSolicitud(hoy, hoy, False, False, True, False).Ejecutar(False)).Logs, Function(l) l.Descripcion = descripcion)
        Assert.DoesNotContain((Await New ObtenerLogsSolicitud(hoy, hoy, True, True, False, True).Ejecutar(False)).Logs, Function(l) l.Descripcion = descripcion)
        Assert.DoesNotContain((Await New ObtenerLogsSolicitud(hoy.AddDays(-1), hoy.AddDays(-1), True, True, True, True).Ejecutar(False)).Logs, Function(l) l.Descripcion = descripcion)
    End Function

    <Fact>
    Public Async Function AnAdministratorSavesChangesAndListsChangelogEntries() As Task
        Await Entrar(administrador:=True)
        Dim entrada = (Await New GuardarChangelogSolicitud(New Principal.V1.Changelog With {
            .VersionCodigo = 10205000, .Fecha = Date.Today, .Tipo = Principal.V1.Changelog.TipoChangelog.Novedad,
            .Modulo = Principal.V1.Changelog.ModuloChangelog.Ventas, .Descripcion = "Ventas: nuevo informe", .Usuario = "prueba"}).Ejecutar(False)).Changelog

        entrada.Descripcion = "Ventas: nuevo informe mensual"
        Await New GuardarChangelogSolicitud(entrada).Ejecutar(False)

        Dim guardada = (Await New ObtenerChangelogsSolicitud With {.IDs = {entrada.ID}.ToList}.Ejecutar(False)).Changelogs.Single
        Assert.Equal("Ventas: nuevo informe mensual", guardada.Descripcion)
        Assert.Equal(Principal.V1.Changelog.ModuloChangelog.Ventas, guardada.Modulo)
        Assert.Equal(CInt(Principal.V1.Changelog.ModuloChangelog.Ventas), CInt(Leer("SELECT Modulo FROM changelog WHERE ID = @p0", entrada.ID)))
    End Function

    <Fact>
    Public Async Function AnAdministratorSavesAPIKeysAndRalraLorKeysThatAreFoundByKey() As Task
        Dim id = Await Entrar(administrador:=True)
        Dim clave = Guid.NewGuid.ToString("N")
        Dim apiKey = (Await New GuardarAPIKeySolicitud(New APIKey With {.Nombre = "Integración", .APIKey = clave, .IDCliente = id}).Ejecutar(False)).APIKey
        Dim ralraLorID = OperacionLocalTests.Ejecutar("INSERT INTO broscoapikey (Nombre, `Key`, APIKeyRalraLor) VALUES ('Cobros', @p0, 'rk4-cobros')", clave)
        Dim ralraLor = (Await New ObtenerRalraLorAPIKeysSolicitud With {.IDs = {ralraLorID}.ToList}.Ejecutar(False)).APIKeys.Single
        ralraLor.Nombre = "Cobros en línea"
        Await New GuardarRalraLorAPIKeySolicitud(ralraLor).Ejecutar(False)
        ' The RalraLor credential doesn't travel; the save keeps the stored one.
        Assert.Equal("rk4-cobros", CStr(Leer("SELECT APIKeyRalraLor FROM broscoapikey WHERE ID = @p0", ralraLorID)))

        Aplicacion.DatosSolicitud.Token = Nothing
        Assert.Equal(apiKey.ID, (Await New ObtenerAPIKeysSolicitud With {.Key = clave}.Ejecutar(False)).APIKeys.Single.ID)
        Assert.Equal("Cobros en línea", (Await New ObtenerRalraLorAPIKeysSolicitud With {.Key = clave}.Ejecutar(False)).APIKeys.Single.Nombre)
    End Function

End Class
