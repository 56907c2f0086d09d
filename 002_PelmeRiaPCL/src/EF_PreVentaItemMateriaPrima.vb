Imports Microsoft.EntityFrameworkCore

Public Class EF_PreVentaItemMateriaPrima
	Inherits HorizonBaseModel
	Public Property IDArticulo As Integer
	Public Property Articulo As EF_Articulo

	Public Overrides ReadOnly Property Display() As String
		Get
			Return ID
		End Get
	End Property

	Public Overrides Function DBSet(db As HorizonDBContext) As Object
		Return db.PreVentaItemMateriaPrima
	End Function

	Public Shared Shadows Sub Map(modelBuilder As ModelBuilder)
		Dim entity = modelBuilder.Entity(Of EF_PreVentaItemMateriaPrima)()
		entity.ToTable("preventaitemmateriaprima")
		entity.MapBaseModelPropertiesHorizon()
	End Sub

End Class
