Imports Microsoft.EntityFrameworkCore
Imports Microsoft.EntityFrameworkCore.Metadata.Builders
Imports System.ComponentModel.DataAnnotations
Imports System.Security.Cryptography

Public Class UnidadControlHistorico
    Inherits PelmeRiaPCLBaseModel

    ''' <summary>
    ''' A non-nullable key, so every history row must belong to exactly one unit.
    ''' </summary>
    Property IDUnidadControl As Integer
    Property UnidadControl As UnidadControl
    ''' <summary>
    ''' A non-nullable key, so every history row must also belong to exactly one ZipHistorico.
    ''' </summary>
    Property IDZipHistorico As Integer
    Property ZipHistorico As ZipHistorico
    Property Checksum As String
    Property TamanioKB As Integer
    Property EsCompleto As Short
    Property FechaHora As Date?
    Property FechaHoraDump As Date?
    Property VersionCodigo As Integer
    Property IDVersionBD As Integer?

    Public Sub New()
        MyBase.New()
    End Sub

    Public Shared Sub Map(modelBuilder As ModelBuilder)
        With modelBuilder.Entity(Of UnidadControlHistorico)()
            .ToTable("unidadcontrolhistorico")
            ' The shared base-model mapping is applied before the relations are defined.
            .MapBaseModelProperties
            ' The inverse side is UnidadControl.UnidadControlHistoricoList, linked by
            ' IDUnidadControl.
            .HasOne(Function(x) x.UnidadControl).WithMany(Function(x) x.UnidadControlHistoricoList).HasForeignKey(Function(x) x.IDUnidadControl)
            ' ZipHistorico also exposes a collection named UnidadControlHistoricoList, linked here
            ' by IDZipHistorico.
            .HasOne(Function(x) x.ZipHistorico).WithMany(Function(x) x.UnidadControlHistoricoList).HasForeignKey(Function(x) x.IDZipHistorico)
        End With
    End Sub


    Public Overrides ReadOnly Property Display As String
        Get
            ' Shows only the key, so ID 7 gives "UnidadControlHistorico 7".
            Return $"UnidadControlHistorico {ID}"
        End Get
    End Property

    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.UnidadControlHistorico
    End Function
End Class
