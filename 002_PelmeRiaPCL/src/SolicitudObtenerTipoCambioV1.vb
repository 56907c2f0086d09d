Imports System.Net.Http
Imports System.Runtime.Serialization

<DataContract()>
Public Class SolicitudObtenerTipoCambioV1
    Inherits PelmeRiaSolicitudV1

    <DataMember()>
    Public Property Moneda As String

    ''' <summary>
    ''' The V1 operation treats the default Date value as a request for the latest stored rate.
    ''' </summary>
    <DataMember()>
    Public Property Fecha As Date

    ''' <summary>
    ''' Creates the operation that carries this request and runs the V1 lookup.
    ''' </summary>
    Function Operacion() As OperacionObtenerTipoCambioV1
        Return New OperacionObtenerTipoCambioV1 With {
            .Request = Me
        }
    End Function

End Class
