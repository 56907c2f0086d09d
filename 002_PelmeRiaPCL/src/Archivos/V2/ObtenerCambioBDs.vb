' Fetches database change records, either through a remote service channel or directly from MySQL,
' depending on whether the configured connection is a web address. Ejecutar is the entry point: it
' picks the route and hands any failure to the application exception handler, which decides
' whether to retry. The request's two ID lists go unchanged to CambioBD.BuscarTodos. The resulting
' list comes back wrapped in the response type.
Imports System.ServiceModel
Imports System.Threading.Tasks
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1
Imports System.ComponentModel.DataAnnotations
Imports MySql.Data.MySqlClient

Namespace Archivos.V2

  <DataContract> 'Obtiene un objeto de cambio de BD 
  Public Class ObtenerCambioBDsSolicitud
    Inherits SolicitudServicio

    Private _IDs As List(Of Integer)
    Private _IDDiferentes As List(Of Integer)
    <DataMember(Order:=100)> Public Property IDs As List(Of Integer)
      Get
        Return Me._IDs
      End Get
      Set(value As List(Of Integer))
        Me._IDs = value
      End Set
    End Property

    <DataMember(Order:=101)> Public Property IDDiferentes As List(Of Integer)
      Get
        Return Me._IDDiferentes
      End Get
      Set(value As List(Of Integer))
        Me._IDDiferentes = value
      End Set
    End Property

    ''' <summary>
    ''' Local route, used only when the connection is not a web address. A new connection is opened
    ''' for each call, and Using disposes it even if the query throws.
    ''' </summary>
    Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerCambioBDsRespuesta)

      Using bd As New MySqlConnection(Configuracion.Conexion)
        bd.Open()
        Try
          Dim resultados = Await CambioBD.BuscarTodos(bd, sync, Me.IDs, Me.IDDiferentes)
          Return New ObtenerCambioBDsRespuesta(resultados)
        Catch exception As Exception
          Throw exception
        Finally
          bd.Close()
        End Try
      End Using


    End Function

    Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerCambioBDsRespuesta)

      Dim excepcion As Exception = Nothing
      Try
        If Configuracion.Conexion.EsDireccionWeb Then
          ' With sync, the blocking channel's result is returned directly; otherwise the async
          ' channel is awaited.
          If sync Then
            Return Configuracion.Conexion.ObtenerChannel(Me.SegundosTimeout).Llamar(Function(canal) canal.ObtenerCambioBDs(Me))
          Else
            Return Await Configuracion.Conexion.ObtenerAsyncChannel(Me.SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerCambioBDs(Me))
          End If
        Else
          Return Await Me.Procesar(sync)
        End If
      Catch ex As Exception
        excepcion = ex
      End Try

      ' If the handler returns True, the whole call restarts recursively, including the route
      ' choice, so each accepted failure adds one nesting level.
      If Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync) Then Return Await Me.Ejecutar(sync)

      ' If the handler declines, callers get an empty list instead of an exception or Nothing.
      Return New ObtenerCambioBDsRespuesta(New List(Of CambioBD))

    End Function

  End Class

  <DataContract> 'Siempre hereda de RespuestaServicio
  Public Class ObtenerCambioBDsRespuesta
    Inherits RespuestaServicio

    Private _CambioBDs As List(Of CambioBD)
    <DataMember(Order:=100)> Public Property CambioBDs As List(Of CambioBD)
      Get
        Return Me._CambioBDs
      End Get
      Set(value As List(Of CambioBD))
        Me._CambioBDs = value
      End Set
    End Property

    Public Sub New(CambioBDs As List(Of CambioBD))
      Me.CambioBDs = CambioBDs
    End Sub

  End Class
End Namespace
