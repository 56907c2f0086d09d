' Defines a stored version record (date, name, version text, user and creation timestamp) that
' Entity Framework Core maps to the "versionhorizon" table. The record links one-to-many to its
' file records. Map must be given the model builder for the table, base-column and relationship
' setup to apply.
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports Microsoft.EntityFrameworkCore

Public Class VersionHorizon
    Inherits PelmeRiaPCLBaseModel

    Public Property Fecha As Date
    Public Property Nombre As String
    Public Property Version As String
    Public Property Usuario As String
    Public Property FechaHoraCreacion As Date

    Public Overrides ReadOnly Property Display As String
        Get
            ' For example, Version "1.4" and Nombre "Base" give "Versión 1.4 - Base".
            Return $"Versión {Version} - {Nombre}"
        End Get
    End Property

    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.VersionHorizon
    End Function

    Public Shared Sub Map(modelBuilder As ModelBuilder)

        Dim entidad = modelBuilder.Entity(Of VersionHorizon)

        entidad.ToTable("versionhorizon")

        entidad.MapBaseModelProperties()

        ' Each file record points back through IDVersionHorizon, so the foreign key lives on the
        ' file side.
        entidad.HasMany(Function(x) x.VersionHorizonArchivos).WithOne(Function(x) x.VersionHorizon).HasForeignKey(Function(x) x.IDVersionHorizon)

    End Sub

    Public Property VersionHorizonArchivos As IEnumerable(Of VersionHorizonArchivo)

End Class
