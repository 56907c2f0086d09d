' Saves one CambioBD record, either through a remote service channel or directly against MySQL,
' and wraps the result in a response object that carries it back. Ejecutar chooses the route from
' the connection setting. Procesar does the local work inside a single transaction after
' authenticating an administrator. Failures go to the application's exception handler, which
' decides between retrying and returning an empty response.
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient
Imports System.ServiceModel
Imports System.Runtime.Serialization
Imports System.ComponentModel.DataAnnotations
Imports PelmeRia.PCL.Principal

Namespace Archivos.V2

	<DataContract>
    Public Class GuardarCambioBDSolicitud
        Inherits SolicitudServicio

		<DataMember(Order:=100)>
		Public Property CambioBD As CambioBD

        Public Sub New(CambioBD As CambioBD)
            MyBase.New
            Me.CambioBD = CambioBD
        End Sub

        ''' <summary>
        ''' Authentication runs before the transaction starts. A failure inside the transaction
        ''' rolls it back and rethrows, so Ejecutar's handler receives it.
        ''' </summary>
        Private Async Function Procesar(sync As Boolean) As Task(Of GuardarCambioBDRespuesta)

            Using conexionMySQL As MySqlConnection = New MySqlConnection(Configuracion.Conexion)

                conexionMySQL.Open()

                Try
                    Await AutenticarAdministrador(conexionMySQL, sync)

                    Using transaction = conexionMySQL.BeginTransaction
                        Try

							' An ID of 0 means no stored row exists yet, so no lookup is done and
							' the object is replaced by the result of Copiar.
							If Me.CambioBD.ID = 0 Then

                                Me.CambioBD = Me.CambioBD.Copiar

							Else

								' For ID 5, BuscarTodos receives the list {5}. The first hit, or
								' Nothing, goes through AsegurarEncontrado, then
								' VerificarNoModificado with the incoming object, then CopiarDe,
								' and the result replaces Me.CambioBD.
								Me.CambioBD = (Await CambioBD.BuscarTodos(conexionMySQL, sync, (New Integer() {Me.CambioBD.ID}).ToList(), Nothing)).FirstOrDefault.
																	AsegurarEncontrado.
																	VerificarNoModificado(Me.CambioBD).
																	CopiarDe(Me.CambioBD)

							End If

							Await Me.CambioBD.Guardar(conexionMySQL, sync)
                            
                            transaction.Commit()
                        Catch ex As Exception
                            transaction.Rollback()
                            Throw
                        End Try
                    End Using
                Catch ex As Exception
                    Throw
                Finally
                    conexionMySQL.Close()
                End Try

            End Using

            ' The response carries Me.CambioBD as reassigned above, not the instance given to the
            ' constructor.
            Return New GuardarCambioBDRespuesta(Me.CambioBD)

        End Function

        Public Async Function Ejecutar(sync As Boolean) As Task(Of GuardarCambioBDRespuesta)

            Dim excepcion As Exception

            Try
                ' With a web address, the request object itself is sent to the service. Sync picks
                ' blocking Llamar over LlamarAsync.
                If Configuracion.Conexion.EsDireccionWeb Then

                    If sync Then
                        Return ObtenerChannel(Configuracion.Conexion, SegundosTimeout).Llamar(Function(canal) canal.GuardarCambioBD(Me))
                    Else
                        Return Await ObtenerAsyncChannel(Configuracion.Conexion, SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarCambioBD(Me))
                    End If
                Else
                    Return Await Procesar(sync)
                End If
            Catch ex As Exception

                excepcion = ex

            End Try

            ' When the handler returns True, all of Ejecutar is re-run recursively with no retry
            ' limit here. Otherwise the response's CambioBD is Nothing.
            If Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync) Then

                'volver a reintentar
                Return Await Ejecutar(sync)
            Else
                'creo que en este caso donde se entra es que no se hizo nada, entonces pasa de largo sin hacer nada, y si o si,
                'en los Sub que hacen un cambio, deben cancelar la accion

                Return New GuardarCambioBDRespuesta(Nothing)
            End If

        End Function

	End Class


	<DataContract>
    Public Class GuardarCambioBDRespuesta
        Inherits RespuestaServicio

		<DataMember(Order:=100)>
		Public Property CambioBD As CambioBD

        Public Sub New(CambioBD As CambioBD)
            MyBase.New
            Me.CambioBD = CambioBD
        End Sub

    End Class


End Namespace
