' Saves a ZipHistorico record, either by forwarding the request to a remote service or by writing
' it straight to MySQL. Ejecutar picks the route from the connection setting, and Procesar does
' the local database work. Any failure goes to the application's exception handler, which can make
' the whole call run again. The result comes back wrapped in GuardarZipHistoricoRespuesta.
Imports PelmeRia.PCL.Colegios.V1
Imports PelmeRia.PCL.Principal.V1
Imports PelmeRia.PCL.Recursos.V1
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports PelmeRia.PCL.Instituciones.V1

Namespace Backups.V2

    <DataContract> Public Class GuardarZipHistoricoSolicitud
        Inherits SolicitudServicio

        <DataMember(Order:=100)> Public Property ZipHistorico As ZipHistorico

        Public Sub New(ZipHistorico As ZipHistorico)
            Me.ZipHistorico = ZipHistorico
        End Sub

        ''' <summary>
        ''' Authenticates the caller before it opens the transaction, then saves the record and
        ''' commits. Any exception inside the transaction rolls it back and is rethrown to Ejecutar.
        ''' </summary>
        Private Async Function Procesar(Sync As Boolean) As Task(Of GuardarZipHistoricoRespuesta)
            Using Conexion As New MySql.Data.MySqlClient.MySqlConnection(Configuracion.Conexion)
                Conexion.Open()
                Try
                    Await AutenticarAdministrador(Conexion, Sync)
                    Using Transaccion = Conexion.BeginTransaction
                        Try
                            ' An ID of 0 takes the new-record path. No lookup happens, and a copy
                            ' of the request object is saved.
                            If ZipHistorico.ID = 0 Then
                                ZipHistorico = ZipHistorico.Copiar
                            Else
                                ' Searches with a one-element ID list and no other filters.
                                ' FirstOrDefault yields Nothing when no row matches, and the
                                ' following chain receives that value.
                                Dim Encontrado = (Await ZipHistorico.BuscarTodos(Conexion, Sync, {ZipHistorico.ID}.ToList, Nothing, Nothing, Nothing, Nothing)).FirstOrDefault
                                ' The stored row is checked against the submitted object, then
                                ' takes its values, and the result replaces the request's object.
                                ZipHistorico = Encontrado.AsegurarEncontrado.VerificarNoModificado(ZipHistorico).CopiarDe(ZipHistorico)
                            End If
                            Await ZipHistorico.Guardar(Conexion, Sync)
                            Transaccion.Commit()
                        Catch ex As Exception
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

            ' Built only after the connection is disposed, so it holds the saved object, including
            ' any values Guardar set on it.
            Return New GuardarZipHistoricoRespuesta(ZipHistorico)

        End Function

        Public Async Function Ejecutar(Sync As Boolean) As Task(Of GuardarZipHistoricoRespuesta)
            Dim Excepcion As Exception
            Try
                ' For a web address the request is serialized and sent whole, and no local
                ' database work happens.
                If Configuracion.Conexion.EsDireccionWeb Then
                    If Sync Then
                        Return Configuracion.Conexion.ObtenerChannel(SegundosTimeout).Llamar(Function(canal) canal.GuardarZipHistorico(Me))
                    Else
                        Return Await Configuracion.Conexion.ObtenerAsyncChannel(SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarZipHistorico(Me))
                    End If
                Else
                    Return Await Procesar(Sync)
                End If
            Catch ex As Exception
                Excepcion = ex
            End Try
            ' When the handler returns True, Ejecutar runs again from the start with the same
            ' request.
            If Await Aplicacion.ExcepcionHandler.Invoke(Me, Excepcion, Sync) Then
                Return Await Ejecutar(Sync)
            End If
            ' Reached only when the handler declines a retry, so callers see failure as a Nothing
            ' ZipHistorico.
            Return New GuardarZipHistoricoRespuesta(Nothing)
        End Function

    End Class

    <DataContract> Public Class GuardarZipHistoricoRespuesta
        Inherits RespuestaServicio

        <DataMember(Order:=100)> Public Property ZipHistorico As ZipHistorico

        Public Sub New(ZipHistorico As ZipHistorico)
            Me.ZipHistorico = ZipHistorico
        End Sub

    End Class

End Namespace
