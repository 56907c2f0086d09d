' Serves a request that lists a member's accounts with an external collections service, identified
' by a RUC or CI number. Ejecutar either forwards the request over a service channel when the
' configured connection is a web address, or runs Procesar locally. Procesar checks the API key,
' normalizes the document, authenticates against MySQL, looks up the member and then its accounts,
' and keeps only PYG accounts. The response carries the resulting list, or Nothing when the
' exception handler declines a retry.
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports MySql.Data
Imports PelmeRia.PCL.Principal.V1
Imports PelmeRia.PCL.Principal.V1.PrincipalEnums


Namespace RalraLor.V1
	
	<DataContract>
	Public Class ObtenerCuentasRalraLorSolicitud
		Inherits RalraLorServiceSolicitud
		
		<DataMember>
		Public Property Cooperativa As RalraLorServiceCooperativas
		
		<DataMember>
		Public Property RUCCI As String
		
		Private Async Function Procesar() As Task(Of ObtenerCuentasRalraLorRespuesta)
			Await PrevalidarAPIKey(False).ConfigureAwait(False)
			Dim Documento As String
			If RUCCI Is Nothing Then
				Throw New FaultException("RUC/CI no definido")
			ElseIf RUCCI.EsRUC Then
				Documento = RUCCI.Split("-")(0)
			ElseIf RUCCI.EsNumero Then
				Documento = RUCCI
			Else
				Await LogInformacion(False, $"RUC/CI inválido: {RUCCI}").ConfigureAwait(False)
				Throw New FaultException("RUC/CI inválido")
			End If
			' Any failure inside the Try is stored here and thrown after the connection is closed
			' and disposed.
			Dim Excepcion As Exception
			Using Con As New MySqlClient.MySqlConnection(ObtenerConexion())
				Con.Open()
				Try
					Dim APIKey As RalraLorAPIKey = Await AutenticarAPIKeyRalraLorService(Con, False).ConfigureAwait(False)
					Await LogDetalle(False, $"Buscando cuentas {Cooperativa} RUC/CI {RUCCI}").ConfigureAwait(False)
					Dim Miembro As RalraLorMember
					Try
						Miembro = Await RalraLorClient.Instance.GetMemberAsync(APIKey.APIKeyRalraLor, APIKey.AmbientePruebasRalraLor,
																			 Cooperativa.ObtenerCooperativaRalraLor, Documento, If(RUCCI.EsRUC, RalraLorEnums.DocumentTypes.RUC, RalraLorEnums.DocumentTypes.CI)).ConfigureAwait(False)
					Catch ex As FaultException
						LogDetalle(True, ex.Message).GetAwaiter().GetResult()
						Throw ex
					Catch ex As Exception
						LogExcepcion(True, ex, "Ocurrió un error inesperado al llamar el servicio de RalraLor").GetAwaiter().GetResult()
						Throw New FaultException("Ocurrió un error inesperado al llamar el servicio de cobros")
					End Try
					Dim Cuentas As List(Of RalraLorAccount)
					Try
						' The accounts lookup uses the membership and affiliate returned by the
						' member lookup, not the requested Cooperativa.
						Cuentas = Await RalraLorClient.Instance.GetAccountsAsync(APIKey.APIKeyRalraLor, APIKey.AmbientePruebasRalraLor,
																			   Miembro.MembershipID, Miembro.AffiliateID.ObtenerCooperativaRalraLor).ConfigureAwait(False)
					Catch ex As FaultException
						LogDetalle(True, ex.Message).GetAwaiter().GetResult()
						Throw ex
					Catch ex As Exception
						LogExcepcion(True, ex, "Ocurrió un error inesperado al llamar el servicio de RalraLor").GetAwaiter().GetResult()
						Throw New FaultException("Ocurrió un error inesperado al llamar el servicio de cobros")
					End Try
					Dim CuentasRalraLor As New List(Of CuentaRalraLor)
					For Each Cuenta As RalraLorAccount In Cuentas
						' Accounts in any other currency are logged and skipped, so the list can
						' be empty.
						If {"PYG"}.Contains(Cuenta.Currency) Then
							Dim Cta As New CuentaRalraLor
							Cta.Cooperativa = Cuenta.AffiliateID.ObtenerCooperativaRalraLor.ObtenerCooperativaServicio
							Cta.Numero = Cuenta.AccountNumber
							CuentasRalraLor.Add(Cta)
						Else
							Await LogInformacion(False, $"Moneda no esperada: {Cuenta.Currency}, omitiendo cuenta").ConfigureAwait(False)
						End If
					Next
					Return New ObtenerCuentasRalraLorRespuesta(CuentasRalraLor)
				Catch ex As Exception
					Excepcion = ex
				Finally
					Con.Close()
				End Try
			End Using
			Throw Excepcion
		End Function
		
		''' <summary>
		''' On any exception, the handler decides: False returns a response with Nothing, and True
		''' reruns Ejecutar, which repeats until it succeeds or the handler declines.
		''' </summary>
		Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerCuentasRalraLorRespuesta)
			Dim Excepcion As Exception
			Try
				If ObtenerConexion().EsDireccionWeb Then
					If sync Then
						Return ObtenerConexion().ObtenerChannel(SegundosTimeout).Llamar(Function(canal) canal.ObtenerCuentasRalraLor(Me))
					Else
						Return Await ObtenerConexion().ObtenerAsyncChannel(SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerCuentasRalraLor(Me))
					End If
				Else
					Return Await Procesar().ConfigureAwait(False)
				End If
			Catch ex As Exception
				Excepcion = ex
			End Try
			If Not Await ObtenerExcepcionHandler().Invoke(Me, Excepcion, sync) Then
				Return New ObtenerCuentasRalraLorRespuesta(Nothing)
			End If
			Return Await Ejecutar(sync)
		End Function

	End Class
	
	<DataContract>
	Public Class ObtenerCuentasRalraLorRespuesta
		Inherits RespuestaServicio
		
		<DataMember>
		Public Property Cuentas As List(Of CuentaRalraLor)
		
		Public Sub New(cuentas As List(Of CuentaRalraLor))
			Me.Cuentas = cuentas
		End Sub
		
	End Class
	
End Namespace
