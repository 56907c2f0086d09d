' Stand-in for the Principal V1 web service (the real server can't be had): every operation runs the
' library's own request, which on this side finds a database connection (set in Program.vb) and so
' runs locally against MariaDB.
Imports PelmeRia.PCL.Principal.V1

Public Class PrincipalService
    Implements IPrincipalServiceAsync

    Public Function [Login](solicitud As LoginSolicitud) As Task(Of LoginRespuesta) Implements IPrincipalServiceAsync.[Login]
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerClientes(solicitud As ObtenerClientesSolicitud) As Task(Of ObtenerClientesRespuesta) Implements IPrincipalServiceAsync.ObtenerClientes
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarCliente(solicitud As GuardarClienteSolicitud) As Task(Of GuardarClienteRespuesta) Implements IPrincipalServiceAsync.GuardarCliente
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerClienteArchivos(solicitud As ObtenerClienteArchivosSolicitud) As Task(Of ObtenerClienteArchivosRespuesta) Implements IPrincipalServiceAsync.ObtenerClienteArchivos
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarClienteArchivo(solicitud As GuardarClienteArchivoSolicitud) As Task(Of GuardarClienteArchivoRespuesta) Implements IPrincipalServiceAsync.GuardarClienteArchivo
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerClienteProgramas(solicitud As ObtenerClienteProgramasSolicitud) As Task(Of ObtenerClienteProgramasRespuesta) Implements IPrincipalServiceAsync.ObtenerClienteProgramas
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarClientePrograma(solicitud As GuardarClienteProgramaSolicitud) As Task(Of GuardarClienteProgramaRespuesta) Implements IPrincipalServiceAsync.GuardarClientePrograma
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerLogs(solicitud As ObtenerLogsSolicitud) As Task(Of ObtenerLogsRespuesta) Implements IPrincipalServiceAsync.ObtenerLogs
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarLog(solicitud As GuardarLogSolicitud) As Task(Of GuardarLogRespuesta) Implements IPrincipalServiceAsync.GuardarLog
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerChangelogs(solicitud As ObtenerChangelogsSolicitud) As Task(Of ObtenerChangelogsRespuesta) Implements IPrincipalServiceAsync.ObtenerChangelogs
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarChangelog(solicitud As GuardarChangelogSolicitud) As Task(Of GuardarChangelogRespuesta) Implements IPrincipalServiceAsync.GuardarChangelog
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerRalraLorAPIKeys(solicitud As ObtenerRalraLorAPIKeysSolicitud) As Task(Of ObtenerRalraLorAPIKeysRespuesta) Implements IPrincipalServiceAsync.ObtenerRalraLorAPIKeys
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarRalraLorAPIKey(solicitud As GuardarRalraLorAPIKeySolicitud) As Task(Of GuardarRalraLorAPIKeyRespuesta) Implements IPrincipalServiceAsync.GuardarRalraLorAPIKey
        Return solicitud.Ejecutar(False)
    End Function

    Public Function Logear(solicitud As LogearSolicitud) As Task(Of LogearRespuesta) Implements IPrincipalServiceAsync.Logear
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerTipoCambio(solicitud As ObtenerTipoCambioSolicitud) As Task(Of ObtenerTipoCambioRespuesta) Implements IPrincipalServiceAsync.ObtenerTipoCambio
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerTipoCambios(solicitud As ObtenerTipoCambiosSolicitud) As Task(Of ObtenerTipoCambiosRespuesta) Implements IPrincipalServiceAsync.ObtenerTipoCambios
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarTipoCambio(solicitud As GuardarTipoCambioSolicitud) As Task(Of GuardarTipoCambioRespuesta) Implements IPrincipalServiceAsync.GuardarTipoCambio
        Return solicitud.Ejecutar(False)
    End Function

    Public Function ObtenerAPIKeys(solicitud As ObtenerAPIKeysSolicitud) As Task(Of ObtenerAPIKeysRespuesta) Implements IPrincipalServiceAsync.ObtenerAPIKeys
        Return solicitud.Ejecutar(False)
    End Function

    Public Function GuardarAPIKey(solicitud As GuardarAPIKeySolicitud) As Task(Of GuardarAPIKeyRespuesta) Implements IPrincipalServiceAsync.GuardarAPIKey
        Return solicitud.Ejecutar(False)
    End Function

End Class
