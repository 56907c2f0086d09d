' Fetches changelogs filtered by IDs and IDDiferentes, either from MySQL or through the web
' channel. Ejecutar picks the route from the connection setting. Procesar needs no administrator
' check and does no transaction. It hands both lists straight to Changelog.BuscarTodos. Errors go
' to Aplicacion.ExcepcionHandler, which either retries or ends with an empty result.
Imports System.Runtime.Serialization
Imports System.Threading.Tasks
Imports MySql.Data.MySqlClient

Namespace Principal.V1

	<DataContract> Public Class ObtenerChangelogsSolicitud : Inherits SolicitudServicio

		<DataMember(Order:=100)> Public Property IDs As List(Of Integer)
		<DataMember(Order:=101)> Public Property IDDiferentes As List(Of Integer)

		Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerChangelogsRespuesta)

			Using Conexion As New MySqlConnection(PrincipalConfiguracion.Conexion)
				Conexion.Open()

				Try

					' Both filter lists are passed unchanged and may be Nothing, the same way
					' GuardarChangelog passes Nothing for IDDiferentes.
					Dim Changelogs = Await Changelog.BuscarTodos(Conexion, sync, IDs, IDDiferentes)
					Return New ObtenerChangelogsRespuesta(Changelogs)

				Catch ex As Exception

					Throw ex

				Finally

					Conexion.Close()

				End Try

			End Using

		End Function

		Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerChangelogsRespuesta)

			Dim Excepcion As Exception = Nothing

			Try

				If EsDireccionWeb(PrincipalConfiguracion.Conexion) Then

					If sync Then
						Return ObtenerChannel(PrincipalConfiguracion.Conexion, SegundosTimeout).Llamar(Function(canal) canal.ObtenerChangelogs(Me))
					Else
						Return Await ObtenerAsyncChannel(PrincipalConfiguracion.Conexion, SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerChangelogs(Me))
					End If

				Else

					Return Await Procesar(sync)

				End If

			Catch ex As Exception

				Excepcion = ex

			End Try

			If Await Aplicacion.ExcepcionHandler(Me, Excepcion, sync) Then

				' Each retry re-enters Ejecutar recursively. No retry count is kept here, so only
				' the handler decides when retries stop.
				Return Await Ejecutar(sync)

			Else

				' A refused retry yields an empty list rather than Nothing.
				Return New ObtenerChangelogsRespuesta(New List(Of Changelog))

			End If

		End Function

	End Class

	<DataContract> Public Class ObtenerChangelogsRespuesta : Inherits RespuestaServicio

		<DataMember(Order:=100)> Public Property Changelogs As List(Of Changelog)

		Public Sub New(Changelogs As List(Of Changelog))

			Me.Changelogs = Changelogs

		End Sub

	End Class

End Namespace
