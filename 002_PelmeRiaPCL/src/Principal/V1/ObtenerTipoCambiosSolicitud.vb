' Requests exchange rates filtered by currency codes and dates, and returns them in an
' ObtenerTipoCambiosRespuesta. If the configured connection is a web address, Ejecutar sends this
' request object through a service channel. Otherwise Procesar opens a MySQL connection and
' queries TipoCambio directly. The sync flag is passed down through each call.
Imports System.ServiceModel
Imports System.Runtime.Serialization
Namespace Principal.V1
<DataContract()>
Public Class ObtenerTipoCambiosSolicitud
    Inherits SolicitudServicio

#Region "Parametros"

    <DataMember(Order:=100)>
    Public Property Monedas As List(Of String)
    <DataMember(Order:=101)>
    Public Property Fechas As List(Of Date)

#End Region

#Region "Ejecutar"

    Private Async Function Procesar(sync As Boolean) As System.Threading.Tasks.Task(Of ObtenerTipoCambiosRespuesta)

        Using conexion As New MySql.Data.MySqlClient.MySqlConnection(PrincipalConfiguracion.Conexion)
            conexion.Open()
            Try
                Dim tipoCambios As List(Of TipoCambio)
                ' Only the currencies and dates set on this request are supplied as filters; the
                ' two preceding arguments are passed as Nothing.
                tipoCambios = Await TipoCambio.BuscarTodos(conexion, sync, Nothing, Nothing, Me.Monedas, Me.Fechas)
                Return New ObtenerTipoCambiosRespuesta(tipoCambios)
            Catch ex As Exception
                Throw ex
            Finally
                conexion.Close()
            End Try
        End Using
    End Function

    Public Async Function Ejecutar(sync As Boolean) As System.Threading.Tasks.Task(Of ObtenerTipoCambiosRespuesta)
        Dim excepcion As Exception
        Try
            If PrincipalConfiguracion.Conexion.EsDireccionWeb() Then
                'Direccion web, ejecuto el servicio como cliente
                If sync Then
                    ' In synchronous mode, the result comes straight from the blocking channel
                    ' call and nothing is awaited.
                    Return PrincipalExtensions.ObtenerChannel(PrincipalConfiguracion.Conexion, Me.SegundosTimeout).Llamar(Function(canal) canal.ObtenerTipoCambios(Me))
                End If
                Return Await PrincipalExtensions.ObtenerAsyncChannel(PrincipalConfiguracion.Conexion, Me.SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerTipoCambios(Me))
            Else
                'Direccion directa, estoy en un servidor local
                Await Me.LogDetalle(sync, "Procesando solicitud")
                Return Await Me.Procesar(sync)
            End If
        Catch ex As Exception
            excepcion = ex
        End Try
        ' If the handler returns True, the whole request runs again from the start, so retries
        ' continue for as long as the handler allows them.
        If Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync) Then
            Return Await Me.Ejecutar(sync)
        End If
        ' Otherwise, a handled failure produces an empty list rather than an exception.
        Return New ObtenerTipoCambiosRespuesta(New List(Of TipoCambio))
    End Function

#End Region

End Class
End Namespace
