' Describes a text-input prompt whose fluent "Con..." setters each return the same instance for
' chaining. A preset picks the length limits, whitespace rule and display size.
' PreprocesarRespuesta copies the text from the answered prompt and validates it. The first
' failing rule writes a message to Falta and stops the remaining checks.
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization


<DataContract()>
Public Class PeticionTextoV1
	Inherits PeticionEditableV1(Of PeticionTextoV1)

	<DataMember()>
	Public Property Texto As String
	Public Function ConTexto(pTexto As String) As PeticionTextoV1
		Texto = pTexto
		Return Me
	End Function

	''' <summary>
	''' The default preset AgrandarObligatorio gives MinLength 1 and MaxLength 255.
	''' </summary>
	Public Sub New(prompt As String, Optional pPreset As Preset = Preset.AgrandarObligatorio)
		MyBase.New(prompt)
		ConPreset(pPreset)
	End Sub

	<DebuggerStepThrough>
	Public Function ConPreset(pPreset As Preset) As PeticionTextoV1
		Sugerencias = Nothing
		ReemplazarNullConEmptyString = True
		EsCredencial = False
		EsEmail = False
		PermitirWhiteSpace = {Preset.AgrandarOpcional, Preset.MultilineaOpcional}.Contains(pPreset)

		Select Case pPreset
			Case Preset.AgrandarObligatorio
				MinLength = 1
				MaxLength = 255
			Case Preset.AgrandarOpcional
				MinLength = 0
				MaxLength = 255
			Case Preset.MultilineaOpcional
				Sugerencias = Nothing
				ReemplazarNullConEmptyString = True
				EsCredencial = False
				EsEmail = False
				MinLength = 0
				' Nothing here means PreprocesarRespuesta skips the maximum-length check.
				MaxLength = Nothing
		End Select

		Select Case pPreset
			Case Preset.AgrandarObligatorio
				Tamanio = TamanioPeticionTexto.Agrandar
			Case Preset.AgrandarOpcional
				Tamanio = TamanioPeticionTexto.Agrandar
			Case Preset.MultilineaOpcional
				Tamanio = TamanioPeticionTexto.Multilinea
		End Select

		Return Me
	End Function

	<DataMember()>
	Public Property Sugerencias As List(Of SugerenciaTextoV1)

	<DebuggerStepThrough>
	Public Function ConSugerencias(pSugerencias As List(Of SugerenciaTextoV1)) As PeticionTextoV1
		Sugerencias = pSugerencias
		Return Me
	End Function

	<DebuggerStepThrough>
	Public Sub AgregarSugerencia(pTexto As String)
		' The list is created on the first added suggestion.
		If Sugerencias Is Nothing Then Sugerencias = New List(Of SugerenciaTextoV1)
		Sugerencias.Agregar(pTexto)
	End Sub

	<DataMember()>
	Public Property ReemplazarNullConEmptyString As Boolean

	<DebuggerStepThrough>
	Public Function ConReemplazarNullConEmptyString(pReemplazarNullConEmptyString As Boolean) As PeticionTextoV1
		ReemplazarNullConEmptyString = pReemplazarNullConEmptyString
		Return Me
	End Function

	<DataMember()>
	Public Property EsCredencial As Boolean = False
	<DebuggerStepThrough>
	Public Function ConEsCredencial(pEsCredencial As Boolean) As PeticionTextoV1
		EsCredencial = pEsCredencial
		Return Me
	End Function

	<DataMember()>
	Public Property EsEmail As Boolean = False

	<DebuggerStepThrough>
	Public Function ConEsEmail(pEsEmail As Boolean) As PeticionTextoV1
		EsEmail = pEsEmail
		Return Me
	End Function

	<DataMember()>
	Public Property PermitirWhiteSpace As Boolean = False

	<DebuggerStepThrough>
	Public Function ConPermitirWhiteSpace(pPermitirWhiteSpace As Boolean) As PeticionTextoV1
		PermitirWhiteSpace = pPermitirWhiteSpace
		Return Me
	End Function

	<DataMember()>
	Public Property MinLength As Integer = 1
	<DebuggerStepThrough>
	Public Function ConMinLength(pMinLength As Integer) As PeticionTextoV1
		MinLength = pMinLength
		Return Me
	End Function

	<DataMember()>
	Public Property MaxLength As Integer? = 50
	<DebuggerStepThrough>
	Public Function ConMaxLength(pMaxLength As Integer?) As PeticionTextoV1
		MaxLength = pMaxLength
		Return Me
	End Function

	<DataMember()>
	Public Property Tamanio As TamanioPeticionTexto
	<DebuggerStepThrough>
	Public Function ConTamanio(pTamanio As TamanioPeticionTexto) As PeticionTextoV1
		Tamanio = pTamanio
		Return Me
	End Function

	''' <summary>
	''' The checks run in order: blank, whitespace-only, too long, too short. For example, with
	''' MaxLength 255 a 300-character answer sets Falta to "No debe contener más que 255
	''' caracteres".
	''' </summary>
	Public Overrides Sub PreprocesarRespuesta(pPeticionRespuesta As PeticionTextoV1)
		Texto = pPeticionRespuesta.Texto

		' Turning null into "" makes a required prompt fail the blank check below, while a null
		' Texto skips every check guarded by IsNot Nothing.
		If Texto Is Nothing AndAlso ReemplazarNullConEmptyString Then
			Texto = ""
		End If

		'***** Validations set by Prompt caller *****

		If Texto IsNot Nothing AndAlso MinLength >= 1 AndAlso Texto.IsNullOrEmpty Then
			Falta = "No debe quedar en blanco"
			Exit Sub
		End If

		' This runs whatever MinLength is set to, unless PermitirWhiteSpace is True.
		If Not PermitirWhiteSpace AndAlso Not Texto.IsNullOrEmpty AndAlso Texto.IsNullOrWhiteSpace() Then
			Falta = "No debe quedar en blanco"
			Exit Sub
		End If

		If Texto IsNot Nothing AndAlso MaxLength.HasValue Then
			If Texto.Length > MaxLength.Value Then
				Falta = String.Format("No debe contener más que {0} caracteres", MaxLength)
				Exit Sub
			End If
		End If

		' With MinLength 3, the answer "ab" sets Falta to "Debe contener por lo menos 3
		' caracteres".
		If Texto IsNot Nothing AndAlso Texto.Length < MinLength Then
			Falta = String.Format("Debe contener por lo menos {0} caracteres", MinLength)
			Exit Sub
		End If
	End Sub

	''' <summary>
	''' Left empty, so only the validation in PreprocesarRespuesta acts on the answer.
	''' </summary>
	Public Overrides Sub ProcesarRespuesta(pResponsePrompt As PeticionTextoV1)
	End Sub

	Public Enum Preset

		AgrandarObligatorio
		AgrandarOpcional
		MultilineaOpcional
	End Enum

	<DataContract()>
	Public Enum TamanioPeticionTexto As Short
		<EnumMember()>
		Normal

		<EnumMember()>
		Doble

		<EnumMember()>
		Agrandar

		<EnumMember()>
		Multilinea

	End Enum

End Class
