' Shared value used as a service address or a database connection string.
Namespace UtilidadesHorizon.V1
Public Class Configuracion
  Public Shared Property Conexion As String
End Class
End Namespace
