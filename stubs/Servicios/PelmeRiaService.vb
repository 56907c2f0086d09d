' Stand-in for the PelmeRia web service (the real server can't be had): every operation of the
' library's own contract runs the library's own request locally against MariaDB, prompts included.
Public Class PelmeRiaService
    Implements IPelmeRiaService

    Public Function ObtenerCuentasRalraLorV1Async(request As SolicitudObtenerCuentasRalraLorV1) As Task(Of RespuestaObtenerCuentasRalraLorV1) Implements IPelmeRiaService.ObtenerCuentasRalraLorV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function RecargarTransaccionRalraLorV1Async(request As SolicitudRecargarTransaccionRalraLorV1) As Task(Of RespuestaRecargarTransaccionRalraLorV1) Implements IPelmeRiaService.RecargarTransaccionRalraLorV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerMetodosAprobacionRalraLorV1Async(request As SolicitudObtenerMetodosAprobacionRalraLorV1) As Task(Of RespuestaObtenerMetodosAprobacionRalraLorV1) Implements IPelmeRiaService.ObtenerMetodosAprobacionRalraLorV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function CrearTransaccionRalraLorV1Async(request As SolicitudCrearTransaccionRalraLorV1) As Task(Of RespuestaCrearTransaccionRalraLorV1) Implements IPelmeRiaService.CrearTransaccionRalraLorV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ReenviarCodigoAprobacionRalraLorV1Async(request As SolicitudReenviarCodigoAprobacionRalraLorV1) As Task(Of RespuestaReenviarCodigoAprobacionRalraLorV1) Implements IPelmeRiaService.ReenviarCodigoAprobacionRalraLorV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ConfirmarTransaccionRalraLorV1Async(request As SolicitudConfirmarTransaccionRalraLorV1) As Task(Of RespuestaConfirmarTransaccionRalraLorV1) Implements IPelmeRiaService.ConfirmarTransaccionRalraLorV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerTransaccionesRalraLorV1Async(request As SolicitudObtenerTransaccionesRalraLorV1) As Task(Of RespuestaObtenerTransaccionesRalraLorV1) Implements IPelmeRiaService.ObtenerTransaccionesRalraLorV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerChangelogsV1Async(request As SolicitudObtenerChangelogsV1) As Task(Of RespuestaObtenerChangelogsV1) Implements IPelmeRiaService.ObtenerChangelogsV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function NuevoChangelogV1Async(request As SolicitudNuevoChangelogV1) As Task(Of RespuestaNuevoChangelogV1) Implements IPelmeRiaService.NuevoChangelogV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ModificarChangelogV1Async(request As SolicitudModificarChangelogV1) As Task(Of RespuestaModificarChangelogV1) Implements IPelmeRiaService.ModificarChangelogV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function EliminarChangelogV1Async(request As SolicitudEliminarChangelogV1) As Task(Of RespuestaEliminarChangelogV1) Implements IPelmeRiaService.EliminarChangelogV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerClientesEnClientesViewV1Async(request As SolicitudObtenerClientesEnClientesViewV1) As Task(Of RespuestaObtenerClientesEnClientesViewV1) Implements IPelmeRiaService.ObtenerClientesEnClientesViewV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerClientesEnAdministrarClientesViewV1Async(request As SolicitudObtenerClientesEnAdministrarClientesViewV1) As Task(Of RespuestaObtenerClientesEnAdministrarClientesViewV1) Implements IPelmeRiaService.ObtenerClientesEnAdministrarClientesViewV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerClientesV1Async(request As SolicitudObtenerClientesV1) As Task(Of RespuestaObtenerClientesV1) Implements IPelmeRiaService.ObtenerClientesV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerClienteEnActualizarViewV1Async(request As SolicitudObtenerClienteEnActualizarViewV1) As Task(Of RespuestaObtenerClienteEnActualizarViewV1) Implements IPelmeRiaService.ObtenerClienteEnActualizarViewV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function NuevoClienteV1Async(request As SolicitudNuevoClienteV1) As Task(Of RespuestaNuevoClienteV1) Implements IPelmeRiaService.NuevoClienteV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ModificarClienteV1Async(request As SolicitudModificarClienteV1) As Task(Of RespuestaModificarClienteV1) Implements IPelmeRiaService.ModificarClienteV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function EliminarClienteV1Async(request As SolicitudEliminarClienteV1) As Task(Of RespuestaEliminarClienteV1) Implements IPelmeRiaService.EliminarClienteV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function NuevoClienteProgramaV1Async(request As SolicitudNuevoClienteProgramaV1) As Task(Of RespuestaNuevoClienteProgramaV1) Implements IPelmeRiaService.NuevoClienteProgramaV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ModificarClienteProgramaV1Async(request As SolicitudModificarClienteProgramaV1) As Task(Of RespuestaModificarClienteProgramaV1) Implements IPelmeRiaService.ModificarClienteProgramaV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function EliminarClienteProgramaV1Async(request As SolicitudEliminarClienteProgramaV1) As Task(Of RespuestaEliminarClienteProgramaV1) Implements IPelmeRiaService.EliminarClienteProgramaV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function LoginV1Async(request As SolicitudLoginV1) As Task(Of RespuestaLoginV1) Implements IPelmeRiaService.LoginV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerContraseniaRedV1Async(request As SolicitudObtenerContraseniaRedV1) As Task(Of RespuestaObtenerContraseniaRedV1) Implements IPelmeRiaService.ObtenerContraseniaRedV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerInformacionesActualizarViewV1Async(request As SolicitudObtenerInformacionesActualizarViewV1) As Task(Of RespuestaObtenerInformacionesActualizarViewV1) Implements IPelmeRiaService.ObtenerInformacionesActualizarViewV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerLogsEnLogViewV1Async(request As SolicitudObtenerLogsEnLogViewV1) As Task(Of RespuestaObtenerLogsEnLogViewV1) Implements IPelmeRiaService.ObtenerLogsEnLogViewV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function LogearV1Async(request As SolicitudLogearV1) As Task(Of RespuestaLogearV1) Implements IPelmeRiaService.LogearV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerNumerosRUCsV1Async(request As SolicitudObtenerNumerosRUCsV1) As Task(Of RespuestaObtenerNumerosRUCsV1) Implements IPelmeRiaService.ObtenerNumerosRUCsV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerRUCV1Async(request As SolicitudObtenerRUCV1) As Task(Of RespuestaObtenerRUCV1) Implements IPelmeRiaService.ObtenerRUCV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerRUCV2Async(request As SolicitudObtenerRUCV2) As Task(Of RespuestaObtenerRUCV2) Implements IPelmeRiaService.ObtenerRUCV2Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerDocumentosElectronicosV1Async(request As SolicitudObtenerDocumentosElectronicosV1) As Task(Of RespuestaObtenerDocumentosElectronicosV1) Implements IPelmeRiaService.ObtenerDocumentosElectronicosV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function GuardarRUCsV1Async(request As SolicitudGuardarRUCsV1) As Task(Of RespuestaGuardarRUCsV1) Implements IPelmeRiaService.GuardarRUCsV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ValidarRUCListV1Async(request As SolicitudValidarRUCListV1) As Task(Of RespuestaValidarRUCListV1) Implements IPelmeRiaService.ValidarRUCListV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ImportarRUCsV1Async(request As SolicitudImportarRUCsV1) As Task(Of RespuestaImportarRUCsV1) Implements IPelmeRiaService.ImportarRUCsV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerTipoCambioV1Async(request As SolicitudObtenerTipoCambioV1) As Task(Of RespuestaObtenerTipoCambioV1) Implements IPelmeRiaService.ObtenerTipoCambioV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerTipoCambioV2Async(request As SolicitudObtenerTipoCambioV2) As Task(Of RespuestaObtenerTipoCambioV2) Implements IPelmeRiaService.ObtenerTipoCambioV2Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function NuevaVersionHorizonV1Async(request As SolicitudNuevaVersionHorizonV1) As Task(Of RespuestaNuevaVersionHorizonV1) Implements IPelmeRiaService.NuevaVersionHorizonV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function EliminarVersionHorizonV1Async(request As SolicitudEliminarVersionHorizonV1) As Task(Of RespuestaEliminarVersionHorizonV1) Implements IPelmeRiaService.EliminarVersionHorizonV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerVersionesHorizonEnVersionesViewV1Async(request As SolicitudObtenerVersionesHorizonEnVersionesViewV1) As Task(Of RespuestaObtenerVersionesHorizonEnVersionesViewV1) Implements IPelmeRiaService.ObtenerVersionesHorizonEnVersionesViewV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerVersionesHorizonEnActualizarViewV1Async(request As SolicitudObtenerVersionesHorizonEnActualizarViewV1) As Task(Of RespuestaObtenerVersionesHorizonEnActualizarViewV1) Implements IPelmeRiaService.ObtenerVersionesHorizonEnActualizarViewV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

    Public Function ObtenerVersionHorizonArchivosEnActualizarViewV1Async(request As SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1) As Task(Of RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1) Implements IPelmeRiaService.ObtenerVersionHorizonArchivosEnActualizarViewV1Async
        Return request.Operacion().WithConnection(Conexion.BaseDatos).ExecuteAsync(False)
    End Function

End Class
