' Describes a program set up for a Cliente and maps it for Entity Framework Core. A program
' carries a file type, an optional flag, a database name and a link to its last complete history
' entry. Map wires three relationships: the owning client, that last history entry, and the
' control units that point back to the program.
Imports Microsoft.EntityFrameworkCore

Public Class ClientePrograma
    Inherits PelmeRiaPCLBaseModel

    Public Property IDCliente As Integer
    Public Property Cliente As Cliente
    Public Property IDUltimoHistoricoCompleto As Integer?
    Public Property UltimoHistoricoCompleto As UnidadControlHistorico
    Public Property Nombre As String
    Public Property TipoArchivo As TipoArchivos
    Public Property EsOpcional As Short
    Public Property NombreBD As String

    Public Property UnidadControlList As IEnumerable(Of UnidadControl)

    ''' <summary>
    ''' The enum is backed by Short, so the column stores the numbers 1 to 4, not the names.
    ''' </summary>
    Public Enum TipoArchivos As Short
        Horizon = 1
        CoVest = 2
        MultiConta = 3
        RRHH = 4
    End Enum

    Public Overrides ReadOnly Property Display As String
        Get
            Return Me.Nombre
        End Get
    End Property

    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.ClientePrograma
    End Function

    Public Shared Sub Map(ByVal modelBuilder As ModelBuilder)
        Dim entity = modelBuilder.Entity(Of ClientePrograma)()

        entity.ToTable("clienteprograma")

        entity.HasKey(Function(x) x.ID)

        entity.HasOne(Function(x) x.Cliente).WithMany(Function(x) x.ClienteProgramaList).HasForeignKey(Function(x) x.IDCliente)

        ' This is one-to-one with no navigation back from UnidadControlHistorico, and the key is
        ' named by string on this side. Because the property is nullable, a program may have no
        ' history entry yet.
        entity.HasOne(Function(x) x.UltimoHistoricoCompleto).WithOne().HasForeignKey(NameOf(ClientePrograma), "IDUltimoHistoricoCompleto")

        entity.HasMany(Function(x) x.UnidadControlList).WithOne(Function(x) x.ClientePrograma).HasForeignKey(Function(y) y.IDClientePrograma)
    End Sub

End Class
