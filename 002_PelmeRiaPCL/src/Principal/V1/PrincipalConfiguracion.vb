Namespace Principal.V1
Public Class PrincipalConfiguracion
    ''' <summary>
    ''' Shared, so one value serves every caller in the process; it stays Nothing until assigned.
    ''' </summary>
    Public Shared Property Conexion As String
    ''' <summary>
    ''' The published page of exchange rates that ObtenerTipoCambioSolicitud reads on a miss.
    ''' </summary>
    Public Shared Property DireccionCotizaciones As String = "https://www.dnit.gov.py/web/portal-institucional/cotizaciones"
End Class
End Namespace
