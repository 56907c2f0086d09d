' Describes a file entry that belongs to a Cliente and tells Entity Framework Core how to store
' it. Map puts rows in table clientearchivo, keyed by the inherited ID, with IDCliente as the
' foreign key to the owning client. DBSet gives base-model code the matching set.
Imports Microsoft.EntityFrameworkCore

Public Class ClienteArchivo
    Inherits PelmeRiaPCLBaseModel

    Public Property IDCliente As Integer
    Public Property Cliente As Cliente
    Public Property Nombre As String

    Public Overrides ReadOnly Property Display As String
        Get
            Return Me.Nombre
        End Get
    End Property

    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.ClienteArchivo
    End Function

    Public Shared Sub Map(ByVal modelBuilder As ModelBuilder)
        Dim entity = modelBuilder.Entity(Of ClienteArchivo)()

        entity.ToTable("clientearchivo")

        entity.HasKey(Function(x) x.ID)

        entity.HasOne(Function(x) x.Cliente).WithMany(Function(x) x.ClienteArchivoList).HasForeignKey(Function(x) x.IDCliente)
    End Sub

End Class
