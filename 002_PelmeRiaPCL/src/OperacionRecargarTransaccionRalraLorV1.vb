Imports PelmeRia.PCL.Operaciones
Imports System.ServiceModel
Imports PelmeRia.PCL.Principal.V1
Imports Microsoft.EntityFrameworkCore

''' <summary>
''' Refreshes the stored state of one of the client's transactions by asking RalraLor about it and
''' saving the result.
''' </summary>
Public Class OperacionRecargarTransaccionRalraLorV1
    Inherits PelmeRiaOperacionV1(Of SolicitudRecargarTransaccionRalraLorV1, RespuestaRecargarTransaccionRalraLorV1)

    Public Sub New()
        MyBase.New()
        Method =
           Function()
               Return Client.RecargarTransaccionRalraLorV1(Request)
           End Function
        AsyncMethod =
            Function()
                Return Task(Of RespuestaRecargarTransaccionRalraLorV1).Factory.FromAsync(AddressOf Client.BeginRecargarTransaccionRalraLorV1, AddressOf Client.EndRecargarTransaccionRalraLorV1, Request, Nothing)
            End Function
    End Sub

    Public Overrides Property Method As Func(Of RespuestaRecargarTransaccionRalraLorV1)

    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaRecargarTransaccionRalraLorV1))

    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Dim Cliente = Await AutenticarClienteAsync(sync, db)
        ' The lookup passes both the authenticated client and Request.ID, so it is scoped to that
        ' client.
        Dim transaccion = Await RalraLorTransaccion.DelClienteAsync(sync, db, Cliente, Request.ID)
        ' The service is queried by the GUID stored at creation; any fault other than
        ' TRANSACCION_NO_EXISTE, and any other exception, propagates with nothing saved.
        Try
            transaccion.Estado = RalraLorTransaccion.EstadoDe(Await RalraLorClient.Instance.GetTransactionAsync(Cliente.APIKeyRalralor, Cliente.AmbientePruebasRalraLor <> 0, transaccion.GUID))
        Catch ex As FaultException When ex.Message = RalraLorClient.TRANSACCION_NO_EXISTE
            ' RalraLor doesn't know the operation: it was never made or has been annulled.
            transaccion.Estado = Principal.V1.PrincipalEnums.RalraLorServiceEstados.Anulado
        End Try
        ' Saves the new Estado, whether from EstadoDe or the Anulado fallback.
        Await db.SaveChangesAsyncSync(sync)
        Response.Transaccion = transaccion.GenerarDTOV1
        Response.Completed = True
    End Function

End Class
