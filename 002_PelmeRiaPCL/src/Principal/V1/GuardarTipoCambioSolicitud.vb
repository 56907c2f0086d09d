' Saves a TipoCambio, either by sending this request through a service channel when the configured
' connection is a web address or by processing it locally against MySQL. Local processing first
' authenticates an administrator, then saves a copy of the incoming object when its ID is 0.
' Otherwise it loads the stored record and passes it through VerificarNoModificado before copying
' the incoming values onto it. Any failure goes to Aplicacion.ExcepcionHandler, which may rerun
' Ejecutar.
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient
Imports System.Runtime.Serialization
Imports System.ServiceModel

Namespace Principal.V1
<DataContract>
Public Class GuardarTipoCambioSolicitud
  Inherits SolicitudServicio

  <DataMember(Order:=100)> Public Property TipoCambio As TipoCambio

  Sub New(TipoCambio As TipoCambio)
    Me.TipoCambio = TipoCambio
  End Sub

  Private Async Function Procesar(sync As Boolean) As Task(Of GuardarTipoCambioRespuesta)
    If TipoCambio Is Nothing Then Throw New FaultException("TipoCambio no definido")

    Using conn As New MySqlConnection(PrincipalConfiguracion.Conexion)
      conn.Open()

      Try
        Await AutenticarAdministrador(conn, sync)

        If TipoCambio.ID = 0 Then
          TipoCambio = TipoCambio.Copiar
        Else
          ' Because FirstOrDefault runs on the lookup by ID, an empty result reaches
          ' AsegurarEncontrado as Nothing. The stored instance, with the incoming values copied
          ' on, replaces the property.
          TipoCambio = (PelmeRiaPCLExtensions.AsegurarEncontrado((Await TipoCambio.BuscarTodos(conn, sync, {Me.TipoCambio.ID}.ToList)).FirstOrDefault).VerificarNoModificado(Me.TipoCambio)).CopiarDe(Me.TipoCambio)
        End If

        Await TipoCambio.Guardar(conn, sync)

        Return New GuardarTipoCambioRespuesta(TipoCambio)
      Catch ex As Exception
        Throw ex
      Finally
        conn.Close()
      End Try
    End Using
  End Function

  Public Async Function Ejecutar(sync As Boolean) As Task(Of GuardarTipoCambioRespuesta)
    Dim excepcion As Exception

    Try
      If PrincipalConfiguracion.Conexion.EsDireccionWeb() Then
        If sync Then Return PrincipalConfiguracion.Conexion.ObtenerChannel(SegundosTimeout).Llamar(Function(canal) canal.GuardarTipoCambio(Me))

        Return Await PrincipalConfiguracion.Conexion.ObtenerAsyncChannel(SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarTipoCambio(Me))
      End If

      Await LogDetalle(sync, "Procesando solicitud")

      Return Await Procesar(sync)
    Catch ex As Exception
      excepcion = ex
    End Try

    ' Each retry calls Ejecutar again, so retries continue until the handler returns False.
    If Await Aplicacion.ExcepcionHandler(Me, excepcion, sync) Then Return Await Ejecutar(sync)

    ' When the handler declines a retry, the caller gets a response with TipoCambio set to Nothing
    ' instead of an exception.
    Return New GuardarTipoCambioRespuesta(Nothing)
  End Function

End Class

<DataContract>
Public Class GuardarTipoCambioRespuesta
  Inherits RespuestaServicio

  <DataMember(Order:=100)> Public Property TipoCambio As TipoCambio

  Sub New(TipoCambio As TipoCambio)
    Me.TipoCambio = TipoCambio
  End Sub

End Class
End Namespace
