' Stand-in for the RalraLor payments API of the cooperatives, which can't be had: its seven calls
' under /ralralor-api/, answered from its own members and accounts (ralralor-miembros.csv) and the
' operations it keeps in memory. It checks what the library sends: the API key header of a known
' merchant and, on POST, the RS256 signature with the key at RalraLorClient.ArchivoClavePrivada and
' the body the token names. The one-time codes it "sends" are read back at /ralralor/mensajes/{phone}.
' Nothing is paid.
Imports System.Text.Json
Imports Microsoft.AspNetCore.Builder
Imports Microsoft.AspNetCore.Http

Module RalraLorApi
    Private Class Operacion
        Public Request As JsonElement
        Public Respuesta As RalraLorRequestOperationResponse
        Public Codigo As String
        Public Celular As String
        Public Estado As String = "PENDING"
    End Class

    Private ReadOnly Operaciones As New Concurrent.ConcurrentDictionary(Of String, Operacion)
    Private ReadOnly Mensajes As New Concurrent.ConcurrentDictionary(Of String, String)

    Private Function Miembros() As List(Of String())
        Return IO.File.ReadAllLines(Sifen.Ruta("ralralor-miembros.csv")).Skip(1).Select(Function(l) l.Split(";"c)).ToList
    End Function

    Private Function Json(valor As Object) As IResult
        Return Results.Text(JsonSerializer.Serialize(valor), "application/json")
    End Function

    Private Function Falla(estado As Integer, codigo As String, mensaje As String) As IResult
        Return Results.Text(JsonSerializer.Serialize(New RalraLorMensajeError With {.Code = codigo, .Message = mensaje}), "application/json", statusCode:=estado)
    End Function

    ''' <summary>
    ''' Nothing when the call comes from a known merchant, otherwise its error.
    ''' </summary>
    Private Function ClaveInvalida(r As HttpRequest) As IResult
        If Not Miembros().Any(Function(m) m(7) <> "" AndAlso m(7) = r.Headers("X-RshkMichi-ApiKey").ToString) Then Return Falla(401, "aur1901", "Invalid API key")
        Return Nothing
    End Function

    ''' <summary>
    ''' The claims of the Authorization token when its RS256 signature is the library's key, otherwise Nothing.
    ''' </summary>
    Private Function Firmado(r As HttpRequest) As JsonElement?
        Dim partes = r.Headers("Authorization").ToString.Split("."c)
        If partes.Length <> 3 Then Return Nothing
        Dim rsa = Global.PelmeRia.PCL.Main.ImportPKCS8RSAPrivateKey(IO.File.ReadAllText(RalraLorClient.ArchivoClavePrivada))
        Dim datos = Text.Encoding.UTF8.GetBytes($"{partes(0)}.{partes(1)}")
        If Not rsa.VerifyData(datos, Base64Url(partes(2)), Security.Cryptography.HashAlgorithmName.SHA256, Security.Cryptography.RSASignaturePadding.Pkcs1) Then Return Nothing
        Return JsonDocument.Parse(Base64Url(partes(1))).RootElement
    End Function

    Private Function Base64Url(texto As String) As Byte()
        Dim base64 = texto.Replace("-"c, "+"c).Replace("_"c, "/"c)
        Return Convert.FromBase64String(base64.PadRight(base64.Length + (4 - base64.Length Mod 4) Mod 4, "="c))
    End Function

    Private Function Entregar(operacion As Operacion) As String
        operacion.Codigo = Random.Shared.Next(100000, 999999).ToString
        Mensajes(operacion.Celular) = operacion.Codigo
        Return operacion.Codigo
    End Function

    Private Function Transaccion(operacion As Operacion) As RalraLorTransaction
        Dim r = operacion.Request
        Return New RalraLorTransaction With {.AOID = r.GetProperty("aoid").GetString, .Status = operacion.Estado, .Type = r.GetProperty("type").GetString,
            .CreditAccount = r.GetProperty("creditAccount").Deserialize(Of RalraLorAccount), .DebitAccount = r.GetProperty("senderLookupInfo").GetProperty("debitAccount").Deserialize(Of RalraLorAccount),
            .TotalCreditAmount = r.GetProperty("amount").Deserialize(Of RalraLorAmount), .TotalDebitAmount = r.GetProperty("amount").Deserialize(Of RalraLorAmount), .Complete = operacion.Estado <> "PENDING"}
    End Function

    Sub Mapear(app As WebApplication)
        app.MapGet("/ralralor-api/ralralor-auth/members/{cooperativa}", New Func(Of HttpRequest, String, IResult)(
            Function(r, cooperativa)
                If ClaveInvalida(r) IsNot Nothing Then Return ClaveInvalida(r)
                Dim m = Miembros().FirstOrDefault(Function(x) x(0) = cooperativa AndAlso x(1) = r.Query("documentNumber").ToString AndAlso x(2) = r.Query("documentType").ToString)
                If m Is Nothing Then Return Falla(404, "m1004", "Socio no encontrado")
                Return Json(New RalraLorMember With {.Name = m(3), .MembershipID = m(4), .AffiliateID = m(0), .DocumentNumber = m(1), .DocumentType = m(2)})
            End Function))
        app.MapGet("/ralralor-api/ralralor-accounts/accounts/affiliates/{cooperativa}", New Func(Of HttpRequest, String, IResult)(
            Function(r, cooperativa)
                If ClaveInvalida(r) IsNot Nothing Then Return ClaveInvalida(r)
                Return Json(Miembros().Where(Function(x) x(0) = cooperativa AndAlso x(4) = r.Query("membershipId").ToString).
                    Select(Function(x) New RalraLorAccount With {.AffiliateID = x(0), .AccountNumber = x(5)}).ToList)
            End Function))
        app.MapGet("/ralralor-api/aurora/trans/account/approvalInfo", New Func(Of HttpRequest, IResult)(
            Function(r)
                If ClaveInvalida(r) IsNot Nothing Then Return ClaveInvalida(r)
                Dim m = Miembros().FirstOrDefault(Function(x) x(0) = r.Query("affiliateId").ToString AndAlso x(5) = r.Query("accountId").ToString)
                If m Is Nothing Then Return Falla(400, "g1000", "Disculpe las molestias, favor intentar más tarde.")
                Return Json({New RalraLorApprovalInfo With {.ApprovalMethod = New RalraLorOperationApprovalMethod With {.Type = "OTP_SMS", .Delivery = m(6)},
                    .Owner = New RalraLorEntidad With {.DocumentType = m(2), .DocumentNumber = m(1), .Name = m(3)}}})
            End Function))
        app.MapGet("/ralralor-api/aurora/trans/aoid/{aoid}", New Func(Of HttpRequest, String, IResult)(
            Function(r, aoid)
                If ClaveInvalida(r) IsNot Nothing Then Return ClaveInvalida(r)
                Dim operacion = Operaciones.Values.FirstOrDefault(Function(o) o.Request.GetProperty("aoid").GetString = aoid)
                If operacion Is Nothing Then Return Falla(404, "g1040", "Cannot find any operation with the provided aoid")
                Return Json(Transaccion(operacion))
            End Function))
        app.MapPost("/ralralor-api/aurora/trans/request-operation", New Func(Of HttpRequest, Task(Of IResult))(
            Async Function(r)
                Dim cuerpo = (Await JsonDocument.ParseAsync(r.Body)).RootElement.Clone
                Dim claims = Firmado(r)
                If ClaveInvalida(r) IsNot Nothing Then Return ClaveInvalida(r)
                If claims Is Nothing OrElse claims.Value.GetProperty("br.aoid").GetString <> cuerpo.GetProperty("aoid").GetString Then Return Falla(401, "aur1900", "Invalid JWT")
                Dim debito = cuerpo.GetProperty("senderLookupInfo").GetProperty("debitAccount").Deserialize(Of RalraLorAccount)
                Dim pagador = Miembros().FirstOrDefault(Function(x) x(0) = debito.AffiliateID AndAlso debito.AccountNumber.EndsWith(x(5).PadLeft(12, "0"c)))
                If pagador Is Nothing OrElse pagador(6) <> cuerpo.GetProperty("authorization").GetProperty("approvalMethod").GetProperty("delivery").GetString Then Return Falla(400, "aur1135", "El valor de contacto no coincide.")
                Dim operacion As New Operacion With {.Request = cuerpo, .Celular = pagador(6), .Respuesta = New RalraLorRequestOperationResponse With {
                    .OperationID = Guid.NewGuid.ToString, .ApprovalToken = Guid.NewGuid.ToString, .Status = "PENDING", .Created = Date.Now, .ExpirationTime = Date.Now.AddMinutes(5),
                    .SFAEntry = New RalraLorSFAEntry With {.Token = Guid.NewGuid.ToString, .Type = "OTP_SMS", .Status = "PENDING"}}}
                Entregar(operacion)
                Operaciones(operacion.Respuesta.OperationID) = operacion
                Return Json(operacion.Respuesta)
            End Function))
        app.MapPost("/ralralor-api/aurora/trans/commit-operation", New Func(Of HttpRequest, Task(Of IResult))(
            Async Function(r)
                Dim cuerpo = (Await JsonDocument.ParseAsync(r.Body)).RootElement
                Dim claims = Firmado(r)
                If ClaveInvalida(r) IsNot Nothing Then Return ClaveInvalida(r)
                Dim operacionID = cuerpo.GetProperty("operationId").GetString
                If claims Is Nothing OrElse claims.Value.GetProperty("br.opid").GetString <> operacionID Then Return Falla(401, "aur1900", "Invalid JWT")
                Dim operacion As Operacion = Nothing
                If Not Operaciones.TryGetValue(operacionID, operacion) OrElse operacion.Estado <> "PENDING" Then Return Falla(400, "g1040", "Operacion con ID [] posee un estado no valido para procesar [IN_REVIEW].")
                If operacion.Codigo <> cuerpo.GetProperty("value").GetString Then Return Falla(400, "aur1192", "OTP incorrecto")
                operacion.Estado = "STARTED"
                Return Json(Transaccion(operacion))
            End Function))
        app.MapPost("/ralralor-api/aurora/trans/{sfaToken}/retry-delivery", New Func(Of HttpRequest, String, IResult)(
            Function(r, sfaToken)
                Dim operacion As Operacion = Nothing
                If ClaveInvalida(r) IsNot Nothing Then Return ClaveInvalida(r)
                If Firmado(r) Is Nothing Then Return Falla(401, "aur1900", "Invalid JWT")
                If Not Operaciones.TryGetValue(r.Query("operationId").ToString, operacion) OrElse operacion.Respuesta.SFAEntry.Token <> sfaToken Then Return Falla(400, "a1407", "Segundo factor de autenticación expirado")
                Entregar(operacion)
                Return Json(New RalraLorRetryDeliveryResponse)
            End Function))
        app.MapGet("/ralralor/mensajes/{celular}", New Func(Of String, IResult)(Function(celular) Results.Text(If(Mensajes.GetValueOrDefault(celular), ""))))
    End Sub
End Module
