Imports System.ServiceModel

''' <summary>
''' Versions are separate operations with their own message types, for example ObtenerRUCV1Async and
''' ObtenerRUCV2Async, or ObtenerTipoCambioV1Async and ObtenerTipoCambioV2Async. Changing one
''' version's messages leaves callers of the other untouched.
''' </summary>
<ServiceContract>
Public Interface IPelmeRiaService
    ''' <summary>
    ''' Every operation returns Task; this contract has no synchronous form.
    ''' </summary>
    <OperationContract>
    Function ObtenerCuentasRalraLorV1Async(request As SolicitudObtenerCuentasRalraLorV1) As Task(Of RespuestaObtenerCuentasRalraLorV1)

    ''' <summary>
    ''' With no Name on the OperationContract, the operation takes its name from the method, so
    ''' renaming this method also renames the operation that callers bind to.
    ''' </summary>
    <OperationContract>
    Function RecargarTransaccionRalraLorV1Async(request As SolicitudRecargarTransaccionRalraLorV1) As Task(Of RespuestaRecargarTransaccionRalraLorV1)

    ''' <summary>
    ''' Approval-method lookup has its own message pair, apart from the transaction calls around it.
    ''' </summary>
    <OperationContract>
    Function ObtenerMetodosAprobacionRalraLorV1Async(request As SolicitudObtenerMetodosAprobacionRalraLorV1) As Task(Of RespuestaObtenerMetodosAprobacionRalraLorV1)

    ''' <summary>
    ''' Creating, resending a code and confirming are three separate operations, and the contract
    ''' declares nothing that orders them, so the service and its callers must keep any required
    ''' sequence.
    ''' </summary>
    <OperationContract>
    Function CrearTransaccionRalraLorV1Async(request As SolicitudCrearTransaccionRalraLorV1) As Task(Of RespuestaCrearTransaccionRalraLorV1)

    ''' <summary>
    ''' Resending is separate from confirming, so a caller can ask for a new code without submitting
    ''' one.
    ''' </summary>
    <OperationContract>
    Function ReenviarCodigoAprobacionRalraLorV1Async(request As SolicitudReenviarCodigoAprobacionRalraLorV1) As Task(Of RespuestaReenviarCodigoAprobacionRalraLorV1)

    ''' <summary>
    ''' Confirmation takes its own request type, so changing it does not alter the creation or
    ''' resend messages.
    ''' </summary>
    <OperationContract>
    Function ConfirmarTransaccionRalraLorV1Async(request As SolicitudConfirmarTransaccionRalraLorV1) As Task(Of RespuestaConfirmarTransaccionRalraLorV1)

    ''' <summary>
    ''' Listing transactions has no paired save operation in this contract.
    ''' </summary>
    <OperationContract>
    Function ObtenerTransaccionesRalraLorV1Async(request As SolicitudObtenerTransaccionesRalraLorV1) As Task(Of RespuestaObtenerTransaccionesRalraLorV1)

    ''' <summary>
    ''' The changelog read uses a plural name, while the three write operations below use singular
    ''' names.
    ''' </summary>
    <OperationContract>
    Function ObtenerChangelogsV1Async(request As SolicitudObtenerChangelogsV1) As Task(Of RespuestaObtenerChangelogsV1)

    ''' <summary>
    ''' Changelogs, clients and client programs each use separate Nuevo, Modificar and Eliminar
    ''' operations. This differs from the single Guardar call in IPrincipalService.
    ''' </summary>
    <OperationContract>
    Function NuevoChangelogV1Async(request As SolicitudNuevoChangelogV1) As Task(Of RespuestaNuevoChangelogV1)

    ''' <summary>
    ''' Modification has its own request type, so its fields can differ from those that
    ''' NuevoChangelogV1Async accepts.
    ''' </summary>
    <OperationContract>
    Function ModificarChangelogV1Async(request As SolicitudModificarChangelogV1) As Task(Of RespuestaModificarChangelogV1)

    ''' <summary>
    ''' Deletion is its own operation, and the contract relates it to the other changelog calls only
    ''' by naming.
    ''' </summary>
    <OperationContract>
    Function EliminarChangelogV1Async(request As SolicitudEliminarChangelogV1) As Task(Of RespuestaEliminarChangelogV1)

    ''' <summary>
    ''' Several client queries exist, each named after the view it serves, and each has its own
    ''' response type. Changing one view's shape leaves the others alone.
    ''' </summary>
    <OperationContract>
    Function ObtenerClientesEnClientesViewV1Async(request As SolicitudObtenerClientesEnClientesViewV1) As Task(Of RespuestaObtenerClientesEnClientesViewV1)

    ''' <summary>
    ''' Serves the administration view with its own response shape, apart from
    ''' ObtenerClientesEnClientesViewV1Async.
    ''' </summary>
    <OperationContract>
    Function ObtenerClientesEnAdministrarClientesViewV1Async(request As SolicitudObtenerClientesEnAdministrarClientesViewV1) As Task(Of RespuestaObtenerClientesEnAdministrarClientesViewV1)

    ''' <summary>
    ''' Unlike its neighbours, this client query carries no view name.
    ''' </summary>
    <OperationContract>
    Function ObtenerClientesV1Async(request As SolicitudObtenerClientesV1) As Task(Of RespuestaObtenerClientesV1)

    ''' <summary>
    ''' Fetches one client for the update view, through its own message pair.
    ''' </summary>
    <OperationContract>
    Function ObtenerClienteEnActualizarViewV1Async(request As SolicitudObtenerClienteEnActualizarViewV1) As Task(Of RespuestaObtenerClienteEnActualizarViewV1)

    ''' <summary>
    ''' Client creation, modification and deletion follow the same three-operation pattern as the
    ''' changelog operations above.
    ''' </summary>
    <OperationContract>
    Function NuevoClienteV1Async(request As SolicitudNuevoClienteV1) As Task(Of RespuestaNuevoClienteV1)

    ''' <summary>
    ''' Each write operation returns a typed response, so even a modification yields a result
    ''' object.
    ''' </summary>
    <OperationContract>
    Function ModificarClienteV1Async(request As SolicitudModificarClienteV1) As Task(Of RespuestaModificarClienteV1)

    ''' <summary>
    ''' Removing a client and removing a client program are separate operations with separate
    ''' request types.
    ''' </summary>
    <OperationContract>
    Function EliminarClienteV1Async(request As SolicitudEliminarClienteV1) As Task(Of RespuestaEliminarClienteV1)

    ''' <summary>
    ''' Client programs get their own set of three, separate from the client operations.
    ''' </summary>
    <OperationContract>
    Function NuevoClienteProgramaV1Async(request As SolicitudNuevoClienteProgramaV1) As Task(Of RespuestaNuevoClienteProgramaV1)

    <OperationContract>
    Function ModificarClienteProgramaV1Async(request As SolicitudModificarClienteProgramaV1) As Task(Of RespuestaModificarClienteProgramaV1)

    <OperationContract>
    Function EliminarClienteProgramaV1Async(request As SolicitudEliminarClienteProgramaV1) As Task(Of RespuestaEliminarClienteProgramaV1)

    ''' <summary>
    ''' This is a different operation from [Login] in IPrincipalService, with different message
    ''' types.
    ''' </summary>
    <OperationContract>
    Function LoginV1Async(request As SolicitudLoginV1) As Task(Of RespuestaLoginV1)

    ''' <summary>
    ''' Returns through a response type of its own and shares no message with LoginV1Async.
    ''' </summary>
    <OperationContract>
    Function ObtenerContraseniaRedV1Async(request As SolicitudObtenerContraseniaRedV1) As Task(Of RespuestaObtenerContraseniaRedV1)

    ''' <summary>
    ''' Information for the update view comes from this call, apart from the Horizon version queries
    ''' near the end.
    ''' </summary>
    <OperationContract>
    Function ObtenerInformacionesActualizarViewV1Async(request As SolicitudObtenerInformacionesActualizarViewV1) As Task(Of RespuestaObtenerInformacionesActualizarViewV1)

    ''' <summary>
    ''' Reading logs for the log view is a different operation from writing them through
    ''' LogearV1Async.
    ''' </summary>
    <OperationContract>
    Function ObtenerLogsEnLogViewV1Async(request As SolicitudObtenerLogsEnLogViewV1) As Task(Of RespuestaObtenerLogsEnLogViewV1)

    ''' <summary>
    ''' Writing a log entry still returns a response object.
    ''' </summary>
    <OperationContract>
    Function LogearV1Async(request As SolicitudLogearV1) As Task(Of RespuestaLogearV1)

    ''' <summary>
    ''' Numbers, single lookup, bulk save, list validation and import are each their own operation,
    ''' so large batches don't share one message shape.
    ''' </summary>
    <OperationContract>
    Function ObtenerNumerosRUCsV1Async(request As SolicitudObtenerNumerosRUCsV1) As Task(Of RespuestaObtenerNumerosRUCsV1)

    ''' <summary>
    ''' The V1 and V2 single-RUC lookups sit side by side, so removing either one breaks only the
    ''' callers bound to it.
    ''' </summary>
    <OperationContract>
    Function ObtenerRUCV1Async(request As SolicitudObtenerRUCV1) As Task(Of RespuestaObtenerRUCV1)

    <OperationContract>
    Function ObtenerRUCV2Async(request As SolicitudObtenerRUCV2) As Task(Of RespuestaObtenerRUCV2)

    ''' <summary>
    ''' Electronic-document lookup sits among the RUC operations but has its own message pair.
    ''' </summary>
    <OperationContract>
    Function ObtenerDocumentosElectronicosV1Async(request As SolicitudObtenerDocumentosElectronicosV1) As Task(Of RespuestaObtenerDocumentosElectronicosV1)

    ''' <summary>
    ''' Saving, validating and importing are three operations, so a list can be validated before it
    ''' is saved or imported, though the contract does not require that order.
    ''' </summary>
    <OperationContract>
    Function GuardarRUCsV1Async(request As SolicitudGuardarRUCsV1) As Task(Of RespuestaGuardarRUCsV1)

    <OperationContract>
    Function ValidarRUCListV1Async(request As SolicitudValidarRUCListV1) As Task(Of RespuestaValidarRUCListV1)

    <OperationContract>
    Function ImportarRUCsV1Async(request As SolicitudImportarRUCsV1) As Task(Of RespuestaImportarRUCsV1)

    ''' <summary>
    ''' The V1 and V2 exchange-rate operations coexist in the same way as the RUC lookups.
    ''' </summary>
    <OperationContract>
    Function ObtenerTipoCambioV1Async(request As SolicitudObtenerTipoCambioV1) As Task(Of RespuestaObtenerTipoCambioV1)

    <OperationContract>
    Function ObtenerTipoCambioV2Async(request As SolicitudObtenerTipoCambioV2) As Task(Of RespuestaObtenerTipoCambioV2)

    ''' <summary>
    ''' Horizon versions have create and delete operations, but this contract has no modify
    ''' operation for them.
    ''' </summary>
    <OperationContract>
    Function NuevaVersionHorizonV1Async(request As SolicitudNuevaVersionHorizonV1) As Task(Of RespuestaNuevaVersionHorizonV1)

    <OperationContract>
    Function EliminarVersionHorizonV1Async(request As SolicitudEliminarVersionHorizonV1) As Task(Of RespuestaEliminarVersionHorizonV1)

    ''' <summary>
    ''' Two queries over Horizon versions follow, each shaped for one view.
    ''' </summary>
    <OperationContract>
    Function ObtenerVersionesHorizonEnVersionesViewV1Async(request As SolicitudObtenerVersionesHorizonEnVersionesViewV1) As Task(Of RespuestaObtenerVersionesHorizonEnVersionesViewV1)

    <OperationContract>
    Function ObtenerVersionesHorizonEnActualizarViewV1Async(request As SolicitudObtenerVersionesHorizonEnActualizarViewV1) As Task(Of RespuestaObtenerVersionesHorizonEnActualizarViewV1)

    ''' <summary>
    ''' Listing a version's files for the update view is separate from the version queries above.
    ''' </summary>
    <OperationContract>
    Function ObtenerVersionHorizonArchivosEnActualizarViewV1Async(request As SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1) As Task(Of RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1)

End Interface
