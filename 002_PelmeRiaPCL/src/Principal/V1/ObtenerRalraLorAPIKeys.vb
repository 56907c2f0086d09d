Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient
Imports System.Runtime.Serialization

Namespace Principal.V1
	<DataContract()> Partial Public Class ObtenerRalraLorAPIKeysSolicitud : Inherits SolicitudServicio
		<DataMember()> Public Property IDs As List(Of Integer)
		<DataMember()> Public Property IDDiferentes As List(Of Integer)
		<DataMember()> Public Property Key As String

		'-----------------------------------------------------

		Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerRalraLorAPIKeysRespuesta)
			Using cnn As New MySqlConnection(PrincipalConfiguracion.Conexion)
				cnn.Open()
				Try
					' With no Key, the caller must pass administrator authentication on this same
					' open connection before any keys are read; when a Key is given, that check is
					' skipped.
					If String.IsNullOrEmpty(Key) Then Await AutenticarAdministrador(cnn, sync)

					' IDs, IDDiferentes and Key are handed unchanged to BuscarTodos, which runs
					' its query on the connection opened above.
					Dim APIKeys As List(Of RalraLorAPIKey) = Await RalraLorAPIKey.BuscarTodos(cnn, sync, IDs, IDDiferentes, Key)

					Return New ObtenerRalraLorAPIKeysRespuesta(APIKeys)
				Catch ex As Exception
					Throw ex
				Finally
					cnn.Close()
				End Try
			End Using
		End Function

		Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerRalraLorAPIKeysRespuesta)
			Dim excepcion As Exception
			Try
				If ObtenerConexion.EsDireccionWeb Then
					If sync Then
						' For a web address, the request object itself is sent over the channel,
						' and the remote side builds the response; sync chooses a blocking or
						' awaited call.
						Return PrincipalExtensions.ObtenerChannel(ObtenerConexion, SegundosTimeout).Llamar(Function(canal) canal.ObtenerRalraLorAPIKeys(Me))
					Else
						Return Await PrincipalExtensions.ObtenerAsyncChannel(ObtenerConexion, SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerRalraLorAPIKeys(Me))
					End If
				Else
					Return Await Procesar(sync)
				End If
			Catch ex As Exception
				excepcion = ex
			End Try
			' A True result from the handler repeats the whole call recursively, with no retry
			' limit here.
			If Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync) Then Return Await Ejecutar(sync)
			' Otherwise a failure ends in an empty key list rather than an exception.
			Return New ObtenerRalraLorAPIKeysRespuesta(New List(Of RalraLorAPIKey))
		End Function
	End Class

	<DataContract()> Public Class ObtenerRalraLorAPIKeysRespuesta : Inherits RespuestaServicio
		<DataMember()> Public Property APIKeys As List(Of RalraLorAPIKey)

		Public Sub New(APIKeys As List(Of RalraLorAPIKey))
			Me.APIKeys = APIKeys
		End Sub
	End Class
End Namespace
