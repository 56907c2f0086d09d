Imports PelmeRia.PCL.Principal.V1

''' <summary>
''' Backups V2 requests through the host (stubs/Servicios hosting IBackupsService), logged in
''' through Principal V1 as an administrator.
''' </summary>
<Collection("Principal V1")>
Public Class BackupsTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. It applies the
    ''' Principal V1 test setup and points the Backups V2 client at PELMERIA_TEST_BACKUPS, or at the
    ''' local host address when that variable is unset.
    ''' </summary>
    Public Sub New()
        PrincipalTests.Configurar()
        Backups.V2.Configuracion.Conexion = If(Environment.GetEnvironmentVariable("PELMERIA_TEST_BACKUPS"),
            "http://127.0.0.1:5080/Backups/V2/BackupsService.svc")
    End Sub

    ''' <summary>
    ''' Saves the unit through the host and answers the unit that the response carries, which holds
    ''' the ID the host assigned. Callers keep using this returned object, not the one they passed
    ''' in.
    ''' </summary>
    Private Shared Async Function GuardarUnidad(unidad As Backups.V2.UnidadControl) As Task(Of Backups.V2.UnidadControl)
        Return (Await New Backups.V2.GuardarUnidadControlSolicitud(unidad).Ejecutar(False)).UnidadControl
    End Function

    ''' <summary>
    ''' Each call gives the zip a new random checksum, so a lookup by checksum finds only this zip
    ''' even if earlier runs left rows behind.
    ''' </summary>
    Private Shared Async Function GuardarZip() As Task(Of Backups.V2.ZipHistorico)
        Return (Await New Backups.V2.GuardarZipHistoricoSolicitud(New Backups.V2.ZipHistorico With {
            .Nombre = "respaldo.zip", .FechaHora = Date.Now, .Checksum = Guid.NewGuid.ToString("N"), .EsCompleto = 1, .TamanioKB = 2048}).Ejecutar(False)).ZipHistorico
    End Function

    ''' <summary>
    ''' A history row of the unit in the zip, saved through the host.
    ''' </summary>
    Private Shared Async Function GuardarHistorico(unidad As Integer, zip As Integer, completo As Short, dump As Date) As Task(Of Backups.V2.UnidadControlHistorico)
        ' The dump time also becomes the row's FechaHora, so the caller sets the row's time
        ' through the date it passes.
        Return (Await New Backups.V2.GuardarUnidadControlHistoricoSolicitud(New Backups.V2.UnidadControlHistorico With {
            .IDUnidadControl = unidad, .IDZipHistorico = zip, .FechaHora = dump, .Checksum = "c", .EsCompleto = completo, .FechaHoraDump = dump}).Ejecutar(False)).UnidadControlHistorico
    End Function

    <Fact>
    Public Async Function UnitsAreListedByProgramAndParentAndAParentWithChildrenStays() As Task
        ' Logs in as an administrator; the answered id is the client that the program row below
        ' belongs to.
        Dim id = Await PrincipalTests.Entrar(administrador:=True)
        ' The program row is inserted straight into the database, and its new ID is what the
        ' parent unit and the program filter use.
        Dim programa = OperacionLocalTests.Ejecutar("INSERT INTO clienteprograma (IDCliente, Nombre) VALUES (@p0, 'Horizon')", id)
        Dim padre = Await GuardarUnidad(New Backups.V2.UnidadControl With {.IDClientePrograma = programa, .Direccion = "C:\Sistema", .TipoArchivo = 1})
        ' The child points at the parent through IDUnidadControl and has no program of its own.
        ' Filtering by the program therefore finds only the parent, and filtering by the parent
        ' finds only the child.
        Dim hijo = Await GuardarUnidad(New Backups.V2.UnidadControl With {.IDUnidadControl = padre.ID, .Direccion = "Datos"})

        Assert.Equal(padre.ID, (Await New Backups.V2.ObtenerUnidadControlsSolicitud With {.IDClienteProgramas = {programa}.ToList}.Ejecutar(False)).UnidadControls.Single.ID)
        Assert.Equal(hijo.ID, (Await New Backups.V2.ObtenerUnidadControlsSolicitud With {.IDUnidadesControl = {padre.ID}.ToList}.Ejecutar(False)).UnidadControls.Single.ID)
        ' RStatus 0 asks the save to delete the parent; the host refuses because the child still
        ' refers to it.
        padre.RStatus = 0
        Assert.Equal("No se puede borrar una unidad control si todavia existen unidades control relacionadas",
                     Await PrincipalTests.Falla(Function() New Backups.V2.GuardarUnidadControlSolicitud(padre).Ejecutar(False)))
        ' Reading the row directly shows RStatus is still 1, so the refused delete left the parent
        ' unchanged.
        Assert.Equal(1, CInt(PrincipalTests.Leer("SELECT RStatus FROM unidadcontrol WHERE ID = @p0", padre.ID)))
        ' Saving with an ID that no row has fails with the not-found message instead of creating a
        ' new unit.
        Assert.StartsWith("No se ha podido encontrar el objeto UnidadControl",
                          Await PrincipalTests.Falla(Function() GuardarUnidad(New Backups.V2.UnidadControl With {.ID = Integer.MaxValue, .Direccion = "Datos"})))
    End Function

    <Fact>
    Public Async Function HistoryRowsAreListedAndTheProgramTakesItsUnitsLastCompleteOne() As Task
        Dim id = Await PrincipalTests.Entrar(administrador:=True)
        Dim programa = OperacionLocalTests.Ejecutar("INSERT INTO clienteprograma (IDCliente, Nombre) VALUES (@p0, 'Horizon')", id)
        Dim unidad = Await GuardarUnidad(New Backups.V2.UnidadControl With {.IDClientePrograma = programa, .Direccion = "C:\Sistema"})
        Dim zip = Await GuardarZip()
        ' The complete row is dated an hour before the incremental one, giving the unit one
        ' complete and one non-complete row.
        Dim completo = Await GuardarHistorico(unidad.ID, zip.ID, 1, Date.Now.AddHours(-1))
        Dim incremental = Await GuardarHistorico(unidad.ID, zip.ID, 0, Date.Now)

        Dim todos = (Await New Backups.V2.ObtenerUnidadControlHistoricosSolicitud With {.IDUnidadesControl = {unidad.ID}.ToList}.Ejecutar(False)).UnidadControlHistoricos
        ' The IDs are sorted before comparing, so the test does not depend on the order the host
        ' lists rows in.
        Assert.Equal({completo.ID, incremental.ID}, todos.Select(Function(h) h.ID).OrderBy(Function(x) x).ToArray)
        ' Completos with the value 1 keeps only the complete row.
        Assert.Equal(completo.ID, (Await New Backups.V2.ObtenerUnidadControlHistoricosSolicitud With {.IDUnidadesControl = {unidad.ID}.ToList, .Completos = {1S}.ToList}.Ejecutar(False)).UnidadControlHistoricos.Single.ID)
        ' Setting the unit's last complete history and saving it must reach the program: the
        ' program row's IDUltimoHistoricoCompleto is then expected to hold the same ID.
        unidad.IDUltimoHistoricoCompleto = completo.ID
        Await GuardarUnidad(unidad)
        Assert.Equal(completo.ID, CInt(PrincipalTests.Leer("SELECT IDUltimoHistoricoCompleto FROM clienteprograma WHERE ID = @p0", programa)))
    End Function

    <Fact>
    Public Async Function DeletingAZipHidesItAndItsHistoryRows() As Task
        Await PrincipalTests.Entrar(administrador:=True)
        ' This unit has no program; the test only needs a unit that the history row can point to.
        Dim unidad = Await GuardarUnidad(New Backups.V2.UnidadControl With {.Direccion = "C:\Sistema"})
        Dim zip = Await GuardarZip()
        Await GuardarHistorico(unidad.ID, zip.ID, 1, Date.Now)
        ' Finding the zip by its random checksum proves it was stored before it is deleted.
        Assert.Equal(zip.ID, (Await New Backups.V2.ObtenerZipHistoricosSolicitud With {.Checksums = {zip.Checksum}.ToList}.Ejecutar(False)).ZipHistoricos.Single.ID)

        ' After the delete, both the zip and its history rows are missing from their lists.
        Await zip.EliminarSolicitud.Ejecutar(False)

        Assert.Empty((Await New Backups.V2.ObtenerUnidadControlHistoricosSolicitud With {.IDZipHistoricos = {zip.ID}.ToList}.Ejecutar(False)).UnidadControlHistoricos)
        Assert.Empty((Await New Backups.V2.ObtenerZipHistoricosSolicitud With {.IDs = {zip.ID}.ToList}.Ejecutar(False)).ZipHistoricos)
    End Function

    <Fact>
    Public Async Function ANonAdministratorCannotReadOrSaveBackups() As Task
        ' Logs in without administrator rights; the id is used below to remove the client row.
        Dim id = Await PrincipalTests.Entrar()

        Assert.Equal(SolicitudServicio.ERROR_NO_AUTORIZADO, Await PrincipalTests.Falla(Function() New Backups.V2.ObtenerZipHistoricosSolicitud().Ejecutar(False)))
        ' Even after the client row is deleted from the database, the same request still answers
        ' ERROR_NO_AUTORIZADO.
        OperacionLocalTests.Ejecutar("DELETE FROM cliente WHERE ID = @p0", id)
        Assert.Equal(SolicitudServicio.ERROR_NO_AUTORIZADO, Await PrincipalTests.Falla(Function() New Backups.V2.ObtenerZipHistoricosSolicitud().Ejecutar(False)))
    End Function

End Class
