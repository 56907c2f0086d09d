' Maps an exchange rate, meaning a currency, a date, a buying rate and a selling rate, to table
' tipocambio keyed on ID. It also builds a one-line display of the rate.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports Microsoft.EntityFrameworkCore
Imports Microsoft.EntityFrameworkCore.Metadata.Builders
Imports System.Runtime.Serialization

Public Class TipoCambio
    Inherits PelmeRiaPCLBaseModel

    Public Sub New()
    End Sub

#Region "Columns"

    <DataMember>
    Public Property Moneda As String
    <DataMember>
    Public Property Fecha As Date
    <DataMember>
    Public Property TipoCambioCompra As Decimal
    <DataMember>
    Public Property TipoCambioVenta As Decimal

#End Region

    Public Overrides ReadOnly Property Display As String
        Get
            ' The n2 format shows both rates with two decimals and group separators of the current
            ' culture.
            Return $"{Moneda} {Fecha:dd/MM/yyyy}: {TipoCambioCompra:n2} {TipoCambioVenta:n2}"
        End Get
    End Property

    Public Shared Sub Map(ByVal modelBuilder As ModelBuilder)
        Dim binding = modelBuilder.Entity(Of TipoCambio)()

        binding.ToTable("tipocambio")

        binding.HasKey(Function(x) x.ID)
    End Sub

    ''' <summary>
    ''' Returns the TipoCambio set as Object, so code in the base model can reach the table without
    ''' knowing this type.
    ''' </summary>
    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.TipoCambio
    End Function

End Class
