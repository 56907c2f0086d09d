' Stand-in for the RalraLor V1 web service (the real server can't be had): every operation runs the
' library's own request, which on this side finds a database connection (set in Program.vb) and so
' runs locally against MariaDB.
Imports PelmeRia.PCL.RalraLor.V1

Public Class RalraLorService
    Implements IRalraLorServiceAsync

    Public Function ObtenerCuentasRalraLor(solicitud As ObtenerCuentasRalraLorSolicitud) As Task(Of ObtenerCuentasRalraLorRespuesta) Implements IRalraLorServiceAsync.ObtenerCuentasRalraLor
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerMetodosAprobacionRalraLor(solicitud As ObtenerMetodosAprobacionRalraLorSolicitud) As Task(Of ObtenerMetodosAprobacionRalraLorRespuesta) Implements IRalraLorServiceAsync.ObtenerMetodosAprobacionRalraLor
        Return solicitud.Ejecutar(False)
    End Function

    Public Function CrearRalraLorServiceTransaccion(solicitud As CrearRalraLorServiceTransaccionSolicitud) As Task(Of CrearRalraLorServiceTransaccionRespuesta) Implements IRalraLorServiceAsync.CrearRalraLorServiceTransaccion
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerRalraLorServiceTransacciones(solicitud As ObtenerRalraLorServiceTransaccionesSolicitud) As Task(Of ObtenerRalraLorServiceTransaccionesRespuesta) Implements IRalraLorServiceAsync.ObtenerRalraLorServiceTransacciones
        Return solicitud.Ejecutar(False)
    End Function

    Public Function RecargarTransaccion(solicitud As RecargarTransaccionSolicitud) As Task(Of RecargarTransaccionRespuesta) Implements IRalraLorServiceAsync.RecargarTransaccion
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ConfirmarRalraLorServiceTransaccion(solicitud As ConfirmarRalraLorServiceTransaccionSolicitud) As Task(Of ConfirmarRalraLorServiceTransaccionRespuesta) Implements IRalraLorServiceAsync.ConfirmarRalraLorServiceTransaccion
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ReenviarCodigoAprobacionRalraLorServiceTransaccion(solicitud As ReenviarCodigoAprobacionRalraLorServiceTransaccionSolicitud) As Task(Of ReenviarCodigoAprobacionRalraLorServiceTransaccionRespuesta) Implements IRalraLorServiceAsync.ReenviarCodigoAprobacionRalraLorServiceTransaccion
        Return solicitud.Ejecutar(False)
    End Function

End Class
