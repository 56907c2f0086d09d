Imports PelmeRia.PCL.Operaciones
Imports PelmeRia.PCL.Principal.V1
Imports System.ServiceModel
Imports PelmeRia.PCL.RalraLor
Imports PelmeRia.PCL.RalraLor.V1

''' <summary>
''' Lists an account's approval methods from RalraLor; the items have the same type the create
''' request takes as MetodoAprobacion.
''' </summary>
Public Class OperacionObtenerMetodosAprobacionRalraLorV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerMetodosAprobacionRalraLorV1, RespuestaObtenerMetodosAprobacionRalraLorV1)

    Public Sub New()
        MyBase.New()
        ' Lambdas read Request lazily; the async form wraps the client's Begin/End pair with
        ' FromAsync.
        Method =
           Function()
               Return Client.ObtenerMetodosAprobacionRalraLorV1(Request)
           End Function
        AsyncMethod =
            Function()
                Return Task(Of RespuestaObtenerMetodosAprobacionRalraLorV1).Factory.FromAsync(AddressOf Client.BeginObtenerMetodosAprobacionRalraLorV1, AddressOf Client.EndObtenerMetodosAprobacionRalraLorV1, Request, Nothing)
            End Function
    End Sub

    Public Overrides Property Method As Func(Of RespuestaObtenerMetodosAprobacionRalraLorV1)

    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerMetodosAprobacionRalraLorV1))

    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' The outer Catch only rethrows, so every error reaches the caller unchanged.
        Try
            ' The authenticated client isn't kept here; Cliente below is an inherited member, not
            ' a local.
            Await AutenticarClienteAsync(sync, db)

            ' Cooperativa is an enum and always holds a value, so only the account number is
            ' checked.
            If Request.NumeroCuenta Is Nothing Then
                Throw FaultException("Numero cuenta no definida")
            End If

            Await LogDetalle(sync, db, String.Format("Buscando Métodos Aprobación {0} Cuenta {1}", Request.Cooperativa, Request.NumeroCuenta))

            Dim approvals As List(Of RalraLorApprovalInfo)

            Try
                ' ConfigureAwait(False) lets the code after this await continue on another thread.
                approvals = Await RalraLorClient.Instance.GetApprovalInfos(Cliente.APIKeyRalralor, Cliente.AmbientePruebasRalraLor <> 0, Request.Cooperativa.ObtenerCooperativaRalraLor(), Request.NumeroCuenta).ConfigureAwait(False)
            Catch ex As FaultException
                ' VB does not allow Await inside a Catch block, so the log call runs with sync
                ' True and blocks on GetResult. The fault is then rethrown unchanged.
                LogDetalle(True, db, ex.Message).GetAwaiter().GetResult()

                Throw
            Catch ex As Exception

                ' This Catch follows the FaultException one, so only other exceptions reach it;
                ' their details are logged, and the caller gets a generic fault.
                LogExcepcion(True, db, "Ocurrió un error inesperado al llamar el servicio de RalraLor", ex).GetAwaiter().GetResult()
                Throw New FaultException("Ocurrió un error inesperado al llamar el servicio de cobros")

            End Try

            Dim metodosAprobacion As New List(Of RalraLor.V1.MetodoAprobacionRalraLor)

            ' Entries without ApprovalMethod are skipped; if none remain, an empty list is still
            ' returned with Completed set.
            For Each x In approvals
                If x.ApprovalMethod IsNot Nothing Then
                    ' The document type goes through two conversions so that create can map it
                    ' back with ObtenerDocumentTypeRalraLor.
                    metodosAprobacion.Add(New RalraLor.V1.MetodoAprobacionRalraLor() With {
                                          .TipoMetodoAprobacion = x.ApprovalMethod.Type,
                                          .DireccionMetodoAprobacion = x.ApprovalMethod.Delivery,
                                          .TipoDocumentoPropietario = x.Owner.DocumentType.ObtenerDocumentTypeRalraLor().ObtenerTipoDocumentoServicio(),
                                          .NumeroDocumentoPropietario = x.Owner.DocumentNumber,
                                          .NombrePropietario = x.Owner.Name
                                          })
                End If
            Next

            Response.MetodoAprobacionList = metodosAprobacion
            Response.Completed = True
        Catch e As Exception
            Throw
        End Try
    End Function

End Class
