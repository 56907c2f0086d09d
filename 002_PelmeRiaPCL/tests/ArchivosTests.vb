Imports PelmeRia.PCL.Archivos.V2
Imports PelmeRia.PCL.Principal.V1

''' <summary>
''' Archivos V2 requests through the host (stubs/Servicios hosting IArchivosService), logged in
''' through Principal V1 as a client program is.
''' </summary>
<Collection("Principal V1")>
Public Class ArchivosTests

    ''' <summary>
    ''' xUnit makes a new instance for every test, so this runs before each one. It configures
    ''' Principal and takes the files service address from PELMERIA_TEST_ARCHIVOS, or a local
    ''' default.
    ''' </summary>
    Public Sub New()
        PrincipalTests.Configurar()
        Archivos.V2.Configuracion.Conexion = If(Environment.GetEnvironmentVariable("PELMERIA_TEST_ARCHIVOS"),
            "http://127.0.0.1:5080/Archivos/V2/ArchivosService.svc")
    End Sub

    ''' <summary>
    ''' Saves a new file record by name and checksum, asynchronously, and gives back the record the
    ''' service returns.
    ''' </summary>
    Private Shared Async Function GuardarArchivo(nombre As String, checksum As String) As Task(Of Archivo)
        Return (Await New GuardarArchivoSolicitud(New Archivo With {.Nombre = nombre, .Checksum = checksum}).Ejecutar(False)).Archivo
    End Function

    <Fact>
    Public Async Function AFileIsFoundByIDNameAndChecksumOnceComplete() As Task
        ' Saving files needs an administrator, as ANonAdministratorCannotSaveFiles shows.
        Await PrincipalTests.Entrar(administrador:=True)
        ' A fresh checksum keeps one run from finding files saved by another.
        Dim checksum = Guid.NewGuid.ToString("N")
        Dim archivo = Await GuardarArchivo("Horizon.Principal.exe", checksum)

        ' A new file is incomplete, so a search by checksum alone finds nothing.
        Assert.Empty((Await New ObtenerArchivosSolicitud With {.Checksums = {checksum}.ToList}.Ejecutar(False)).Archivos)
        ' IncluirIncompletos lets a search by ID see it anyway.
        Assert.Single((Await New ObtenerArchivosSolicitud With {.IDs = {archivo.ID}.ToList, .IncluirIncompletos = True}.Ejecutar(False)).Archivos)
        ' Saving again with EsCompleto set updates the same record, which keeps its ID.
        archivo.EsCompleto = True
        Await New GuardarArchivoSolicitud(archivo).Ejecutar(False)

        ' Name and checksum together must now find exactly this one file.
        Dim encontrado = (Await New ObtenerArchivosSolicitud With {.Nombres = {"Horizon.Principal.exe"}.ToList, .Checksums = {checksum}.ToList}.Ejecutar(False)).Archivos.Single
        Assert.Equal(archivo.ID, encontrado.ID)
        Assert.True(encontrado.EsCompleto)
    End Function

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Async Function AFileOfThreePartsComesBackByteForByte(porServicio As Boolean) As Task
        ' In the False case both configurations point at the local database connection instead of
        ' the host.
        If Not porServicio Then
            PrincipalConfiguracion.Conexion = OperacionLocalTests.Conexion
            Archivos.V2.Configuracion.Conexion = OperacionLocalTests.Conexion
        End If
        Await PrincipalTests.Entrar(administrador:=True)
        Dim archivo = Await GuardarArchivo("datos.bin", Guid.NewGuid.ToString("N"))
        ' Bytes are i Mod 251, which does not divide 1000. Part 1 therefore starts at 247 and part
        ' 2 at 243, so a part stored under the wrong order breaks the comparison.
        Dim contenido = Enumerable.Range(0, 3000).Select(Function(i) CByte(i Mod 251)).ToArray
        ' Parts are saved out of order (2, 0, 1), each holding the 1000 bytes starting at Orden *
        ' 1000, so the read order must come from Orden.
        For Each orden In {2, 0, 1}
            Await New GuardarParteArchivoSolicitud(New ParteArchivo With {.IDArchivo = archivo.ID, .Orden = orden, .Bytes = contenido.Skip(orden * 1000).Take(1000).ToArray}).Ejecutar(False)
        Next

        Dim partes = (Await New ObtenerParteArchivosSolicitud(True) With {.IDArchivos = {archivo.ID}.ToList}.Ejecutar(False)).ParteArchivos
        ' Sorted by Orden and joined, the parts must give back all 3000 bytes.
        Assert.Equal(contenido, partes.OrderBy(Function(p) p.Orden).SelectMany(Function(p) p.Bytes).ToArray)
        ' With False, the parts come back without their bytes.
        Assert.All((Await New ObtenerParteArchivosSolicitud(False) With {.IDArchivos = {archivo.ID}.ToList}.Ejecutar(False)).ParteArchivos, Sub(p) Assert.Null(p.Bytes))
        ' A second part with an Orden already used, here 1, is refused with this message.
        Assert.Equal("Ya existe una parte con el mismo orden en el archivo",
                     Await PrincipalTests.Falla(Function() New GuardarParteArchivoSolicitud(New ParteArchivo With {.IDArchivo = archivo.ID, .Orden = 1, .Bytes = {1}}).Ejecutar(False)))
    End Function

    <Fact>
    Public Async Function ChangeScriptsAreSavedChangedAndListed() As Task
        Await PrincipalTests.Entrar(administrador:=True)
        ' The first save gives the record its ID, and the change below is saved over it.
        Dim cambio = (Await New GuardarCambioBDSolicitud(New CambioBD With {.VersionCodigo = 10205000, .Fecha = Date.Today, .Comando = "ALTER TABLE articulo ADD Peso DECIMAL(18,3)"}).Ejecutar(False)).CambioBD
        ' Seven lines with CRLF ends: the text goes through the host unchanged, and shows five lines and "...".
        cambio.Comando = String.Join(vbCrLf, Enumerable.Range(1, 7).Select(Function(n) $"ALTER TABLE articulo ADD Peso{n} DECIMAL(18,4);"))
        Await New GuardarCambioBDSolicitud(cambio).Ejecutar(False)

        Dim guardado = (Await New ObtenerCambioBDsSolicitud With {.IDs = {cambio.ID}.ToList}.Ejecutar(False)).CambioBDs.Single
        Assert.Equal(cambio.Comando, guardado.Comando)
        ' The seven lines are cut to five and a line of "...", so splitting on CRLF gives 6
        ' pieces.
        Assert.Equal(6, guardado.ComandoDisplay.Split({vbCrLf}, StringSplitOptions.None).Length)
        Assert.Equal(10205000, guardado.VersionCodigo)
    End Function

    <Fact>
    Public Async Function APackageKeepsItsFilesWhichAlsoBecomeClientFiles() As Task
        ' The ID Entrar returns is used below as IDCliente in clientearchivo.
        Dim id = Await PrincipalTests.Entrar(administrador:=True)
        ' A unique name keeps the clientearchivo count at one across runs.
        Dim archivo = Await GuardarArchivo("Modulo" & Guid.NewGuid.ToString("N") & ".dll", Guid.NewGuid.ToString("N"))
        archivo.EsCompleto = True
        archivo = (Await New GuardarArchivoSolicitud(archivo).Ejecutar(False)).Archivo
        Dim paquete = (Await New GuardarPaqueteDescargaSolicitud(New Archivos.V2.PaqueteDescarga With {
            .Tipo = Archivos.V2.PaqueteDescarga.TipoPaquete.VersionHorizon, .Nombre = "Versión 1.02.5", .Version = "1.02.5.0", .Estado = Archivos.V2.PaqueteDescarga.EstadoPaquete.Borrador}).Ejecutar(False)).PaqueteDescarga
        Dim entrada = (Await New GuardarPaqueteDescargaArchivoSolicitud(New Archivos.V2.PaqueteDescargaArchivo With {
            .IDPaqueteDescarga = paquete.ID, .Nombre = archivo.Nombre, .Checksum = archivo.Checksum}).Ejecutar(False)).PaqueteDescargaArchivo

        ' Asks for the latest VersionHorizon package in the Borrador state, with its files. Only
        ' the package just saved is expected.
        Dim ultimo = Await New ObtenerPaqueteDescargasSolicitud({Archivos.V2.PaqueteDescarga.EstadoPaquete.Borrador}.ToList) With {
            .Tipos = {Archivos.V2.PaqueteDescarga.TipoPaquete.VersionHorizon}.ToList, .Ultimo = True, .IncluirArchivos = True}.Ejecutar(False)
        Assert.Equal(paquete.ID, ultimo.PaqueteDescargas.Single.ID)
        Assert.Equal(archivo.ID, ultimo.Archivos.Single.ID)
        Assert.Equal(entrada.ID, (Await New ObtenerPaqueteDescargaArchivosSolicitud With {.IDPaqueteDescargas = {paquete.ID}.ToList}.Ejecutar(False)).PaqueteDescargaArchivos.Single.ID)
        ' Adding the file to the package also records it once as a file of the logged-in client.
        Assert.Equal(1, CInt(PrincipalTests.Leer("SELECT COUNT(*) FROM clientearchivo WHERE IDCliente = @p0 AND Nombre = @p1", id, archivo.Nombre)))
        ' Deleting a package that still has files is refused.
        paquete.RStatus = RStatus.Eliminado
        Assert.Equal("El paquete de descarga todavia tiene registros relacionados", Await PrincipalTests.Falla(Function() New GuardarPaqueteDescargaSolicitud(paquete).Ejecutar(False)))
    End Function

    <Fact>
    Public Async Function ANonAdministratorCannotSaveFiles() As Task
        ' Logged in without administrator rights.
        Await PrincipalTests.Entrar()

        ' The refusal text is the shared ERROR_NO_AUTORIZADO constant.
        Assert.Equal(SolicitudServicio.ERROR_NO_AUTORIZADO, Await PrincipalTests.Falla(Function() New GuardarArchivoSolicitud(New Archivo With {.Nombre = "x"}).Ejecutar(False)))
    End Function

End Class
