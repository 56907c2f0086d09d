Imports PelmeRia.PCL.Operaciones
Imports System.ServiceModel
Imports PelmeRia.PCL.Principal.V1
Imports PelmeRia.PCL.RalraLor
Imports PelmeRia.PCL.RalraLor.V1

Public Class OperacionCrearTransaccionRalraLorV1
    Inherits PelmeRiaOperacionV1(Of SolicitudCrearTransaccionRalraLorV1, RespuestaCrearTransaccionRalraLorV1)

    Public Sub New()
        MyBase.New()
        Method =
           Function()
               Return Client.CrearTransaccionRalraLorV1(Request)
           End Function
        AsyncMethod =
            Function()
                Return Task(Of RespuestaCrearTransaccionRalraLorV1).Factory.FromAsync(AddressOf Client.BeginCrearTransaccionRalraLorV1, AddressOf Client.EndCrearTransaccionRalraLorV1, Request, Nothing)
            End Function
    End Sub

    Public Overrides Property Method As Func(Of RespuestaCrearTransaccionRalraLorV1)

    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaCrearTransaccionRalraLorV1))

    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
#If ISSUE_13 Then
        Try
            Await AutenticarClienteAsync(sync, db)

            If Request.NumeroCuenta Is Nothing Then
                Throw FaultException("Numero cuenta no definida")
            End If

            If Request.MetodoAprobacion Is Nothing Then
                Throw FaultException("Método de aprobación no definido")
            End If

            Dim numeroColegio As String = Request.NumeroCuenta
            Dim importe As String = Request.Importe
            Dim cooperativa As RalraLorService = Request.Cooperativa.ObtenerCooperativaRalraLor()

            Await LogDetalle(sync, db, String.Format("Cargando Transacción por {0} en Colegio {1}", importe, numeroColegio))

            Dim dbTransaccion As New RalraLorTransaccion()

            With dbTransaccion
                .TipoServicio = cooperativa.Code
                .PartnerCode = cooperativa.ObtenerParnerCodeRalraLor(Request.AmbientePruebas, cooperativa)
                .MetodoAprobacionDireccion = Request.MetodoAprobacion.DireccionMetodoAprobacion
                .Importe = Request.Importe
                .IDPropietario = Request.MetodoAprobacion.NumeroDocumentoPropietario
                .TipoDocumentoPropietario = Request.MetodoAprobacion.TipoDocumentoPropietario.ObtenerDocumentTypeRalraLor
                .NombrePropietario = Request.MetodoAprobacion.NombrePropietario
                .MetodoAprobacionTipo = Request.MetodoAprobacion.TipoMetodoAprobacion
                .NumeroCta = Request.NumeroCuenta
                .AmbientePruebas = Request.AmbientePruebas
            End With

            db.RalraLorTransacciones.Add(dbTransaccion)

            db.SaveChanges()

            Dim colegioID As Integer = dbTransaccion.ID

            Dim objNotificacion = New RalraLorNotification()
            With objNotificacion
                .NotificationURL = "https://www.portal-pagos.example/#/app/confirmacion-cobro/" & colegioID
                .NotificationMethod = "GET"
                .UserData = dbTransaccion.ID
            End With

            Dim objBill = New RalraLorBill()

            objBill.BillData.Add(New RalraLorBillData() With {.Concept = "Student", .Identifier = dbTransaccion.NumeroCta, .Extensive = False})

            Dim objRequestOperation = New RalraLorRequestOperation()
            With objRequestOperation
                .RequestAction = dbTransaccion.MetodoAprobacionDireccion
                .APIVersion = 2
                .Amount = dbTransaccion.Importe
                .Currency = "ARS"
                .BuyerId = New RalraLorBuyerId() With {.Number = dbTransaccion.IDPropietario, .DocumentType = dbTransaccion.TipoDocumentoPropietario.ObtenerDocumentTypeRalraLor}
                .BuyerName = dbTransaccion.NombrePropietario
                .ApprovalMethodType = dbTransaccion.MetodoAprobacionTipo
                .Concept = "Student"
                .Billing = objBill
                .Notification = objNotificacion
            End With

            Dim respuestaCobro As RalraLorRequestOperationResponse

            Try
                Cliente.APIKeyRalralor = "YOUR_RALRALOR_API_KEY"
                Cliente.AmbientePruebasRalraLor = 0
                respuestaCobro = Await RalraLorClient.Instance.DoCharge(Cliente.APIKeyRalralor, Request.AmbientePruebas, cooperativa, objRequestOperation, False)
            Catch ex As Exception
                LogDetalle(True, db, "Ocurrió un error inesperado al llamar el servicio de RalraLor").GetAwaiter().GetResult()
                Throw FaultException("Ocurrió un error inesperado al llamar el servicio de RalraLor")
            End Try

            If respuestaCobro.Error.HasError Then
                Throw FaultException(respuestaCobro.Error.Message)
            End If

            If respuestaCobro.Result Is Nothing Then
                Throw FaultException("Request result not defined")
            ElseIf Not Equals(respuestaCobro.Result.ResultCode, "PENDING") Then
                Throw FaultException(respuestaCobro.Result.ResultMessage)
            End If

            dbTransaccion.RequestOperationID = respuestaCobro.Result.ID
            dbTransaccion.Estado = respuestaCobro.Result.ResultCode

            Await db.SaveChangesAsync()

            Await RegistrarCreacion(dbTransaccion, db)

            Response.Transaccion = dbTransaccion.GenerarDTOV1()

            Response.Completed = True
        Catch e As Exception
            Throw
        End Try
#Else
        Throw New NotImplementedException("ISSUE_13 RalraLor operations")
#End If
    End Function

End Class
