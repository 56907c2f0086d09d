' Saves one client file record. When the configured connection is a web address, the request goes
' to a remote service channel; otherwise it is processed locally against MySQL. Local processing
' first authenticates the caller and requires an administrator or the owner of the client. Inside
' a transaction it then either copies a new record or loads the existing one, rechecks ownership,
' merges the incoming values, confirms the client exists, saves and commits. Any failure is passed
' to the application exception handler, which decides whether the whole call is retried.
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports MySql.Data.MySqlClient

Namespace Principal.V1
    <DataContract>
    Partial Public Class GuardarClienteArchivoSolicitud
        Inherits SolicitudServicio

        <DataMember(Order:=100)>
        Public Property ClienteArchivo As ClienteArchivo

        Public Sub New(ClienteArchivo As ClienteArchivo)
            Me.ClienteArchivo = ClienteArchivo
        End Sub

        Private Async Function Procesar(sync As Boolean) As Task(Of GuardarClienteArchivoRespuesta)
            Using cn As New MySqlConnection(PrincipalConfiguracion.Conexion)
                cn.Open()
                Try
                    Dim r = Await Autenticar(cn, sync)
                    ' Non-administrators may act only on their own client's files. This check uses
                    ' the submitted IDCliente, so the update branch repeats it against the stored
                    ' owner.
                    If r Is Nothing OrElse (r.EsAdministrador = 0 AndAlso r.ID <> Me.ClienteArchivo.IDCliente) Then
                        Throw New FaultException(New FaultReason("Su usuario no cuenta con los permisos necesarios para realizar la accion."), Nothing, "")
                    End If
                    Using tr As MySqlTransaction = cn.BeginTransaction
                        Try
                            ' ID 0 marks a new record. Any other value is treated as an update of
                            ' an existing row.
                            If Me.ClienteArchivo.ID = 0 Then
                                Me.ClienteArchivo = Me.ClienteArchivo.Copiar
                            Else
                                Dim rExistente = (Await ClienteArchivo.BuscarTodos(cn, sync, {Me.ClienteArchivo.ID}.ToList)).FirstOrDefault.AsegurarEncontrado
                                If r.EsAdministrador = 0 AndAlso r.ID <> rExistente.IDCliente Then
                                    Throw New FaultException(New FaultReason("Su usuario no cuenta con los permisos necesarios para realizar la accion."), Nothing, "")
                                End If
                                ' The stored row is checked against the submitted one before the
                                ' submitted values are copied onto it. The merged record then
                                ' replaces the request's record.
                                Me.ClienteArchivo = rExistente.VerificarNoModificado(Me.ClienteArchivo).CopiarDe(Me.ClienteArchivo)
                            End If

                            ' This lookup makes a missing client stop the save before anything is
                            ' written.
                            Dim rCliente = (Await Cliente.BuscarTodosAsync(cn, sync, {Me.ClienteArchivo.IDCliente}.ToList)).FirstOrDefault.AsegurarEncontrado

                            Await Me.ClienteArchivo.Guardar(cn, sync)

                            tr.Commit()
                            Return New GuardarClienteArchivoRespuesta(Me.ClienteArchivo)
                        Catch ex2 As Exception
                            ' The rollback discards partial writes before the exception propagates
                            ' to the retry handling in Ejecutar.
                            tr.Rollback()
                            Throw ex2
                        Finally
                            cn.Close()
                        End Try
                    End Using
                Catch ex As Exception
                    Throw ex
                Finally
                    cn.Close()
                End Try
            End Using
        End Function

        Public Async Function Ejecutar(sync As Boolean) As Task(Of GuardarClienteArchivoRespuesta)
            Dim err As Exception
            Try
                If PrincipalConfiguracion.Conexion.EsDireccionWeb Then
                    If sync Then
                        ' The sync and async paths use different channel helpers, but both send
                        ' this whole request to the remote GuardarClienteArchivo operation.
                        Return PrincipalExtensions.ObtenerChannel(PrincipalConfiguracion.Conexion, Me.SegundosTimeout).Llamar(Function(canal) canal.GuardarClienteArchivo(Me))
                    Else
                        Return Await PrincipalExtensions.ObtenerAsyncChannel(PrincipalConfiguracion.Conexion, Me.SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarClienteArchivo(Me))
                    End If
                Else
                    Return Await Me.Procesar(sync)
                End If
            Catch ex As Exception
                err = ex
            End Try
            ' If the handler returns true, the whole call is retried recursively. If it returns
            ' false, the caller gets a response with no record.
            If Await Aplicacion.ExcepcionHandler.Invoke(Me, err, sync) Then
                Return Await Ejecutar(sync)
            Else
                Return New GuardarClienteArchivoRespuesta(Nothing)
            End If
        End Function
    End Class
End Namespace
