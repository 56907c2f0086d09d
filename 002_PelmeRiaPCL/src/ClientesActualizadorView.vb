' Data contracts for a client and its programs as the updater sees them. The client holds its
' programs in a list. Each program can carry a temporary version code, which is shown as a display
' string and converted both ways through the shared utilities. ListarAsync builds the program rows
' for one client straight from the database context.
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization

<DataContract>
Public Class ClienteEnActualizadorV1
	Inherits PelmeRiaPCLDTOV1

	<DataMember()>
	Public Property Nombre As String

	''' <summary>
	''' Starts as an empty list when constructed, so callers can add programs without a null check.
	''' </summary>
	<DataMember()>
	Public Property ClienteProgramaList As New List(Of ClienteProgramaEnActualizadorV1)

	<DataMember()>
	Public Property BloquearActualizacion As Boolean

End Class

<DataContract>
Public Class ClienteProgramaEnActualizadorV1
	Inherits PelmeRiaPCLDTOV1

	<DataMember()>
	Public Property Nombre As String

	<DataMember()>
	Public Property Tipo As String

	<DataMember()>
	Public Property NombreBD As String

	''' <summary>
	''' Has no DataMember, so it is not sent with the contract.
	''' </summary>
	Public Property TempVersionCodigo As Integer?

	Public Property TempIDVersionBD As Integer?

	<Display(Name:="Versión")>
	Public Property TempVersionString As String
		Get
			Return If(TempVersionCodigo.HasValue, PelmeRiaPCLUtilidades.ConvertirEnVersionString(TempVersionCodigo.Value), Nothing)
		End Get
		Set(value As String)
			' A null or empty string clears the code instead of being converted.
			If String.IsNullOrEmpty(value) Then
				TempVersionCodigo = Nothing
			Else
				TempVersionCodigo = PelmeRiaPCLUtilidades.ConvertirEnVersionCodigo(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The programs of one client, in the order they were created.
	''' </summary>
	Public Shared Function ListarAsync(sync As Boolean, db As PelmeRiaPCLDBContext, idCliente As Integer) As Task(Of List(Of ClienteProgramaEnActualizadorV1))
		' Only ID, name, type and database name are filled, and the file type becomes text through
		' ToString. The sync flag is passed straight to ToListAsyncSync.
		Return db.ClientePrograma.Where(Function(x) x.IDCliente = idCliente).OrderBy(Function(x) x.ID).
			Select(Function(x) New ClienteProgramaEnActualizadorV1 With {.ID = x.ID, .Nombre = x.Nombre, .Tipo = x.TipoArchivo.ToString(), .NombreBD = x.NombreBD}).
			ToListAsyncSync(sync)
	End Function

End Class
