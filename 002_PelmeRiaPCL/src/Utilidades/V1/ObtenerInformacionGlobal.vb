Imports System.Runtime.Serialization

Namespace Utilidades.V1

    ''' <summary>
    ''' Asks where each web service lives. A server answers its Aplicacion.InformacionGlobal (the
    ''' default addresses when it has none); the caller keeps the answer there.
    ''' </summary>
    <DataContract>
    Public Class ObtenerInformacionGlobalSolicitud
        Inherits Principal.V1.SolicitudServicio

        Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerInformacionGlobalRespuesta)
            Dim excepcion As Exception
            Try
                If Configuracion.Conexion.EsDireccionWeb Then
                    ' sync picks the blocking channel call or the awaited one; either way this
                    ' same request is sent.
                    Dim respuesta = If(sync, Configuracion.Conexion.ObtenerChannel(SegundosTimeout).Llamar(Function(canal) canal.ObtenerInformacionGlobal(Me)),
                                       Await Configuracion.Conexion.ObtenerAsyncChannel(SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerInformacionGlobal(Me)))
                    ' Only the web path stores the answer globally; the local path only reads what
                    ' was stored.
                    Principal.V1.Aplicacion.InformacionGlobal = respuesta.InformacionGlobal
                    Return respuesta
                End If
                ' With no web address, the stored information is echoed back, or a newly
                ' constructed InformacionGlobal when none is stored yet.
                Return New ObtenerInformacionGlobalRespuesta(If(Principal.V1.Aplicacion.InformacionGlobal, New InformacionGlobal))
            Catch ex As Exception
                excepcion = ex
            End Try
            ' The handler decides whether to retry; True runs the whole call again, including the
            ' web or local choice.
            If Await ObtenerExcepcionHandler.Invoke(Me, excepcion, sync) Then Return Await Ejecutar(sync)
            ' Without a retry the response carries Nothing, which the local path above never
            ' returns.
            Return New ObtenerInformacionGlobalRespuesta(Nothing)
        End Function
    End Class

    <DataContract>
    Public Class ObtenerInformacionGlobalRespuesta
        Inherits Principal.V1.RespuestaServicio

        <DataMember(Order:=100)> Public Property InformacionGlobal As InformacionGlobal

        Public Sub New(informacionGlobal As InformacionGlobal)
            Me.InformacionGlobal = informacionGlobal
        End Sub
    End Class

End Namespace
