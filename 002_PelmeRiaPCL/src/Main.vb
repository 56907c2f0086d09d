Imports System.Security.Cryptography

Public Module Main

    ''' <summary>
    ''' Reads an unencrypted PKCS#8 private key in PEM form ("-----BEGIN PRIVATE KEY-----").
    ''' </summary>
    Public Function ImportPKCS8RSAPrivateKey(pPem As String) As RSACryptoServiceProvider
#If NETFRAMEWORK Then
        Throw New PlatformNotSupportedException("PKCS#8 keys are read by the service host (.NET 10) only.")
#Else
        Dim base64 = String.Concat(pPem.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) Not l.StartsWith("-----")))
        Dim rsa As New RSACryptoServiceProvider
        rsa.ImportPkcs8PrivateKey(Convert.FromBase64String(base64), Nothing)
        Return rsa
#End If
    End Function

End Module
