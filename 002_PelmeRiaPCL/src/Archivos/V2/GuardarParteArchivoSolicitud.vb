' Saves one file part for an administrator, either by forwarding the request over a service
' channel when the connection setting is a web address or by writing it to MySQL directly.
' Procesar runs the local path inside one transaction: it loads or copies the part, checks the
' parent file, rejects a repeated Orden, saves, then commits or rolls back. Failures go to the
' application exception handler, which may lead to a retry.
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1

Namespace Archivos.V2

 <DataContract>
 Partial Public Class GuardarParteArchivoSolicitud
  Inherits SolicitudServicio

  Public Sub New(ParteArchivo As ParteArchivo)
   Me.ParteArchivo = ParteArchivo
  End Sub

  <DataMember(Order:=100)>
  Public Property ParteArchivo As ParteArchivo

  Private Async Function Procesar(sync As Boolean) As Task(Of GuardarParteArchivoRespuesta)
   Using conexion As New MySql.Data.MySqlClient.MySqlConnection(Configuracion.Conexion)
    conexion.Open()
    Try
     Dim Cliente = Await AutenticarAdministrador(conexion, sync)
     Using transacción = conexion.BeginTransaction
      Try
       ' An ID of 0 means a new part, so a copy of the incoming part is saved; otherwise the
       ' stored row must exist and be unmodified before the incoming values are copied onto it.
       If Me.ParteArchivo.ID = 0 Then
        Me.ParteArchivo = Me.ParteArchivo.Copiar
       Else
        Me.ParteArchivo = (Await ParteArchivo.BuscarTodos(conexion, sync, False, {Me.ParteArchivo.ID}.ToList, Nothing, Nothing, Nothing)).FirstOrDefault.AsegurarEncontrado.VerificarNoModificado(Me.ParteArchivo).CopiarDe(Me.ParteArchivo)
       End If
       ' The parent file is checked only when RStatus is set; its parts come before it is complete.
       If Me.ParteArchivo.RStatus Then
        With (Await Archivos.V2.Archivo.BuscarTodos(conexion, sync, {Me.ParteArchivo.IDArchivo}.ToList, Nothing, Nothing, Nothing, True)).FirstOrDefault
         .AsegurarEncontrado
        End With
       End If

       ' Each Orden stands once per file.
       If (Await ParteArchivo.BuscarTodos(conexion, sync, False, Nothing, {Me.ParteArchivo.ID}, {Me.ParteArchivo.IDArchivo}, {Me.ParteArchivo.Orden})).Any Then
        ' The search excludes this part's own ID, so an update that keeps its Orden does not clash
        ' with itself.
        Throw FaultException("Ya existe una parte con el mismo orden en el archivo")
       End If

       Await Me.ParteArchivo.Guardar(conexion, sync)

       transacción.Commit()
      Catch ex As Exception
       transacción.Rollback()
       Throw ex
      End Try
     End Using
    Catch ex As Exception
     Throw ex
    Finally
     conexion.Close()
    End Try
   End Using
   ' Bytes is cleared only after the commit, so the content is saved but not sent back in the
   ' response.
   Me.ParteArchivo.Bytes = Nothing
   Return New GuardarParteArchivoRespuesta(Me.ParteArchivo)
  End Function

  Public Async Function Ejecutar(sync As Boolean) As Task(Of GuardarParteArchivoRespuesta)
   Dim Excepcion As Exception
   Try
    If EsDireccionWeb(Configuracion.Conexion) Then
     Dim Respuesta As GuardarParteArchivoRespuesta
     If sync Then
      Respuesta = ObtenerChannel(Configuracion.Conexion, Me.SegundosTimeout).Llamar(Function(canal) canal.GuardarParteArchivo(Me))
     Else
      Respuesta = Await ObtenerAsyncChannel(Configuracion.Conexion, Me.SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarParteArchivo(Me))
     End If
     Return Respuesta
    Else
     Return Await Procesar(sync)
    End If
   Catch ex As Exception
    Excepcion = ex
   End Try
   ' When the handler asks for a retry, the whole call repeats recursively; otherwise a response
   ' with no part is returned.
   Dim Reintentar = Await Aplicacion.ExcepcionHandler(Me, Excepcion, sync)
   If Reintentar Then
    Return Await Ejecutar(sync)
   Else
    Return New GuardarParteArchivoRespuesta(Nothing)
   End If
  End Function

 End Class

 <DataContract>
 Public Class GuardarParteArchivoRespuesta
  Inherits RespuestaServicio

  Public Sub New(parteArchivo As ParteArchivo)
   Me.ParteArchivo = parteArchivo
  End Sub

  <DataMember(Order:=100)>
  Public Property ParteArchivo As ParteArchivo

 End Class

End Namespace
