' Refreshes a stored payment transaction with its current status from the external collection
' service. Ejecutar either sends this request through a service channel, when the configured
' connection is a web address, or runs Procesar locally. Any failure goes to an exception handler
' that decides whether to retry. Procesar authenticates the API key, finds the transaction by ID
' for that key, fetches it remotely by GUID, maps the remote status to a local state and saves it.
' A remote "does not exist" fault marks the transaction as annulled instead.
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1

Namespace RalraLor.V1

    <DataContract()>
    Public Class RecargarTransaccionSolicitud
        Inherits RalraLorServiceSolicitud

        ''' <summary>
        ''' Local transaction identifier, sent as the only element of the ID filter in the lookup.
        ''' </summary>
        <DataMember()>
        Public Property ID As Integer

        Private Async Function Procesar() As Task(Of RecargarTransaccionRespuesta)
            ' Pre-validar la API Key.
            Await PrevalidarAPIKey(False).ConfigureAwait(False)

            Dim excepcionSolicitud As Exception
            Dim conexionSolicitud As New MySql.Data.MySqlClient.MySqlConnection(ObtenerConexion())

            Using conexionSolicitud
                conexionSolicitud.Open()

                Try
                    ' The authenticated key supplies its own ID to limit the lookup and the remote
                    ' credentials and test-environment flag used below.
                    Dim apiKeyActual = Await AutenticarAPIKeyRalraLorService(conexionSolicitud, False).ConfigureAwait(False)

                    ' Obtengo las transacciones
                    Dim coincidentesTransacciones = Await RalraLorServiceTransaccion.BuscarTodos(conexionSolicitud, False, {Me.ID}, Nothing, apiKeyActual.ID, Nothing, Nothing).ConfigureAwait(False)
                    ' Nothing when no transaction with this ID belongs to the key.
                    Dim transaccion = coincidentesTransacciones.FirstOrDefault()

                    ' Falla si no existe.
                    If transaccion Is Nothing Then
                        ' No existe, no quiero meter más en el catch.
                        Throw New ServiceModel.FaultException(New ServiceModel.FaultReason("Transacción no encontrada"), Nothing, "")
                    End If

                    Await Me.LogDetalle(False, $"Obteniendo transacción '{transaccion}'").ConfigureAwait(False)

                    Dim transaccionReceptor As RalraLorTransaction

                    ' The exception is captured rather than handled inside the Catch so the
                    ' branches below can use Await, which Visual Basic does not allow in a Catch
                    ' block.
                    Dim excepcionObteniendoTransaccion As Exception = Nothing
                    Try
                        transaccionReceptor = Await RalraLorClient.Instance.GetTransactionAsync(apiKeyActual.APIKeyRalraLor, apiKeyActual.AmbientePruebasRalraLor, transaccion.GUID).ConfigureAwait(False)
                    Catch ex As Exception
                        excepcionObteniendoTransaccion = ex
                    End Try

                    If excepcionObteniendoTransaccion IsNot Nothing Then
                        If TypeOf excepcionObteniendoTransaccion Is ServiceModel.FaultException Then
                            ' Exact message comparison: a fault with any other wording falls
                            ' through and is rethrown.
                            If excepcionObteniendoTransaccion.Message = "Según la respuesta del servicio de cobros, no existe la transacción." Then
                                Await Me.LogDetalle(False, $"Guardando transacción anulada '{transaccion}'").ConfigureAwait(False)
                                ' If saving fails, the error is only logged. The caller still gets
                                ' a response showing Anulado even though it may not have been
                                ' persisted.
                                transaccion.Estado = PrincipalEnums.RalraLorServiceEstados.Anulado

                                Try
                                    Await transaccion.Guardar(conexionSolicitud, False).ConfigureAwait(False)
                                    Await Me.LogDetalle(False, $"Se ha guardado la transacción anulada '{transaccion}'").ConfigureAwait(False)
                                Catch ex As Exception
                                    Me.TryLogExcepcion(True, ex, $"Ocurrió un error inesperado al guardar la transacción anulada '{transaccion}'").GetAwaiter().GetResult()
                                End Try

                                ' Terminó el proceso.
                                Return New RecargarTransaccionRespuesta(transaccion)
                            End If

                            ' No es el error esperado.
                            Await Me.LogDetalle(False, excepcionObteniendoTransaccion.Message).ConfigureAwait(False)

                            ' Goes to the outer Catch, is held until the connection is disposed,
                            ' and is thrown again at the end.
                            Throw excepcionObteniendoTransaccion
                        Else
                            Me.LogExcepcion(True, excepcionObteniendoTransaccion, $"Ocurrió un error inesperado al obtener transacción '{transaccion}'").GetAwaiter().GetResult()

                            ' After the details are logged, a non-fault error reaches the caller
                            ' only as this generic fault.
                            Throw New ServiceModel.FaultException(New ServiceModel.FaultReason("Ocurrió un error inesperado al obtener transacción"), Nothing, "")
                        End If
                    End If

                    Await Me.LogDetalle(False, $"Se ha obtenido la transacción '{transaccion}'").ConfigureAwait(False)

                    ' Mapping: STARTED becomes CodigoConfirmado and IN_REVIEW becomes
                    ' EnVerificacion. Any other status also becomes CodigoConfirmado, with the
                    ' unexpected value logged.
                    If transaccionReceptor.Status = "STARTED" Then
                        transaccion.Estado = PrincipalEnums.RalraLorServiceEstados.CodigoConfirmado
                    ElseIf transaccionReceptor.Status = "IN_REVIEW" Then
                        transaccion.Estado = PrincipalEnums.RalraLorServiceEstados.EnVerificacion
                    Else
                        transaccion.Estado = PrincipalEnums.RalraLorServiceEstados.CodigoConfirmado
                        Await Me.TryLogDetalle(False, $"Estado no expectado: {transaccionReceptor.Status}").ConfigureAwait(False)
                    End If

                    ' A failed save is logged and swallowed, so the refreshed state is returned
                    ' whether or not it was stored.
                    Try
                        Await transaccion.Guardar(conexionSolicitud, False).ConfigureAwait(False)
                        Await Me.LogDetalle(False, $"Se ha guardado la transacción recargada '{transaccion}'").ConfigureAwait(False)
                    Catch ex As Exception
                        Me.TryLogExcepcion(True, ex, $"Ocurrió un error inesperado al guardar la transacción recargada '{transaccion}'").GetAwaiter().GetResult()
                    End Try

                    Return New RecargarTransaccionRespuesta(transaccion)

                Catch ex As Exception
                    excepcionSolicitud = ex
                Finally
                    ' Runs on return and on failure, before the Using block disposes the
                    ' connection.
                    conexionSolicitud.Close()
                End Try
            End Using

            Throw excepcionSolicitud
        End Function

        ''' <summary>
        ''' Recarga una transacción.
        ''' </summary>
        ''' <param name="sync">Determina si se usa un proceso sincrónico o asincrónico.</param>
        ''' <returns>Respuesta que contiene la transacción recargada</returns>
        Public Async Function Ejecutar(ByVal sync As Boolean) As Threading.Tasks.Task(Of RecargarTransaccionRespuesta)
            Dim reintentando As Boolean
            ' Set only in the Catch. It is read only when the Try did not return.
            Dim excepcion As Exception

            Try
                ' A web-address connection delegates the work to the remote service, and any other
                ' connection processes it in-process.
                If Me.ObtenerConexion.EsDireccionWeb Then
                    If sync = True Then
                        ' Sync mode uses the blocking Llamar. Both modes send this object itself
                        ' as the request.
                        Return ObtenerChannel(Me.ObtenerConexion, Me.SegundosTimeout).Llamar(Function(canal) canal.RecargarTransaccion(Me))
                    Else
                        Return Await ObtenerAsyncChannel(Me.ObtenerConexion, Me.SegundosTimeout).LlamarAsync(Function(canal) canal.RecargarTransaccion(Me))
                    End If
                Else
                    Return Await Procesar().ConfigureAwait(False)
                End If

            Catch ex As Exception
                excepcion = ex
            End Try

            ' The handler gets the request, the exception and the mode. True means try again.
            reintentando = Await Me.ObtenerExcepcionHandler().Invoke(Me, excepcion, sync)

            If reintentando = True Then
                ' Retries recursively with no counter here, so how many retries happen is up to
                ' the handler.
                Return Await Ejecutar(sync)
            Else
                ' When not retrying, returns a response with no transaction instead of throwing.
                Return New RecargarTransaccionRespuesta(Nothing)
            End If
        End Function

    End Class

End Namespace
