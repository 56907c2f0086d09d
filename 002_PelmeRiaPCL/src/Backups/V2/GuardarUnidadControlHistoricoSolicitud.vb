' Saves a UnidadControlHistorico record, either by forwarding the request over a service channel
' when the configured connection is a web address, or by writing it straight to MySQL. Ejecutar
' chooses the path and passes any failure to the application's exception handler, which can ask
' for a retry. Procesar does the local work inside one transaction. The response class carries the
' saved record back, or Nothing when the request failed and was not retried.
Imports System.Runtime.Serialization

Namespace Backups.V2

    <DataContract>
    Partial Public Class GuardarUnidadControlHistoricoSolicitud
        Inherits PelmeRia.PCL.Principal.V1.SolicitudServicio

        ''' <summary>
        ''' The high Order value keeps this member after any lower-ordered members in the serialized
        ''' contract.
        ''' </summary>
        <DataMember(Order:=100)>
        Public Property UnidadControlHistorico As UnidadControlHistorico

        Public Sub New(UnidadControlHistorico As UnidadControlHistorico)
            Me.UnidadControlHistorico = UnidadControlHistorico
        End Sub

#Region "Consultas"

        Private Async Function Procesar(sync As Boolean) As Task(Of GuardarUnidadControlHistoricoRespuesta)

            ' Each call opens its own connection, and the Finally block closes it even when
            ' authentication or the transaction fails.
            Using conexion As New MySql.Data.MySqlClient.MySqlConnection(Configuracion.Conexion)
                conexion.Open()

                Try

                    Await AutenticarAdministrador(conexion, sync)
                    Using transaccion As MySql.Data.MySqlClient.MySqlTransaction = conexion.BeginTransaction

                        Try

                            ' A nonzero ID means an update. The stored row is loaded, must be
                            ' found and must not have been modified relative to the incoming
                            ' object, and then takes the incoming values, so Guardar writes over
                            ' that row. An ID of 0 means a new record, which is saved from a copy
                            ' of the request's object.
                            If Not Me.UnidadControlHistorico.ID = 0 Then
                                Me.UnidadControlHistorico = (Await UnidadControlHistorico.BuscarTodos(conexion, sync, Me.UnidadControlHistorico.ID.CList)).FirstOrDefault.AsegurarEncontrado.VerificarNoModificado(Me.UnidadControlHistorico).CopiarDe(Me.UnidadControlHistorico)
                            Else
                                Me.UnidadControlHistorico = Me.UnidadControlHistorico.Copiar
                            End If

                            ' The referenced control unit and zip history are looked up inside the
                            ' same transaction and passed through AsegurarEncontrado before
                            ' anything is written.
                            Dim uc = (Await UnidadControl.BuscarTodos(conexion, sync, {Me.UnidadControlHistorico.IDUnidadControl}.ToList)).FirstOrDefault.AsegurarEncontrado

                            Dim zip = (Await ZipHistorico.BuscarTodos(conexion, sync, {Me.UnidadControlHistorico.IDZipHistorico}.ToList)).FirstOrDefault.AsegurarEncontrado

                            Await Me.UnidadControlHistorico.Guardar(conexion, sync)

                            ' The commit happens only after the save succeeds; any exception above
                            ' rolls the transaction back and is rethrown to Ejecutar.
                            transaccion.Commit()
                        Catch ex As Exception
                            transaccion.Rollback()
                            Throw ex
                        End Try
                    End Using
                Catch ex As Exception
                    Throw ex
                Finally
                    conexion.Close()
                End Try
            End Using

            Return New GuardarUnidadControlHistoricoRespuesta(Me.UnidadControlHistorico)
        End Function

        Public Overloads Async Function Ejecutar(sync As Boolean) As Task(Of GuardarUnidadControlHistoricoRespuesta)

            Dim ex As Exception = Nothing

            Try
                ' A web address in the connection setting means the request itself is sent over a
                ' channel instead of touching a database from here.
                If EsDireccionWeb(Configuracion.Conexion) Then
                    If sync Then
                        Return ObtenerChannel(Configuracion.Conexion, Me.SegundosTimeout).Llamar(Function(canal) canal.GuardarUnidadControlHistorico(Me))
                    Else
                        Return Await ObtenerAsyncChannel(Configuracion.Conexion, Me.SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarUnidadControlHistorico(Me))
                    End If
                End If

                ' ES LOCAL O POR PLESK

                Return Await Me.Procesar(sync)
            Catch ex2 As Exception
                ex = ex2
            End Try

            ' When the handler returns True, the whole request runs again, including the choice
            ' between the remote and local paths.
            If Await Principal.V1.Aplicacion.ExcepcionHandler.Invoke(Me, ex, sync) Then
                Return Await Me.Ejecutar(sync)
            End If

            ' This line is reached only when the handler declines a retry, so callers get a
            ' response whose record is Nothing.
            Return New GuardarUnidadControlHistoricoRespuesta(Nothing)
        End Function

#End Region

    End Class


    <DataContract>
    Public Class GuardarUnidadControlHistoricoRespuesta
        Inherits PelmeRia.PCL.Principal.V1.RespuestaServicio

        <DataMember(Order:=100)>
        Public Property UnidadControlHistorico As UnidadControlHistorico

        Public Sub New(UnidadControlHistorico As UnidadControlHistorico)
            Me.UnidadControlHistorico = UnidadControlHistorico
        End Sub

    End Class


End Namespace
