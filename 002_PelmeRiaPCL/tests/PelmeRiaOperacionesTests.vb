Imports System.ServiceModel

''' <summary>
''' The newest-generation operations on clients, their programs and the log, through the host
''' (stubs/Servicios hosting IPelmeRiaService) as a client program calls them. In the Principal V1
''' collection, since a download package there gives every client a file.
''' </summary>
<Collection("Principal V1")>
Public Class PelmeRiaOperacionesTests

    ''' <summary>
    ''' Sets up an operation as a client program calls it. It connects to the service address the
    ''' update view tests use, adds the API key handler with the given key (empty by default), a
    ''' device name handler answering "PC-PRUEBA", and the default application name and version
    ''' handlers.
    ''' </summary>
    Friend Shared Function PorServicio(Of T As {IOperation, IServiceOperation})(op As T, Optional apiKey As String = "") As T
        Return op.WithConnection(ActualizarViewTests.Servicio).AddAPIKeyPromptHandler(apiKey).
            AddNombreDispositivoPromptHandler(Function(p)
                                                  p.NombreDispositivo = "PC-PRUEBA"
                                                  Return HandlePromptResponses.Successful
                                              End Function).AddNombreAplicacionPromptHandler().AddVersionAplicacionPromptHandler()
    End Function

    ''' <summary>
    ''' Answers the operation's form: each text input whose title is given gets the value after it;
    ''' a form the service refused is not answered again.
    ''' </summary>
    Friend Shared Function ConFormulario(Of T As IOperation)(op As T, ParamArray tituloValor() As String) As T
        ' Titles and values come as one flat array, with each value right after its title.
        Return op.AddPromptHandler(Function(f As FormPrompt)
                                       ' A form that carries a fault was refused. Answering
                                       ' Unsuccessful keeps the same answers from going again, so
                                       ' the operation returns incomplete with that fault.
                                       If Not String.IsNullOrEmpty(f.Fault) Then Return HandlePromptResponses.Unsuccessful
                                       For Each contenedor In f.InputGroups.SelectMany(Function(g) g.InputContainers)
                                           ' Every input is read as a text input; those whose
                                           ' title is not in the array are serialized back
                                           ' unchanged.
                                           Dim entrada = TextInput.DeserializeInput(contenedor.SerializedInput)
                                           Dim i = Array.IndexOf(tituloValor, entrada.Title)
                                           If i >= 0 Then entrada.Text = tituloValor(i + 1)
                                           contenedor.SerializedInput = entrada.SerializeInput
                                       Next
                                       Return HandlePromptResponses.Successful
                                   End Function)
    End Function

    Private Shared Function Leer(sql As String, ParamArray valores() As Object) As Object
        Return BaseDatosPrueba.Leer(OperacionLocalTests.Conexion, sql, valores)
    End Function

    <Fact>
    Public Async Function LoginGivesTheAPIKeyAndTheNetworkPasswordAndAWrongPasswordFaults() As Task
        Dim usuario = "u" & Guid.NewGuid.ToString("N").Substring(0, 12)
        ' The password is stored as an enhanced BCrypt hash, and logging in with "clave" is
        ' checked against it.
        Dim id = OperacionLocalTests.Ejecutar("INSERT INTO cliente (Nombre, Username, PasswordHash) VALUES ('Login', @p0, @p1)", usuario, BCrypt.Net.BCrypt.EnhancedHashPassword("clave"))

        Dim login = Await PorServicio(New SolicitudLoginV1 With {.Username = usuario, .Password = "clave"}.Operacion()).ExecuteAsync()
        ' The network password request runs under the API key that the login answered.
        Dim red = Await PorServicio(New SolicitudObtenerContraseniaRedV1().Operacion(), login.APIKey).ExecuteAsync()

        Assert.Equal(CStr(Leer("SELECT APIKey FROM cliente WHERE ID = @p0", id)), login.APIKey)
        Assert.Equal(CStr(Leer("SELECT ContraseniaRedEncoded FROM cliente WHERE ID = @p0", id)), red.ContraseniaRedEncoded)
        ' The decoded network password must be four lowercase letters, "@", four lowercase letters
        ' and three digits.
        Assert.Matches("^[a-z]{4}@[a-z]{4}[0-9]{3}$", red.ContraseniaRedEncoded.Decode)
        ' A wrong password raises a FaultException whose message is the service's own text.
        Dim falla = Await Assert.ThrowsAnyAsync(Of FaultException)(Function() PorServicio(New SolicitudLoginV1 With {.Username = usuario, .Password = "otra"}.Operacion()).ExecuteAsync())
        Assert.Equal("Contraseña incorrecta", falla.Message)
    End Function

    <Fact>
    Public Async Function ALogWrittenIsListedByDayAndLevelForAnAdministrator() As Task
        Dim apiKey = OperacionLocalTests.CrearCliente()
        Dim administrador = OperacionLocalTests.CrearCliente()
        ' The second client is made an administrator directly in the database; only it may list
        ' logs.
        OperacionLocalTests.Ejecutar("UPDATE cliente SET EsAdministrador = 1 WHERE APIKey = @p0", administrador)
        Dim descripcion = "advertencia " & Guid.NewGuid.ToString("N")

        ' The log entry is written with the first client's key at warning level.
        Await PorServicio(New SolicitudLogearV1 With {.Nivel = Log.NivelLog.Advertencia, .Descripcion = descripcion}.Operacion(), apiKey).ExecuteAsync()

        ' consulta lists today's logs as the administrator. Information is always included and
        ' warnings only on request, so the new entry shows only with True.
        Dim consulta = Function(advertencias As Boolean) PorServicio(New SolicitudObtenerLogsEnLogViewV1 With {.FechaInicio = Date.Today, .FechaFin = Date.Today,
            .IncluirNivelAdvertencia = advertencias, .IncluirNivelInformacion = True}.Operacion(), administrador).ExecuteAsync()
        Dim entrada = (Await consulta(True)).LogList.Single(Function(l) l.Descripcion = descripcion)
        Assert.Equal("Advertencia", entrada.Nivel)
        Assert.Equal("PC-PRUEBA", entrada.NombreDispositivo)
        Assert.DoesNotContain((Await consulta(False)).LogList, Function(l) l.Descripcion = descripcion)
        ' Listing logs with a non-administrator key faults with "No autorizado".
        Dim noAdministrador = Await Assert.ThrowsAnyAsync(Of FaultException)(Function() PorServicio(New SolicitudObtenerLogsEnLogViewV1().Operacion(), apiKey).ExecuteAsync())
        Assert.Equal("No autorizado", noAdministrador.Message)
    End Function

    <Fact>
    Public Async Function AClientIsCreatedThroughItsFormChangedListedAndDeleted() As Task
        Dim usuario = "n" & Guid.NewGuid.ToString("N").Substring(0, 12)
        ' The form is answered with name, username and password by title; the response carries the
        ' new client with its ID.
        Dim nuevo = Await ConFormulario(PorServicio(New SolicitudNuevoClienteV1().Operacion()), "Nombre", "Nuevo", "Username", usuario, "Contraseña", "secreta").ExecuteAsync()
        Dim id = nuevo.Cliente.ID
        ' Reads the hash for that ID and username and verifies "secreta" against it, showing the
        ' password was stored hashed.
        Assert.True(BCrypt.Net.BCrypt.EnhancedVerify("secreta", CStr(Leer("SELECT PasswordHash FROM cliente WHERE ID = @p0 AND Username = @p1", id, usuario))))

        ' The same username again: the service refuses the form, the handler answers Unsuccessful,
        ' and the single container carries the duplicate message.
        Dim repetido = Await ConFormulario(PorServicio(New SolicitudNuevoClienteV1().Operacion()), "Nombre", "Otro", "Username", usuario, "Contraseña", "x").ExecuteAsync()
        Assert.False(repetido.Completed)
        Assert.Equal("Ya existe un usuario con este username", FormPrompt.Deserialize(Assert.Single(repetido.PromptContainers).SerializedPrompt).Fault)

        ' Only "Nombre" is answered; every other input goes back as it came.
        Await ConFormulario(PorServicio(New SolicitudModificarClienteV1 With {.IDCliente = id}.Operacion()), "Nombre", "Cambiado").ExecuteAsync()
        Dim vista = (Await PorServicio(New SolicitudObtenerClientesEnClientesViewV1 With {.IDClienteList = {id}.ToList}.Operacion()).ExecuteAsync()).ClienteList.Single
        Assert.Equal("Cambiado", vista.Nombre)
        Assert.Contains((Await PorServicio(New SolicitudObtenerClientesEnAdministrarClientesViewV1().Operacion()).ExecuteAsync()).ClienteList, Function(c) c.ID = id AndAlso c.Nombre = "Cambiado")
        Assert.Contains((Await PorServicio(New SolicitudObtenerClienteEnActualizarViewV1().Operacion()).ExecuteAsync()).ClienteList, Function(c) c.ID = id)
        ' A plain client key; SoloClienteAutenticado limits the list to that one client.
        Dim apiKey = OperacionLocalTests.CrearCliente()
        Dim propio = Await PorServicio(New SolicitudObtenerClientesV1 With {.SoloClienteAutenticado = True}.Operacion(), apiKey).ExecuteAsync()
        Assert.Equal(CInt(Leer("SELECT ID FROM cliente WHERE APIKey = @p0", apiKey)), propio.ClienteList.Single.ID)

        ' Deleting sets RStatus to 0 instead of removing the row.
        Await PorServicio(New SolicitudEliminarClienteV1 With {.IDCliente = id}.Operacion()).ExecuteAsync()
        Assert.Equal(0, CInt(Leer("SELECT RStatus FROM cliente WHERE ID = @p0", id)))
    End Function

    <Fact>
    Public Async Function AProgramIsCreatedChangedAndDeletedAndKeepsItsClient() As Task
        Dim apiKey = OperacionLocalTests.CrearCliente()
        Dim id = CInt(Leer("SELECT ID FROM cliente WHERE APIKey = @p0", apiKey))

        ' "Tipo" is answered with a type text, and the program row then stores TipoArchivo 2 for
        ' it.
        Dim nuevo = Await ConFormulario(PorServicio(New SolicitudNuevoClienteProgramaV1 With {.IDCliente = id}.Operacion()), "Nombre", "Casa Central", "Base de datos", "horizon", "Tipo", "CoVest").ExecuteAsync()
        Dim programa = nuevo.Cliente.ClienteProgramaList.Single
        Assert.Equal("CoVest", programa.Tipo)
        Assert.Equal(2, CInt(Leer("SELECT TipoArchivo FROM clienteprograma WHERE ID = @p0", programa.ID)))
        Dim modificado = Await ConFormulario(PorServicio(New SolicitudModificarClienteProgramaV1 With {.IDClientePrograma = programa.ID}.Operacion()), "Base de datos", "horizon_central").ExecuteAsync()
        Assert.Equal("horizon_central", modificado.ClienteEnActualizador.ClienteProgramaList.Single.NombreBD)
        ' A client that still has a program cannot be deleted, and the service answers with that
        ' message.
        Assert.Equal("Todavia existen programas relacionados", (Await Assert.ThrowsAnyAsync(Of FaultException)(Function() PorServicio(New SolicitudEliminarClienteV1 With {.IDCliente = id}.Operacion()).ExecuteAsync())).Message)

        ' Deleting the program answers its client, whose program list is now empty.
        Dim sinPrograma = Await PorServicio(New SolicitudEliminarClienteProgramaV1 With {.IDClientePrograma = programa.ID}.Operacion()).ExecuteAsync()
        Assert.Equal(id, sinPrograma.Cliente.ID)
        Assert.Empty(sinPrograma.Cliente.ClienteProgramaList)
    End Function

End Class
