Imports System
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization
Imports System.ServiceModel

<DataContract()>
Public Class TipoCambioDTOV1
    Inherits PelmeRiaPCLDTOV1

    <DataMember()>
    Public Property Moneda As String
    ''' <summary>
    ''' V1 sends the date as a Short and the rates as strings, while V2 uses DateTime and Decimal.
    ''' </summary>
    <DataMember()>
    Public Property Fecha As Short
    <DataMember()>
    Public Property TipoCambioCompra As String
    <DataMember()>
    Public Property TipoCambioVenta As String
End Class
