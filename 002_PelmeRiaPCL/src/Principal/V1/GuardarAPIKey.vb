' Saves an API key, either by sending the request to a remote service channel when the configured
' connection is a web address, or by processing it locally against MySQL. Local processing
' authenticates an administrator first. It then, inside one transaction, copies a new key or
' merges the request's values into the stored key, and saves it. Any failure goes to the
' application's exception handler, which decides between retrying and returning an empty response.
Imports System.Runtime.Serialization
Imports MySql.Data.MySqlClient

Namespace Principal.V1

  <DataContract>
  Partial Public Class GuardarAPIKeySolicitud
    Inherits SolicitudServicio

    <DataMember>
    Property APIKey As APIKey

    Sub New(APIKey As APIKey)
      Me.APIKey = APIKey
    End Sub

    Private Async Function Procesar(sync As Boolean) As Task(Of GuardarAPIKeyRespuesta)
      Using conexion As New MySqlConnection(PrincipalConfiguracion.Conexion)
        conexion.Open()
        Try
          Await AutenticarAdministrador(conexion, sync)

          Using transaccion As MySqlTransaction = conexion.BeginTransaction()

            Try
              ' An ID of 0 marks a new key. Any other ID loads the stored key, runs it through the
              ' found and not-modified checks, then copies the request's values onto it.
              If APIKey.ID = 0 Then
                APIKey = APIKey.Copiar
              Else
                Me.APIKey = (Await APIKey.BuscarTodos(conexion, sync, {Me.APIKey.ID}, Nothing, Nothing)).
                  FirstOrDefault.AsegurarEncontrado.VerificarNoModificado(Me.APIKey).
                  CopiarDe(Me.APIKey)
              End If
              ' Saving inside the transaction means an exception here, or in the lookup above,
              ' reaches the Catch and rolls back.
              Await APIKey.Guardar(conexion, sync)
              transaccion.Commit()
            Catch ex As Exception
              transaccion.Rollback()
              Throw ex
            End Try

          End Using
          Return New GuardarAPIKeyRespuesta(APIKey)
        Catch ex As Exception
          Throw
        Finally
          conexion.Close()
        End Try
      End Using
    End Function

    Public Async Function Ejecutar(sync As Boolean) As Task(Of GuardarAPIKeyRespuesta)
      Dim excepcion As Exception = Nothing

      Try
        If EsDireccionWeb(PrincipalConfiguracion.Conexion) Then
          If sync Then
            Return ObtenerChannel(PrincipalConfiguracion.Conexion, SegundosTimeout).Llamar(Function(canal) canal.GuardarAPIKey(Me))
          Else
            Return Await ObtenerAsyncChannel(PrincipalConfiguracion.Conexion, SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarAPIKey(Me))
          End If
        Else
          Await Me.LogDetalle(sync, "Procesando solicitud")
          Return Await Procesar(sync)
        End If
      Catch ex As Exception
        excepcion = ex
      End Try

      ' A True result from the handler re-runs the whole request, including the remote or local
      ' choice. False yields a response whose APIKey is Nothing.
      If Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync) Then
        Return Await Me.Ejecutar(sync)
      Else
        Return New GuardarAPIKeyRespuesta(Nothing)
      End If
    End Function

  End Class

  <DataContract>
  Public Class GuardarAPIKeyRespuesta
    Inherits RespuestaServicio

    <DataMember>
    Public Property APIKey As APIKey

    Sub New(APIKey As APIKey)
      Me.APIKey = APIKey
    End Sub

  End Class

End Namespace
