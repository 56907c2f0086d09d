Imports System.ServiceModel

Namespace Principal.V1
''' <summary>
''' Every entity follows a paired Obtener/Guardar shape, each with its own request and response
''' types.
''' </summary>
<ServiceContract>
Public Interface IPrincipalService
    ''' <summary>
    ''' The brackets only escape the identifier; the operation name is still Login.
    ''' </summary>
    <OperationContract>
    Function [Login](solicitud As LoginSolicitud) As LoginRespuesta

    ''' <summary>
    ''' With no Name on the OperationContract, the operation name is the method name, so renaming a
    ''' method changes the contract.
    ''' </summary>
    <OperationContract>
    Function ObtenerClientes(solicitud As ObtenerClientesSolicitud) As ObtenerClientesRespuesta

    ''' <summary>
    ''' Guardar takes a single request, and the contract does not show whether it creates a record
    ''' or updates one.
    ''' </summary>
    <OperationContract>
    Function GuardarCliente(solicitud As GuardarClienteSolicitud) As GuardarClienteRespuesta

    ''' <summary>
    ''' Client files have their own Obtener/Guardar pair, separate from the client pair.
    ''' </summary>
    <OperationContract>
    Function ObtenerClienteArchivos(solicitud As ObtenerClienteArchivosSolicitud) As ObtenerClienteArchivosRespuesta

    <OperationContract>
    Function GuardarClienteArchivo(solicitud As GuardarClienteArchivoSolicitud) As GuardarClienteArchivoRespuesta

    ''' <summary>
    ''' Client programs likewise have their own pair, separate from client files.
    ''' </summary>
    <OperationContract>
    Function ObtenerClienteProgramas(solicitud As ObtenerClienteProgramasSolicitud) As ObtenerClienteProgramasRespuesta

    <OperationContract>
    Function GuardarClientePrograma(solicitud As GuardarClienteProgramaSolicitud) As GuardarClienteProgramaRespuesta

    ''' <summary>
    ''' Reading and saving logs here are distinct from the Logear operation below.
    ''' </summary>
    <OperationContract>
    Function ObtenerLogs(solicitud As ObtenerLogsSolicitud) As ObtenerLogsRespuesta

    <OperationContract>
    Function GuardarLog(solicitud As GuardarLogSolicitud) As GuardarLogRespuesta

    <OperationContract>
    Function ObtenerChangelogs(solicitud As ObtenerChangelogsSolicitud) As ObtenerChangelogsRespuesta

    <OperationContract>
    Function GuardarChangelog(solicitud As GuardarChangelogSolicitud) As GuardarChangelogRespuesta

    ''' <summary>
    ''' There are two key families: RalraLor keys here and general API keys at the end, each with
    ''' its own Obtener/Guardar pair.
    ''' </summary>
    <OperationContract>
    Function ObtenerRalraLorAPIKeys(solicitud As ObtenerRalraLorAPIKeysSolicitud) As ObtenerRalraLorAPIKeysRespuesta

    <OperationContract>
    Function GuardarRalraLorAPIKey(solicitud As GuardarRalraLorAPIKeySolicitud) As GuardarRalraLorAPIKeyRespuesta

    ''' <summary>
    ''' Logear and Login are separate operations with distinct message types. Merging or renaming
    ''' either one changes the wire contract.
    ''' </summary>
    <OperationContract>
    Function Logear(solicitud As LogearSolicitud) As LogearRespuesta

    ''' <summary>
    ''' The singular and plural exchange-rate operations are distinct, each with its own request and
    ''' response types.
    ''' </summary>
    <OperationContract>
    Function ObtenerTipoCambio(solicitud As ObtenerTipoCambioSolicitud) As ObtenerTipoCambioRespuesta

    ''' <summary>
    ''' The plural fetch has its own request type, so its parameters can differ from those of the
    ''' singular ObtenerTipoCambio.
    ''' </summary>
    <OperationContract>
    Function ObtenerTipoCambios(solicitud As ObtenerTipoCambiosSolicitud) As ObtenerTipoCambiosRespuesta

    ''' <summary>
    ''' Exchange rates have one save operation and no plural save.
    ''' </summary>
    <OperationContract>
    Function GuardarTipoCambio(solicitud As GuardarTipoCambioSolicitud) As GuardarTipoCambioRespuesta

    ''' <summary>
    ''' General API keys use the same Obtener/Guardar shape as the RalraLor keys but with distinct
    ''' message types.
    ''' </summary>
    <OperationContract>
    Function ObtenerAPIKeys(solicitud As ObtenerAPIKeysSolicitud) As ObtenerAPIKeysRespuesta

    <OperationContract>
    Function GuardarAPIKey(solicitud As GuardarAPIKeySolicitud) As GuardarAPIKeyRespuesta

End Interface

''' <summary>
''' Shares the IPrincipalService contract name. Every method must match its synchronous counterpart
''' in name and message types, and that includes [Login].
''' </summary>
<ServiceContract(Name:="IPrincipalService")>
Public Interface IPrincipalServiceAsync
    ''' <summary>
    ''' Each method here repeats one synchronous operation with a Task(Of T) result. Keep both lists
    ''' in step when adding, removing or renaming operations, or clients built on one interface will
    ''' call operations the other does not declare.
    ''' </summary>
    <OperationContract>
    Function [Login](solicitud As LoginSolicitud) As Task(Of LoginRespuesta)

    ''' <summary>
    ''' A caller using this interface awaits the same ObtenerClientes operation that the synchronous
    ''' interface declares, with the same request and response types.
    ''' </summary>
    <OperationContract>
    Function ObtenerClientes(solicitud As ObtenerClientesSolicitud) As Task(Of ObtenerClientesRespuesta)

    <OperationContract>
    Function GuardarCliente(solicitud As GuardarClienteSolicitud) As Task(Of GuardarClienteRespuesta)

    <OperationContract>
    Function ObtenerClienteArchivos(solicitud As ObtenerClienteArchivosSolicitud) As Task(Of ObtenerClienteArchivosRespuesta)

    <OperationContract>
    Function GuardarClienteArchivo(solicitud As GuardarClienteArchivoSolicitud) As Task(Of GuardarClienteArchivoRespuesta)

    <OperationContract>
    Function ObtenerClienteProgramas(solicitud As ObtenerClienteProgramasSolicitud) As Task(Of ObtenerClienteProgramasRespuesta)

    <OperationContract>
    Function GuardarClientePrograma(solicitud As GuardarClienteProgramaSolicitud) As Task(Of GuardarClienteProgramaRespuesta)

    <OperationContract>
    Function ObtenerLogs(solicitud As ObtenerLogsSolicitud) As Task(Of ObtenerLogsRespuesta)

    <OperationContract>
    Function GuardarLog(solicitud As GuardarLogSolicitud) As Task(Of GuardarLogRespuesta)

    <OperationContract>
    Function ObtenerChangelogs(solicitud As ObtenerChangelogsSolicitud) As Task(Of ObtenerChangelogsRespuesta)

    <OperationContract>
    Function GuardarChangelog(solicitud As GuardarChangelogSolicitud) As Task(Of GuardarChangelogRespuesta)

    ''' <summary>
    ''' Uses the same RalraLor key messages as the synchronous version, so changing those types
    ''' affects both interfaces.
    ''' </summary>
    <OperationContract>
    Function ObtenerRalraLorAPIKeys(solicitud As ObtenerRalraLorAPIKeysSolicitud) As Task(Of ObtenerRalraLorAPIKeysRespuesta)

    <OperationContract>
    Function GuardarRalraLorAPIKey(solicitud As GuardarRalraLorAPIKeySolicitud) As Task(Of GuardarRalraLorAPIKeyRespuesta)

    <OperationContract>
    Function Logear(solicitud As LogearSolicitud) As Task(Of LogearRespuesta)

    ''' <summary>
    ''' The singular and plural exchange-rate operations stay distinct here too, matching the
    ''' synchronous contract.
    ''' </summary>
    <OperationContract>
    Function ObtenerTipoCambio(solicitud As ObtenerTipoCambioSolicitud) As Task(Of ObtenerTipoCambioRespuesta)

    <OperationContract>
    Function ObtenerTipoCambios(solicitud As ObtenerTipoCambiosSolicitud) As Task(Of ObtenerTipoCambiosRespuesta)

    <OperationContract>
    Function GuardarTipoCambio(solicitud As GuardarTipoCambioSolicitud) As Task(Of GuardarTipoCambioRespuesta)

    <OperationContract>
    Function ObtenerAPIKeys(solicitud As ObtenerAPIKeysSolicitud) As Task(Of ObtenerAPIKeysRespuesta)

    ''' <summary>
    ''' Matches the synchronous GuardarAPIKey in name and message types, as every method here must.
    ''' </summary>
    <OperationContract>
    Function GuardarAPIKey(solicitud As GuardarAPIKeySolicitud) As Task(Of GuardarAPIKeyRespuesta)

End Interface
End Namespace
