''' <summary>
''' Logs a client in and returns its API key. The client is found by username, and the password is
''' checked against the stored hash with BCrypt's enhanced verify. Either failure throws a fault. A
''' missing API key is filled with a new GUID string and a missing network password is generated,
''' and each change is saved before the reply.
''' </summary>
Public Class OperacionLoginV1
    Inherits PelmeRiaOperacionV1(Of SolicitudLoginV1, RespuestaLoginV1)
    Public Overrides Property Method As Func(Of RespuestaLoginV1) = Function() Client.LoginV1(Request)
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaLoginV1)) = Function() Task(Of RespuestaLoginV1).Factory.FromAsync(Of SolicitudLoginV1)(AddressOf Client.BeginLoginV1, AddressOf Client.EndLoginV1, Request, Nothing)
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Dim Cliente = Await db.Cliente.Where(Function(c) c.Username.Equals(Request.Username)).FirstOrDefaultAsyncSync(sync)
        If Cliente Is Nothing Then Throw FaultException("Username no encontrado")
        If Not BCrypt.Net.BCrypt.EnhancedVerify(Request.Password, Cliente.PasswordHash) Then Throw FaultException("Contraseña incorrecta")
        If Cliente.APIKey.IsNullOrEmpty() Then
            Cliente.APIKey = Guid.NewGuid().ToString()
            Await db.SaveChangesAsyncSync(sync)
        End If
        ' A nonzero NoGenerarContraseniaRed skips generation even when no password is stored.
        If Cliente.ContraseniaRedEncoded.IsNullOrEmpty() AndAlso Cliente.NoGenerarContraseniaRed = 0 Then
            Cliente.GenerarContraseniaRed()
            Await db.SaveChangesAsyncSync(sync)
        End If
        Response.APIKey = Cliente.APIKey
        Response.Completed = True
    End Function
End Class
