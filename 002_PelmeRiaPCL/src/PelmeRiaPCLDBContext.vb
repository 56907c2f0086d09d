' EF Core context over a MySQL database, where each entity class registers its own table mapping
' through a shared Map(modelBuilder) call and each entity set is exposed as a DbSet. The
' connection string passed to the constructor is stored and applied in OnConfiguring, which EF
' Core calls when the context is first used. OnModelCreating runs every mapping first and then
' adds a global query filter that hides rows whose RStatus is zero.
Imports Microsoft.EntityFrameworkCore
Imports Microsoft.EntityFrameworkCore.Metadata
Imports Microsoft.EntityFrameworkCore.Metadata.Builders
Imports System.Linq.Expressions

Public Class PelmeRiaPCLDBContext
    Inherits DbContext

    Public Sub New(connectionString As String)
        _connectionString = connectionString
    End Sub
    ''' <summary>
    ''' No DbContextOptions are accepted, so the provider and connection are always fixed to the
    ''' stored MySQL string.
    ''' </summary>
    Protected Overrides Sub OnConfiguring(ByVal optionsBuilder As DbContextOptionsBuilder)
        optionsBuilder.UseMySQL(_connectionString)
    End Sub

    Dim _connectionString As String

    Public Property RalraLorTransaccion As DbSet(Of RalraLorTransaccion)
    Public Property Cliente As DbSet(Of Cliente)
    Public Property ClienteArchivo As DbSet(Of ClienteArchivo)
    Public Property ClientePrograma As DbSet(Of ClientePrograma)
    Public Property Log As DbSet(Of Log)
    Public Property PaqueteDescarga As DbSet(Of PaqueteDescarga)
    Public Property PaqueteDescargaArchivo As DbSet(Of PaqueteDescargaArchivo)
    Public Property RUCV2 As DbSet(Of RUCV2)
    Public Property UnidadControl As DbSet(Of UnidadControl)
    Public Property UnidadControlHistorico As DbSet(Of UnidadControlHistorico)
    Public Property VersionHorizon As DbSet(Of VersionHorizon)
    Public Property VersionHorizonArchivo As DbSet(Of VersionHorizonArchivo)
    Public Property ZipHistorico As DbSet(Of ZipHistorico)
    Public Property ConfiguracionBackupStudio As DbSet(Of ConfiguracionBackupStudio)
    Public Property TipoCambio As DbSet(Of TipoCambio)

    Public Property Changelog As DbSet(Of Changelog)

    Protected Overrides Sub OnModelCreating(modelBuilder As ModelBuilder)
        PelmeRia.PCL.RalraLorTransaccion.Map(modelBuilder)
        PelmeRia.PCL.Cliente.Map(modelBuilder)
        PelmeRia.PCL.ClienteArchivo.Map(modelBuilder)
        PelmeRia.PCL.ClientePrograma.Map(modelBuilder)
        PelmeRia.PCL.Log.Map(modelBuilder)
        PelmeRia.PCL.PaqueteDescarga.Map(modelBuilder)
        PelmeRia.PCL.PaqueteDescargaArchivo.Map(modelBuilder)
        PelmeRia.PCL.RUCV2.Map(modelBuilder)
        PelmeRia.PCL.UnidadControl.Map(modelBuilder)
        PelmeRia.PCL.UnidadControlHistorico.Map(modelBuilder)
        PelmeRia.PCL.VersionHorizon.Map(modelBuilder)
        PelmeRia.PCL.VersionHorizonArchivo.Map(modelBuilder)
        PelmeRia.PCL.ZipHistorico.Map(modelBuilder)
        PelmeRia.PCL.ConfiguracionBackupStudio.Map(modelBuilder)
        PelmeRia.PCL.TipoCambio.Map(modelBuilder)
        PelmeRia.PCL.Changelog.Map(modelBuilder)


        ' Must run after all Map calls, because it only sees entity types already registered in
        ' the model.
        ConfigureSoftDeleteFilter(modelBuilder)
    End Sub

    Private Shared Sub ConfigureSoftDeleteFilter(ByVal builder As ModelBuilder)
        ' Only entity types whose class implements IRStatus get the filter; all others are queried
        ' unfiltered.
        For Each entityType In builder.Model.GetEntityTypes().Where(Function(x) GetType(IRStatus).IsAssignableFrom(x.ClrType))
            ' The lambda is built as an expression tree for each type because its parameter must
            ' have the concrete entity type, and the constant is typed Short, so NotEqual needs
            ' RStatus to be Short.
            Dim parameter = Expression.Parameter(entityType.ClrType)

            'e => e.RStatus != 0
            Dim filter = Expression.Lambda(
                Expression.NotEqual(Expression.Property(parameter, NameOf(IRStatus.RStatus)), Expression.Constant(CShort(0))),
                parameter)

            ' Queries can still reach rows with RStatus 0 by calling IgnoreQueryFilters.
            entityType.SetQueryFilter(filter)
        Next

    End Sub

End Class
