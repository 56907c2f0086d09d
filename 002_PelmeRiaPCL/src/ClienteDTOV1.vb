' Data contract that adds an account number and a cooperative code to the base DTO.
Imports System.Runtime.Serialization

<DataContract>
Public Class ClienteDTOV1
	Inherits PelmeRiaPCLDTOV1

	<DataMember()>
	Public Property NumeroCuentaRalraLor As String

	<DataMember()>
	Public Property CooperativaRalraLor As Int16

End Class
