' Fetches download-package file records filtered by three ID lists and wraps them in a response.
' Ejecutar picks the path: when the configured connection is a web address it forwards this
' request over a service channel, otherwise Procesar opens a MySQL connection, authenticates and
' searches. Any failure goes to the application exception handler, which can cause the whole call
' to be repeated.
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient

Namespace Archivos.V2
    <DataContract>
    Public Class ObtenerPaqueteDescargaArchivosSolicitud
        Inherits SolicitudServicio
        <DataMember(Order:=100)>
        Public Property IDs As List(Of Integer)

        <DataMember(Order:=101)>
        Public Property IDDiferentes As List(Of Integer)

        <DataMember(Order:=102)>
        Public Property IDPaqueteDescargas As List(Of Integer)

        Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerPaqueteDescargaArchivosRespuesta)
            Using conexion As New MySqlConnection(Configuracion.Conexion)
                conexion.Open()
                Try

                    ' Authentication uses the same open connection, and the search below runs only
                    ' if it finishes without throwing.
                    Await Autenticar(conexion, sync)

                    Dim resultado = Await PaqueteDescargaArchivo.BuscarTodos(conexion, sync, IDs, IDDiferentes, IDPaqueteDescargas)

                    Return New ObtenerPaqueteDescargaArchivosRespuesta((resultado))
                Catch ex As Exception
                    Throw ex
                Finally
                    conexion.Close()
                End Try
            End Using

        End Function

        Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerPaqueteDescargaArchivosRespuesta)
            Dim excepcion As Exception
            Try
                ' With a web-address connection this request object itself is sent over the
                ' channel, and the sync flag chooses the blocking or the awaitable channel.
                If Configuracion.Conexion.EsDireccionWeb Then
                    If sync Then
                        Return Configuracion.Conexion.ObtenerChannel(SegundosTimeout).Llamar(Function(canal) canal.ObtenerPaqueteDescargaArchivos(Me))
                    Else
                        Return Await Configuracion.Conexion.ObtenerAsyncChannel(SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerPaqueteDescargaArchivos(Me))
                    End If

                Else
                    Return Await Procesar(sync)
                End If
            Catch ex As Exception
                excepcion = ex
            End Try

            ' When the handler returns True, the call starts over and again chooses between the
            ' remote and the local path.
            If Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync) Then

                Return Await Ejecutar(sync)
            End If

            ' A failure that the handler declines yields an empty list instead of an exception.
            Return New ObtenerPaqueteDescargaArchivosRespuesta(New List(Of PaqueteDescargaArchivo))
        End Function

    End Class


End Namespace
