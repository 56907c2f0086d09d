Imports System
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization
Imports System.ServiceModel

<DataContract()>
Public Class TipoCambioDTOV2
    Inherits PelmeRiaPCLDTOV1

    <DataMember()>
    Public Property Moneda As String
    ''' <summary>
    ''' A full DateTime is sent, but the V2 operation compares only its Date part.
    ''' </summary>
    <DataMember()>
    Public Property Fecha As DateTime
    ''' <summary>
    ''' Decimal buy and sell rates, converted to a TipoCambio model before storage.
    ''' </summary>
    <DataMember()>
    Public Property TipoCambioCompra As Decimal
    <DataMember()>
    Public Property TipoCambioVenta As Decimal
End Class
