Imports Microsoft.EntityFrameworkCore

Public Class EF_Empresa
	Inherits HorizonBaseModel


	Public Overrides ReadOnly Property Display() As String
		Get
			Return ID
		End Get
	End Property

	Public Overrides Function DBSet(db As HorizonDBContext) As Object
		Return db.Empresa
	End Function

	Public Shared Shadows Sub Map(modelBuilder As ModelBuilder)
		Dim entity = modelBuilder.Entity(Of EF_Empresa)()
		entity.ToTable("empresa")
		entity.MapBaseModelPropertiesHorizon()
	End Sub

End Class
