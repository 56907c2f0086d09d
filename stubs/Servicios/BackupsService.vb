' Stand-in for the Backups V2 web service (the real server can't be had): every operation runs the
' library's own request, which on this side finds a database connection (set in Program.vb) and so
' runs locally against MariaDB.
Imports PelmeRia.PCL.Backups.V2

Public Class BackupsService
    Implements IBackupsServiceAsync

    Public Function ObtenerUnidadControls(solicitud As ObtenerUnidadControlsSolicitud) As Task(Of ObtenerUnidadControlsRespuesta) Implements IBackupsServiceAsync.ObtenerUnidadControls
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarUnidadControl(solicitud As GuardarUnidadControlSolicitud) As Task(Of GuardarUnidadControlRespuesta) Implements IBackupsServiceAsync.GuardarUnidadControl
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerUnidadControlHistoricos(solicitud As ObtenerUnidadControlHistoricosSolicitud) As Task(Of ObtenerUnidadControlHistoricosRespuesta) Implements IBackupsServiceAsync.ObtenerUnidadControlHistoricos
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarUnidadControlHistorico(solicitud As GuardarUnidadControlHistoricoSolicitud) As Task(Of GuardarUnidadControlHistoricoRespuesta) Implements IBackupsServiceAsync.GuardarUnidadControlHistorico
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerZipHistoricos(solicitud As ObtenerZipHistoricosSolicitud) As Task(Of ObtenerZipHistoricosRespuesta) Implements IBackupsServiceAsync.ObtenerZipHistoricos
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarZipHistorico(solicitud As GuardarZipHistoricoSolicitud) As Task(Of GuardarZipHistoricoRespuesta) Implements IBackupsServiceAsync.GuardarZipHistorico
        Return solicitud.Ejecutar(False)
    End Function

    Public Function EliminarZipHistorico(solicitud As EliminarZipHistoricoSolicitud) As Task(Of EliminarZipHistoricoRespuesta) Implements IBackupsServiceAsync.EliminarZipHistorico
        Return solicitud.Ejecutar(False)
    End Function

End Class
