Imports Microsoft.EntityFrameworkCore
Imports Microsoft.EntityFrameworkCore.Metadata.Builders
Imports System.ComponentModel.DataAnnotations
Imports System.Security.Cryptography

Public Class UnidadControl
    Inherits PelmeRiaPCLBaseModel

    ''' <summary>
    ''' Nullable key of the parent unit reached through UnidadControl, and it stays empty for a root
    ''' unit.
    ''' </summary>
    Property IDUnidadControl As Integer?
    Property UnidadControl As UnidadControl
    ''' <summary>
    ''' Points to a single history row and is mapped without an inverse collection, apart from
    ''' UnidadControlHistoricoList.
    ''' </summary>
    Property IDUltimoHistoricoCompleto As Integer?
    Property UltimoHistoricoCompleto As UnidadControlHistorico
    Property IDClientePrograma As Integer
    Property ClientePrograma As ClientePrograma
    Property Direccion As String
    Property FechaInicial As Date?
    Property FechaFinal As Date?
    ''' <summary>
    ''' Nullable, so a unit may have no file type at all.
    ''' </summary>
    Property TipoArchivo As TipoArchivos?

    ''' <summary>
    ''' Stored as Short, and the named members start at 1, so 0 has no name.
    ''' </summary>
    Enum TipoArchivos As Short
        Horizon = 1
        CoVest = 2
        MultiConta = 3
        RRHH = 4
    End Enum

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Starts as an empty list, so a new instance never holds Nothing here, and EF fills it through
    ''' the relation defined in UnidadControlHistorico.Map.
    ''' </summary>
    Property UnidadControlHistoricoList As New List(Of UnidadControlHistorico)

    Public Overrides ReadOnly Property Display As String
        Get
            Return Direccion
        End Get
    End Property

    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.UnidadControl
    End Function

    Public Shared Sub Map(ByVal modelBuilder As ModelBuilder)
        Dim entity = modelBuilder.Entity(Of UnidadControl)()
        entity.ToTable("unidadcontrol")
        entity.HasKey(Function(x) x.ID)
        ' The parent unit; a root unit has no IDUnidadControl.
        entity.HasOne(Function(x) x.UnidadControl).WithMany().HasForeignKey(Function(x) x.IDUnidadControl)
        ' WithMany() without an argument gives this link no collection on UnidadControlHistorico,
        ' so it stays separate from UnidadControlHistoricoList.
        entity.HasOne(Function(x) x.UltimoHistoricoCompleto).WithMany().HasForeignKey(Function(x) x.IDUltimoHistoricoCompleto)
    End Sub
End Class
