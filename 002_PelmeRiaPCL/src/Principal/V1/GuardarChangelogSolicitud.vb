' Saves one changelog, either directly against MySQL or by forwarding this request over a service
' channel when the configured connection is a web address. Ejecutar chooses the route. Procesar
' opens the connection, checks the administrator, and then works inside a transaction. A changelog
' with ID 0 is copied as new. Otherwise the stored row is loaded, passed through
' AsegurarEncontrado and VerificarNoModificado, and overwritten with CopiarDe. The result is then
' saved and committed. Any failure goes to Aplicacion.ExcepcionHandler, which decides whether to
' retry.
Imports System.Runtime.Serialization
Imports System.Threading.Tasks
Imports MySql.Data.MySqlClient

Namespace Principal.V1

	<DataContract> Public Class GuardarChangelogSolicitud : Inherits SolicitudServicio

		Public Sub New(Changelog As Changelog)

			Me.Changelog = Changelog

		End Sub

		<DataMember(Order:=100)> Public Property Changelog As Changelog

		Private Async Function Procesar(sync As Boolean) As Task(Of GuardarChangelogRespuesta)

			Using Conexion As New MySqlConnection(PrincipalConfiguracion.Conexion)
				Conexion.Open()

				Try

					Await AutenticarAdministrador(Conexion, sync)

					Using Transaccion = Conexion.BeginTransaction

						Try

							' ID 0 means there is no stored row yet, so nothing is looked up or
							' checked.
							If Changelog.ID = 0 Then

								Changelog = Changelog.Copiar

							Else

								' The lookup passes a one-element ID list and Nothing for the
								' exclusion list, then keeps only the first match.
								Changelog = (Await Changelog.BuscarTodos(Conexion, sync, {Changelog.ID}.ToList, Nothing)).FirstOrDefault.AsegurarEncontrado.VerificarNoModificado(Changelog).CopiarDe(Changelog)

							End If

							Await Changelog.Guardar(Conexion, sync)

							Transaccion.Commit()

						Catch ex As Exception

							' Rolling back keeps a failed save from leaving partial writes before
							' the exception is rethrown.
							Transaccion.Rollback()

							Throw ex

						End Try

					End Using

				Catch ex As Exception

					Throw ex

				Finally

					Conexion.Close()

				End Try

			End Using

			Return New GuardarChangelogRespuesta(Changelog)

		End Function

		Public Async Function Ejecutar(sync As Boolean) As Task(Of GuardarChangelogRespuesta)

			Dim Excepcion As Exception = Nothing

			Try

				If EsDireccionWeb(PrincipalConfiguracion.Conexion) Then

					If sync Then
						Return ObtenerChannel(PrincipalConfiguracion.Conexion, SegundosTimeout).Llamar(Function(canal) canal.GuardarChangelog(Me))
					Else
						Return Await ObtenerAsyncChannel(PrincipalConfiguracion.Conexion, SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarChangelog(Me))
					End If

				Else

					Return Await Procesar(sync)

				End If

			Catch ex As Exception

				Excepcion = ex

			End Try

			' When the handler returns True, the whole call is run again, including the route
			' choice. Otherwise the caller gets a response whose Changelog is Nothing.
			If Await Aplicacion.ExcepcionHandler(Me, Excepcion, sync) Then

				Return Await Ejecutar(sync)

			Else

				Return New GuardarChangelogRespuesta(Nothing)

			End If

		End Function

	End Class

	<DataContract> Public Class GuardarChangelogRespuesta : Inherits RespuestaServicio

		<DataMember(Order:=100)> Public Property Changelog As Changelog

		Public Sub New(Changelog As Changelog)

			Me.Changelog = Changelog

		End Sub

	End Class

End Namespace
