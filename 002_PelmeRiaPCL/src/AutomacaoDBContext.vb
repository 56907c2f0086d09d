' Entity Framework Core context for a MySQL database, built from a connection string supplied by
' the caller, exposing EF_Automacao rows through one DbSet.
Imports Microsoft.EntityFrameworkCore



Public Class AutomacaoDBContext
    Inherits DbContext

    Private _connectionString As String

    Public Sub New(ByVal connectionString As String)
        _connectionString = connectionString
    End Sub

    Protected Overrides Sub OnConfiguring(ByVal optionsBuilder As DbContextOptionsBuilder)
        optionsBuilder.UseMySQL(_connectionString)
    End Sub

    Public Property Automacao As DbSet(Of EF_Automacao)

    Protected Overrides Sub OnModelCreating(ByVal modelBuilder As ModelBuilder)
        ' Table naming lives in the entity class, so this only passes the builder to it.
        EF_Automacao.Map(modelBuilder)
    End Sub

End Class
