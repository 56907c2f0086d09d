' Holds the shared connection setting for the backups V2 code.
Namespace Backups.V2
 Public Class Configuracion

  Public Shared Property Conexion As String

 End Class
End Namespace
