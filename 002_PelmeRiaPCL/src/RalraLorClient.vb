' Wraps a remote cooperative-payments REST API. GetMemberAsync, GetAccountsAsync,
' GetTransactionAsync and GetApprovalInfos are lookups by GET. RequestOperationAsync,
' CommitOperationAsync and RetryDeliveryAsync start a transfer, confirm it with an approval code,
' and re-send the second-factor code, all by POST. Every method follows the same path: pick the
' production or test base address from pAmbientePruebas, create a fresh HttpClient with the
' API-key header, send, and read the body as a string. On anything but 200, known error codes or
' messages become FaultException with a user-facing reason, and everything else becomes a plain
' Exception carrying the URL and raw body. The POST methods also read the PEM key from
' ArchivoClavePrivada on every call and put an RS256-signed JWT in the Authorization header.
' Commit and retry need the operation ID and tokens the caller already holds.
Imports System.Net.Http
Imports System.ServiceModel
Imports System.Text
Imports Microsoft.IdentityModel.Tokens
Imports System.Security.Cryptography
Imports System.IdentityModel.Tokens.Jwt
Imports System.IO
Imports System.Text.Json
Imports System.Net
Imports System.Security.Claims

''' <summary>
''' Instances hold no fields of their own. All configuration lives in the Shared properties, so
''' every instance, including the one returned by Instance, behaves identically.
''' </summary>
Public Class RalraLorClient
    ''' <summary>
    ''' Created lazily by Instance and never reset, so once set it stays the same object for the
    ''' life of the process.
    ''' </summary>
    Private Shared _instance As RalraLorClient
    ''' <summary>
    ''' Public so callers can compare FaultException reasons against it. GetTransactionAsync uses it
    ''' when the service reports that the operation ID does not exist.
    ''' </summary>
    Public Const TRANSACCION_NO_EXISTE As String = "Según la respuesta del servicio de cobros, no existe la transacción."
    ''' <summary>
    ''' Used by CommitOperationAsync when the service answers g1040 or reports the IN_REVIEW state,
    ''' meaning the operation can no longer take a code.
    ''' </summary>
    Public Const CODIGO_YA_APLICADO As String = "La operación no se encuentra en estado pendiente, probablemente ya fue aplicado el código."
    ''' <summary>
    ''' An unnamed mutex that only serializes creation of _instance between threads of this process.
    ''' Nothing else in the class takes it.
    ''' </summary>
    Private Shared _mutex As New Threading.Mutex

    ''' <summary>
    ''' The API's addresses (production and tests) and the PKCS#8 PEM key the POST calls are signed with.
    ''' </summary>
    Public Shared Property DireccionProduccion As String = "https://api.ralralor.com.py/ralralor-api/"
    ''' <summary>
    ''' Each method appends its path directly after this value with no separator, so both base
    ''' addresses must keep their trailing slash.
    ''' </summary>
    Public Shared Property DireccionPruebas As String = "https://api-staging.ralralor.com.py/ralralor-api/"
    ''' <summary>
    ''' Read with File.ReadAllText on each POST call. If the file is missing or unreadable, the call
    ''' throws before any request is sent. GET calls never touch it.
    ''' </summary>
    Public Shared Property ArchivoClavePrivada As String = "C:\Firmas\RalraLor\clave-privada.pem"

    ''' <summary>
    ''' Public, so callers may create their own instances besides Instance. Since there is no
    ''' instance state, that makes no difference to results.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Shared ReadOnly Property Instance As RalraLorClient
        Get
            ' Blocks until the mutex is owned, so two threads cannot both see Nothing and build
            ' two instances. The Finally releases it even if the constructor throws.
            _mutex.WaitOne()
            Try
                If _instance Is Nothing Then
                    _instance = New RalraLorClient
                End If
            Finally
                _mutex.ReleaseMutex()
            End Try

            ' Read outside the lock. This works because _instance only changes once, from Nothing
            ' to an object, inside the locked section.
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' Turns bytes into the base64url form JWT segments use: standard Base64, trailing '=' padding
    ''' removed, '+' becomes '-', '/' becomes '_'. For example, bytes FB FF encode to "+/8=", which
    ''' this returns as "-_8". Used only by RequestOperationAsync, which builds its token by hand.
    ''' </summary>
    Public Function Base64UrlEncode(ByVal input As Byte()) As String
        Return Convert.ToBase64String(input) _
            .TrimEnd("="c) _
            .Replace("+", "-") _
            .Replace("/", "_")
    End Function

    ''' <summary>
    ''' Looks up a member by document number and type within a cooperative, returning the
    ''' deserialized member object. This is the only lookup without ConfigureAwait(False), so its
    ''' continuations resume on the caller's context.
    ''' </summary>
    Public Async Function GetMemberAsync(ByVal pAPIKey As String,
                                         ByVal pAmbientePruebas As Boolean,
                                         ByVal pCooperativa As RalraLorEnums.CooperativaRalraLor,
                                         ByVal pDocumentNumber As String,
                                         ByVal pDocumentType As RalraLorEnums.DocumentTypes) As Task(Of RalraLorMember)
        Dim mUrl = DireccionProduccion

        ' In test mode the caller's key is replaced by the test key. pAPIKey is ByVal, so the
        ' caller's variable is unaffected.
        If pAmbientePruebas Then
            mUrl = DireccionPruebas
            pAPIKey = "<API_KEY_PRUEBAS>"
        End If

        ' String.Format writes the enum arguments as their member names, so the cooperative and
        ' document type appear by name in the path and query.
        Dim dsUrl As String = String.Format("{0}ralralor-auth/members/{1}?documentNumber={2}&documentType={3}", mUrl,
                                            pCooperativa,
                                            pDocumentNumber,
                                            pDocumentType)

        Dim get_httpclient As New HttpClient()
        ' If the 30-second limit passes, GetAsync ends with a TaskCanceledException. This method
        ' does not catch it, so it reaches the caller as is.
        get_httpclient.Timeout = New TimeSpan(0, 0, 30)
        get_httpclient.DefaultRequestHeaders.Clear()
        ' Sent as a default header, so it goes on every request this client makes. Clear runs
        ' first so the client starts with no other default headers.
        get_httpclient.DefaultRequestHeaders.Add("X-RshkMichi-ApiKey", pAPIKey)
        Dim getresponse As HttpResponseMessage =
            Await get_httpclient.GetAsync(dsUrl)

        ' The body is read before the status check so that both the error path and the success
        ' path can quote it in their exception messages.
        Dim jsonString = Await getresponse.Content.ReadAsStringAsync()

        ' Only exactly 200 counts as success. Any other status, including other 2xx codes, goes
        ' down the error path.
        If getresponse.StatusCode <> Net.HttpStatusCode.OK Then
            Dim resp As RalraLorMensajeError
            Try
                ' If the error body is not the expected JSON, the catch throws a message with the
                ' URL and raw body. If it parses, the service's Code is put in a generic exception
                ' instead.
                resp = System.Text.Json.JsonSerializer.Deserialize(Of RalraLorMensajeError)(jsonString)
            Catch ex As Exception
                Throw New Exception(String.Format("Respuesta no esperada del servicio de RalraLor. No se ha podido deserializar el mensaje de error.{0}URL: {1}{2}Response:{3}{4}", vbCrLf, dsUrl, vbCrLf, vbCrLf, jsonString))
            End Try
            Throw New Exception(String.Format("Respuesta no esperada del servicio de RalraLor. Código de error desconocido: {0}{1}URL: {2}{3}Response:{4}{5}", resp.Code, vbCrLf, dsUrl, vbCrLf, vbCrLf, jsonString))
        End If

        Dim resperu As RalraLorMember
        Try
            ' A parse failure on a 200 body is rethrown as a plain Exception whose message holds
            ' the URL and body in place of the parser's own error.
            resperu = System.Text.Json.JsonSerializer.Deserialize(Of RalraLorMember)(jsonString)
        Catch ex As Exception
            Throw New Exception(String.Format("Error al deserializar respuesta del servicio de RalraLor.{0}URL: {1}{2}Response:{3}{4}", vbCrLf, dsUrl, vbCrLf, vbCrLf, jsonString))
        End Try

        Return resperu
    End Function

    ''' <summary>
    ''' Lists a member's accounts within a cooperative. The 200 body must be a JSON array for
    ''' deserialization into the list to succeed.
    ''' </summary>
    Public Async Function GetAccountsAsync(ByVal pAPIKey As String,
                                           ByVal pAmbientePruebas As Boolean,
                                           ByVal pMembershipId As String,
                                           ByVal pCooperativa As RalraLorEnums.CooperativaRalraLor) As Task(Of List(Of RalraLorAccount))
        Dim mUrl = DireccionProduccion

        If pAmbientePruebas Then
            mUrl = DireccionPruebas
            pAPIKey = "<API_KEY_PRUEBAS>"
        End If

        Dim dsUrl As String = String.Format("{0}ralralor-accounts/accounts/affiliates/{1}?membershipId={2}", mUrl,
                                                                                                            pCooperativa,
                                                                                                            pMembershipId)

        Dim get_httpclient As New HttpClient()
        get_httpclient.Timeout = New TimeSpan(0, 0, 30)
        get_httpclient.DefaultRequestHeaders.Clear()
        get_httpclient.DefaultRequestHeaders.Add("X-RshkMichi-ApiKey", pAPIKey)
        Dim getresponse As HttpResponseMessage =
            Await get_httpclient.GetAsync(dsUrl).ConfigureAwait(False)

        Dim jsonString = Await getresponse.Content.ReadAsStringAsync().ConfigureAwait(False)

        If getresponse.StatusCode <> Net.HttpStatusCode.OK Then
            Dim resp As RalraLorMensajeError
            Try
                resp = System.Text.Json.JsonSerializer.Deserialize(Of RalraLorMensajeError)(jsonString)
            Catch ex As Exception
                Throw New Exception(String.Format("Respuesta no esperada del servicio de RalraLor. No se ha podido deserializar el mensaje de error.{0}URL: {1}{2}Response:{3}{4}", vbCrLf, dsUrl, vbCrLf, vbCrLf, jsonString))
            End Try
            Throw New Exception(String.Format("Respuesta no esperada del servicio de RalraLor. Código de error desconocido: {0}{1}URL: {2}{3}Response:{4}{5}", resp.Code, vbCrLf, dsUrl, vbCrLf, vbCrLf, jsonString))
        End If

        Dim resperu As List(Of RalraLorAccount)
        Try
            resperu = System.Text.Json.JsonSerializer.Deserialize(Of List(Of RalraLorAccount))(jsonString)
        Catch ex As Exception
            Throw New Exception(String.Format("Error al deserializar respuesta del servicio de RalraLor.{0}URL: {1}{2}Response:{3}{4}", vbCrLf, dsUrl, vbCrLf, vbCrLf, jsonString))
        End Try

        Return resperu
    End Function

    ''' <summary>
    ''' Fetches one transaction by the ID placed as the last path segment. A missing transaction is
    ''' reported as a FaultException rather than a Nothing result.
    ''' </summary>
    Public Async Function GetTransactionAsync(ByVal pAPIKey As String,
                                              ByVal pAmbientePruebas As Boolean,
                                              ByVal pGUID As String) As Task(Of RalraLorTransaction)
        Dim mUrl = DireccionProduccion

        If pAmbientePruebas Then
            mUrl = DireccionPruebas
            pAPIKey = "<API_KEY_PRUEBAS>"
        End If

        Dim dsUrl As String = String.Format("{0}aurora/trans/aoid/{1}", mUrl, pGUID)

        Dim get_httpclient As New HttpClient()
        get_httpclient.Timeout = New TimeSpan(0, 0, 30)
        get_httpclient.DefaultRequestHeaders.Clear()
        get_httpclient.DefaultRequestHeaders.Add("X-RshkMichi-ApiKey", pAPIKey)
        Dim getresponse As HttpResponseMessage =
            Await get_httpclient.GetAsync(dsUrl).ConfigureAwait(False)

        Dim jsonString = Await getresponse.Content.ReadAsStringAsync().ConfigureAwait(False)

        If getresponse.StatusCode <> Net.HttpStatusCode.OK Then
            Dim resp As RalraLorMensajeError
            Try
                resp = System.Text.Json.JsonSerializer.Deserialize(Of RalraLorMensajeError)(jsonString)
            Catch ex As Exception
                Throw New Exception(String.Format("Respuesta no esperada del servicio de RalraLor. No se ha podido deserializar el mensaje de error.{0}URL: {1}{2}Response:{3}{4}", vbCrLf, dsUrl, vbCrLf, vbCrLf, jsonString))
            End Try
            ' Either the code or the exact message is enough to match. Callers can then tell "no
            ' such transaction" (FaultException with TRANSACCION_NO_EXISTE) from other failures
            ' (plain Exception) by exception type.
            If resp.Code = "g1040" OrElse resp.Message = "Cannot find any operation with the provided aoid" Then
                Throw New FaultException(New FaultReason(TRANSACCION_NO_EXISTE), Nothing, "")
            Else
                Throw New Exception(String.Format("Respuesta no esperada del servicio de RalraLor. Código de error desconocido: {0}{1}URL: {2}{3}Response:{4}{5}", resp.Code, vbCrLf, dsUrl, vbCrLf, vbCrLf, jsonString))
            End If
        End If

        Dim resperu As RalraLorTransaction
        Try
            resperu = System.Text.Json.JsonSerializer.Deserialize(Of RalraLorTransaction)(jsonString)
        Catch ex As Exception
            Throw New Exception(String.Format("Error al deserializar respuesta del servicio de RalraLor.{0}URL: {1}{2}Response:{3}{4}", vbCrLf, dsUrl, vbCrLf, vbCrLf, jsonString))
        End Try

        Return resperu
    End Function

    ''' <summary>
    ''' Fetches approval-method information for an account of a cooperative. The cooperative goes in
    ''' as affiliateId and the account number as accountId.
    ''' </summary>
    Public Async Function GetApprovalInfos(ByVal pAPIKey As String,
                                           ByVal pAmbientePruebas As Boolean,
                                           ByVal pCooperativa As RalraLorEnums.CooperativaRalraLor,
                                           ByVal pNumeroCuenta As String) As Task(Of List(Of RalraLorApprovalInfo))
        Dim mUrl = DireccionProduccion

        If pAmbientePruebas Then
            mUrl = DireccionPruebas
            pAPIKey = "<API_KEY_PRUEBAS>"
        End If

        Dim dsUrl As String = String.Format("{0}aurora/trans/account/approvalInfo?affiliateId={1}&accountId={2}", mUrl,
                                                                                                                  pCooperativa,
                                                                                                                  pNumeroCuenta)

        Dim get_httpclient As New HttpClient()
        get_httpclient.Timeout = New TimeSpan(0, 0, 30)
        get_httpclient.DefaultRequestHeaders.Clear()
        get_httpclient.DefaultRequestHeaders.Add("X-RshkMichi-ApiKey", pAPIKey)
        Dim getresponse As HttpResponseMessage =
            Await get_httpclient.GetAsync(dsUrl).ConfigureAwait(False)

        Dim jsonString = Await getresponse.Content.ReadAsStringAsync().ConfigureAwait(False)

        If getresponse.StatusCode <> Net.HttpStatusCode.OK Then
            Dim resp As RalraLorMensajeError
            Try
                resp = System.Text.Json.JsonSerializer.Deserialize(Of RalraLorMensajeError)(jsonString)
            Catch ex As Exception
                Throw New Exception(String.Format("Respuesta no esperada del servicio de RalraLor. No se ha podido deserializar el mensaje de error.{0}URL: {1}{2}Response:{3}{4}", vbCrLf, dsUrl, vbCrLf, vbCrLf, jsonString))
            End Try
            ' The service answers g1000, or a generic apology message, when the account and
            ' cooperative do not match. That case is turned into a fault asking the user to check
            ' both.
            If resp.Code = "g1000" OrElse resp.Message = "Disculpe las molestias, favor intentar más tarde." Then
                Throw PelmeRiaPCLExtensions.FaultException("Error en el servicio de RalraLor. Verifique el número de cuenta y la cooperativa.")
            Else
                Throw New Exception(String.Format("Respuesta no esperada del servicio de RalraLor. Código de error desconocido: {0}{1}URL: {2}{3}Response:{4}{5}", resp.Code, vbCrLf, dsUrl, vbCrLf, vbCrLf, jsonString))
            End If
        End If

        Dim resperu As List(Of RalraLorApprovalInfo)
        Try
            resperu = System.Text.Json.JsonSerializer.Deserialize(Of List(Of RalraLorApprovalInfo))(jsonString)
        Catch ex As Exception
            Throw New Exception(String.Format("Error al deserializar respuesta del servicio de RalraLor.{0}URL: {1}{2}Response:{3}{4}", vbCrLf, dsUrl, vbCrLf, vbCrLf, jsonString))
        End Try

        Return resperu
    End Function

    ''' <summary>
    ''' Starts a transfer of pImporte from pDebitAccount to pCreditAccount. It normalizes both
    ''' account numbers, derives the payer tag and operation type, signs a JWT over the key fields,
    ''' and posts the request body. The service's answer is returned as
    ''' RalraLorRequestOperationResponse.
    ''' </summary>
    Public Async Function RequestOperationAsync(ByVal pAPIKey As String,
                                             ByVal pAmbientePruebas As Boolean,
                                             ByVal pAOID As String,
                                             ByVal pApprovalMethodType As String,
                                             ByVal pSender As RalraLorEntidad,
                                             ByVal pApprovalMethodDelivery As String,
                                             ByVal pDebitAccount As RalraLorAccount,
                                             ByVal pBeneficiario As RalraLorEntidad,
                                             ByVal pCreditAccount As RalraLorAccount,
                                             ByVal pFechaHoraActual As Date,
                                             ByVal pImporte As Decimal) As Task(Of RalraLorRequestOperationResponse)
        Dim mUrl = DireccionProduccion

        ' In test mode the key that ends up in the header is the operations test key, the last one
        ' assigned.
        If pAmbientePruebas Then
            mUrl = DireccionPruebas
            pAPIKey = "<API_KEY_PRUEBAS>"
            pAPIKey = "<API_KEY_PRUEBAS_OPERACIONES>"
        End If
        Dim dsUrl As String = String.Format("{0}aurora/trans/request-operation", mUrl)

        ' Pads the debit account number in place with leading zeros up to 12 characters; longer
        ' numbers are left untouched. For example, "12345" becomes "000000012345".
        While pDebitAccount.AccountNumber.Length < 12
            pDebitAccount.AccountNumber = String.Format("0{0}", pDebitAccount.AccountNumber)
        End While
        ' The four-digit cooperative prefix is added only when the number is exactly 12
        ' characters, so an already-prefixed 16-character number is not prefixed again. For
        ' example, "000000012345" under CHOR becomes "9023000000012345". A cooperative outside the
        ' four listed gets no prefix.
        If pDebitAccount.AccountNumber.Length = 12 Then
            If pDebitAccount.AffiliateID.ObtenerCooperativaRalraLor = RalraLorEnums.CooperativaRalraLor.NONE Then
                pDebitAccount.AccountNumber = String.Format("9020{0}", pDebitAccount.AccountNumber)
            ElseIf pDebitAccount.AffiliateID.ObtenerCooperativaRalraLor = RalraLorEnums.CooperativaRalraLor.CHOR Then
                pDebitAccount.AccountNumber = String.Format("9023{0}", pDebitAccount.AccountNumber)
            ElseIf pDebitAccount.AffiliateID.ObtenerCooperativaRalraLor = RalraLorEnums.CooperativaRalraLor.HEIM Then
                pDebitAccount.AccountNumber = String.Format("9016{0}", pDebitAccount.AccountNumber)
            ElseIf pDebitAccount.AffiliateID.ObtenerCooperativaRalraLor = RalraLorEnums.CooperativaRalraLor.NEUD Then
                pDebitAccount.AccountNumber = String.Format("9026{0}", pDebitAccount.AccountNumber)
            End If
        End If
        ' Same padding and prefixing as for the debit account, applied to the credit account. Both
        ' numbers must be normalized before cuentaPagador and the request body are built from
        ' them.
        While pCreditAccount.AccountNumber.Length < 12
            pCreditAccount.AccountNumber = String.Format("0{0}", pCreditAccount.AccountNumber)
        End While
        If pCreditAccount.AccountNumber.Length = 12 Then
            If pCreditAccount.AffiliateID.ObtenerCooperativaRalraLor = RalraLorEnums.CooperativaRalraLor.NONE Then
                pCreditAccount.AccountNumber = String.Format("9020{0}", pCreditAccount.AccountNumber)
            ElseIf pCreditAccount.AffiliateID.ObtenerCooperativaRalraLor = RalraLorEnums.CooperativaRalraLor.CHOR Then
                pCreditAccount.AccountNumber = String.Format("9023{0}", pCreditAccount.AccountNumber)
            ElseIf pCreditAccount.AffiliateID.ObtenerCooperativaRalraLor = RalraLorEnums.CooperativaRalraLor.HEIM Then
                pCreditAccount.AccountNumber = String.Format("9016{0}", pCreditAccount.AccountNumber)
            ElseIf pCreditAccount.AffiliateID.ObtenerCooperativaRalraLor = RalraLorEnums.CooperativaRalraLor.NEUD Then
                pCreditAccount.AccountNumber = String.Format("9026{0}", pCreditAccount.AccountNumber)
            End If
        End If

        ' Tags the already-normalized credit account number with its cooperative for the br.cacc
        ' claim. For example, NEUD with "777" becomes "000000000777", then "9026000000000777",
        ' then "NEUD-9026000000000777". NONE uses the LOMA tag. Any other cooperative leaves it as
        ' an empty string.
        Dim cuentaPagador = ""
        If pCreditAccount.AffiliateID.ObtenerCooperativaRalraLor = RalraLorEnums.CooperativaRalraLor.NONE Then
            cuentaPagador = String.Format("LOMA-{0}", pCreditAccount.AccountNumber)
        ElseIf pCreditAccount.AffiliateID.ObtenerCooperativaRalraLor = RalraLorEnums.CooperativaRalraLor.CHOR Then
            cuentaPagador = String.Format("CHOR-{0}", pCreditAccount.AccountNumber)
        ElseIf pCreditAccount.AffiliateID.ObtenerCooperativaRalraLor = RalraLorEnums.CooperativaRalraLor.HEIM Then
            cuentaPagador = String.Format("HEIM-{0}", pCreditAccount.AccountNumber)
        ElseIf pCreditAccount.AffiliateID.ObtenerCooperativaRalraLor = RalraLorEnums.CooperativaRalraLor.NEUD Then
            cuentaPagador = String.Format("NEUD-{0}", pCreditAccount.AccountNumber)
        End If

        ' Construcción del body...
        Dim sender As New RalraLorSenderLookupInfo(pSender, pDebitAccount)
        ' The client type and the "1.0.0" version passed below are fixed for every request.
        Dim clientTypeApp = RalraLorEnums.ClientTypes.HorizonCommerceApp
        ' The authorization block combines how approval is requested and delivered with the
        ' operation time, client type, version and test flag.
        Dim auth As New RalraLorAuthorization(pApprovalMethodType, pApprovalMethodDelivery, pFechaHoraActual, clientTypeApp, "1.0.0", pAmbientePruebas)
        Dim operaId As RalraLorEnums.OperationTypes
        ' Both accounts' cooperatives are mapped to a client type. Equal client types give
        ' IntraCommerce; different ones give InterMemberCommerce.
        If pDebitAccount.AffiliateID.ObtenerCooperativaRalraLor.ObtenerClientType = pCreditAccount.AffiliateID.ObtenerCooperativaRalraLor.ObtenerClientType Then
            operaId = RalraLorEnums.OperationTypes.IntraCommerce
        Else
            operaId = RalraLorEnums.OperationTypes.InterMemberCommerce
        End If

        Dim get_httpclient As New HttpClient()
        ' The POST gets 150 seconds, five times the lookups' limit. When it expires, the
        ' TaskCanceledException is caught around PostAsync below.
        get_httpclient.Timeout = New TimeSpan(0, 0, 150)
        get_httpclient.DefaultRequestHeaders.Clear()
        get_httpclient.DefaultRequestHeaders.Add("X-RshkMichi-ApiKey", pAPIKey)

        ' Generate a JWT token with the RS256 algorithm for signing:
        Dim unixTimestampMillis As Long = New DateTimeOffset(pFechaHoraActual).ToUnixTimeSeconds() * 1000

        ' The key is re-imported from the PEM file on each call and disposed right after signing,
        ' so no key object outlives the method.
        Dim rsaPrivateKey As RSACryptoServiceProvider = Main.ImportPKCS8RSAPrivateKey(File.ReadAllText(ArchivoClavePrivada))
        Dim signingKey = New Microsoft.IdentityModel.Tokens.SigningCredentials(New RsaSecurityKey(rsaPrivateKey), SecurityAlgorithms.RsaSha256)
        ' Turning off provider caching keeps the library from holding a signature provider tied to
        ' an RSA object that is disposed a few lines later.
        signingKey.CryptoProviderFactory = New CryptoProviderFactory With {.CacheSignatureProviders = False}

        ' Serializes to a JSON object with typ and alg. It forms the first token segment and must
        ' state RS256 to match the signature produced below.
        Dim header = New With {.typ = "JWT", .alg = "RS256"}
        ' iat is in milliseconds but comes from whole seconds times 1000, so it always ends in 000
        ' and any fraction of a second is dropped. br.amt is the decimal amount as a JSON number.
        ' br.cacc is the tagged credit account built above.
        Dim payload As New Dictionary(Of String, Object) From {
            {"aud", "api.ralralor.aurora"},
            {"br.cur", "PYG"},
            {"br.aoid", pAOID},
            {"iss", "horizon"},
            {"iat", unixTimestampMillis},
            {"br.cacc", cuentaPagador},
            {"br.amt", pImporte}
        }

        Dim headerJson As String = JsonSerializer.Serialize(header)
        Dim payloadJson As String = JsonSerializer.Serialize(payload)
        ' Header and payload are base64url-encoded and joined with a dot. That joined string is
        ' exactly the input the RS256 signature is computed over.
        Dim encodedHeader As String = Base64UrlEncode(Encoding.UTF8.GetBytes(headerJson))
        Dim encodedPayload As String = Base64UrlEncode(Encoding.UTF8.GetBytes(payloadJson))
        Dim unsignedToken As String = String.Format("{0}.{1}", encodedHeader, encodedPayload)

        ' The check fails only if the credentials hold something other than an RSA key. It stops
        ' signing with a missing key and throws InvalidOperationException instead.
        Dim rsaKey = TryCast(signingKey.Key, RsaSecurityKey)
        If rsaKey Is Nothing OrElse rsaKey.Rsa Is Nothing Then
            Throw New InvalidOperationException("SigningCredentials must contain an RSA private key.")
        End If
        Dim rsaAlgorithm As RSA = rsaKey.Rsa
        Dim dataBytes As Byte() = Encoding.UTF8.GetBytes(unsignedToken)
        ' RS256 means RSASSA-PKCS1-v1_5 over a SHA-256 hash. The data signed is the UTF-8 bytes of
        ' "header.payload".
        Dim signatureBytes As Byte() = rsaAlgorithm.SignData(dataBytes, 0, dataBytes.Length, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1)
        rsaPrivateKey.Dispose()
        Dim encodedSignature As String = Base64UrlEncode(signatureBytes)
        ' The compact token is header.payload.signature. It is sent as the entire Authorization
        ' header value, with no scheme word in front.
        Dim EncodedAuthHeader As String = String.Format("{0}.{1}", unsignedToken, encodedSignature)

        get_httpclient.DefaultRequestHeaders.Add("Authorization", EncodedAuthHeader)

        ' The body uses the padded and prefixed credit account, the amount wrapped in
        ' RalraLorAmount, and the fixed description "VENTA DE MERCADERIAS". Its JSON is kept in
        ' json so error messages can quote the request.
        Dim body As New RalraLorRequestOperationRequest(pAOID, operaId, pFechaHoraActual, pBeneficiario, pCreditAccount, New RalraLorAmount(pImporte), sender, "VENTA DE MERCADERIAS", auth)
        Dim json As String = JsonSerializer.Serialize(body)
        Dim content As New StringContent(json, Encoding.UTF8, "application/json")

        Dim getresponse As HttpResponseMessage
        Try
            ' A timeout surfaces as TaskCanceledException and is turned into a "took too long"
            ' fault. Any other failure is rethrown with Throw, which keeps its original stack
            ' trace.
            getresponse = Await get_httpclient.PostAsync(dsUrl, content)
        Catch ex As TaskCanceledException
            Throw PelmeRiaPCLExtensions.FaultException("Servicio RalraLor ha tardado demasiado en responder")
        Catch ex As Exception
            ' Manejar otros errores de petición HTTP
            Throw
        End Try

        Dim jsonString = Await getresponse.Content.ReadAsStringAsync()

        If getresponse.StatusCode <> Net.HttpStatusCode.OK Then
            Dim resp As RalraLorMensajeError
            Try
                resp = System.Text.Json.JsonSerializer.Deserialize(Of RalraLorMensajeError)(jsonString)
            Catch ex As Exception
                ' Unlike the GET methods, errors here quote the request JSON as well as the URL
                ' and response body.
                Throw New Exception(String.Format("Respuesta no esperada del servicio de RalraLor. No se ha podido deserializar el mensaje de error.{0}URL: {1}{2}Request:{3}{4}{5}Response:{6}{7}", vbCrLf, dsUrl, vbCrLf, vbCrLf, json, vbCrLf, vbCrLf, jsonString))
            End Try
            ' Each mapping matches on code or message. The two Contains checks first confirm
            ' Message is not Nothing. For example, a message containing "ConnectTimeoutException
            ' when calling -> " maps to the connection-timeout fault whatever its code.
            If resp.Code = "aur1135" OrElse resp.Message = "El valor de contacto no coincide." Then
                Throw PelmeRiaPCLExtensions.FaultException("Los datos de contacto no corresponden")
            ElseIf resp.Code = "ic1002" OrElse (resp.Message IsNot Nothing AndAlso resp.Message.Contains("ConnectTimeoutException when calling -> ")) Then
                Throw PelmeRiaPCLExtensions.FaultException("Timeout de conexión en el servicio de RalraLor")
            ElseIf resp.Code = "aur1900" OrElse (resp.Message IsNot Nothing AndAlso resp.Message.Contains("Invalid JWT")) Then
                Throw PelmeRiaPCLExtensions.FaultException("Problema con token de autenticación")
            Else
                Throw New Exception(String.Format("Respuesta no esperada del servicio de RalraLor. Código de error desconocido: {0}{1}URL: {2}{3}Request:{4}{5}{6}Response:{7}{8}", resp.Code, vbCrLf, dsUrl, vbCrLf, vbCrLf, json, vbCrLf, vbCrLf, jsonString))
            End If
        End If

        Dim resperu As RalraLorRequestOperationResponse
        Try
            ' A 200 body that does not parse is reported with both the request and the response
            ' text.
            resperu = System.Text.Json.JsonSerializer.Deserialize(Of RalraLorRequestOperationResponse)(jsonString)
        Catch ex As Exception
            Throw New Exception(String.Format("Error al deserializar respuesta del servicio de RalraLor.{0}URL: {1}{2}Request:{3}{4}{5}Response:{6}{7}", vbCrLf, dsUrl, vbCrLf, vbCrLf, json, vbCrLf, vbCrLf, jsonString))
        End Try

        Return resperu
    End Function

    ''' <summary>
    ''' Confirms an operation with the approval code the user received. The JWT is built by
    ''' JwtSecurityTokenHandler rather than by hand, and its claims carry the operation ID, approval
    ''' token and second-factor token.
    ''' </summary>
    Public Async Function CommitOperationAsync(ByVal pAPIKey As String,
                                               ByVal pAmbientePruebas As Boolean,
                                               ByVal pApprovalToken As String,
                                               ByVal pOperationID As String,
                                               ByVal pSFAToken As String,
                                               ByVal pSFAType As String,
                                               ByVal pCodigoAprobacion As String) As Task(Of RalraLorTransaction)
        Dim mUrl = DireccionProduccion

        If pAmbientePruebas Then
            mUrl = DireccionPruebas
            pAPIKey = "<API_KEY_PRUEBAS>"
        End If
        Dim dsUrl As String = String.Format("{0}aurora/trans/commit-operation", mUrl)

        Dim get_httpclient As New HttpClient()
        get_httpclient.Timeout = New TimeSpan(0, 0, 150)
        get_httpclient.DefaultRequestHeaders.Clear()
        get_httpclient.DefaultRequestHeaders.Add("X-RshkMichi-ApiKey", pAPIKey)

        ' iat here comes from the machine clock, not from a passed-in time. It is still whole
        ' seconds times 1000.
        Dim unixTimestampMillis As Long = New DateTimeOffset(DateTime.Now).ToUnixTimeSeconds() * 1000

        Dim rsaPrivateKey As RSACryptoServiceProvider = Main.ImportPKCS8RSAPrivateKey(File.ReadAllText(ArchivoClavePrivada))
        Dim signingKey = New Microsoft.IdentityModel.Tokens.SigningCredentials(New RsaSecurityKey(rsaPrivateKey), SecurityAlgorithms.RsaSha256)
        signingKey.CryptoProviderFactory = New CryptoProviderFactory With {.CacheSignatureProviders = False}

        ' Create a token descriptor
        Dim claims = New List(Of Claim)()
        ' Each claim value is a string, including iat. aud and iss carry the same values as in
        ' RequestOperationAsync.
        claims.Add(New Claim("iat", CStr(unixTimestampMillis)))
        claims.Add(New Claim("aud", "api.ralralor.aurora"))
        claims.Add(New Claim("iss", "horizon"))
        claims.Add(New Claim("br.opid", pOperationID))
        claims.Add(New Claim("br.aptok", pApprovalToken))
        claims.Add(New Claim("br.sfat", pSFAToken))

        ' Create the JWT token
        Dim token = New JwtSecurityToken(Nothing, Nothing, claims, Nothing, Nothing, signingKey)
        ' The handler produces the signature inside WriteToken using the RS256 credentials given
        ' to the token. That is why the key is disposed only after WriteToken returns.
        Dim tokenHandler = New JwtSecurityTokenHandler()

        ' Serialize the token to a string
        Dim EncodedAuthHeader = tokenHandler.WriteToken(token)
        rsaPrivateKey.Dispose()

        get_httpclient.DefaultRequestHeaders.Add("Authorization", EncodedAuthHeader)

        ' The body repeats the approval token, operation ID and second-factor token from the JWT,
        ' and adds the second-factor type and the approval code itself.
        Dim body As New RalraLorCommitOperationRequest(pApprovalToken, pOperationID, pSFAToken, pSFAType, pCodigoAprobacion)
        Dim json As String = JsonSerializer.Serialize(body)
        Dim content As New StringContent(json, Encoding.UTF8, "application/json")

        Dim getresponse As HttpResponseMessage =
            Await get_httpclient.PostAsync(dsUrl, content).ConfigureAwait(False)

        Dim jsonString = Await getresponse.Content.ReadAsStringAsync().ConfigureAwait(False)

        If getresponse.StatusCode <> Net.HttpStatusCode.OK Then
            Dim resp As RalraLorMensajeError
            Try
                resp = System.Text.Json.JsonSerializer.Deserialize(Of RalraLorMensajeError)(jsonString)
            Catch ex As Exception
                Throw New Exception(String.Format("Respuesta no esperada del servicio de RalraLor. No se ha podido deserializar el mensaje de error.{0}URL: {1}{2}Request:{3}{4}{5}Response:{6}{7}", vbCrLf, dsUrl, vbCrLf, vbCrLf, json, vbCrLf, vbCrLf, jsonString))
            End Try
            ' Wrong code, expired code, and operation no longer pending each map to a fault. The
            ' same g1040 code means "already applied" here but "not found" in GetTransactionAsync.
            If resp.Code = "aur1192" OrElse resp.Message = "OTP incorrecto" Then
                Throw New FaultException(New FaultReason("Código incorrecto"), Nothing, "")
            ElseIf resp.Code = "a1407" OrElse resp.Message = "Segundo factor de autenticación expirado" Then
                Throw New FaultException(New FaultReason("Código expirado"), Nothing, "")
            ElseIf resp.Code = "g1040" OrElse resp.Message = "Operacion con ID [] posee un estado no valido para procesar [IN_REVIEW]." Then
                Throw New FaultException(New FaultReason(CODIGO_YA_APLICADO), Nothing, "")
            Else
                Throw New Exception(String.Format("Respuesta no esperada del servicio de RalraLor. Código de error desconocido: {0}{1}URL: {2}{3}Request:{4}{5}{6}Response:{7}{8}", resp.Code, vbCrLf, dsUrl, vbCrLf, vbCrLf, json, vbCrLf, vbCrLf, jsonString))
            End If
        End If

        Dim resperu As RalraLorTransaction
        Try
            resperu = System.Text.Json.JsonSerializer.Deserialize(Of RalraLorTransaction)(jsonString)
        Catch ex As Exception
            Throw New Exception(String.Format("Error al deserializar respuesta del servicio de RalraLor.{0}URL: {1}{2}Request:{3}{4}{5}Response:{6}{7}", vbCrLf, dsUrl, vbCrLf, vbCrLf, json, vbCrLf, vbCrLf, jsonString))
        End Try

        Return resperu
    End Function

    ''' <summary>
    ''' Asks the service to send the second-factor code again. The second-factor token goes in the
    ''' path, and the operation ID and approval token go in the query string.
    ''' </summary>
    Public Async Function RetryDeliveryAsync(ByVal pAPIKey As String,
                                             ByVal pAmbientePruebas As Boolean,
                                             ByVal pApprovalToken As String,
                                             ByVal pOperationID As String,
                                             ByVal pSFAToken As String) As Task(Of RalraLorRetryDeliveryResponse)
        Dim mUrl = DireccionProduccion

        If pAmbientePruebas Then
            mUrl = DireccionPruebas
            pAPIKey = "<API_KEY_PRUEBAS>"
        End If
        Dim dsUrl As String = String.Format("{0}aurora/trans/{1}/retry-delivery?operationId={2}&approvalToken={3}", mUrl, pSFAToken, pOperationID, pApprovalToken)

        Dim get_httpclient As New HttpClient()
        get_httpclient.Timeout = New TimeSpan(0, 0, 150)
        get_httpclient.DefaultRequestHeaders.Clear()
        get_httpclient.DefaultRequestHeaders.Add("X-RshkMichi-ApiKey", pAPIKey)

        Dim unixTimestampMillis As Long = New DateTimeOffset(DateTime.Now).ToUnixTimeSeconds() * 1000

        Dim rsaPrivateKey As RSACryptoServiceProvider = Main.ImportPKCS8RSAPrivateKey(File.ReadAllText(ArchivoClavePrivada))
        Dim signingKey = New Microsoft.IdentityModel.Tokens.SigningCredentials(New RsaSecurityKey(rsaPrivateKey), SecurityAlgorithms.RsaSha256)
        signingKey.CryptoProviderFactory = New CryptoProviderFactory With {.CacheSignatureProviders = False}

        ' Create a token descriptor
        Dim claims = New List(Of Claim)()
        ' This token carries only iat, aud, iss and the second-factor token. The operation ID and
        ' approval token travel in the URL instead.
        claims.Add(New Claim("iat", CStr(unixTimestampMillis)))
        claims.Add(New Claim("aud", "api.ralralor.aurora"))
        claims.Add(New Claim("iss", "horizon"))
        claims.Add(New Claim("br.sfat", pSFAToken))

        ' Create the JWT token
        Dim token = New JwtSecurityToken(Nothing, Nothing, claims, Nothing, Nothing, signingKey)
        Dim tokenHandler = New JwtSecurityTokenHandler()

        ' Serialize the token to a string
        Dim EncodedAuthHeader = tokenHandler.WriteToken(token)
        rsaPrivateKey.Dispose()

        get_httpclient.DefaultRequestHeaders.Add("Authorization", EncodedAuthHeader)

        ' The body is whatever a RalraLorRetryDeliveryRequest serializes to when created with no
        ' arguments. The request data itself is in the URL and token.
        Dim body As New RalraLorRetryDeliveryRequest()
        Dim json As String = JsonSerializer.Serialize(body)
        Dim content As New StringContent(json, Encoding.UTF8, "application/json")

        Dim getresponse As HttpResponseMessage =
            Await get_httpclient.PostAsync(dsUrl, content).ConfigureAwait(False)

        Dim jsonString = Await getresponse.Content.ReadAsStringAsync().ConfigureAwait(False)
        If getresponse.StatusCode <> Net.HttpStatusCode.OK Then
            Dim resp As RalraLorMensajeError
            Try
                resp = System.Text.Json.JsonSerializer.Deserialize(Of RalraLorMensajeError)(jsonString)
            Catch ex As Exception
                Throw New Exception(String.Format("Respuesta no esperada del servicio de RalraLor. No se ha podido deserializar el mensaje de error.{0}URL: {1}{2}Request:{3}{4}{5}Response:{6}{7}", vbCrLf, dsUrl, vbCrLf, vbCrLf, json, vbCrLf, vbCrLf, jsonString))
            End Try
            ' The a1405 and a1407 cases map to faults whose reason repeats the service's own
            ' message text. Other codes fall to the generic exception.
            If resp.Code = "a1405" OrElse resp.Message = "Código invalidado. Favor aguarde que el tiempo expire y vuelva a reenviar el código." Then
                Throw New FaultException(New FaultReason("Código invalidado. Favor aguarde que el tiempo expire y vuelva a reenviar el código."),
                                         Nothing, "")
            ElseIf resp.Code = "a1407" OrElse resp.Message = "Segundo factor de autenticación expirado" Then
                Throw New FaultException(New FaultReason("Segundo factor de autenticación expirado"),
                                         Nothing, "")
            Else
                Throw New Exception(String.Format("Respuesta no esperada del servicio de RalraLor. Código de error desconocido: {0}{1}URL: {2}{3}Request:{4}{5}{6}Response:{7}{8}", resp.Code, vbCrLf, dsUrl, vbCrLf, vbCrLf, json, vbCrLf, vbCrLf, jsonString))
            End If
        End If

        Dim resperu As RalraLorRetryDeliveryResponse
        Try
            ' The 200 body is parsed into RalraLorRetryDeliveryResponse. A parse failure is
            ' reported with both the request and response text.
            resperu = System.Text.Json.JsonSerializer.Deserialize(Of RalraLorRetryDeliveryResponse)(jsonString)
        Catch ex As Exception
            Throw New Exception(String.Format("Error al deserializar respuesta del servicio de RalraLor.{0}URL: {1}{2}Request:{3}{4}{5}Response:{6}{7}", vbCrLf, dsUrl, vbCrLf, vbCrLf, json, vbCrLf, vbCrLf, jsonString))
        End Try

        Return resperu
    End Function

End Class
