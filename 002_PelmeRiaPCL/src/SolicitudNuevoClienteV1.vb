Imports System.Runtime.Serialization

<DataContract()> _
Public Class SolicitudNuevoClienteV1
	Inherits PelmeRiaSolicitudV1

	''' <summary>
	''' This class declares no data members; the operation collects name, username and password
	''' through its form, and each call returns a new operation bound to this request.
	''' </summary>
	Public Function Operacion() As OperacionNuevoClienteV1
		Return New OperacionNuevoClienteV1 With {.Request = Me}
	End Function
End Class
