' Fetches file-part records, either through a remote service channel when the configured
' connection is a web address, or directly from MySQL through ParteArchivo.BuscarTodos using the
' request's filters. Ejecutar picks the route, and Procesar owns the local connection. Exceptions
' go to the application's exception handler, which can trigger a full retry; otherwise an empty
' response is returned.
Imports System.Runtime.Serialization
Imports MySql.Data.MySqlClient
Imports PelmeRia.PCL.Principal.V1

Namespace Archivos.V2

	<DataContract()>
	Partial Public Class ObtenerParteArchivosSolicitud
		Inherits SolicitudServicio

		<DataMember(Order:=100)>
		Public Property IncluirBytes As Boolean

		<DataMember(Order:=101)>
		Public Property IDs As List(Of Integer)
		<DataMember(Order:=102)>
		Public Property IDDiferentes As List(Of Integer)
		<DataMember(Order:=103)>
		Public Property IDArchivos As List(Of Integer)

		Public Sub New(incluirBytes As Boolean)
			Me.IncluirBytes = incluirBytes
		End Sub

		Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerParteArchivosRespuesta)

			Using conn As New MySqlConnection(Configuracion.Conexion)
				conn.Open()

				Try
					' The byte flag and the three ID lists pass through unchanged as filters, and
					' so does the sync flag, so the query itself decides whether to block.
					Dim resultado = Await ParteArchivo.BuscarTodos(conn, sync, IncluirBytes, IDs, IDDiferentes, IDArchivos, Nothing)
					Return New ObtenerParteArchivosRespuesta(resultado)
				Catch ex As Exception
					Throw ex
				Finally
					conn.Close()
				End Try
			End Using

		End Function

		Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerParteArchivosRespuesta)

			Dim excepcion As Exception

			Try
				'Si esta configurado para funcionar como pcl
				If Configuracion.Conexion.EsDireccionWeb Then
					If sync Then
						' When sync is set, the blocking channel is used and its result is
						' returned without awaiting.
						Return Configuracion.Conexion.ObtenerChannel(Me.SegundosTimeout).Llamar(Function(canal) canal.ObtenerParteArchivos(Me))
					Else
						Return Await Configuracion.Conexion.ObtenerAsyncChannel(Me.SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerParteArchivos(Me))
					End If
				Else
					Return Await Procesar(sync)
				End If
			Catch ex As Exception
				excepcion = ex
			End Try

			' If the handler returns True, the whole call reruns from the start, including the
			' choice of route.
			If Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync) Then
				Return Await Ejecutar(sync)
			End If

			'En caso de error 
			Return New ObtenerParteArchivosRespuesta(New List(Of ParteArchivo))

		End Function

	End Class

	<DataContract()>
	Public Class ObtenerParteArchivosRespuesta
		Inherits RespuestaServicio

		<DataMember(Order:=100)>
		Public Property ParteArchivos As List(Of ParteArchivo)

		Public Sub New(ParteArchivos As List(Of ParteArchivo))
			Me.ParteArchivos = ParteArchivos
		End Sub

	End Class


End Namespace
