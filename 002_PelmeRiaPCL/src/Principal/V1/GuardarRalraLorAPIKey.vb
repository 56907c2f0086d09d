' Saves an API key record either by forwarding the request over a remote service channel or by
' writing it straight to a MySQL database, and returns the saved key in a response object.
' Ejecutar picks the path from the configured connection. On the local path it calls Procesar,
' which authenticates an administrator and then inserts or updates the record inside a
' transaction. Failures go to an application-wide handler that can trigger a full retry.
Imports System.Runtime.Serialization

Namespace Principal.V1
<DataContract()>
Public Class GuardarRalraLorAPIKeySolicitud
    Inherits SolicitudServicio

    <DataMember()>
    Public Property APIKey As RalraLorAPIKey

    Sub New(APIKey As RalraLorAPIKey)
        Me.APIKey = APIKey
    End Sub

    Private Async Function Procesar(ByVal sync As Boolean) As Task(Of GuardarRalraLorAPIKeyRespuesta)
        Using conexion As New MySql.Data.MySqlClient.MySqlConnection(PrincipalConfiguracion.Conexion)
            conexion.Open()
            Try
                Await AutenticarAdministrador(conexion, sync)
                Using transaccion = conexion.BeginTransaction()
                    Try
                        ' An ID of 0 marks a new key, so a copy of it is saved. Otherwise the
                        ' stored record with that ID is loaded, checked against the submitted key
                        ' and overwritten with its values.
                        If Me.APIKey.ID = 0 Then
                            Me.APIKey = Me.APIKey.Copiar
                        Else
                            Me.APIKey = (Await RalraLorAPIKey.BuscarTodos(conexion, sync, {Me.APIKey.ID}, Nothing, Nothing)).FirstOrDefault.AsegurarEncontrado.VerificarNoModificado(Me.APIKey).CopiarDe(Me.APIKey)
                        End If
                        Await Me.APIKey.Guardar(conexion, sync)
                        ' The commit runs only after Guardar succeeds, so any exception rolls back
                        ' the whole save.
                        transaccion.Commit()
                    Catch ex As Exception
                        transaccion.Rollback()
                        Throw ex
                    End Try
                End Using
                Return New GuardarRalraLorAPIKeyRespuesta(Me.APIKey)
            Catch ex As Exception
                Throw
            Finally
                conexion.Close()
            End Try
        End Using
    End Function

    Public Async Function Ejecutar(ByVal sync As Boolean) As Task(Of GuardarRalraLorAPIKeyRespuesta)
        Dim excepcion As Exception = Nothing
        Try
            If PrincipalConfiguracion.Conexion.EsDireccionWeb Then
                If sync Then
                    Return PrincipalConfiguracion.Conexion.ObtenerChannel(SegundosTimeout).Llamar(Function(canal) canal.GuardarRalraLorAPIKey(Me))
                Else
                    Return Await PrincipalConfiguracion.Conexion.ObtenerAsyncChannel(SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarRalraLorAPIKey(Me))
                End If
            Else
                Await LogDetalle(sync, "Procesando solicitud")
                Return Await Me.Procesar(sync)
            End If
        Catch ex As Exception
            excepcion = ex
        End Try
        ' If the handler returns True, Ejecutar runs again from the start; otherwise the caller
        ' gets a response whose APIKey is Nothing.
        If Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync) Then
            Return Await Me.Ejecutar(sync)
        End If
        Return New GuardarRalraLorAPIKeyRespuesta(Nothing)
    End Function
End Class

<DataContract()>
Public Class GuardarRalraLorAPIKeyRespuesta
    Inherits RespuestaServicio

    <DataMember()>
    Public Property APIKey As RalraLorAPIKey

    Sub New(APIKey As RalraLorAPIKey)
        Me.APIKey = APIKey
    End Sub
End Class
End Namespace
