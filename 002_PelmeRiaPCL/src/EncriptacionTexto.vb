Imports System.Security.Cryptography

''' <summary>
''' Static-only holder of one process-wide AES key and IV. Both must be set before Encriptar,
''' DesEncriptar or DesencriptarCondicional, which otherwise throw NullReferenceException.
''' </summary>
Public NotInheritable Class EncriptacionTexto
	Private Sub New()
	End Sub

	Private Shared _clave() As Byte = Nothing
	Private Shared _claveInicializacion() As Byte = Nothing

	''' <summary>
	''' The getter Base64-encodes the stored bytes. The setter pads with '7' and cuts to 32
	''' characters, so "abc" becomes "abc" plus 29 sevens, which is 32 ASCII bytes, a 256-bit key.
	''' </summary>
	Public Shared Property Clave() As String
		Get
			Return Convert.ToBase64String(_clave)
		End Get
		Set(value As String)
			value = value.PadRight(32, "7"c)
			value = value.Substring(0, 32)
			_clave = System.Text.Encoding.ASCII.GetBytes(value)
		End Set
	End Property

	Public Shared Property ClaveInicializacion() As String
		Get
			Return Convert.ToBase64String(_claveInicializacion)
		End Get
		Set(value As String)
			' Same rule at 16 characters, matching the 128-bit AES block size an IV needs.
			value = value.PadRight(16, "7"c)
			value = value.Substring(0, 16)
			_claveInicializacion = System.Text.Encoding.ASCII.GetBytes(value)
		End Set
	End Property

	''' <summary>
	''' Keeps an existing key; only when none is stored does it generate a random 256-bit one.
	''' </summary>
	Private Shared Sub GenerarClave(rdProvider As RijndaelManaged)
		If _clave Is Nothing Then
			rdProvider.KeySize = 256
			rdProvider.GenerateKey()
			_clave = rdProvider.Key
		End If
	End Sub

	Private Shared Sub GenerarClaveInicializacion(rdProvider As RijndaelManaged)
		If _claveInicializacion Is Nothing Then
			rdProvider.GenerateIV()
			_claveInicializacion = rdProvider.IV
		End If
	End Sub

	Public Shared Function Encriptar(cadenaOriginal As String) As String
		Dim arrTextoOriginal() As Byte = System.Text.Encoding.UTF8.GetBytes(cadenaOriginal)
		Dim arrTextoEncriptado() As Byte = {}

		Using msEncriptado As New IO.MemoryStream(arrTextoOriginal.Length)
			Using cifrado As New RijndaelManaged()

				If _clave Is Nothing Or _claveInicializacion Is Nothing Then
					Throw (New NullReferenceException("savedKey and savedIV no pueden ser nulos."))
				End If

				' Copies of the shared arrays are passed, and the default CBC mode with PKCS7
				' padding applies.
				Using ce As ICryptoTransform = cifrado.CreateEncryptor(CType(_clave.Clone(), Byte()), CType(_claveInicializacion.Clone, Byte()))
					Using cs As New CryptoStream(msEncriptado, ce, CryptoStreamMode.Write)

						cs.Write(arrTextoOriginal, 0, arrTextoOriginal.Length)
						' FlushFinalBlock writes the padded last block, so ToArray must come after
						' it.
						cs.FlushFinalBlock()

						arrTextoEncriptado = msEncriptado.ToArray()
					End Using
				End Using
			End Using
		End Using
		Return Convert.ToBase64String(arrTextoEncriptado)
	End Function

	Public Shared Function DesEncriptar(cadenaEncriptada As String) As String
		Dim textoEncriptado As Byte() = Convert.FromBase64String(cadenaEncriptada)
		' VB array bounds give Length+1 bytes, and padded plaintext is never longer than its
		' ciphertext, so the tail stays zero. For example, 32 cipher bytes decrypting to "hola"
		' leave 29 zeros.
		Dim arrTextoDesencriptado As Byte() = New Byte(textoEncriptado.Length) {}
		Dim resultado As String

		Using rijndael As New RijndaelManaged()
			Using msDesencriptado As New IO.MemoryStream(textoEncriptado)
				If _clave Is Nothing Or _claveInicializacion Is Nothing Then
					Throw (New NullReferenceException("savedKey and savedIV no pueden ser nulos."))
				End If

				Using cd As ICryptoTransform = rijndael.CreateDecryptor(CType(_clave.Clone, Byte()), CType(_claveInicializacion.Clone, Byte()))
					Using cs As New CryptoStream(msDesencriptado, cd, CryptoStreamMode.Read)
						' A read may return less than asked (one block at a time on .NET), so it is repeated
						' until the stream ends.
						Dim leidos = 0
						Dim cantidad As Integer
						Do
							cantidad = cs.Read(arrTextoDesencriptado, leidos, arrTextoDesencriptado.Length - leidos)
							leidos += cantidad
						Loop While cantidad > 0
					End Using
				End Using
			End Using
		End Using

		Dim roundTrip As String = System.Text.Encoding.UTF8.GetString(arrTextoDesencriptado)
		' The first NUL marks the end of the text. For "hola" it is at index 4, so l becomes 5 and
		' Substring(0, 4) gives "hola". With no NUL the whole string is kept, and a plaintext
		' containing NUL is cut there.
		Dim l As Integer = roundTrip.IndexOf(Convert.ToChar(0))

		If l = -1 Then
			l = 0
		Else
			l = l + 1
		End If
		If l = 0 Then
			resultado = roundTrip
		Else
			resultado = roundTrip.Substring(0, (l - 1))
		End If
		Return resultado
	End Function

	Public Shared Function DesencriptarCondicional(pString As String) As String
		' The key check comes before the Try so a missing key still throws. Any other failure,
		' such as non-Base64 input or bad padding, returns the input unchanged.
		If _clave Is Nothing Or _claveInicializacion Is Nothing Then
			Throw (New NullReferenceException("savedKey and savedIV no pueden ser nulos."))
		End If

		Try
			Return DesEncriptar(pString)
		Catch ex As Exception
			Return pString
		End Try

	End Function

End Class
