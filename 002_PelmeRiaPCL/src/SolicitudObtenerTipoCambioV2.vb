Imports System.Net.Http
Imports System.Runtime.Serialization

<DataContract()>
Public Class SolicitudObtenerTipoCambioV2
    Inherits PelmeRiaSolicitudV1

    <DataMember()>
    Public Property Moneda As String
    ''' <summary>
    ''' Only the calendar day is compared, and an empty Moneda falls back to USD in the operation.
    ''' </summary>
    <DataMember()>
    Public Property Fecha As Date
    ''' <summary>
    ''' Order:=1 places this member after Moneda and Fecha, which have no Order, in the serialized
    ''' contract.
    ''' </summary>
    <DataMember(Order:=1)>
    Public Property SinFormPrompts As Boolean

    ''' <summary>
    ''' Creates the operation that carries this request and runs the V2 lookup.
    ''' </summary>
    Function Operacion() As OperacionObtenerTipoCambioV2
        Return New OperacionObtenerTipoCambioV2 With {
            .Request = Me
        }
    End Function

End Class
