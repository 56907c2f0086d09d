' Saves one Archivo record, either directly in MySQL or through a remote service channel, and
' returns it in a serializable response. Ejecutar chooses the path from the connection setting. A
' non-web address runs Procesar locally, which authenticates an administrator and then loads,
' checks and saves the record inside a transaction. A web address sends the request object itself
' over a channel. GuardarArchivoTask stores the start time and the pending call, so elapsed
' seconds can be read while it runs.
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient

Namespace Archivos.V2
<DataContract>
Public Class GuardarArchivoSolicitud
    Inherits SolicitudServicio

    <DataMember(Order:=100)>
    Public Property Archivo As Archivo

    Public Sub New(Archivo As Archivo)
        Me.Archivo = Archivo
    End Sub

    Public Function Task() As GuardarArchivoTask
        Return New GuardarArchivoTask() With {.Solicitud = Me}
    End Function

    Private Async Function Procesar(sync As Boolean) As Task(Of GuardarArchivoRespuesta)
        Using conexion = New MySqlConnection(Configuracion.Conexion)
            conexion.Open()
            Try

                Await AutenticarAdministrador(conexion, sync)

                Using transaccion = conexion.BeginTransaction()
                    Try

                        ' A nonzero ID means an update: the stored row is loaded by ID, passes
                        ' AsegurarEncontrado and VerificarNoModificado against the incoming
                        ' object, and then takes its values through CopiarDe. ID 0 means a new
                        ' record, which is saved from a copy of the caller's object.
                        If Me.Archivo.ID <> 0 Then
                            Me.Archivo = (Await Archivo.BuscarTodos(conexion, sync, {Me.Archivo.ID}.ToList, Nothing, Nothing, Nothing, True)).FirstOrDefault.AsegurarEncontrado.VerificarNoModificado(Me.Archivo).CopiarDe(Me.Archivo)
                        Else
                            Me.Archivo = Me.Archivo.Copiar
                        End If

                        Await Me.Archivo.Guardar(conexion, sync)

                        transaccion.Commit()

                    Catch ex As Exception
                        transaccion.Rollback()
                        Throw ex
                    Finally
                        conexion.Close()
                    End Try
                End Using
            Catch ex As Exception
                Throw ex
            Finally
                conexion.Close()
            End Try
        End Using

        Return New GuardarArchivoRespuesta(Me.Archivo)
    End Function

    Public Overloads Async Function Ejecutar(sync As Boolean) As Task(Of GuardarArchivoRespuesta)
        Dim excepcion As Exception = Nothing
        Try

            If Not Configuracion.Conexion.EsDireccionWeb Then
                Return Await Procesar(sync)
            End If

            If sync Then
                Return ObtenerChannel(Configuracion.Conexion, Me.SegundosTimeout).Llamar(Function(canal) canal.GuardarArchivo(Me))
            Else
                Return Await ObtenerAsyncChannel(Configuracion.Conexion, Me.SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarArchivo(Me))
            End If

        Catch ex As Exception
            excepcion = ex
        End Try

        ' When the handler returns True, the whole Ejecutar runs again, so each further True
        ' repeats the call. Otherwise the caller gets a response whose Archivo is Nothing.
        If Await Aplicacion.ExcepcionHandler(Me, excepcion, sync) Then Return Await Ejecutar(sync)
        Return New GuardarArchivoRespuesta(Nothing)

    End Function

End Class

Public Class GuardarArchivoTask

    Public Property FechaHoraIniciado As Date?
    Public ReadOnly Property SegundosEnEjecucion As Integer?
        Get
            ' Nothing until Ejecutar starts. After that, whole seconds since the start, rounded by
            ' Convert.ToInt32; for example, 2.6 seconds gives 3.
            Return If(FechaHoraIniciado Is Nothing, New Integer?, Convert.ToInt32((Date.Now - FechaHoraIniciado.Value).TotalSeconds))
        End Get
    End Property
    Public Property Solicitud As GuardarArchivoSolicitud
    Public Property Task As Task(Of GuardarArchivoRespuesta)

    Public Sub New()

    End Sub

    Public Async Function Ejecutar(sync As Boolean) As Task(Of GuardarArchivoRespuesta)
        ' Set before the call starts so SegundosEnEjecucion counts from this point. Task keeps the
        ' pending call so callers can watch it.
        FechaHoraIniciado = Date.Now
        Task = Solicitud.Ejecutar(sync)
        Dim result = Await Task
        Return result
    End Function

End Class

<DataContract>
Public Class GuardarArchivoRespuesta
    Inherits RespuestaServicio

    <DataMember(Order:=100)>
    Public Property Archivo As Archivo

    Public Sub New(Archivo As Archivo)
        Me.Archivo = Archivo
    End Sub

End Class
End Namespace
