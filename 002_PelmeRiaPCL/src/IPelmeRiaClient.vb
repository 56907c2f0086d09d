' Declares the WCF contract the program uses to call a remote service: 40 request-reply
' operations, each taking a single request object and answering with a single response object. A
' channel built over this interface serialises the request into a message stamped with the
' operation's Action, waits for the reply and deserialises it into the matching response type.
' Each operation can be called either blocking or through its Begin/End pair. The pair is tied
' together by the IAsyncResult that Begin returns and End must receive. The interface itself holds
' no state; whatever connection state exists lives in the channel that implements it.
Imports System.ServiceModel

''' <summary>
''' WCF contract for the client side of the service. Name and Namespace are not set, so WCF
''' names this contract IPelmeRiaClient under the default tempuri.org namespace. Every Action is
''' given explicitly and points at IPelmeRiaService, which keeps the SOAP action headers the
''' service dispatches on independent of this interface's name. Renaming the interface leaves
''' the wire format alone. Editing any Action string makes the service stop recognising that
''' call. Each operation is declared three times: the blocking call, its Begin member and its
''' End member. Adding an operation means adding all three, with the same Action on the first
''' two. No operation sets IsOneWay, so every call is request-reply and waits for a response
''' message, even the logging one.
''' </summary>
<ServiceContract()>
Public Interface IPelmeRiaClient
    ''' <summary>
    ''' The blocking form holds the calling thread until the reply arrives. If the channel's
    ''' operation timeout expires first, WCF throws a TimeoutException instead of returning a
    ''' response. A fault sent by the service surfaces as a FaultException from this call.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerCuentasRalraLorV1")>
    Function ObtenerCuentasRalraLorV1(request As SolicitudObtenerCuentasRalraLorV1) As RespuestaObtenerCuentasRalraLorV1

    ''' <summary>
    ''' AsyncPattern pairs this method with the End method of the same suffix. WCF strips the
    ''' Begin prefix, so this is the same operation as the blocking ObtenerCuentasRalraLorV1
    ''' above, not a second one. The two must therefore keep the same Action and the same
    ''' request type; if they drift apart, the contract fails to load when a channel is built
    ''' from it. The callback is raised on a WCF I/O thread rather than the caller's thread, so
    ''' anything touching a UI must be marshalled back. asyncState is handed back unchanged
    ''' through IAsyncResult.AsyncState.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerCuentasRalraLorV1", AsyncPattern:=True)>
    Function BeginObtenerCuentasRalraLorV1(request As SolicitudObtenerCuentasRalraLorV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    ''' <summary>
    ''' WCF finds this member by name, swapping the Begin prefix for End, so it carries no attribute
    ''' of its own and must be renamed together with its Begin partner. It takes only the
    ''' IAsyncResult that BeginObtenerCuentasRalraLorV1 returned on the same channel, and blocks if
    ''' that call has not yet finished. It is where the response, a service fault or a transport
    ''' error finally surfaces.
    ''' </summary>
    Function EndObtenerCuentasRalraLorV1(result As IAsyncResult) As RespuestaObtenerCuentasRalraLorV1

    ''' <summary>
    ''' Request and response types are separate for every operation. Changing
    ''' SolicitudRecargarTransaccionRalraLorV1 or its response therefore affects only this operation
    ''' and its Begin/End forms, not the neighbouring operations that share the Transaccion wording.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/RecargarTransaccionRalraLorV1")>
    Function RecargarTransaccionRalraLorV1(request As SolicitudRecargarTransaccionRalraLorV1) As RespuestaRecargarTransaccionRalraLorV1

    ''' <summary>
    ''' Begin returns once the request has been handed to the channel. A returned IAsyncResult does
    ''' not mean the service received or processed the request; only the End member reports that.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/RecargarTransaccionRalraLorV1", AsyncPattern:=True)>
    Function BeginRecargarTransaccionRalraLorV1(request As SolicitudRecargarTransaccionRalraLorV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    ''' <summary>
    ''' Call End exactly once for each Begin. A Begin whose End is never called leaves its response
    ''' and any error unobserved.
    ''' </summary>
    Function EndRecargarTransaccionRalraLorV1(result As IAsyncResult) As RespuestaRecargarTransaccionRalraLorV1

    ''' <summary>
    ''' Action strings are compared exactly, including case and the IPelmeRiaService path segment.
    ''' The service must declare the same string for this operation to be dispatched to it.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerMetodosAprobacionRalraLorV1")>
    Function ObtenerMetodosAprobacionRalraLorV1(request As SolicitudObtenerMetodosAprobacionRalraLorV1) As RespuestaObtenerMetodosAprobacionRalraLorV1

    ''' <summary>
    ''' The callback can run before Begin returns, on the calling thread, when the call completes
    ''' synchronously. IAsyncResult.CompletedSynchronously tells the two cases apart, so callback
    ''' code must not assume the caller already holds the returned IAsyncResult.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerMetodosAprobacionRalraLorV1", AsyncPattern:=True)>
    Function BeginObtenerMetodosAprobacionRalraLorV1(request As SolicitudObtenerMetodosAprobacionRalraLorV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    ''' <summary>
    ''' The End return type must be the same as the blocking form's,
    ''' RespuestaObtenerMetodosAprobacionRalraLorV1. A mismatch stops WCF from treating the pair as
    ''' one operation, and the contract then fails to load.
    ''' </summary>
    Function EndObtenerMetodosAprobacionRalraLorV1(result As IAsyncResult) As RespuestaObtenerMetodosAprobacionRalraLorV1

    ''' <summary>
    ''' IsInitiating and IsTerminating keep their defaults on every operation here, so WCF imposes
    ''' no call order. Nothing in the contract makes CrearTransaccionRalraLorV1 come before
    ''' ConfirmarTransaccionRalraLorV1 or ReenviarCodigoAprobacionRalraLorV1; any required sequence
    ''' is kept by callers and the service.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/CrearTransaccionRalraLorV1")>
    Function CrearTransaccionRalraLorV1(request As SolicitudCrearTransaccionRalraLorV1) As RespuestaCrearTransaccionRalraLorV1

    ''' <summary>
    ''' The Begin signature is the blocking signature plus the trailing callback and asyncState
    ''' arguments. A parameter added to the blocking form must be added here in the same position,
    ''' ahead of those two.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/CrearTransaccionRalraLorV1", AsyncPattern:=True)>
    Function BeginCrearTransaccionRalraLorV1(request As SolicitudCrearTransaccionRalraLorV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndCrearTransaccionRalraLorV1(result As IAsyncResult) As RespuestaCrearTransaccionRalraLorV1

    ''' <summary>
    ''' Being request-reply, a retry after a timeout sends a second, separate request. The contract
    ''' gives no way to tell whether the first attempt reached the service.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ReenviarCodigoAprobacionRalraLorV1")>
    Function ReenviarCodigoAprobacionRalraLorV1(request As SolicitudReenviarCodigoAprobacionRalraLorV1) As RespuestaReenviarCodigoAprobacionRalraLorV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ReenviarCodigoAprobacionRalraLorV1", AsyncPattern:=True)>
    Function BeginReenviarCodigoAprobacionRalraLorV1(request As SolicitudReenviarCodigoAprobacionRalraLorV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndReenviarCodigoAprobacionRalraLorV1(result As IAsyncResult) As RespuestaReenviarCodigoAprobacionRalraLorV1

    ''' <summary>
    ''' A FaultException from the service leaves the channel usable. Other communication errors can
    ''' fault it, after which calls through any operation on that channel fail until a new channel
    ''' is created.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ConfirmarTransaccionRalraLorV1")>
    Function ConfirmarTransaccionRalraLorV1(request As SolicitudConfirmarTransaccionRalraLorV1) As RespuestaConfirmarTransaccionRalraLorV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ConfirmarTransaccionRalraLorV1", AsyncPattern:=True)>
    Function BeginConfirmarTransaccionRalraLorV1(request As SolicitudConfirmarTransaccionRalraLorV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndConfirmarTransaccionRalraLorV1(result As IAsyncResult) As RespuestaConfirmarTransaccionRalraLorV1

    ''' <summary>
    ''' With buffered transfer, WCF's default, the whole reply is read before the call returns. The
    ''' binding's maximum received message size therefore caps how large a single transaction list
    ''' can be, and a larger reply fails with a quota error rather than arriving truncated.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerTransaccionesRalraLorV1")>
    Function ObtenerTransaccionesRalraLorV1(request As SolicitudObtenerTransaccionesRalraLorV1) As RespuestaObtenerTransaccionesRalraLorV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerTransaccionesRalraLorV1", AsyncPattern:=True)>
    Function BeginObtenerTransaccionesRalraLorV1(request As SolicitudObtenerTransaccionesRalraLorV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerTransaccionesRalraLorV1(result As IAsyncResult) As RespuestaObtenerTransaccionesRalraLorV1

    ''' <summary>
    ''' The four Changelog operations are independent actions; WCF groups nothing by name. Each of
    ''' the Obtener, Nuevo, Modificar and Eliminar forms can be changed or removed without touching
    ''' the other three.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerChangelogsV1")>
    Function ObtenerChangelogsV1(request As SolicitudObtenerChangelogsV1) As RespuestaObtenerChangelogsV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerChangelogsV1", AsyncPattern:=True)>
    Function BeginObtenerChangelogsV1(request As SolicitudObtenerChangelogsV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerChangelogsV1(result As IAsyncResult) As RespuestaObtenerChangelogsV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/NuevoChangelogV1")>
    Function NuevoChangelogV1(request As SolicitudNuevoChangelogV1) As RespuestaNuevoChangelogV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/NuevoChangelogV1", AsyncPattern:=True)>
    Function BeginNuevoChangelogV1(request As SolicitudNuevoChangelogV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    ''' <summary>
    ''' As with every End member here, the response type returned matches the blocking
    ''' NuevoChangelogV1, so callers get the same object whichever form they use.
    ''' </summary>
    Function EndNuevoChangelogV1(result As IAsyncResult) As RespuestaNuevoChangelogV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ModificarChangelogV1")>
    Function ModificarChangelogV1(request As SolicitudModificarChangelogV1) As RespuestaModificarChangelogV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ModificarChangelogV1", AsyncPattern:=True)>
    Function BeginModificarChangelogV1(request As SolicitudModificarChangelogV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndModificarChangelogV1(result As IAsyncResult) As RespuestaModificarChangelogV1

    ''' <summary>
    ''' The operation name comes from the method name because no Name is set on OperationContract.
    ''' Renaming this method changes the operation name in the contract description but not the
    ''' Action, which stays fixed by the attribute.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/EliminarChangelogV1")>
    Function EliminarChangelogV1(request As SolicitudEliminarChangelogV1) As RespuestaEliminarChangelogV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/EliminarChangelogV1", AsyncPattern:=True)>
    Function BeginEliminarChangelogV1(request As SolicitudEliminarChangelogV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndEliminarChangelogV1(result As IAsyncResult) As RespuestaEliminarChangelogV1

    ''' <summary>
    ''' ObtenerClientesEnClientesViewV1, ObtenerClientesEnAdministrarClientesViewV1 and
    ''' ObtenerClientesV1 each have their own Action and their own request and response types. A
    ''' change to what one of them carries does not alter the other two.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerClientesEnClientesViewV1")>
    Function ObtenerClientesEnClientesViewV1(request As SolicitudObtenerClientesEnClientesViewV1) As RespuestaObtenerClientesEnClientesViewV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerClientesEnClientesViewV1", AsyncPattern:=True)>
    Function BeginObtenerClientesEnClientesViewV1(request As SolicitudObtenerClientesEnClientesViewV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerClientesEnClientesViewV1(result As IAsyncResult) As RespuestaObtenerClientesEnClientesViewV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerClientesEnAdministrarClientesViewV1")>
    Function ObtenerClientesEnAdministrarClientesViewV1(request As SolicitudObtenerClientesEnAdministrarClientesViewV1) As RespuestaObtenerClientesEnAdministrarClientesViewV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerClientesEnAdministrarClientesViewV1", AsyncPattern:=True)>
    Function BeginObtenerClientesEnAdministrarClientesViewV1(request As SolicitudObtenerClientesEnAdministrarClientesViewV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerClientesEnAdministrarClientesViewV1(result As IAsyncResult) As RespuestaObtenerClientesEnAdministrarClientesViewV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerClientesV1")>
    Function ObtenerClientesV1(request As SolicitudObtenerClientesV1) As RespuestaObtenerClientesV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerClientesV1", AsyncPattern:=True)>
    Function BeginObtenerClientesV1(request As SolicitudObtenerClientesV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerClientesV1(result As IAsyncResult) As RespuestaObtenerClientesV1

    ''' <summary>
    ''' This singular operation has an Action string separate from the three plural list operations
    ''' above, despite the similar names. Only the exact Action decides which service operation
    ''' runs.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerClienteEnActualizarViewV1")>
    Function ObtenerClienteEnActualizarViewV1(request As SolicitudObtenerClienteEnActualizarViewV1) As RespuestaObtenerClienteEnActualizarViewV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerClienteEnActualizarViewV1", AsyncPattern:=True)>
    Function BeginObtenerClienteEnActualizarViewV1(request As SolicitudObtenerClienteEnActualizarViewV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerClienteEnActualizarViewV1(result As IAsyncResult) As RespuestaObtenerClienteEnActualizarViewV1

    ''' <summary>
    ''' NuevoClienteV1, ModificarClienteV1 and EliminarClienteV1 are three unrelated operations as
    ''' far as WCF is concerned. Their shared naming is a convention only, and nothing checks that
    ''' they stay consistent.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/NuevoClienteV1")>
    Function NuevoClienteV1(request As SolicitudNuevoClienteV1) As RespuestaNuevoClienteV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/NuevoClienteV1", AsyncPattern:=True)>
    Function BeginNuevoClienteV1(request As SolicitudNuevoClienteV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndNuevoClienteV1(result As IAsyncResult) As RespuestaNuevoClienteV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ModificarClienteV1")>
    Function ModificarClienteV1(request As SolicitudModificarClienteV1) As RespuestaModificarClienteV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ModificarClienteV1", AsyncPattern:=True)>
    Function BeginModificarClienteV1(request As SolicitudModificarClienteV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndModificarClienteV1(result As IAsyncResult) As RespuestaModificarClienteV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/EliminarClienteV1")>
    Function EliminarClienteV1(request As SolicitudEliminarClienteV1) As RespuestaEliminarClienteV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/EliminarClienteV1", AsyncPattern:=True)>
    Function BeginEliminarClienteV1(request As SolicitudEliminarClienteV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    ''' <summary>
    ''' When reached from the completion callback, this End call returns without blocking, since the
    ''' call has completed by then. Called earlier, it waits on the caller's thread.
    ''' </summary>
    Function EndEliminarClienteV1(result As IAsyncResult) As RespuestaEliminarClienteV1

    ''' <summary>
    ''' The ClientePrograma operations mirror the Cliente ones above in shape but use their own
    ''' Actions and types. Editing one set leaves the other untouched.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/NuevoClienteProgramaV1")>
    Function NuevoClienteProgramaV1(request As SolicitudNuevoClienteProgramaV1) As RespuestaNuevoClienteProgramaV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/NuevoClienteProgramaV1", AsyncPattern:=True)>
    Function BeginNuevoClienteProgramaV1(request As SolicitudNuevoClienteProgramaV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndNuevoClienteProgramaV1(result As IAsyncResult) As RespuestaNuevoClienteProgramaV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ModificarClienteProgramaV1")>
    Function ModificarClienteProgramaV1(request As SolicitudModificarClienteProgramaV1) As RespuestaModificarClienteProgramaV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ModificarClienteProgramaV1", AsyncPattern:=True)>
    Function BeginModificarClienteProgramaV1(request As SolicitudModificarClienteProgramaV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndModificarClienteProgramaV1(result As IAsyncResult) As RespuestaModificarClienteProgramaV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/EliminarClienteProgramaV1")>
    Function EliminarClienteProgramaV1(request As SolicitudEliminarClienteProgramaV1) As RespuestaEliminarClienteProgramaV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/EliminarClienteProgramaV1", AsyncPattern:=True)>
    Function BeginEliminarClienteProgramaV1(request As SolicitudEliminarClienteProgramaV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndEliminarClienteProgramaV1(result As IAsyncResult) As RespuestaEliminarClienteProgramaV1

    ''' <summary>
    ''' LoginV1 and LogearV1 further down are different operations with different Actions and types.
    ''' They are easy to confuse by name, but nothing in the contract links them.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/LoginV1")>
    Function LoginV1(request As SolicitudLoginV1) As RespuestaLoginV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/LoginV1", AsyncPattern:=True)>
    Function BeginLoginV1(request As SolicitudLoginV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndLoginV1(result As IAsyncResult) As RespuestaLoginV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerContraseniaRedV1")>
    Function ObtenerContraseniaRedV1(request As SolicitudObtenerContraseniaRedV1) As RespuestaObtenerContraseniaRedV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerContraseniaRedV1", AsyncPattern:=True)>
    Function BeginObtenerContraseniaRedV1(request As SolicitudObtenerContraseniaRedV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerContraseniaRedV1(result As IAsyncResult) As RespuestaObtenerContraseniaRedV1

    ''' <summary>
    ''' The ActualizarView operations (this one, ObtenerClienteEnActualizarViewV1 and the Horizon
    ''' ones near the end) are separate calls. The contract offers no combined call, so a caller
    ''' that needs several of them makes one round trip per operation.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerInformacionesActualizarViewV1")>
    Function ObtenerInformacionesActualizarViewV1(request As SolicitudObtenerInformacionesActualizarViewV1) As RespuestaObtenerInformacionesActualizarViewV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerInformacionesActualizarViewV1", AsyncPattern:=True)>
    Function BeginObtenerInformacionesActualizarViewV1(request As SolicitudObtenerInformacionesActualizarViewV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerInformacionesActualizarViewV1(result As IAsyncResult) As RespuestaObtenerInformacionesActualizarViewV1

    ''' <summary>
    ''' ObtenerLogsEnLogViewV1 is its own action, independent of LogearV1. Changing the request or
    ''' response shape of one does not affect the other.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerLogsEnLogViewV1")>
    Function ObtenerLogsEnLogViewV1(request As SolicitudObtenerLogsEnLogViewV1) As RespuestaObtenerLogsEnLogViewV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerLogsEnLogViewV1", AsyncPattern:=True)>
    Function BeginObtenerLogsEnLogViewV1(request As SolicitudObtenerLogsEnLogViewV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerLogsEnLogViewV1(result As IAsyncResult) As RespuestaObtenerLogsEnLogViewV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/LogearV1")>
    Function LogearV1(request As SolicitudLogearV1) As RespuestaLogearV1

    ''' <summary>
    ''' The Begin form lets a caller send the entry without holding its own thread while the reply
    ''' is awaited. The reply, or any error, still has to be collected through EndLogearV1.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/LogearV1", AsyncPattern:=True)>
    Function BeginLogearV1(request As SolicitudLogearV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndLogearV1(result As IAsyncResult) As RespuestaLogearV1

    ''' <summary>
    ''' ObtenerNumerosRUCsV1, the two ObtenerRUC versions, GuardarRUCsV1, ValidarRUCListV1 and
    ''' ImportarRUCsV1 are all distinct operations. Each has its own Action, so the RUC-related
    ''' calls can be versioned one at a time.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerNumerosRUCsV1")>
    Function ObtenerNumerosRUCsV1(request As SolicitudObtenerNumerosRUCsV1) As RespuestaObtenerNumerosRUCsV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerNumerosRUCsV1", AsyncPattern:=True)>
    Function BeginObtenerNumerosRUCsV1(request As SolicitudObtenerNumerosRUCsV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerNumerosRUCsV1(result As IAsyncResult) As RespuestaObtenerNumerosRUCsV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerRUCV1")>
    Function ObtenerRUCV1(request As SolicitudObtenerRUCV1) As RespuestaObtenerRUCV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerRUCV1", AsyncPattern:=True)>
    Function BeginObtenerRUCV1(request As SolicitudObtenerRUCV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerRUCV1(result As IAsyncResult) As RespuestaObtenerRUCV1

    ''' <summary>
    ''' ObtenerRUCV2 is an additional operation, not a replacement: it has its own Action and its
    ''' own request and response types, and ObtenerRUCV1 stays callable. A service that exposes only
    ''' ObtenerRUCV1 rejects this Action while V1 keeps working.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerRUCV2")>
    Function ObtenerRUCV2(request As SolicitudObtenerRUCV2) As RespuestaObtenerRUCV2

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerRUCV2", AsyncPattern:=True)>
    Function BeginObtenerRUCV2(request As SolicitudObtenerRUCV2, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerRUCV2(result As IAsyncResult) As RespuestaObtenerRUCV2

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerDocumentosElectronicosV1")>
    Function ObtenerDocumentosElectronicosV1(request As SolicitudObtenerDocumentosElectronicosV1) As RespuestaObtenerDocumentosElectronicosV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerDocumentosElectronicosV1", AsyncPattern:=True)>
    Function BeginObtenerDocumentosElectronicosV1(request As SolicitudObtenerDocumentosElectronicosV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerDocumentosElectronicosV1(result As IAsyncResult) As RespuestaObtenerDocumentosElectronicosV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/GuardarRUCsV1")>
    Function GuardarRUCsV1(request As SolicitudGuardarRUCsV1) As RespuestaGuardarRUCsV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/GuardarRUCsV1", AsyncPattern:=True)>
    Function BeginGuardarRUCsV1(request As SolicitudGuardarRUCsV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndGuardarRUCsV1(result As IAsyncResult) As RespuestaGuardarRUCsV1

    ''' <summary>
    ''' The contract carries nothing from one call to the next. Any link between ValidarRUCListV1
    ''' and the later ImportarRUCsV1 has to travel in the request objects or be kept by the service.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ValidarRUCListV1")>
    Function ValidarRUCListV1(request As SolicitudValidarRUCListV1) As RespuestaValidarRUCListV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ValidarRUCListV1", AsyncPattern:=True)>
    Function BeginValidarRUCListV1(request As SolicitudValidarRUCListV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndValidarRUCListV1(result As IAsyncResult) As RespuestaValidarRUCListV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ImportarRUCsV1")>
    Function ImportarRUCsV1(request As SolicitudImportarRUCsV1) As RespuestaImportarRUCsV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ImportarRUCsV1", AsyncPattern:=True)>
    Function BeginImportarRUCsV1(request As SolicitudImportarRUCsV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndImportarRUCsV1(result As IAsyncResult) As RespuestaImportarRUCsV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerTipoCambioV1")>
    Function ObtenerTipoCambioV1(request As SolicitudObtenerTipoCambioV1) As RespuestaObtenerTipoCambioV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerTipoCambioV1", AsyncPattern:=True)>
    Function BeginObtenerTipoCambioV1(request As SolicitudObtenerTipoCambioV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerTipoCambioV1(result As IAsyncResult) As RespuestaObtenerTipoCambioV1

    ''' <summary>
    ''' Like the RUC pair, both TipoCambio versions stay on the contract side by side with separate
    ''' Actions and types. Callers choose a version by which method they call, and removing V1 would
    ''' break every caller still using it.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerTipoCambioV2")>
    Function ObtenerTipoCambioV2(request As SolicitudObtenerTipoCambioV2) As RespuestaObtenerTipoCambioV2

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerTipoCambioV2", AsyncPattern:=True)>
    Function BeginObtenerTipoCambioV2(request As SolicitudObtenerTipoCambioV2, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerTipoCambioV2(result As IAsyncResult) As RespuestaObtenerTipoCambioV2

    ''' <summary>
    ''' NuevaVersionHorizonV1 and EliminarVersionHorizonV1 are separate request-reply calls. The
    ''' contract does not tie a deletion to an earlier creation, so matching one to the other relies
    ''' on the request contents.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/NuevaVersionHorizonV1")>
    Function NuevaVersionHorizonV1(request As SolicitudNuevaVersionHorizonV1) As RespuestaNuevaVersionHorizonV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/NuevaVersionHorizonV1", AsyncPattern:=True)>
    Function BeginNuevaVersionHorizonV1(request As SolicitudNuevaVersionHorizonV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndNuevaVersionHorizonV1(result As IAsyncResult) As RespuestaNuevaVersionHorizonV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/EliminarVersionHorizonV1")>
    Function EliminarVersionHorizonV1(request As SolicitudEliminarVersionHorizonV1) As RespuestaEliminarVersionHorizonV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/EliminarVersionHorizonV1", AsyncPattern:=True)>
    Function BeginEliminarVersionHorizonV1(request As SolicitudEliminarVersionHorizonV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndEliminarVersionHorizonV1(result As IAsyncResult) As RespuestaEliminarVersionHorizonV1

    ''' <summary>
    ''' The two ObtenerVersionesHorizon operations differ only by the view named in them. At the
    ''' contract level they are distinct Actions with distinct types, so each can change
    ''' independently.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerVersionesHorizonEnVersionesViewV1")>
    Function ObtenerVersionesHorizonEnVersionesViewV1(request As SolicitudObtenerVersionesHorizonEnVersionesViewV1) As RespuestaObtenerVersionesHorizonEnVersionesViewV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerVersionesHorizonEnVersionesViewV1", AsyncPattern:=True)>
    Function BeginObtenerVersionesHorizonEnVersionesViewV1(request As SolicitudObtenerVersionesHorizonEnVersionesViewV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerVersionesHorizonEnVersionesViewV1(result As IAsyncResult) As RespuestaObtenerVersionesHorizonEnVersionesViewV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerVersionesHorizonEnActualizarViewV1")>
    Function ObtenerVersionesHorizonEnActualizarViewV1(request As SolicitudObtenerVersionesHorizonEnActualizarViewV1) As RespuestaObtenerVersionesHorizonEnActualizarViewV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerVersionesHorizonEnActualizarViewV1", AsyncPattern:=True)>
    Function BeginObtenerVersionesHorizonEnActualizarViewV1(request As SolicitudObtenerVersionesHorizonEnActualizarViewV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    Function EndObtenerVersionesHorizonEnActualizarViewV1(result As IAsyncResult) As RespuestaObtenerVersionesHorizonEnActualizarViewV1

    ''' <summary>
    ''' The blocking form and its Begin member must keep this same Action and request type, as every
    ''' pair above does, so that WCF merges them into one operation.
    ''' </summary>
    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerVersionHorizonArchivosEnActualizarViewV1")>
    Function ObtenerVersionHorizonArchivosEnActualizarViewV1(request As SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1) As RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1

    <OperationContract(Action:="http://tempuri.org/IPelmeRiaService/ObtenerVersionHorizonArchivosEnActualizarViewV1", AsyncPattern:=True)>
    Function BeginObtenerVersionHorizonArchivosEnActualizarViewV1(request As SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult

    ''' <summary>
    ''' The End member takes only the IAsyncResult and has no out or ref parameters, matching the
    ''' blocking form, which returns everything in
    ''' RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1.
    ''' </summary>
    Function EndObtenerVersionHorizonArchivosEnActualizarViewV1(result As IAsyncResult) As RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1
End Interface
