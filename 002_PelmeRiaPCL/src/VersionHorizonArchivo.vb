' Entity for the versionhorizonarchivo table, each row owned by one VersionHorizon through
' IDVersionHorizon. Map configures the base-model columns and that relationship. DBSet hands back
' the matching set on the context.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports Microsoft.EntityFrameworkCore
Imports Microsoft.EntityFrameworkCore.Internal
Imports Microsoft.VisualBasic.CompilerServices

<Table("versionhorizonarchivo")>
Public Class VersionHorizonArchivo
    Inherits PelmeRiaPCLBaseModel


    Public Property IDVersionHorizon As Int32
    Public Property VersionHorizon As VersionHorizon
    Public Property Tipo As String
    Public Property Direccion As String
    Public Property Nombre As String
    Public Property Checksum As String
    Public Property EsExcluido As Short

    Public Overrides ReadOnly Property Display As String
        Get
            ' Rows are shown by their Nombre.
            Return Nombre
        End Get
    End Property

    Public Shared Sub Map(modelBuilder As ModelBuilder)
        Dim entity = modelBuilder.Entity(Of VersionHorizonArchivo)
        entity.MapBaseModelProperties

        ' One version has many files, joined on IDVersionHorizon. This is the
        ' VersionHorizonArchivos collection that the delete operation includes and marks.
        entity.HasOne(Of VersionHorizon)(Function(x) x.VersionHorizon).WithMany(Function(x) x.VersionHorizonArchivos).HasForeignKey(Function(x) x.IDVersionHorizon)
    End Sub

    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.VersionHorizonArchivo
    End Function
End Class
