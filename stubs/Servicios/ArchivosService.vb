' Stand-in for the Archivos V2 web service (the real server can't be had): every operation runs the
' library's own request, which on this side finds a database connection (set in Program.vb) and so
' runs locally against MariaDB.
Imports PelmeRia.PCL.Archivos.V2

Public Class ArchivosService
    Implements IArchivosServiceAsync

    Public Function ObtenerArchivos(solicitud As ObtenerArchivosSolicitud) As Task(Of ObtenerArchivosRespuesta) Implements IArchivosServiceAsync.ObtenerArchivos
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarArchivo(solicitud As GuardarArchivoSolicitud) As Task(Of GuardarArchivoRespuesta) Implements IArchivosServiceAsync.GuardarArchivo
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerCambioBDs(solicitud As ObtenerCambioBDsSolicitud) As Task(Of ObtenerCambioBDsRespuesta) Implements IArchivosServiceAsync.ObtenerCambioBDs
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarCambioBD(solicitud As GuardarCambioBDSolicitud) As Task(Of GuardarCambioBDRespuesta) Implements IArchivosServiceAsync.GuardarCambioBD
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerPaqueteDescargas(solicitud As ObtenerPaqueteDescargasSolicitud) As Task(Of ObtenerPaqueteDescargasRespuesta) Implements IArchivosServiceAsync.ObtenerPaqueteDescargas
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarPaqueteDescarga(solicitud As GuardarPaqueteDescargaSolicitud) As Task(Of GuardarPaqueteDescargaRespuesta) Implements IArchivosServiceAsync.GuardarPaqueteDescarga
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerPaqueteDescargaArchivos(solicitud As ObtenerPaqueteDescargaArchivosSolicitud) As Task(Of ObtenerPaqueteDescargaArchivosRespuesta) Implements IArchivosServiceAsync.ObtenerPaqueteDescargaArchivos
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarPaqueteDescargaArchivo(solicitud As GuardarPaqueteDescargaArchivoSolicitud) As Task(Of GuardarPaqueteDescargaArchivoRespuesta) Implements IArchivosServiceAsync.GuardarPaqueteDescargaArchivo
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerParteArchivos(solicitud As ObtenerParteArchivosSolicitud) As Task(Of ObtenerParteArchivosRespuesta) Implements IArchivosServiceAsync.ObtenerParteArchivos
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarParteArchivo(solicitud As GuardarParteArchivoSolicitud) As Task(Of GuardarParteArchivoRespuesta) Implements IArchivosServiceAsync.GuardarParteArchivo
        Return solicitud.Ejecutar(False)
    End Function

End Class
