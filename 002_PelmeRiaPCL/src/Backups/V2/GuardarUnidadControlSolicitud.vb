' Saves one control unit, either through a remote service channel or directly against MySQL,
' depending on whether the configured connection is a web address. The local path validates the
' unit and authenticates an administrator. Then, inside one transaction, it merges the changes
' into the stored row, blocks deletion while related units exist, saves, and refreshes the client
' records linked before and after the change. Failures go to a shared handler that may ask for a
' retry.
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1
Imports System.ServiceModel
Imports MySql.Data.MySqlClient

Namespace Backups.V2

	<DataContract>
	Public Class GuardarUnidadControlSolicitud
		Inherits PelmeRia.PCL.Principal.V1.SolicitudServicio

		Public Sub New(UnidadControl As UnidadControl)
			Me.UnidadControl = UnidadControl
		End Sub

		<DataMember(Order:=100)>
		Public Property UnidadControl As UnidadControl

		Private Async Function Procesar(sync As Boolean) As Task(Of GuardarUnidadControlRespuesta)
			If Me.UnidadControl Is Nothing Then
				Throw New FaultException(New FaultReason("Unidad control no definida"), Nothing, "")
			End If
			' RStatus 0 marks a deleted unit, as the deletion check below shows, so a new unit (ID
			' 0) cannot be created already deleted.
			If Me.UnidadControl.ID = 0 AndAlso Me.UnidadControl.RStatus = 0 Then
				Throw New FaultException(New FaultReason("No es posible guardar una unidad control nueva con rstatus 0"), Nothing, "")
			End If

			Using Connection As New MySqlConnection(Configuracion.Conexion)
				Connection.Open()
				Try
					Await Me.AutenticarAdministrador(Connection, sync)

					Using Transaction = Connection.BeginTransaction
						Try
							Dim IDClienteProgramaViejo As Integer?
							Dim Actual As UnidadControl
							If Me.UnidadControl.ID = 0 Then
								Me.UnidadControl = Me.UnidadControl.Copiar
							Else
								' For an existing unit, the stored row is loaded by ID and its
								' client is remembered for the refresh after saving. The incoming
								' values are then applied onto the stored instance once
								' VerificarNoModificado has compared them.
								Actual = (Await UnidadControl.BuscarTodos(Connection, sync,
									CList(Me.UnidadControl.ID), Nothing, Nothing, Nothing)).FirstOrDefault.AsegurarEncontrado
								IDClienteProgramaViejo = Actual.IDClientePrograma
								Me.UnidadControl = Actual.
									VerificarNoModificado(Me.UnidadControl).
									CopiarDe(Me.UnidadControl)
							End If

							If Me.UnidadControl.RStatus = 0 Then
								' Units whose third BuscarTodos filter matches this unit's ID
								' count as related, and deleting while any exist is refused.
								Dim Hijos = Await UnidadControl.BuscarTodos(
									Connection, sync, Nothing, Nothing, CList(Me.UnidadControl.ID), Nothing)
								If Hijos.Count > 0 Then
									Throw New FaultException(New FaultReason("No se puede borrar una unidad control si todavia existen unidades control relacionadas"), Nothing, "")
								End If
							End If

							Await Me.UnidadControl.Guardar(Connection, sync)

							' Refreshes the previous client only for an existing unit that was
							' deleted or moved. For example, old client 5 and new client 7 refresh
							' client 5 here and client 7 below. A cleared client reads as 0
							' through GetValueOrDefault, so it also counts as a change.
							If IDClienteProgramaViejo IsNot Nothing AndAlso (Me.UnidadControl.RStatus = 0 OrElse Me.UnidadControl.IDClientePrograma.GetValueOrDefault <> IDClienteProgramaViejo.Value) Then
								Dim Cliente As Principal.V1.ClientePrograma = (Await Principal.V1.ClientePrograma.BuscarTodos(Connection, sync, CList(IDClienteProgramaViejo.Value), Nothing, Nothing)).FirstOrDefault
								If Cliente IsNot Nothing Then
									Await Cliente.ActualizarUltimoHistoricoCompleto(Connection, sync, Nothing, Nothing)
									Await Cliente.GuardarAsync(Connection, sync)
								End If
							End If
							If Me.UnidadControl.IDClientePrograma IsNot Nothing Then
								Dim Cliente As Principal.V1.ClientePrograma = (Await Principal.V1.ClientePrograma.BuscarTodos(Connection, sync, CList(Me.UnidadControl.IDClientePrograma.Value), Nothing, Nothing)).FirstOrDefault
								If Cliente IsNot Nothing Then
									Await Cliente.ActualizarUltimoHistoricoCompleto(Connection, sync, Nothing, Nothing)
									Await Cliente.GuardarAsync(Connection, sync)
								End If
							End If

							' Nothing is committed until the save and both client refreshes
							' succeed; any exception rolls back and is rethrown.
							Transaction.Commit()
						Catch ex As Exception
							Transaction.Rollback()
							Throw ex
						End Try
					End Using
				Catch ex As Exception
					Throw ex
				Finally
					Connection.Close()
				End Try
			End Using

			Return New GuardarUnidadControlRespuesta(Me.UnidadControl)
		End Function

		Public Async Function Ejecutar(sync As Boolean) As Task(Of GuardarUnidadControlRespuesta)
			Dim Excepcion As Exception
			Try
				If Configuracion.Conexion.EsDireccionWeb Then
					If sync Then
						Return Configuracion.Conexion.ObtenerChannel(Me.SegundosTimeout).Llamar(Function(canal) canal.GuardarUnidadControl(Me))
					Else
						Return Await Configuracion.Conexion.ObtenerAsyncChannel(Me.SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarUnidadControl(Me))
					End If
				Else
					Return Await Me.Procesar(sync)
				End If
			Catch ex As Exception
				Excepcion = ex
			End Try
			' When the handler returns True, the whole call, remote or local, is repeated
			' recursively; otherwise the caller gets a response with no unit.
			If Await Aplicacion.ExcepcionHandler(Me, Excepcion, sync) Then
				Return Await Me.Ejecutar(sync)
			Else
				Return New GuardarUnidadControlRespuesta(Nothing)
			End If
		End Function

	End Class

End Namespace
