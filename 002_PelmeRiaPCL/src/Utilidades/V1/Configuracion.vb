' Keeps one shared, writable default address for the utilities service endpoint.
Namespace Utilidades.V1
Public Class Configuracion

	Public Shared Property Conexion As String = "https://app.proveedor.example/servicios/utilidades/v1/utilidadesservice.svc"

End Class
End Namespace
