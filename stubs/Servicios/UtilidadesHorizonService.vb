' Stand-in for the UtilidadesHorizon V1 web service (the real server can't be had): every operation runs the
' library's own request, which on this side finds a database connection (set in Program.vb) and so
' runs locally against MariaDB.
Imports PelmeRia.PCL.UtilidadesHorizon.V1

Public Class UtilidadesHorizonService
    Implements IUtilidadesHorizonServiceAsync

    Public Function ObtenerRUCs(solicitud As ObtenerRUCsSolicitud) As Task(Of ObtenerRUCsRespuesta) Implements IUtilidadesHorizonServiceAsync.ObtenerRUCs
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerNumerosRUCs(solicitud As ObtenerNumerosRUCsSolicitud) As Task(Of ObtenerNumerosRUCsRespuesta) Implements IUtilidadesHorizonServiceAsync.ObtenerNumerosRUCs
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ValidarRUCs(solicitud As ValidarRUCsSolicitud) As Task(Of ValidarRUCsRespuesta) Implements IUtilidadesHorizonServiceAsync.ValidarRUCs
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarRUCs(solicitud As GuardarRUCsSolicitud) As Task(Of GuardarRUCsRespuesta) Implements IUtilidadesHorizonServiceAsync.GuardarRUCs
        Return solicitud.Ejecutar(False)
    End Function

End Class
