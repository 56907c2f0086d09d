' Gets a filtered list of control units, either by forwarding the request to a remote service or
' by querying MySQL directly. Ejecutar checks whether the configured connection is a web address.
' If it is, the request object itself is sent over a channel, synchronously or asynchronously
' depending on the sync flag. Otherwise, Procesar opens a connection, authenticates an
' administrator and runs the search with the four ID lists. Any failure goes to the application's
' exception handler, which either retries the whole call or returns an empty list.
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient

Namespace Backups.V2

    <DataContract()>
    Public Class ObtenerUnidadControlsSolicitud
        Inherits SolicitudServicio

        <DataMember(Order:=100)>
        Public Property IDs As List(Of Integer)

        <DataMember(Order:=101)>
        Public Property IDDiferentes As List(Of Integer)

        <DataMember(Order:=102)>
        Public Property IDUnidadesControl As List(Of Integer)

        <DataMember(Order:=103)>
        Public Property IDClienteProgramas As List(Of Integer)

        ''' <summary>
        ''' The sync flag is passed on to the authentication and search calls, and both use the same
        ''' open connection.
        ''' </summary>
        Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerUnidadControlsRespuesta)

            Using conexion As New MySqlConnection(Configuracion.Conexion)

                conexion.Open()

                Try

                    ' Authentication runs before the search; if it throws, the search never runs.
                    Dim cliente = Await AutenticarAdministrador(conexion, sync)

                    Dim lista = Await UnidadControl.BuscarTodos(conexion,
                                                                sync,
                                                                Me.IDs,
                                                                Me.IDDiferentes,
                                                                Me.IDUnidadesControl,
                                                                Me.IDClienteProgramas)

                    Return New ObtenerUnidadControlsRespuesta(lista)

                Catch ex As Exception

                    Throw ex

                Finally

                    conexion.Close()

                End Try

            End Using

        End Function

        Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerUnidadControlsRespuesta)

            Dim excepcion As Exception

            Try

                If Configuracion.Conexion.EsDireccionWeb Then

                    If sync Then
                        Return Extensions.
                                ObtenerChannel(Configuracion.Conexion, Me.SegundosTimeout).
                                Llamar(Function(canal) canal.ObtenerUnidadControls(Me))
                    Else
                        Return Await Extensions.
                                ObtenerAsyncChannel(Configuracion.Conexion, Me.SegundosTimeout).
                                LlamarAsync(Function(canal) canal.ObtenerUnidadControls(Me))
                    End If

                Else

                    Return Await Procesar(sync)

                End If

            Catch ex As Exception

                excepcion = ex

            End Try

            ' Reached only after an exception, because every successful path returns inside the
            ' Try.
            If Await Aplicacion.ExcepcionHandler(Me, excepcion, sync) Then

                ' The retry repeats the whole call, including the choice between the remote and
                ' the local path.
                Return Await Ejecutar(sync)

            Else

                ' When the handler declines a retry, the caller gets an empty list instead of an
                ' exception.
                Return New ObtenerUnidadControlsRespuesta(New List(Of UnidadControl))

            End If

        End Function

    End Class

End Namespace
