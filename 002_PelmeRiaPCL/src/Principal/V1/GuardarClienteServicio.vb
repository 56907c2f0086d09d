' Saves a client record as a service request. When the configured connection is a web address, the
' request is sent to a remote service. Otherwise the caller is authenticated, its permissions are
' checked, and the client is inserted or updated inside a database transaction. The response
' carries the saved client, or Nothing after a failure the handler does not retry. Setting a
' client's status to zero is refused while related files or programs still exist.
Imports MySql.Data.MySqlClient
Imports System.Runtime.Serialization
Imports System.Runtime.CompilerServices
Imports System.ServiceModel

Namespace Principal.V1
<DataContract()> Public Class GuardarClienteSolicitud
    Inherits SolicitudServicio

    <DataMember(Order:=100)> Public Property Cliente As Cliente

    Public Sub New(cliente As Cliente)
        Me.Cliente = cliente
    End Sub

    Private Async Function Procesar(sync As Boolean) As Task(Of GuardarClienteRespuesta)
        Using conn As New MySqlConnection(PrincipalConfiguracion.Conexion)
            conn.Open()

            Try
                Dim clienteLogueado As Cliente = Await Autenticar(conn, sync)
                ' An unauthenticated caller is refused, and a non-administrator may only save the
                ' record whose ID matches its own.
                If clienteLogueado Is Nothing OrElse (clienteLogueado.EsAdministrador = 0 AndAlso clienteLogueado.ID <> Cliente.ID) Then
                    Throw New FaultException(New FaultReason("Su usuario no cuenta con los permisos necesarios para realizar la accion."), Nothing, "")
                End If

                Using tr = conn.BeginTransaction
                    Try
                        ' ID zero marks a new client, so a copy of the incoming object is saved
                        ' instead of the caller's instance.
                        If Cliente.ID = 0 Then
                            Cliente = Cliente.Copiar()
                        Else
                            ' Loads the stored row by ID, fails if it is missing, and rejects the
                            ' save if the row changed since the caller read it.
                            Dim x = (Await Cliente.BuscarTodosAsync(conn, sync, {Cliente.ID}.ToList, Nothing, Nothing)).FirstOrDefault
                            x.AsegurarEncontrado()
                            x.VerificarNoModificado(Cliente)
                            ' Merges the incoming values onto the stored copy, so from here on
                            ' Cliente refers to that merged object.
                            Cliente = x.CopiarDe(Cliente)
                            ' Status zero is accepted only when no files and no programs refer to
                            ' this client.
                            If Cliente.RStatus = 0 Then
                                If (Await ClienteArchivo.BuscarTodos(conn, sync, Nothing, Nothing, {x.ID}.ToList, Nothing)).Any Then
                                    Throw New FaultException(New FaultReason("Todavia existen archivos relacionados"), Nothing, "")
                                End If

                                Dim cs As New ObtenerClienteProgramasSolicitud
                                cs.IDClientes = {Cliente.ID}.ToList
                                Dim cr = Await cs.Ejecutar(False)
                                If cr.ClienteProgramas.Any Then
                                    Throw New FaultException(New FaultReason("Todavia existen programas relacionados"), Nothing, "")
                                End If

                            End If
                        End If

                        Await Cliente.Guardar(conn, sync)
                        tr.Commit()
                    Catch ex As Exception
                        ' Rolls back on any failure before rethrowing, so a rejected save leaves
                        ' no partial change.
                        tr.Rollback()
                        Throw ex
                    End Try
                End Using
            Catch ex As Exception
                Throw ex
            Finally
                conn.Close()
            End Try
        End Using

        Return New GuardarClienteRespuesta(Cliente)
    End Function

    Public Async Function Ejecutar(sync As Boolean) As Task(Of GuardarClienteRespuesta)
        Dim excepcion As Exception = Nothing
        Try
            ' A web-address connection setting delegates the call to the remote service, using the
            ' request's timeout.
            If EsDireccionWeb(PrincipalConfiguracion.Conexion) Then
                If sync Then
                    Return PrincipalExtensions.ObtenerChannel(PrincipalConfiguracion.Conexion, SegundosTimeout).Llamar(Function(canal) canal.GuardarCliente(Me))
                Else
                    Return Await PrincipalExtensions.ObtenerAsyncChannel(PrincipalConfiguracion.Conexion, SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarCliente(Me))
                End If
            End If

            Await LogDetalle(sync, "Procesando solicitud")
            Return Await Procesar(sync)
        Catch ex As Exception
            excepcion = ex
        End Try

        ' If the handler reports the exception as handled, the whole request runs again.
        If Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync) Then Return Await Ejecutar(sync)

        Return New GuardarClienteRespuesta(Nothing)
    End Function
End Class

<DataContract()> Public Class GuardarClienteRespuesta
    Inherits RespuestaServicio

    <DataMember(Order:=100)> Public Property Cliente As Cliente

    Public Sub New(cliente As Cliente)
        Me.Cliente = cliente
    End Sub
End Class
End Namespace
