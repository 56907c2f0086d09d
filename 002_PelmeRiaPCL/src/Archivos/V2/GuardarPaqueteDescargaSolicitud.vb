' Saves a download package. When the configured connection is a web address, the request goes to a
' service channel; otherwise it runs directly against MySQL. The local path authenticates an
' administrator and then works inside one transaction. It either copies a new package or reloads
' an existing one by ID, blocks deletion while related file records exist, saves and commits.
' Failures go to the shared exception handler, which can trigger a full retry.
Imports System.ServiceModel
Imports System.Runtime.Serialization
Imports MySql.Data.MySqlClient
Imports PelmeRia.PCL.Principal.V1
Imports PelmeRia.PCL.Principal.V1.Aplicacion

Namespace Archivos.V2
	<DataContract>
	Public Class GuardarPaqueteDescargaSolicitud
		Inherits SolicitudServicio

		<DataMember(Order:=100)> Public Property PaqueteDescarga As PaqueteDescarga

		Public Sub New(paqueteDescarga As PaqueteDescarga)
			Me.PaqueteDescarga = paqueteDescarga
		End Sub

		''' <summary>
		''' The sync flag is passed to each data call, so one code path serves both blocking and
		''' asynchronous callers.
		''' </summary>
		Private Async Function Procesar(sync As Boolean) As Task(Of GuardarPaqueteDescargaRespuesta)
			Using conexion As New MySqlConnection(Configuracion.Conexion)
				conexion.Open()
				Try
					' Authentication happens before the transaction begins, so a rejected caller
					' never opens one.
					Await AutenticarAdministrador(conexion, sync)
					Using transaccion = conexion.BeginTransaction()
						Try
							' An ID equal to Nothing marks a new package, which is saved from a
							' copy instead of being looked up.
							If PaqueteDescarga.ID = Nothing Then
								PaqueteDescarga = PaqueteDescarga.Copiar
							Else
								' An existing package is reloaded by ID inside the transaction and
								' chained through AsegurarEncontrado, VerificarNoModificado and
								' CopiarDe with the submitted package. The property is then
								' replaced by the result.
								PaqueteDescarga = (Await Archivos.V2.PaqueteDescarga.BuscarTodos(conexion, sync, Nothing, {PaqueteDescarga.ID}.ToList)).FirstOrDefault.AsegurarEncontrado.VerificarNoModificado(PaqueteDescarga).CopiarDe(PaqueteDescarga)
							End If
							' Deletion is refused while any PaqueteDescargaArchivo rows reference
							' this package ID. The fault is caught below, which rolls back the
							' transaction.
							If PaqueteDescarga.RStatus = RStatus.Eliminado Then
								Dim paquetesDescargaArchivo = Await PaqueteDescargaArchivo.BuscarTodos(conexion, sync, , , {PaqueteDescarga.ID}.ToList)

								If paquetesDescargaArchivo.Any Then
									Throw New FaultException(New FaultReason("El paquete de descarga todavia tiene registros relacionados"), Nothing, "")
								End If
							End If
							Await PaqueteDescarga.Guardar(conexion, sync)
							transaccion.Commit()
						Catch ex As Exception
							transaccion.Rollback()
							Throw ex
						End Try
					End Using
				Catch ex As Exception
					Throw ex
				Finally
					conexion.Close()
				End Try
			End Using

			' The response carries the object that was actually saved, which may not be the
			' instance the caller sent.
			Return New GuardarPaqueteDescargaRespuesta(PaqueteDescarga)
		End Function

		Public Async Function Ejecutar(ByVal sync As Boolean) As Task(Of GuardarPaqueteDescargaRespuesta)
			Dim excepcion As Exception
			Try
				If Configuracion.Conexion.EsDireccionWeb Then
					Return If(sync,
						Configuracion.Conexion.
							ObtenerChannel(SegundosTimeout).
							Llamar(Function(canal) canal.GuardarPaqueteDescarga(Me)),
						Await Configuracion.Conexion.
							ObtenerAsyncChannel(SegundosTimeout).
							LlamarAsync(Function(canal) canal.GuardarPaqueteDescarga(Me))
					)
				Else
					Return Await Procesar(sync)
				End If
			Catch ex As Exception
				excepcion = ex
			End Try

			' A true result from the handler reruns the whole request. Otherwise the caller
			' receives a response whose package is Nothing.
			If Await ObtenerExcepcionHandler()(Me, excepcion, sync) Then
				Return Await Ejecutar(sync)
			End If

			Return New GuardarPaqueteDescargaRespuesta(Nothing)
		End Function

	End Class
End Namespace
