' Confirms a previously created RalraLor transaction by sending the caller's approval code to the
' remote payment service, then records the resulting state locally. Ejecutar either forwards the
' request over a service channel when ObtenerConexion yields a web address, or runs Procesar
' in-process against MySQL. Procesar validates and authenticates the API key, then loads the
' transaction scoped to that key. It calls CommitOperationAsync, falling back to
' GetTransactionAsync when the remote side reports that the code was already applied. The returned
' status is mapped to a local state and saved, and the updated transaction is returned.
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports PelmeRia.PCL.Principal.V1.PrincipalEnums
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient

Namespace RalraLor.V1
    ''' <summary>
    ''' Both members are DataMembers, so the whole request object can be passed as-is to the remote
    ''' channel in Ejecutar.
    ''' </summary>
    <DataContract> Public Class ConfirmarRalraLorServiceTransaccionSolicitud : Inherits RalraLorServiceSolicitud
        <DataMember> Public Property IDTransaccion As Integer
        <DataMember> Public Property CodigoAprobacion As String

        Public Sub New(iDTransaccion As Integer, codigoAprobacion As String)
            Me.IDTransaccion = iDTransaccion
            Me.CodigoAprobacion = codigoAprobacion
        End Sub

        Private Async Function Procesar() As Task(Of ConfirmarRalraLorServiceTransaccionRespuesta)
            Await PrevalidarAPIKey(False).ConfigureAwait(False)
            Using conexion As New MySqlConnection(ObtenerConexion())
                conexion.Open()
                Try
                    Dim apiKey As RalraLorAPIKey = Await AutenticarAPIKeyRalraLorService(conexion, False).ConfigureAwait(False)
                    ' The search is filtered by the single requested ID and by the authenticated
                    ' key's ID, so a transaction belonging to another key yields Nothing and ends
                    ' in the not-found fault.
                    Dim transaccion As RalraLorServiceTransaccion = (Await RalraLorServiceTransaccion.BuscarTodos(conexion, False, New Integer() {Me.IDTransaccion}, Nothing, apiKey.ID, Nothing, Nothing).ConfigureAwait(False)).FirstOrDefault
                    If transaccion Is Nothing Then Throw New FaultException(New FaultReason("Transacción no encontrada"), Nothing, "")

                    Await LogDetalle(False, $"Confirmando transacción '{transaccion}'").ConfigureAwait(False)
                    ' The commit failure is captured rather than thrown immediately, so that one
                    ' specific fault can be treated as recoverable instead of aborting.
                    Dim errSvc As Exception = Nothing
                    Dim ralraLorConfirmarTransaccionServiceResponse As RalraLorTransaction
                    Try
                        ralraLorConfirmarTransaccionServiceResponse = Await RalraLorClient.Instance.CommitOperationAsync(apiKey.APIKeyRalraLor, apiKey.AmbientePruebasRalraLor, transaccion.ApprovalToken, transaccion.OperationID, transaccion.SFAToken, transaccion.SFAType, Me.CodigoAprobacion).ConfigureAwait(False)
                    Catch ex As Exception
                        errSvc = ex
                    End Try
                    If errSvc IsNot Nothing Then
                        If TypeOf errSvc Is FaultException Then
                            ' The match is on the exact message text; any other fault message is
                            ' logged and rethrown unchanged.
                            If errSvc.Message = "La operación no se encuentra en estado pendiente, probablemente ya fue aplicado el código." Then
                                Await LogDetalle(False, $"Código ya aplicado de transacción '{transaccion}', reobteniendo transacción de RalraLor").ConfigureAwait(False)
                            Else
                                LogDetalle(True, errSvc.Message).GetAwaiter().GetResult()
                                Throw errSvc
                            End If
                        Else
                            ' Non-fault errors are logged with full details, but the caller only
                            ' receives a generic fault reason.
                            LogExcepcion(True, errSvc, "Ocurrió un error inesperado al llamar el servicio de RalraLor").GetAwaiter().GetResult()
                            Throw New FaultException(New FaultReason("Ocurrió un error inesperado al llamar el servicio de cobros"), Nothing, "")
                        End If
                        Try
                            ' On the already-applied path the transaction is re-read by its GUID,
                            ' so the status mapping below still has a response to work from.
                            ralraLorConfirmarTransaccionServiceResponse = Await RalraLorClient.Instance.GetTransactionAsync(apiKey.APIKeyRalraLor, apiKey.AmbientePruebasRalraLor, transaccion.GUID).ConfigureAwait(False)
                        Catch ex As FaultException
                            LogDetalle(True, ex.Message).GetAwaiter().GetResult()
                            Throw ex
                        Catch ex As Exception
                            LogExcepcion(True, ex, "Ocurrió un error inesperado al llamar el servicio de RalraLor").GetAwaiter().GetResult()
                            Throw New FaultException(New FaultReason("Ocurrió un error inesperado al llamar el servicio de cobros"), Nothing, "")
                        End Try
                    Else
                        Await TryLogDetalle(False, $"Se ha confirmado la transacción '{transaccion}'").ConfigureAwait(False)
                    End If

                    ' Both STARTED and any unrecognised status map to CodigoConfirmado, and only
                    ' IN_REVIEW maps to EnVerificacion. Unknown statuses are additionally logged.
                    If ralraLorConfirmarTransaccionServiceResponse.Status = "STARTED" Then
                        transaccion.Estado = RalraLorServiceEstados.CodigoConfirmado
                    ElseIf ralraLorConfirmarTransaccionServiceResponse.Status = "IN_REVIEW" Then
                        transaccion.Estado = RalraLorServiceEstados.EnVerificacion
                    Else
                        transaccion.Estado = RalraLorServiceEstados.CodigoConfirmado
                        Await TryLogDetalle(False, $"Estado no expectado: {ralraLorConfirmarTransaccionServiceResponse.Status}").ConfigureAwait(False)
                    End If
                    ' A save failure is logged and swallowed, so the response is still returned
                    ' with the in-memory state even though it may not have been persisted.
                    Try
                        Await transaccion.Guardar(conexion, False).ConfigureAwait(False)
                        Await LogDetalle(False, $"Se ha guardado la transacción confirmada '{transaccion}'").ConfigureAwait(False)
                    Catch ex As Exception
                        TryLogExcepcion(True, ex, $"Ocurrió un error inesperado al guardar la transacción confirmada '{transaccion}'").GetAwaiter().GetResult()
                    End Try

                    Return New ConfirmarRalraLorServiceTransaccionRespuesta(transaccion)

                Catch ex As Exception
                    Throw ex
                Finally
                    ' The connection is closed whether the block returns or faults, before Using
                    ' disposes it.
                    conexion.Close()
                End Try
            End Using
        End Function

        ''' <summary>
        ''' When sync is True the remote call blocks through Llamar; otherwise LlamarAsync is
        ''' awaited. Locally, Procesar always runs asynchronously regardless of sync.
        ''' </summary>
        Public Async Function Ejecutar(sync As Boolean) As Task(Of ConfirmarRalraLorServiceTransaccionRespuesta)
            Dim errEjecucion As Exception = Nothing
            Try
                If ObtenerConexion().EsDireccionWeb() Then
                    If sync Then
                        Return ObtenerChannel(ObtenerConexion(), SegundosTimeout).Llamar(Function(canal) canal.ConfirmarRalraLorServiceTransaccion(Me))
                    End If
                    Return Await ObtenerAsyncChannel(ObtenerConexion(), SegundosTimeout).LlamarAsync(Function(canal) canal.ConfirmarRalraLorServiceTransaccion(Me))
                End If
                Return Await Procesar().ConfigureAwait(False)
            Catch ex As Exception
                errEjecucion = ex
            End Try
            ' This point is reached only after an exception, since every successful path returns.
            ' If the handler returns True, the whole call is retried by recursing into Ejecutar,
            ' with no retry limit in this method. If it returns False, the caller gets a response
            ' wrapping Nothing.
            If Await ObtenerExcepcionHandler().Invoke(Me, errEjecucion, sync) Then
                Return Await Ejecutar(sync)
            End If
            Return New ConfirmarRalraLorServiceTransaccionRespuesta(Nothing)
        End Function
    End Class
End Namespace
