Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports Microsoft.EntityFrameworkCore

Public Class EF_Entidad
	Inherits HorizonBaseModel
	Public Property IDEmpresa As Integer
	Public Property NombreCompleto As String
	Public Property Activo As Short
	Public Property Ruc As String
	Public Property DocumentoIdentidad As String


	''' <summary>
	''' Returns the inherited ID converted to String, not NombreCompleto.
	''' </summary>
	Public Overrides ReadOnly Property Display() As String
		Get
			Return ID
		End Get
	End Property

	Public Overrides Function DBSet(db As HorizonDBContext) As Object
		Return db.Entidad
	End Function

	''' <summary>
	''' Shadowing Map that only names the entidad table and applies the shared base-property
	''' mapping; no relationships are configured from this side.
	''' </summary>
	Public Shared Shadows Sub Map(modelBuilder As ModelBuilder)
		Dim entity = modelBuilder.Entity(Of EF_Entidad)()

		entity.ToTable("entidad")
		entity.MapBaseModelPropertiesHorizon()
	End Sub

End Class
