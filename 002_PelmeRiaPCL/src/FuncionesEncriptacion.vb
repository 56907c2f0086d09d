Imports System.Security.Cryptography

Public Class FuncionesEncriptacion
	Public Shared Function EncriptarString(pTexto As String) As String
		' Uses Windows DPAPI with machine scope and no extra entropy: any account on the same
		' machine can reverse it, but another machine cannot.
		Return Convert.ToBase64String(ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(pTexto), Nothing, DataProtectionScope.LocalMachine))
	End Function

	Public Shared Function DesencriptarString(pTexto As String) As String
		Dim clearTextBytes = ProtectedData.Unprotect(Convert.FromBase64String(pTexto), Nothing, DataProtectionScope.LocalMachine)
		Return System.Text.Encoding.UTF8.GetString(clearTextBytes)
	End Function


End Class
