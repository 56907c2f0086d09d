' Carries the file search filters and runs the search either through a remote service channel,
' when the configured connection is a web address, or directly against MySQL through
' Archivo.BuscarTodos. Any failure goes to the application's exception handler, which chooses
' between retrying and an empty result.
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient

Namespace Archivos.V2
<DataContract>
Public Class ObtenerArchivosSolicitud
Inherits SolicitudServicio

  <DataMember(Order:=100)>
  Public Property IDs As List(Of Integer)
  <DataMember(Order:=101)>
  Public Property IDDiferentes As List(Of Integer)
  <DataMember(Order:=102)>
  Public Property Nombres As List(Of String)
  <DataMember(Order:=103)>
  Public Property Checksums As List(Of String)
  <DataMember(Order:=104)>
  Public Property IncluirIncompletos As Boolean = False

  ''' <summary>
  ''' Opens its own connection for each call and passes sync on so BuscarTodos takes the blocking or
  ''' awaited path. The connection is closed in Finally and again by the Using disposal.
  ''' </summary>
  Private Async Function Procesar(ByVal sync As Boolean) As Task(Of ObtenerArchivosRespuesta)
    Using conexion As New MySqlConnection(Configuracion.Conexion)
      conexion.Open()
      Try
        Dim archivos As List(Of Archivo) = Await Archivo.BuscarTodos(conexion, sync,
                                                                     Me.IDs,
                                                                     Me.IDDiferentes,
                                                                     Me.Nombres,
                                                                     Me.Checksums,
                                                                     Me.IncluirIncompletos)
        Return New ObtenerArchivosRespuesta(archivos)
      Catch ex As Exception
        Throw ex
      Finally
        conexion.Close()
      End Try
    End Using
  End Function

  Public Async Function Ejecutar(ByVal sync As Boolean) As Task(Of ObtenerArchivosRespuesta)
    Dim excepcion As Exception
    Try
      ' With sync, the blocking channel result comes back as an already completed task. Otherwise
      ' the async channel is awaited. Both send this request object itself.
      If Configuracion.Conexion.EsDireccionWeb Then
        If sync Then
          Return Extensions.ObtenerChannel(Configuracion.Conexion, Me.SegundosTimeout).Llamar(Function(canal) canal.ObtenerArchivos(Me))
        Else
          Return Await Extensions.ObtenerAsyncChannel(Configuracion.Conexion, Me.SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerArchivos(Me))
        End If
      Else
        Return Await Me.Procesar(sync)
      End If
    Catch ex As Exception
      excepcion = ex
    End Try
    ' Reached only after an exception, since every Try path returns. True restarts the whole call,
    ' including the transport choice, for as long as the handler keeps answering True. False gives
    ' an empty list, not Nothing.
    If Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync) Then
      Return Await Me.Ejecutar(sync)
    Else
      Return New ObtenerArchivosRespuesta(New List(Of Archivo))
    End If
  End Function

End Class

End Namespace
