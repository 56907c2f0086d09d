' Defines two Entity Framework Core entities: a download package and the files it contains, linked
' one-to-many. Each class's Map sets its table name and its key, ID. PaqueteDescargaArchivo.Map
' also sets up the relation, using IDPaqueteDescarga as the foreign key and
' PaqueteDescargaArchivoList as the package's side of it. DBSet returns the context's matching
' set, typed as Object, so base-class code can reach the right set without knowing the entity
' type.
Imports System.Runtime.Serialization
Imports Microsoft.EntityFrameworkCore

Public Class PaqueteDescarga
    Inherits PelmeRiaPCLBaseModel

    Public Property Tipo As TipoPaquete = TipoPaquete.PaqueteDescarga
    Public Property Nombre As String = ""
    Public Property Version As String = ""
    ''' <summary>
    ''' New packages start as Borrador, the first member of EstadoPaquete (value 0).
    ''' </summary>
    Public Property Estado As EstadoPaquete = EstadoPaquete.Borrador
    Public Property Usuario As String = ""
    ''' <summary>
    ''' Starts as an empty list, so a new package never has a Nothing file list before Entity
    ''' Framework loads the related rows.
    ''' </summary>
    Public Property PaqueteDescargaArchivoList As New List(Of PaqueteDescargaArchivo)

    Public Overrides ReadOnly Property Display As String
        Get
            Return Nombre
        End Get
    End Property

    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.PaqueteDescarga
    End Function

    Public Shared Sub Map(modelBuilder As Microsoft.EntityFrameworkCore.ModelBuilder)
        With modelBuilder.Entity(Of PaqueteDescarga)
            .ToTable("paquetedescarga")
            .HasKey(Function(x) x.ID)
        End With
    End Sub

    ''' <summary>
    ''' The DataContract and EnumMember attributes let these Short-backed values be serialized by
    ''' member name in data contracts.
    ''' </summary>
    <DataContract()>
    Public Enum EstadoPaquete As Short
        <EnumMember()>
        Borrador
        <EnumMember()>
        Listo
    End Enum

    <DataContract()>
    Public Enum TipoPaquete As Short
        <EnumMember()>
        PaqueteDescarga
        <EnumMember()>
        VersionHorizon
        <EnumMember()>
        VersionActualizador
        <EnumMember()>
        VersionBackupStudio
    End Enum

End Class

Public Class PaqueteDescargaArchivo
    Inherits PelmeRiaPCLBaseModel

    Public Property IDPaqueteDescarga As Integer
    Public Property PaqueteDescarga As PaqueteDescarga
    Public Property Nombre As String = ""
    Public Property Checksum As String = ""

    Public Overrides ReadOnly Property Display As String
        Get
            Return Nombre
        End Get
    End Property

    Public Shared Sub Map(modelBuilder As Microsoft.EntityFrameworkCore.ModelBuilder)
        With modelBuilder.Entity(Of PaqueteDescargaArchivo)
            .ToTable("paquetedescargaarchivo")
            .HasKey(Function(x) x.ID)
            ' Each file belongs to exactly one package through IDPaqueteDescarga, and the package
            ' lists its files in PaqueteDescargaArchivoList.
            .HasOne(Of PaqueteDescarga)(Function(x) x.PaqueteDescarga).WithMany(Function(x) x.PaqueteDescargaArchivoList).HasForeignKey(Function(x) x.IDPaqueteDescarga)
        End With
    End Sub

    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.PaqueteDescargaArchivo
    End Function

End Class
