' Row shape for the automacao table; AutomacaoDBContext calls Map while building its model to bind
' the class to that table name.
Imports System.ComponentModel.DataAnnotations.Schema
Imports Microsoft.EntityFrameworkCore

Public Class EF_Automacao

    Public Property Id As Integer
    ''' <summary>
    ''' Nullable, so a row may carry no value here.
    ''' </summary>
    Public Property IDFactura As Integer?
    Public Property IDPreventaItem As Integer?
    Public Property litros As Decimal
    Public Property precio As Decimal
    Public Property identificador As String
    Public Property data As DateTime
    Public Property bico As String
    ''' <summary>
    ''' Excluded from the model, so the database never reads or stores this value.
    ''' </summary>
    <NotMapped()>
    Public Property NombreArticuloUnbound As String

    Public Shared Sub Map(ByVal modelBuilder As ModelBuilder)
        modelBuilder.Entity(Of EF_Automacao).ToTable("automacao")
    End Sub

End Class
