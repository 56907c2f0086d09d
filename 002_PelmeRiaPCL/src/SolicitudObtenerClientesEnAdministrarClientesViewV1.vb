Imports System.Runtime.Serialization

<DataContract> _
Partial Public Class SolicitudObtenerClientesEnAdministrarClientesViewV1
Inherits PelmeRiaSolicitudV1

''' <summary>
''' Each call returns a new operation bound to this request; the class declares no data members of
''' its own.
''' </summary>
Public Function Operacion() As OperacionObtenerClientesEnAdministrarClientesViewV1
Return New OperacionObtenerClientesEnAdministrarClientesViewV1 With {.Request = Me}
End Function

End Class
