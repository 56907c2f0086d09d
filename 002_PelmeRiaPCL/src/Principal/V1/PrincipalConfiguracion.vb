Namespace Principal.V1
Public Class PrincipalConfiguracion
    ''' <summary>
    ''' Shared, so one value serves every caller in the process; it stays Nothing until assigned.
    ''' </summary>
    Public Shared Property Conexion As String
End Class
End Namespace
