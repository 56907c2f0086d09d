Imports Microsoft.EntityFrameworkCore

Public Class EF_DocumentoElectronico
	Inherits HorizonBaseModel


	Public Overrides ReadOnly Property Display() As String
		Get
			Return ID
		End Get
	End Property

	Public Overrides Function DBSet(db As HorizonDBContext) As Object
		Return db.DocumentoElectronico
	End Function

	Public Shared Shadows Sub Map(modelBuilder As ModelBuilder)
		Dim entity = modelBuilder.Entity(Of EF_DocumentoElectronico)()
		entity.ToTable("documentoelectronico")
		entity.MapBaseModelPropertiesHorizon()
	End Sub

End Class
