Imports Microsoft.EntityFrameworkCore
Imports System.ComponentModel.DataAnnotations

''' <summary>
''' Extension helpers that map the shared key and wrap eager loading between VersionHorizon and
''' its files.
''' </summary>
Public Module PelmeRiaPCLModelsExtensions
    <Runtime.CompilerServices.Extension()>
    Public Sub MapBaseModelPropertiesHorizon(Of T As HorizonBaseModel)(entity As Microsoft.EntityFrameworkCore.Metadata.Builders.EntityTypeBuilder(Of T))
        'Clave Primaria
        entity.HasKey(Function(x) x.ID)
        ' The key column name comes from the type name, with "EF_" replaced by "ID". For
        ' example, EF_Articulo maps to column IDArticulo. Replace acts on every occurrence,
        ' and a type without "EF_" keeps its plain name.
        entity.Property(Function(x) x.ID).HasColumnName(GetType(T).Name.Replace("EF_", "ID"))
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Function IncludeVersionHorizonArchivos(dbSet As Linq.IQueryable(Of VersionHorizon)) As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of VersionHorizon, IEnumerable(Of VersionHorizonArchivo))
        ' Include of each version's file collection, so callers skip writing the lambda.
        Return Microsoft.EntityFrameworkCore.EntityFrameworkQueryableExtensions.Include(dbSet, Function(x) x.VersionHorizonArchivos)
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function ThenIncludeVersionHorizonArchivos(Of TEntity As Class)(queryable As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, VersionHorizon)) As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, IEnumerable(Of VersionHorizonArchivo))
        ' Overload for use after an include that reached a single VersionHorizon.
        Return Microsoft.EntityFrameworkCore.EntityFrameworkQueryableExtensions.ThenInclude(queryable, Function(x) x.VersionHorizonArchivos)
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function ThenIncludeVersionHorizonArchivos(Of TEntity As Class)(queryable As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, IEnumerable(Of VersionHorizon))) As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, IEnumerable(Of VersionHorizonArchivo))
        ' Overload for use after an include that reached a collection of VersionHorizon. The
        ' lambda applies to each element.
        Return Microsoft.EntityFrameworkCore.EntityFrameworkQueryableExtensions.ThenInclude(queryable, Function(x) x.VersionHorizonArchivos)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function IncludeVersionHorizon(dbSet As Linq.IQueryable(Of VersionHorizonArchivo)) As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of VersionHorizonArchivo, VersionHorizon)
        ' Reverse direction: from each file to the version it belongs to.
        Return Microsoft.EntityFrameworkCore.EntityFrameworkQueryableExtensions.Include(dbSet, Function(x) x.VersionHorizon)
    End Function


    <Runtime.CompilerServices.Extension()>
    Public Function ThenIncludeVersionHorizon(Of TEntity As Class)(queryable As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, VersionHorizonArchivo)) As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, VersionHorizon)
        Return Microsoft.EntityFrameworkCore.EntityFrameworkQueryableExtensions.ThenInclude(queryable, Function(x) x.VersionHorizon)
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function ThenIncludeVersionHorizon(Of TEntity As Class)(queryable As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, IEnumerable(Of VersionHorizonArchivo))) As Microsoft.EntityFrameworkCore.Query.IIncludableQueryable(Of TEntity, VersionHorizon)
        Return Microsoft.EntityFrameworkCore.EntityFrameworkQueryableExtensions.ThenInclude(queryable, Function(x) x.VersionHorizon)
    End Function

    ''' <summary>
    ''' Unlike the Horizon mapping, only the key is set here, and the column name is left to
    ''' convention.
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
        Return query.Select(Function(x) New VersionHorizonArchivoEnActualizarViewV1 With {.ID = x.ID, .Tipo = x.Tipo, .Direccion = x.Direccion, .Nombre = x.Nombre, .Checksum = x.Checksum}).ToListAsyncSync(sync)
    End Function

End Module
