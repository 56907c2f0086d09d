' Request and response contracts for fetching clients for the administration view. The request
' lists the client IDs, and Operacion wraps the request in a new operation whose Request points
' back to it.
Imports System.Runtime.Serialization
Imports System.ServiceModel

<DataContract>
Public Class SolicitudObtenerClientesEnAdministrarClientesViewV1
	Inherits PelmeRiaSolicitudV1

	<DataMember()>
	Public Property IDClienteList As List(Of Integer)

	Public Function Operacion() As OperacionObtenerClientesEnAdministrarClientesViewV1
		Return New OperacionObtenerClientesEnAdministrarClientesViewV1 With {.Request = Me}
	End Function

End Class

<DataContract>
Public Class RespuestaObtenerClientesEnAdministrarClientesViewV1
	Inherits PelmeRiaRespuestaV1

	<DataMember()>
	Public Property ClienteList As List(Of ClienteEnAdministrarClientesViewV1)

End Class
