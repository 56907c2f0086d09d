''' <summary>
''' Returns the authenticated client's encoded network password and creates it on first request.
''' Cliente is read only after AutenticarClienteAsync has been awaited. If no encoded password is
''' stored and NoGenerarContraseniaRed is 0, one is generated and saved before the reply.
''' </summary>
Public Class OperacionObtenerContraseniaRedV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerContraseniaRedV1, RespuestaObtenerContraseniaRedV1)
    Public Overrides Property Method As Func(Of RespuestaObtenerContraseniaRedV1) = Function() Client.ObtenerContraseniaRedV1(Request)
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerContraseniaRedV1)) = Function() Task(Of RespuestaObtenerContraseniaRedV1).Factory.FromAsync(Of SolicitudObtenerContraseniaRedV1)(AddressOf Client.BeginObtenerContraseniaRedV1, AddressOf Client.EndObtenerContraseniaRedV1, Request, Nothing)
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Await AutenticarClienteAsync(sync, db)
        If Cliente.ContraseniaRedEncoded.IsNullOrEmpty() AndAlso Cliente.NoGenerarContraseniaRed = 0 Then
            Cliente.GenerarContraseniaRed()
            Await db.SaveChangesAsyncSync(sync)
        End If
        ' This may still be empty when generation is switched off and none was stored.
        Response.ContraseniaRedEncoded = Cliente.ContraseniaRedEncoded
        Response.Completed = True
    End Function
End Class
