Imports Microsoft.EntityFrameworkCore

''' <summary>
''' Base of the Horizon ERP entities (EF_*): an integer key whose column is "ID" + the entity name.
''' </summary>
Public MustInherit Class HorizonBaseModel
	Public Property ID As Integer

	Public MustOverride ReadOnly Property Display() As String

	Public MustOverride Function DBSet(db As HorizonDBContext) As Object

	Public Shared Sub Map(modelBuilder As ModelBuilder)
	End Sub

End Class
