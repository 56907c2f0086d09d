' Request that yields the list of RUC numbers, either from a remote service or straight from
' MySQL. Ejecutar checks whether the shared Configuracion.Conexion is a web address; if so, it
' forwards this request over a sync or async channel, and otherwise Procesar opens a database
' connection with that same value. Failures go to the application's exception handler, which
' decides whether to run the whole request again.
Imports System.ServiceModel
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient
Imports PelmeRia.PCL.Utilidades.Version1
Imports PelmeRia.PCL.UtilidadesHorizon.V1
Imports PelmeRia.PCL.Utilidades.Version2
Imports System.Threading.Tasks

Namespace UtilidadesHorizon.V1
''' <summary>
''' Solicitud para obtener los números de RUC
''' </summary>
<DataContract()>
Public Class ObtenerNumerosRUCsSolicitud
  Inherits SolicitudServicio

#Region "IUtilidadesHorizonService"
#Region "VB"
  ''' <summary>
  ''' Obtiene los números de RUC desde la base de datos
  ''' </summary>
  Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerNumerosRUCsRespuesta)
    Using c As New MySqlConnection(Configuracion.Conexion)
      Try
        c.Open()
        Dim lista = Await RUC.BuscarNumeros(c, sync, Nothing)

        Return New ObtenerNumerosRUCsRespuesta(lista)
      Catch ex As Exception
        Throw ex
      Finally
        c.Close()
      End Try
    End Using
  End Function
#End Region
  Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerNumerosRUCsRespuesta)
    Dim excepcion As Exception
    Try
      If EsDireccionWeb(Configuracion.Conexion) Then
        If sync Then
          Return ObtenerChannel(Configuracion.Conexion, SegundosTimeout).Llamar(Function(canal) canal.ObtenerNumerosRUCs(Me))
        Else
          Return Await ObtenerAsyncChannel(Configuracion.Conexion, SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerNumerosRUCs(Me))
        End If
      End If

      Return Await Procesar(sync)
    Catch ex As Exception
      excepcion = ex
    End Try
    ' The handler's answer chooses between a full recursive rerun and an empty-list response, so
    ' no exception reaches the caller.
    Dim reintentar = Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync)
    If reintentar Then
      Return Await Ejecutar(sync)
    End If
    Return New ObtenerNumerosRUCsRespuesta(New List(Of Integer))
  End Function
#End Region

End Class
End Namespace
