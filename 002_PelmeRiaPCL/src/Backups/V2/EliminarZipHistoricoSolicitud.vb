' Soft-deletes a historical zip record and its linked control-unit history rows by setting RStatus
' to 0 inside one MySQL transaction, or forwards the same request to a WCF service. Ejecutar picks
' the route from the configured connection string. When the string is a web address, it sends this
' object over a sync or async channel. Otherwise Procesar authenticates an administrator, reloads
' the record and saves the changes. Any failure goes to Aplicacion.ExcepcionHandler, which may
' rerun the whole call.
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient

Namespace Backups.V2

    <DataContract>
    Public Class EliminarZipHistoricoSolicitud
        Inherits SolicitudServicio

#Region "Propiedades"

        <DataMember(Order:=100)>
        Public Property ZipHistorico As ZipHistorico

#End Region

#Region "M?todos p?blicos"

        Public Sub New(ZipHistorico As ZipHistorico)
            Me.ZipHistorico = ZipHistorico
        End Sub

        ''' <summary>
        ''' The sync flag is passed to every data call, so one body serves both blocking and awaited
        ''' callers.
        ''' </summary>
        Private Async Function Procesar(sync As Boolean) As Task(Of EliminarZipHistoricoRespuesta)
            Using lConexion As New MySqlConnection(Configuracion.Conexion)
                Try
                    lConexion.Open()

                    Try
                        ' Authentication runs before BeginTransaction, so a failed check leaves no
                        ' transaction open.
                        Await AutenticarAdministrador(lConexion, sync)

                        Using lTransaction As MySqlTransaction = lConexion.BeginTransaction

                            Try
                                ' Every ZipHistorico on the right side is the caller's instance,
                                ' evaluated before the property is reassigned. The stored row is
                                ' found by ID, checked by AsegurarEncontrado and
                                ' VerificarNoModificado against the caller's copy, and then
                                ' receives the caller's values through CopiarDe.
                                ZipHistorico = (Await ZipHistorico.BuscarTodos(lConexion, sync, {ZipHistorico.ID}.ToList, Nothing, Nothing, Nothing, Nothing)).FirstOrDefault.AsegurarEncontrado.VerificarNoModificado(ZipHistorico).CopiarDe(ZipHistorico)

                                ' CList(ZipHistorico.ID) limits the search to units belonging to
                                ' this zip.
                                Dim lUnidades = Await UnidadControlHistorico.BuscarTodos(lConexion, sync, Nothing, Nothing, Nothing, CList(ZipHistorico.ID), Nothing)

                                For Each lUnidadControlHistorico In lUnidades

                                    lUnidadControlHistorico.RStatus = 0
                                    Await lUnidadControlHistorico.Guardar(lConexion, sync)

                                Next

                                ' Marked deleted and saved only after all of its units are saved.
                                ZipHistorico.RStatus = 0
                                Await ZipHistorico.Guardar(lConexion, sync)

                                ' The commit comes only after every save, so an exception anywhere
                                ' above rolls back all unit and zip changes together.
                                lTransaction.Commit()

                            Catch ex As Exception
                                lTransaction.Rollback()

                                Throw ex
                            End Try

                        End Using

                    Catch ex As Exception

                        Throw ex

                    End Try
                Finally
                    ' Close sits in Finally, so it also runs when Open or authentication throws.
                    lConexion.Close()
                End Try
            End Using

            ' This line is reached only when no exception escaped, so the response carries the
            ' reloaded, soft-deleted record.
            Return New EliminarZipHistoricoRespuesta(ZipHistorico)
        End Function

        Public Async Function Ejecutar(sync As Boolean) As Task(Of EliminarZipHistoricoRespuesta)
            Dim lExcepcion As Exception

            Try

                ' Configuracion.Conexion holds either a service URL or a MySQL connection string,
                ' and this check chooses between them.
                If EsDireccionWeb(Configuracion.Conexion) Then

                    If sync Then
                        Return Configuracion.Conexion.ObtenerChannel(SegundosTimeout).Llamar(Function(canal) canal.EliminarZipHistorico(Me))
                    Else
                        Return Await Configuracion.Conexion.ObtenerAsyncChannel(SegundosTimeout).LlamarAsync(Function(canal) canal.EliminarZipHistorico(Me))
                    End If

                Else
                    Return Await Procesar(sync)
                End If

            Catch ex As Exception

                lExcepcion = ex

            End Try

            ' Every path in the Try returns, so this line is reached only after an exception. When
            ' the handler returns True, Ejecutar calls itself again with no counter, so the
            ' handler alone limits retries. When it returns False, the response holds Nothing.
            If Await Aplicacion.ExcepcionHandler(Me, lExcepcion, sync) Then
                Return Await Ejecutar(sync)
            Else
                Return New EliminarZipHistoricoRespuesta(Nothing)
            End If
        End Function

#End Region

    End Class

#Region "Respuesta"

    <DataContract>
    Public Class EliminarZipHistoricoRespuesta
        Inherits Principal.V1.RespuestaServicio

        <DataMember(Order:=100)>
        Public Property ZipHistorico As ZipHistorico

        Public Sub New(ZipHistorico As ZipHistorico)
            Me.ZipHistorico = ZipHistorico
        End Sub

    End Class

#End Region

End Namespace
