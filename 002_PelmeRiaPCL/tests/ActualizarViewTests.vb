''' <summary>
''' The two calls the launcher makes at start: the client's update folders and programs, and the
''' files of a version.
''' </summary>
Public Class ActualizarViewTests

    ''' <summary>
    ''' PELMERIA_TEST_SERVICIO overrides the local default address; the web test needs a service
    ''' listening there.
    ''' </summary>
    Friend Shared ReadOnly Servicio As String = If(Environment.GetEnvironmentVariable("PELMERIA_TEST_SERVICIO"),
        "http://127.0.0.1:5080/PelmeRiaService.svc")

    ''' <summary>
    ''' INSERT…SELECT ties the program to the client that owns the API key, so an unknown key
    ''' inserts nothing; the tests use 1 for live programs and 0 for a deleted one.
    ''' </summary>
    Private Shared Function CrearPrograma(apiKey As String, nombre As String, Optional rStatus As Short = 1) As Integer
        Return OperacionLocalTests.Ejecutar("INSERT INTO clienteprograma (IDCliente, Nombre, TipoArchivo, NombreBD, RStatus) SELECT ID, @p1, 1, 'horizon', @p2 FROM cliente WHERE APIKey = @p0",
                                            apiKey, nombre, rStatus)
    End Function

    ''' <summary>
    ''' Builds from a new request on each call, so tests share no connection or prompt handlers.
    ''' </summary>
    Private Shared Function Informaciones() As OperacionObtenerInformacionesActualizarViewV1
        Return New SolicitudObtenerInformacionesActualizarViewV1().Operacion()
    End Function

    <Fact>
    Public Sub TheKeysClientGivesItsFoldersAndItsLivePrograms()
        ' A second client with its own program shows that only the key's client is read.
        Dim otro = OperacionLocalTests.CrearCliente("C:\Otro")
        CrearPrograma(otro, "Programa de otro cliente")
        Dim apiKey = OperacionLocalTests.CrearCliente("C:\Sistema\Actualizaciones B")
        CrearPrograma(apiKey, "Casa Central")
        CrearPrograma(apiKey, "Sucursal")
        ' RStatus 0 must keep this program out of the expected list.
        CrearPrograma(apiKey, "Borrado", 0)
        Dim op = Informaciones().WithConnection(OperacionLocalTests.Conexion)
        ' Responder(apiKey) is the only handler, so the local run's prompts are answered with this
        ' client's key.
        op.PromptHandlers = New List(Of Func(Of PromptContainer, Boolean, Task(Of HandlePromptResponses?))) From {OperacionLocalTests.Responder(apiKey)}

        Dim respuesta = op.Execute()

        Assert.True(respuesta.Completed)
        Assert.Equal("C:\Sistema\Actualizaciones B", respuesta.DireccionCarpetaActualizaciones)
        ' The two live programs are expected in insertion order, and the deleted one must be
        ' absent.
        Assert.Equal({"Casa Central", "Sucursal"}, respuesta.ClienteProgramaList.Select(Function(p) p.Nombre).ToArray)
        ' CrearPrograma inserts TipoArchivo 1 for every program, and each comes back with Tipo
        ' "Horizon".
        Assert.All(respuesta.ClienteProgramaList, Sub(p) Assert.Equal("Horizon", p.Tipo))
    End Sub

    <Fact>
    Public Sub VersionFilesLeaveOutExcludedFilesAndOtherVersions()
        ' The value Ejecutar returns serves below as the version's ID, linking files to it.
        Dim version = OperacionLocalTests.Ejecutar("INSERT INTO versionhorizon (Nombre, Version) VALUES ('prueba', '1.02.4.0')")
        Dim otraVersion = OperacionLocalTests.Ejecutar("INSERT INTO versionhorizon (Nombre, Version) VALUES ('otra', '1.02.5.0')")
        Const insertar = "INSERT INTO versionhorizonarchivo (IDVersionHorizon, Tipo, Direccion, Nombre, Checksum, EsExcluido) VALUES (@p0, 'Horizon', 'Horizon', @p1, 'abc', @p2)"
        OperacionLocalTests.Ejecutar(insertar, version, "Horizon.Principal.exe", 0)
        ' EsExcluido 1 must drop this file; the other version's file is dropped by the ID filter.
        OperacionLocalTests.Ejecutar(insertar, version, "Excluido.dll", 1)
        OperacionLocalTests.Ejecutar(insertar, otraVersion, "Otro.dll", 0)
        Dim op = New SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1 With {.IDVersionHorizonList = {version}.ToList}.Operacion().WithConnection(OperacionLocalTests.Conexion)

        ' Assert.Single fails unless exactly one file comes back.
        Dim archivo = Assert.Single(op.Execute().VersionHorizonArchivoList)

        Assert.Equal({"Horizon", "Horizon", "Horizon.Principal.exe", "abc"}, {archivo.Tipo, archivo.Direccion, archivo.Nombre, archivo.Checksum})
    End Sub

    ''' <summary>
    ''' Over the web the service sends its prompts back and the caller's handlers answer them; a
    ''' key the service refused is not sent again.
    ''' </summary>
    <Fact>
    Public Async Function ThroughTheServiceTheHandlersAnswerThePrompts() As Task
        Dim apiKey = OperacionLocalTests.CrearCliente("C:\Web")
        CrearPrograma(apiKey, "Programa web")
        ' Sets the device name and reports success, as a user answering that prompt would.
        Dim dispositivo = Function(p As NombreDispositivoPrompt)
                              p.NombreDispositivo = "PC-WEB"
                              Return HandlePromptResponses.Successful
                          End Function

        Dim respuesta = Await Informaciones().WithConnection(Servicio).AddAPIKeyPromptHandler(apiKey).AddNombreDispositivoPromptHandler(dispositivo).
            AddNombreAplicacionPromptHandler().AddVersionAplicacionPromptHandler().ExecuteAsync()
        ' The service refuses an unknown key, and the key is not sent again, so this call ends
        ' incomplete with the prompt pending.
        Dim rechazada = Await Informaciones().WithConnection(Servicio).AddAPIKeyPromptHandler("clave-inexistente").AddNombreDispositivoPromptHandler(dispositivo).
            AddNombreAplicacionPromptHandler().AddVersionAplicacionPromptHandler().ExecuteAsync()

        Assert.Equal("C:\Web", respuesta.DireccionCarpetaActualizaciones)
        Assert.Equal("Programa web", Assert.Single(respuesta.ClienteProgramaList).Nombre)
        Assert.False(rechazada.Completed)
        ' The refusal comes back inside the serialized APIKeyPrompt, whose Fault holds the
        ' service's message.
        Assert.Equal("API Key no encontrado", APIKeyPrompt.Deserialize(Assert.Single(rechazada.PromptContainers).SerializedPrompt).Fault)
    End Function

End Class
