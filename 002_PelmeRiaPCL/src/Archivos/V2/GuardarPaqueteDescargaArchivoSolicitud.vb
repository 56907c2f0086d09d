' Saves one download-package file record, either through a remote service channel or directly in
' MySQL. Ejecutar chooses the route from the connection setting. The local route, Procesar,
' authenticates the caller, resolves the record and checks that its parent package is still a
' draft. It then saves the record and, for VersionHorizon packages, adds ClienteArchivo rows, all
' inside one transaction. On failure an exception handler may request a full retry; otherwise an
' empty response is returned.
Imports System.ServiceModel
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient
Imports MySqlCommand = MySql.Data.MySqlClient.MySqlCommand

Namespace Archivos.V2

<DataContract()>
Public Class GuardarPaqueteDescargaArchivoSolicitud
   Inherits SolicitudServicio


#Region "Propiedades"

   <DataMember(Order:=100)>
   Public Property PaqueteDescargaArchivo As PaqueteDescargaArchivo


#End Region

   Public Sub New(PaqueteDescargaArchivo As PaqueteDescargaArchivo)
      Me.PaqueteDescargaArchivo = PaqueteDescargaArchivo
   End Sub

   Private Async Function Procesar(sync As Boolean) As Task(Of GuardarPaqueteDescargaArchivoRespuesta)
      Using conn As New MySqlConnection(Configuracion.Conexion)
         conn.Open()

         Try
            ' Obtenemos el usuario que hace la solicitud
            Dim cliSolicitante = Await Autenticar(conn, sync)

            Using transaction As MySqlTransaction = conn.BeginTransaction
               Try
                  ' ID 0 marks a new record, so a copy of the incoming object is saved. Otherwise
                  ' the stored row is loaded, must exist and be unmodified compared with the
                  ' caller's object, and then takes the caller's values.
                  If Me.PaqueteDescargaArchivo.ID = 0 Then
                     Me.PaqueteDescargaArchivo = Me.PaqueteDescargaArchivo.Copiar()
                  Else
                     Me.PaqueteDescargaArchivo = (Await PaqueteDescargaArchivo.BuscarTodos(conn, sync, {Me.PaqueteDescargaArchivo.ID}.ToList(), Nothing, Nothing)).FirstOrDefault().AsegurarEncontrado().VerificarNoModificado(Me.PaqueteDescargaArchivo).CopiarDe(Me.PaqueteDescargaArchivo)
                  End If


                  ' The parent package must exist and be in Borrador state, otherwise a fault is
                  ' thrown before any write and the transaction rolls back.
                  Dim paquete As PaqueteDescarga = (Await PaqueteDescarga.BuscarTodos(conn, sync, Nothing, {Me.PaqueteDescargaArchivo.IDPaqueteDescarga}.ToList(), Nothing, Nothing, False)).FirstOrDefault().AsegurarEncontrado()
                  If paquete.Estado <> PaqueteDescarga.EstadoPaquete.Borrador Then
                     Throw New FaultException(New FaultReason("Paquete descarga no está en estado borrador"), Nothing, "")
                  End If

                  Await Me.PaqueteDescargaArchivo.Guardar(conn, sync)

                  ' Client rows are only seeded for VersionHorizon packages, and deleted records
                  ' never trigger seeding.
                  If paquete.Tipo = PaqueteDescarga.TipoPaquete.VersionHorizon AndAlso Me.PaqueteDescargaArchivo.RStatus <> RStatus.Eliminado Then
                     Dim clientesArchivo = Await PelmeRia.PCL.Principal.V1.ClienteArchivo.BuscarTodos(conn, sync, Nothing, Nothing, Nothing, {Me.PaqueteDescargaArchivo.Nombre})
                     ' Seeding runs only when no ClienteArchivo row carries this file name yet;
                     ' then each client gets one row, so three clients give three rows.
                     If Not clientesArchivo.Any Then
                        Dim clientes As List(Of PelmeRia.PCL.Cliente) = Await PelmeRia.PCL.Cliente.BuscarTodosAsync(conn, sync, Nothing, Nothing, Nothing)
                        For Each cliente As PelmeRia.PCL.Cliente In clientes
                           Await (New PelmeRia.PCL.Principal.V1.ClienteArchivo() With {.IDCliente = cliente.ID, .Nombre = Me.PaqueteDescargaArchivo.Nombre}).Guardar(conn, sync)
                        Next
                     End If
                  End If

                  ' Commit comes after every write, so any exception above undoes the file save
                  ' and all seeded rows together.
                  transaction.Commit()
               Catch ex As Exception
                  transaction.Rollback()
                  Throw ex
               End Try
            End Using
         Catch ex As Exception
            Throw ex
         Finally
            conn.Close()
         End Try
      End Using
      Return New GuardarPaqueteDescargaArchivoRespuesta(Me.PaqueteDescargaArchivo)
   End Function


   Public Async Function Ejecutar(sync As Boolean) As Task(Of GuardarPaqueteDescargaArchivoRespuesta)
      Dim excepcion As Exception = Nothing
      Try
         ' A connection setting that is a web address sends the request to the service instead;
         ' sync picks the blocking or awaited channel call.
         If Configuracion.Conexion.EsDireccionWeb() Then
            If sync Then
               Return Extensions.ObtenerChannel(Configuracion.Conexion, Me.SegundosTimeout).Llamar(Function(canal) canal.GuardarPaqueteDescargaArchivo(Me))
            Else
               Return Await Extensions.ObtenerAsyncChannel(Configuracion.Conexion, Me.SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarPaqueteDescargaArchivo(Me))
            End If
         Else
            Return Await Procesar(sync)
         End If
      Catch ex As Exception
         excepcion = ex
      End Try
      If excepcion IsNot Nothing Then
         ' When the handler returns True, the whole call, including the choice of route, runs
         ' again.
         If Await Aplicacion.ExcepcionHandler(Me, excepcion, sync) Then
            Return Await Ejecutar(sync)
         End If
      End If
      ' Reached only after an exception that was not retried, so the response carries Nothing.
      Return New GuardarPaqueteDescargaArchivoRespuesta(Nothing)
   End Function

End Class


<DataContract>
Public Class GuardarPaqueteDescargaArchivoRespuesta
   Inherits RespuestaServicio


#Region "Propiedades"

   <DataMember(Order:=100)>
   Public Property PaqueteDescargaArchivo As PaqueteDescargaArchivo

#End Region

   Public Sub New(PaqueteDescargaArchivo As PaqueteDescargaArchivo)
      Me.PaqueteDescargaArchivo = PaqueteDescargaArchivo
   End Sub

End Class

End Namespace
