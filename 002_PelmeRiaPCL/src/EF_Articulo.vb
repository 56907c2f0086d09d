Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports Microsoft.EntityFrameworkCore

''' <summary>
''' EF Core entity for the articulo table. Its six collections are the "many" sides of the
''' relationships that Map configures.
''' </summary>
Public Class EF_Articulo
	Inherits HorizonBaseModel
	Public Property IDEmpresa As Integer
	Public Property Activo As Short
	Public Property NombreArticulo As String
	Public Property CodigoBarra As String
	Public Property EsServicio As Short
	Public Property ArticuloGenerico As Short

	''' <summary>
	''' Navigation collections hold the child rows whose IDArticulo matches this row's key, as the
	''' HasMany calls in Map set up. None of them is initialised here.
	''' </summary>
	Public Property ArticuloStockDepartamentoList() As IEnumerable(Of EF_ArticuloStockDepartamento)
	Public Property ArticuloMovimientoAjusteList() As IEnumerable(Of EF_ArticuloMovimientoAjuste)
	Public Property ComprasDetalleList() As IEnumerable(Of EF_ComprasDetalle)
	Public Property PreVentaItemList() As IEnumerable(Of EF_PreVentaItem)
	Public Property FacturaDetalleList() As IEnumerable(Of EF_FacturaDetalle)
	Public Property PreVentaItemMateriaPrimaList() As IEnumerable(Of EF_PreVentaItemMateriaPrima)


	''' <summary>
	''' Shows the inherited ID, converted implicitly to String, rather than the article name.
	''' </summary>
	Public Overrides ReadOnly Property Display() As String
		Get
			Return ID
		End Get
	End Property

	Public Overrides Function DBSet(db As HorizonDBContext) As Object
		Return db.Articulo
	End Function

	''' <summary>
	''' Shadows hides the base Map, so callers must call this one on the type. It sets the table
	''' name, applies the shared base-property mapping and adds six one-to-many links, each child
	''' using its Articulo navigation and its IDArticulo foreign key.
	''' </summary>
	Public Shared Shadows Sub Map(modelBuilder As ModelBuilder)
		Dim entity = modelBuilder.Entity(Of EF_Articulo)()
		entity.ToTable("articulo")
		entity.MapBaseModelPropertiesHorizon()
		entity.HasMany(Function(x) x.ArticuloStockDepartamentoList).WithOne(Function(x) x.Articulo).HasForeignKey(Function(x) x.IDArticulo)
		entity.HasMany(Function(x) x.ArticuloMovimientoAjusteList).WithOne(Function(x) x.Articulo).HasForeignKey(Function(x) x.IDArticulo)
		entity.HasMany(Function(x) x.ComprasDetalleList).WithOne(Function(x) x.Articulo).HasForeignKey(Function(x) x.IDArticulo)
		entity.HasMany(Function(x) x.PreVentaItemList).WithOne(Function(x) x.Articulo).HasForeignKey(Function(x) x.IDArticulo)
		entity.HasMany(Function(x) x.FacturaDetalleList).WithOne(Function(x) x.Articulo).HasForeignKey(Function(x) x.IDArticulo)
		entity.HasMany(Function(x) x.PreVentaItemMateriaPrimaList).WithOne(Function(x) x.Articulo).HasForeignKey(Function(x) x.IDArticulo)
	End Sub

End Class
