' Maps a RUC record to the rucv2 table, keyed by ID. The record holds the number, DV, the number
' combined with DV, and the name.
Imports System.ComponentModel.DataAnnotations.Schema
Imports Microsoft.EntityFrameworkCore
Imports Microsoft.EntityFrameworkCore.Metadata.Builders

Public Class RUCV2
    Inherits PelmeRiaPCLBaseModel

    Public Property Numero As String
    Public Property DV As Short
    Public Property NumeroConDV As String
    Public Property Nombre As String

    Public Overrides ReadOnly Property Display As String
        Get
            ' The value is built from Numero and DV, not from the stored NumeroConDV. For example,
            ' Numero "1234567" and DV 8 give "1234567-8".
            Return String.Format("{0}-{1}", Numero, DV)
        End Get
    End Property

    Public Shared Sub Map(modelBuilder As ModelBuilder)
        With modelBuilder.Entity(Of RUCV2)
            .ToTable("rucv2")
            .HasKey(Function(x) x.ID)
        End With
    End Sub

    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.RUCV2
    End Function


End Class
