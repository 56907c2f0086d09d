' Defines a request that fetches ZipHistorico records filtered by lists of IDs, excluded IDs,
' names, checksums and timestamps, plus the response that carries the results. Ejecutar picks the
' route: when the configured connection is a web address, the request itself is sent through a
' service channel; otherwise Procesar queries MySQL directly. Failures go to a shared exception
' handler that can trigger a retry.
Imports System.Runtime.Serialization
Imports MySql.Data.MySqlClient

Namespace Backups.V2

<DataContract> Public Class ObtenerZipHistoricosSolicitud
        Inherits PelmeRia.PCL.Principal.V1.SolicitudServicio

        Sub New()

        End Sub

        <DataMember(Order:=100)>
        Public Property IDs As List(Of Integer)
        <DataMember(Order:=101)>
        Public Property IDDiferentes As List(Of Integer)
        <DataMember(Order:=102)>
        Public Property Nombres As List(Of String)
        <DataMember(Order:=103)>
        Public Property Checksums As List(Of String)
        <DataMember(Order:=104)>
        Public Property FechaHoras As List(Of Date)

        ''' <summary>
        ''' Local path: the connection is opened before administrator authentication, so
        ''' authentication and the search share the same connection.
        ''' </summary>
        Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerZipHistoricosRespuesta)
            Using conn As New MySqlConnection(Configuracion.Conexion)
                conn.Open()

                Try
                    Await AutenticarAdministrador(conn, sync)

                    ' All five filter lists are passed as they are; how empty or Nothing lists are
                    ' treated is up to BuscarTodos.
                    Dim ZipHistoricos = Await ZipHistorico.BuscarTodos(conn, sync, IDs, IDDiferentes, Nombres, Checksums, FechaHoras)

                    Return New ObtenerZipHistoricosRespuesta(ZipHistoricos)
                Catch ex As Exception
                    Throw ex
                Finally
                    conn.Close()
                End Try
            End Using
        End Function

        Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerZipHistoricosRespuesta)
            Dim excepcion As Exception
            Try
                If EsDireccionWeb(Configuracion.Conexion) Then
                    If sync Then
                        ' With sync True, the blocking channel call is used, and Me is sent as the
                        ' request.
                        Return ObtenerChannel(Configuracion.Conexion, SegundosTimeout).Llamar(Function(canal) canal.ObtenerZipHistoricos(Me))
                    Else
                        Return Await ObtenerAsyncChannel(Configuracion.Conexion, SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerZipHistoricos(Me))
                    End If
                Else
                    Return Await Procesar(sync)
                End If
            Catch EX As Exception
                excepcion = EX
            End Try
            ' If the handler returns True, Ejecutar runs again from the start and chooses the
            ' route again. It keeps retrying for as long as the handler returns True.
            If Await PelmeRia.PCL.Principal.V1.Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync) Then Return Await Ejecutar(sync)
            ' Otherwise the caller gets an empty list rather than Nothing.
            Return New ObtenerZipHistoricosRespuesta(New List(Of ZipHistorico))
        End Function
    End Class

    ''' <summary>
    ''' Respuesta al Servicio ObtenerZipHistoricos
    ''' </summary>
    <DataContract> Public Class ObtenerZipHistoricosRespuesta
        Inherits PelmeRia.PCL.Principal.V1.RespuestaServicio

        <DataMember(Order:=100)>
        Public Property ZipHistoricos As List(Of ZipHistorico)

        Sub New(ZipHistoricos As List(Of ZipHistorico))
            Me.ZipHistoricos = ZipHistoricos
        End Sub
    End Class

End Namespace
