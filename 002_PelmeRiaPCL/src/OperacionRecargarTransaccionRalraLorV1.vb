Imports PelmeRia.PCL.Operaciones
Imports System.ServiceModel
Imports PelmeRia.PCL.Principal.V1
Imports Microsoft.EntityFrameworkCore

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
#If ISSUE_13 Then
        Try
            Await AutenticarClienteAsync(sync, db)

            Dim transaccion As RalraLorTransaccion = Await db.RalraLorTransacciones.Include(Function(b) b.ProductoCliente).Where(Function(t) t.ID = Request.ID).FirstOrDefaultAsync()

            If transaccion Is Nothing Then
                Throw FaultException(String.Format("No existe la transacción de id {0}", Request.ID))
            End If

            Await LogDetalle(sync, db, String.Format("Recargando Transacción {0}", Request.ID))

            Try
                Dim estado As RalraLorJobStatusError = Await RalraLorClient.Instance.GetTransactionStatus(Cliente.APIKeyRalralor, Cliente.AmbientePruebasRalraLor <> 0, transaccion.RequestOperationID)

                If estado.Error.HasError Then
                    Throw FaultException(estado.Error.Message)
                End If

                If estado.Status Is Nothing Then
                    Throw FaultException("Request result not defined")
                End If

                transaccion.Estado = estado.Status.StatusCode

                db.SaveChanges()

            Catch ex As FaultException
                LogDetalle(True, db, ex.Message).GetAwaiter().GetResult()

                Throw
            Catch ex As Exception
                LogExcepcion(True, db, "Ocurrió un error inesperado al llamar el servicio de RalraLor", ex).GetAwaiter().GetResult()
                Throw New FaultException("Ocurrió un error inesperado al llamar el servicio de cobros")
            End Try

            Await RegistrarModificacion(transaccion, db)

            Response.Transaccion = transaccion.GenerarDTOV1()

            Response.Completed = True
        Catch e As Exception
            Throw
        End Try
#Else
        Throw New NotImplementedException("ISSUE_13 RalraLor operations")
#End If
    End Function

End Class
