' Stand-in for the Utilidades V1 web service (the real server can't be had): every operation runs the
' library's own request, which on this side finds a database connection (set in Program.vb) and so
' runs locally against MariaDB.
Imports PelmeRia.PCL.Utilidades.V1

Public Class UtilidadesService
    Implements IUtilidadesServiceAsync

    Public Function ObtenerInformacionGlobal(solicitud As ObtenerInformacionGlobalSolicitud) As Task(Of ObtenerInformacionGlobalRespuesta) Implements IUtilidadesServiceAsync.ObtenerInformacionGlobal
        Return solicitud.Ejecutar(False)
    End Function

End Class
