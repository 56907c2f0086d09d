''' <summary>
''' Horizon versions and the changelog through the host (stubs/Servicios hosting IPelmeRiaService).
''' </summary>
Public Class VersionesTests

    ''' <summary>
    ''' Reads one value straight from the test database on the connection the local operations use,
    ''' bypassing the services. It gives Nothing when no row matches, which the changelog test
    ''' relies on.
    ''' </summary>
    Private Shared Function Leer(sql As String, ParamArray valores() As Object) As Object
        Return BaseDatosPrueba.Leer(OperacionLocalTests.Conexion, sql, valores)
    End Function

    <Fact>
    Public Async Function AVersionWithFilesIsCreatedListedInBothViewsAndDeleted() As Task
        ' Two files are attached, and only the second is marked excluded, so both the list of
        ' names and the flag can be checked per file.
        Dim datos As New VersionHorizonEnVersionesViewV1 With {.Fecha = Date.Today, .Nombre = "Versión de prueba", .Version = "1.02.5.0", .Usuario = "prueba",
            .VersionHorizonArchivoList = {New VersionHorizonArchivoEnVersionesViewV1 With {.Tipo = "Horizon", .Direccion = "Horizon", .Nombre = "Horizon.Principal.exe", .Checksum = "abc"},
                                          New VersionHorizonArchivoEnVersionesViewV1 With {.Tipo = "Horizon", .Direccion = "Horizon", .Nombre = "Viejo.dll", .EsExcluido = True}}.ToList}

        ' Creating a version asks for its data through a VersionHorizonPrompt. The handler fills
        ' in the prepared data and answers Successful so the operation goes on.
        Dim creada = (Await PelmeRiaOperacionesTests.PorServicio(New SolicitudNuevaVersionHorizonV1().Operacion()).
            AddPromptHandler(Function(p As VersionHorizonPrompt)
                                 p.VersionHorizon = datos
                                 Return HandlePromptResponses.Successful
                             End Function).ExecuteAsync()).VersionHorizon

        Dim enVersiones = (Await PelmeRiaOperacionesTests.PorServicio(New SolicitudObtenerVersionesHorizonEnVersionesViewV1 With {.IDVersionHorizonList = {creada.ID}.ToList}.Operacion()).ExecuteAsync()).VersionHorizonList.Single
        ' Names are sorted before comparing, so the order in which the view returns the files does
        ' not matter.
        Assert.Equal({"Horizon.Principal.exe", "Viejo.dll"}, enVersiones.VersionHorizonArchivoList.Select(Function(a) a.Nombre).OrderBy(Function(n) n).ToArray)
        Assert.True(enVersiones.VersionHorizonArchivoList.Single(Function(a) a.Nombre = "Viejo.dll").EsExcluido)
        Dim enActualizar = (Await PelmeRiaOperacionesTests.PorServicio(New SolicitudObtenerVersionesHorizonEnActualizarViewV1 With {.IDVersionHorizonList = {creada.ID}.ToList}.Operacion()).ExecuteAsync()).VersionHorizonList.Single
        ' The update view gives version and date as text, the date in day/month/year form.
        Assert.Equal({"1.02.5.0", Date.Today.ToString("dd/MM/yyyy")}, {enActualizar.Version, enActualizar.Fecha})

        Await PelmeRiaOperacionesTests.PorServicio(New SolicitudEliminarVersionHorizonV1 With {.ID = creada.ID}.Operacion()).ExecuteAsync()
        ' Once deleted, the version no longer appears in the listing.
        Assert.Empty((Await PelmeRiaOperacionesTests.PorServicio(New SolicitudObtenerVersionesHorizonEnVersionesViewV1 With {.IDVersionHorizonList = {creada.ID}.ToList}.Operacion()).ExecuteAsync()).VersionHorizonList)
        ' Any file row of the version left with an RStatus other than 0 fails this count.
        Assert.Equal(0, CInt(Leer("SELECT COUNT(*) FROM versionhorizonarchivo WHERE IDVersionHorizon = @p0 AND RStatus <> 0", creada.ID)))
    End Function

    <Fact>
    Public Async Function AChangelogEntryIsCreatedChangedListedAndDeleted() As Task
        ' The key goes with creating, changing and deleting the entry; the listing below runs
        ' without it.
        Dim apiKey = OperacionLocalTests.CrearCliente()
        ' A GUID in "N" form, 32 hex digits without hyphens, makes the ticket unique per run. It
        ' comes back below as the entry's description.
        Dim ticket = "Ventas: informe " & Guid.NewGuid.ToString("N")

        ' The form field "Versión" is answered with "uno". Instead of an entry, the response
        ' carries one prompt whose form holds the fault.
        Dim invalida = Await PelmeRiaOperacionesTests.ConFormulario(PelmeRiaOperacionesTests.PorServicio(New SolicitudNuevoChangelogV1 With {.Usuario = "prueba", .Ticket = ticket}.Operacion(), apiKey), "Versión", "uno").ExecuteAsync()
        Assert.Equal("Versión no válida", FormPrompt.Deserialize(Assert.Single(invalida.PromptContainers).SerializedPrompt).Fault)
        ' The same request with a well-formed version creates the entry and returns its ID.
        Dim id = (Await PelmeRiaOperacionesTests.ConFormulario(PelmeRiaOperacionesTests.PorServicio(New SolicitudNuevoChangelogV1 With {.Usuario = "prueba", .Ticket = ticket}.Operacion(), apiKey), "Versión", "1.02.5.0").ExecuteAsync()).Changelog.ID
        ' CONCAT_WS joins the four stored columns with spaces. An entry created without type or
        ' module gets 0 Novedad and 0 General.
        Assert.Equal("0 Novedad 0 General", CStr(Leer("SELECT CONCAT_WS(' ', Tipo, TipoString, Modulo, ModuloString) FROM changelog WHERE ID = @p0", id)))
        Await PelmeRiaOperacionesTests.ConFormulario(PelmeRiaOperacionesTests.PorServicio(New SolicitudModificarChangelogV1 With {.ID = id}.Operacion(), apiKey), "Versión", "1.02.6.0").ExecuteAsync()

        Dim entrada = (Await PelmeRiaOperacionesTests.PorServicio(New SolicitudObtenerChangelogsV1 With {.IDList = {id}.ToList}.Operacion()).ExecuteAsync()).ChangelogList.Single
        ' The listing shows type and module by name, and the ticket text as the description.
        Assert.Equal({"1.02.6.0", "Novedad", "General", ticket}, {entrada.VersionString, entrada.Tipo, entrada.Modulo, entrada.Descripcion})

        Await PelmeRiaOperacionesTests.PorServicio(New SolicitudEliminarChangelogV1 With {.ID = id}.Operacion(), apiKey).ExecuteAsync()
        ' Leer gives Nothing here, so the delete removes the changelog row itself rather than
        ' marking it.
        Assert.Null(Leer("SELECT ID FROM changelog WHERE ID = @p0", id))
    End Function

End Class
