' Entity Framework Core context for the Horizon MySQL database. The constructor stores a
' connection string, and OnConfiguring passes it to the MySQL provider. Each DbSet exposes one EF_
' entity. OnModelCreating lets every entity map itself and then adds a soft-delete filter. Rows of
' entities that implement IRStatus and have RStatus 0 are therefore left out of every query run
' through this context.
Imports PelmeRia.PCL.Facturacion.Models.DB
Imports MySql.EntityFrameworkCore
Imports Microsoft.EntityFrameworkCore
Imports Microsoft.EntityFrameworkCore.Metadata


Public Class HorizonDBContext
    Inherits DbContext

    ''' <summary>
    ''' La cadena de conxion a la base de Datos de Horizon
    ''' </summary>
    Private _connectionString As String

    ''' <summary>
    ''' The string is only stored here; it takes effect when EF calls OnConfiguring the first time
    ''' the context is used.
    ''' </summary>
    Public Sub New(connectionString As String)
        MyBase.New()
        Me._connectionString = connectionString
    End Sub

    ''' <summary>
    ''' Configuracion de la cadena de conexion
    ''' </summary>
    Protected Overrides Sub OnConfiguring(optionsBuilder As DbContextOptionsBuilder)
        optionsBuilder.UseMySQL(_connectionString)
    End Sub

    Public Property Articulo As DbSet(Of EF_Articulo)
    Public Property ArticuloStockDepartamento As DbSet(Of EF_ArticuloStockDepartamento)
    Public Property Departamento As DbSet(Of EF_Departamento)
    Public Property Compras As DbSet(Of EF_Compras)
    Public Property ComprasDetalle As DbSet(Of EF_ComprasDetalle)
    Public Property Factura As DbSet(Of EF_Factura)
    Public Property FacturaDetalle As DbSet(Of EF_FacturaDetalle)
    Public Property Empresa As DbSet(Of EF_Empresa)
    Public Property TipoComprobante As DbSet(Of EF_TipoComprobante)
    Public Property ArticuloMovimientoAjuste As DbSet(Of EF_ArticuloMovimientoAjuste)
    Public Property PreVenta As DbSet(Of EF_PreVenta)
    Public Property PreVentaItem As DbSet(Of EF_PreVentaItem)
    Public Property PreVentaItemMateriaPrima As DbSet(Of EF_PreVentaItemMateriaPrima)
    Public Property DocumentoElectronico As DbSet(Of EF_DocumentoElectronico)
    Public Property Entidad As DbSet(Of EF_Entidad)


    Protected Overrides Sub OnModelCreating(modelBuilder As ModelBuilder)
        EF_Articulo.Map(modelBuilder)
        EF_ArticuloStockDepartamento.Map(modelBuilder)
        EF_Departamento.Map(modelBuilder)
        EF_Compras.Map(modelBuilder)
        EF_ComprasDetalle.Map(modelBuilder)
        EF_Factura.Map(modelBuilder)
        EF_FacturaDetalle.Map(modelBuilder)
        EF_Empresa.Map(modelBuilder)
        EF_TipoComprobante.Map(modelBuilder)
        EF_ArticuloMovimientoAjuste.Map(modelBuilder)
        EF_PreVenta.Map(modelBuilder)
        EF_PreVentaItem.Map(modelBuilder)
        EF_PreVentaItemMateriaPrima.Map(modelBuilder)
        EF_DocumentoElectronico.Map(modelBuilder)
        EF_Entidad.Map(modelBuilder)


        ' Runs after all the Map calls, so the filter covers the entity types and properties those
        ' calls configure.
        ConfigureSoftDeleteFilter(modelBuilder)
    End Sub

    Private Shared Sub ConfigureSoftDeleteFilter(builder As ModelBuilder)
        ' Only entity types whose CLR type implements IRStatus get a filter; every other entity
        ' type stays unfiltered.
        For Each entityType In builder.Model.GetEntityTypes().Where(Function(x) GetType(IRStatus).IsAssignableFrom(x.ClrType))
            Dim parameter = Expressions.Expression.Parameter(entityType.ClrType)
            ' Builds x => x.RStatus <> 0 with a Short constant, so RStatus has to be a Short for
            ' Expression.NotEqual to accept it. A row with RStatus 1 is returned and a row with
            ' RStatus 0 is not.
            Dim filter = Expressions.Expression.Lambda(Expressions.Expression.NotEqual(Expressions.Expression.Property(parameter, "RStatus"), Expressions.Expression.Constant(0S)), {parameter})
            entityType.SetQueryFilter(filter)
        Next
    End Sub

End Class
