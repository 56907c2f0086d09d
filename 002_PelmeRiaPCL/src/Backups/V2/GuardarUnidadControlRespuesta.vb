' Response data contract that returns the control unit after the request has saved it, serialized
' as a data member with order 100.
Imports System.Runtime.Serialization

Namespace Backups.V2

	<DataContract>
	Public Class GuardarUnidadControlRespuesta
		Inherits PelmeRia.PCL.Principal.V1.RespuestaServicio

		Public Sub New(UnidadControl As UnidadControl)
			Me.UnidadControl = UnidadControl
		End Sub

		<DataMember(Order:=100)>
		Public Property UnidadControl As UnidadControl

	End Class

End Namespace
