Imports System.Runtime.Serialization

<DataContract()> _
Public Class SolicitudModificarClienteV1
	Inherits PelmeRiaSolicitudV1

	''' <summary>
	''' This is the ID of the client to modify, sent with the request.
	''' </summary>
	<DataMember> Public Property IDCliente As Integer
       ''' <summary>
       ''' Each call creates a new operation whose Request is this object.
       ''' </summary>
       Public Function Operacion() As OperacionModificarClienteV1
           Return New OperacionModificarClienteV1 With {.Request = Me}
       End Function
   End Class
