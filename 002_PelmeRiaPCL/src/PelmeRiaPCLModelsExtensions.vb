' Query and mapping helpers for the EF Core models. Map methods set primary keys through the
' base-model helpers. Typed Include and ThenInclude wrappers load versions together with their
' files in either direction. The other extensions turn entity queries into view and DTO lists.
' Most of them run the query through ToListAsyncSync with the caller's sync flag and build the
' view objects in memory afterwards. The client views reuse one shared projection,
' PreClienteEnClientesViewV1List, which Buscar loads in full. Exchange rates convert between the
' entity and the V1 and V2 DTOs.
Imports Microsoft.EntityFrameworkCore
Imports System.ComponentModel.DataAnnotations

Public Module PelmeRiaPCLModelsExtensions
    <Runtime.CompilerServices.Extension()>
    Public Sub MapBaseModelPropertiesHorizon(Of T As HorizonBaseModel)(entity As Microsoft.EntityFrameworkCore.Metadata.Builders.EntityTypeBuilder(Of T))
        'Clave Primaria
        entity.HasKey(Function(x) x.ID)
        ' The column name comes from the type name, so EF_Articulo maps its ID to column
        ' IDArticulo. A type without the EF_ prefix keeps its own name as the column name.
        entity.Property(Function(x) x.ID).HasColumnName(GetType(T).Name.Replace("EF_", "ID"))
    End Sub

    ''' <summary>
    ''' Eagerly loads the file collection of each VersionHorizon; the returned includable can then
    ''' be chained with ThenIncludeVersionHorizon.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function IncludeVersionHorizonArchivos(dbSet As Linq.IQueryable(Of VersionHorizon)) As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of VersionHorizon, IEnumerable(Of VersionHorizonArchivo))
        Return Microsoft.EntityFrameworkCore.EntityFrameworkQueryableExtensions.Include(dbSet, Function(x) x.VersionHorizonArchivos)
    End Function

    ''' <summary>
    ''' Continues an include chain whose previous step ended on a single VersionHorizon, loading its
    ''' files.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function ThenIncludeVersionHorizonArchivos(Of TEntity As Class)(queryable As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, VersionHorizon)) As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, IEnumerable(Of VersionHorizonArchivo))
        Return Microsoft.EntityFrameworkCore.EntityFrameworkQueryableExtensions.ThenInclude(queryable, Function(x) x.VersionHorizonArchivos)
    End Function

    ''' <summary>
    ''' Same as the reference overload, but for a chain whose previous step ended on a collection of
    ''' VersionHorizon; overload resolution chooses between the two.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function ThenIncludeVersionHorizonArchivos(Of TEntity As Class)(queryable As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, IEnumerable(Of VersionHorizon))) As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, IEnumerable(Of VersionHorizonArchivo))
        Return Microsoft.EntityFrameworkCore.EntityFrameworkQueryableExtensions.ThenInclude(queryable, Function(x) x.VersionHorizonArchivos)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function IncludeVersionHorizon(dbSet As Linq.IQueryable(Of VersionHorizonArchivo)) As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of VersionHorizonArchivo, VersionHorizon)
        Return Microsoft.EntityFrameworkCore.EntityFrameworkQueryableExtensions.Include(dbSet, Function(x) x.VersionHorizon)
    End Function


    ''' <summary>
    ''' Continues a chain ending on one file, or on a collection of files in the next overload, by
    ''' loading the owning VersionHorizon.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function ThenIncludeVersionHorizon(Of TEntity As Class)(queryable As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, VersionHorizonArchivo)) As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, VersionHorizon)
        Return Microsoft.EntityFrameworkCore.EntityFrameworkQueryableExtensions.ThenInclude(queryable, Function(x) x.VersionHorizon)
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function ThenIncludeVersionHorizon(Of TEntity As Class)(queryable As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, IEnumerable(Of VersionHorizonArchivo))) As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, VersionHorizon)
        Return Microsoft.EntityFrameworkCore.EntityFrameworkQueryableExtensions.ThenInclude(queryable, Function(x) x.VersionHorizon)
    End Function

    ''' <summary>
    ''' Sets only the key; unlike the Horizon variant, the ID column name is left to EF conventions.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Sub MapBaseModelProperties(Of T As PelmeRiaPCLBaseModel)(entity As Microsoft.EntityFrameworkCore.Metadata.Builders.EntityTypeBuilder(Of T))
        'Clave Primaria
        entity.HasKey(Function(x) x.ID)
    End Sub

    ''' <summary>
    ''' The files as the updater view receives them.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function EnActualizarViewV1(query As IQueryable(Of VersionHorizonArchivo), sync As Boolean) As Task(Of List(Of VersionHorizonArchivoEnActualizarViewV1))
        ' The projection runs inside the query, so only these five columns are selected.
        Return query.Select(Function(x) New VersionHorizonArchivoEnActualizarViewV1 With {.ID = x.ID, .Tipo = x.Tipo, .Direccion = x.Direccion, .Nombre = x.Nombre, .Checksum = x.Checksum}).ToListAsyncSync(sync)
    End Function

    ''' <summary>
    ''' The log rows as the log view shows them, the level as text.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Async Function EnLogViewV1(query As IQueryable(Of Log), sync As Boolean) As Task(Of List(Of LogEnLogViewV1))
        ' Sorting by FechaHora happens in the query; the mapping, including Nivel turned into
        ' text, runs in memory after loading.
        Return (Await query.OrderBy(Function(x) x.FechaHora).ToListAsyncSync(sync)).Select(Function(x) New LogEnLogViewV1 With {
            .ID = x.ID, .Nivel = x.Nivel.ToString, .FechaHora = x.FechaHora, .NombreSolicitud = x.NombreSolicitud, .NombreDispositivo = x.NombreDispositivo,
            .Username = x.Username, .NombreAplicacion = x.NombreAplicacion, .VersionAplicacion = x.VersionAplicacion, .Descripcion = x.Descripcion,
            .Excepcion = x.Excepcion}).ToList
    End Function

    ''' <summary>
    ''' The clients as the client views show them: their contracts, their programs and the time of
    ''' each program's last complete backup, the client's being the latest of them.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function PreClienteEnClientesViewV1List(db As PelmeRiaPCLDBContext) As IQueryable(Of ClienteEnClientesViewV1)
        ' Returns a query that has not run yet. Numeric flags become booleans by comparing with
        ' zero, so 2 becomes True. A client with programs dumped at 10:00 and 12:00 gets 12:00 as
        ' its last backup time.
        Return db.Cliente.Select(Function(c) New ClienteEnClientesViewV1 With {
            .ID = c.ID, .Nombre = c.Nombre, .BloquearActualizacion = c.BloquearActualizacion <> 0, .Controlar = c.Controlar <> 0,
            .TieneContratoBackup = c.TieneContratoBackup <> 0, .TieneContratoSoporte = c.TieneContratoSoporte <> 0,
            .TieneContratoActualizaciones = c.TieneContratoActualizaciones <> 0, .ContactoBackup = c.ContactoBackup,
            .FechaHoraUltimoBackup = c.ClienteProgramaList.Max(Function(p) p.UltimoHistoricoCompleto.FechaHoraDump),
            .ClienteProgramaList = c.ClienteProgramaList.Select(Function(p) New ClienteProgramaEnClientesViewV1 With {
                .ID = p.ID, .Nombre = p.Nombre, .Tipo = p.TipoArchivo.ToString, .NombreBD = p.NombreBD,
                .IDUnidadControlHistoricoUltimoCompleto = p.IDUltimoHistoricoCompleto,
                .FechaHoraUltimoBackup = p.UltimoHistoricoCompleto.FechaHoraDump}).ToList})
    End Function

    ''' <summary>
    ''' The rows of the query whose ID is in the list, or all of them when the list is Nothing.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Async Function Buscar(Of T As IID)(db As PelmeRiaPCLDBContext, sync As Boolean, query As IQueryable(Of T), ids As List(Of Integer)) As Task(Of List(Of T))
        ' Loads every row of the query and only then filters in memory. With ids {3, 5} and rows 1
        ' to 5, only rows 3 and 5 are returned; Nothing returns all rows, and an empty list
        ' returns none.
        Return (Await query.ToListAsyncSync(sync)).Where(Function(x) ids Is Nothing OrElse ids.Contains(x.ID)).ToList
    End Function

    ''' <summary>
    ''' Every client as the administration view shows it.
    ''' </summary>
    Public Async Function ObtenerClientesEnAdministrarClientesViewV1(sync As Boolean, db As PelmeRiaPCLDBContext) As Task(Of List(Of ClienteEnAdministrarClientesViewV1))
        ' Passes Nothing to Buscar, so every client is loaded; the program list is dropped from
        ' the result.
        Return (Await db.Buscar(Of ClienteEnClientesViewV1)(sync, db.PreClienteEnClientesViewV1List, Nothing)).Select(Function(c) New ClienteEnAdministrarClientesViewV1 With {
            .ID = c.ID, .Nombre = c.Nombre, .FechaHoraUltimoBackup = c.FechaHoraUltimoBackup, .BloquearActualizacion = c.BloquearActualizacion,
            .Controlar = c.Controlar, .TieneContratoBackup = c.TieneContratoBackup, .TieneContratoSoporte = c.TieneContratoSoporte,
            .TieneContratoActualizaciones = c.TieneContratoActualizaciones}).ToList
    End Function

    ''' <summary>
    ''' Every client with its programs, as the update administration reads them.
    ''' </summary>
    Public Function ObtenerClientesEnActualizarView(db As PelmeRiaPCLDBContext, Optional sync As Boolean = True) As Task(Of List(Of ClienteEnClientesViewV1))
        ' Uses the same full load as above but keeps each client's program list; sync defaults to
        ' True.
        Return db.Buscar(Of ClienteEnClientesViewV1)(sync, db.PreClienteEnClientesViewV1List, Nothing)
    End Function

    ''' <summary>
    ''' The versions with their files as the versions view shows them.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Async Function EnVersionesViewV1(query As IQueryable(Of VersionHorizon), sync As Boolean) As Task(Of List(Of VersionHorizonEnVersionesViewV1))
        ' The file collection is eagerly loaded first, so the in-memory mapping can read it; a
        ' nonzero EsExcluido becomes True.
        Return (Await query.IncludeVersionHorizonArchivos.ToListAsyncSync(sync)).Select(Function(v) New VersionHorizonEnVersionesViewV1 With {
            .ID = v.ID, .Fecha = v.Fecha, .Nombre = v.Nombre, .Version = v.Version, .Usuario = v.Usuario, .FechaHoraCreacion = v.FechaHoraCreacion,
            .VersionHorizonArchivoList = v.VersionHorizonArchivos.Select(Function(a) New VersionHorizonArchivoEnVersionesViewV1 With {
                .ID = a.ID, .Tipo = a.Tipo, .Direccion = a.Direccion, .Nombre = a.Nombre, .Checksum = a.Checksum, .EsExcluido = a.EsExcluido <> 0}).ToList}).ToList
    End Function

    ''' <summary>
    ''' The changelog entries of the IDs (all when there are none) as the changelog view shows them.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Async Function ObtenerChangelogs(query As IQueryable(Of Changelog), ids As IEnumerable(Of Integer)) As Task(Of List(Of ChangelogDTOV1))
        ' A Nothing or empty ids leaves the query unfiltered, returning every entry; otherwise EF
        ' translates Contains into a set-membership condition.
        If ids IsNot Nothing AndAlso ids.Any Then query = query.Where(Function(c) ids.Contains(c.ID))
        ' Always calls ToListAsyncSync with False, whatever the caller.
        Return (Await query.ToListAsyncSync(False)).Select(Function(c) New ChangelogDTOV1 With {
            .ID = c.ID, .VersionCodigo = c.VersionCodigo, .Fecha = c.Fecha, .Tipo = c.TipoString, .Modulo = c.ModuloString,
            .Descripcion = c.Descripcion, .Usuario = c.Usuario}).ToList
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function ObtenerChangelogs(query As IQueryable(Of Changelog), id As Integer) As Task(Of List(Of ChangelogDTOV1))
        ' Wraps the single id in a one-element array, so the result holds at most that entry.
        Return query.ObtenerChangelogs({id})
    End Function

    ''' <summary>
    ''' The stored changelog entry, tracked by the context; a missing one faults.
    ''' </summary>
    Public Async Function GetChangelog(id As Integer, db As PelmeRiaPCLDBContext) As Task(Of Changelog)
        ' FirstOrDefault yields Nothing when no row has this ID, which triggers the fault below.
        Dim changelog = Await db.Changelog.Where(Function(c) c.ID = id).FirstOrDefaultAsyncSync(False)
        If changelog Is Nothing Then Throw FaultException("No se encontró el cambio indicado.")
        Return changelog
    End Function

    ''' <summary>
    ''' The rate as the V2 exchange-rate operation answers it.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function ToDTO(tc As TipoCambio) As TipoCambioDTOV2
        ' Copies all five fields one to one; ToModel below does the reverse.
        Return New TipoCambioDTOV2 With {.ID = tc.ID, .Moneda = tc.Moneda, .Fecha = tc.Fecha, .TipoCambioCompra = tc.TipoCambioCompra, .TipoCambioVenta = tc.TipoCambioVenta}
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function ToDTO(tc As Principal.V1.TipoCambio) As TipoCambioDTOV2
        ' Same copy for the V1 entity type, so both entity types produce the same V2 DTO.
        Return New TipoCambioDTOV2 With {.ID = tc.ID, .Moneda = tc.Moneda, .Fecha = tc.Fecha, .TipoCambioCompra = tc.TipoCambioCompra, .TipoCambioVenta = tc.TipoCambioVenta}
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function ToModel(dto As TipoCambioDTOV2) As TipoCambio
        Return New TipoCambio With {.ID = dto.ID, .Moneda = dto.Moneda, .Fecha = dto.Fecha, .TipoCambioCompra = dto.TipoCambioCompra, .TipoCambioVenta = dto.TipoCambioVenta}
    End Function

    ''' <summary>
    ''' The rate as the V1 operation answers it: the amounts as invariant text; its Fecha (a Short)
    ''' carries no date and stays 0.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function ToDTOV1(tc As TipoCambio) As TipoCambioDTOV1
        ' Invariant culture always writes a period as the decimal separator, for example 40.5 as
        ' "40.5" rather than "40,5".
        Return New TipoCambioDTOV1 With {.ID = tc.ID, .Moneda = tc.Moneda, .TipoCambioCompra = tc.TipoCambioCompra.ToString(Globalization.CultureInfo.InvariantCulture),
                                         .TipoCambioVenta = tc.TipoCambioVenta.ToString(Globalization.CultureInfo.InvariantCulture)}
    End Function

End Module
