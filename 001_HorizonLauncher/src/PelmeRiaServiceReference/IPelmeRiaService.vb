' Declares the client-side WCF service contract through which the launcher calls the PelmeRia
' service. Each operation is request-reply: it takes one Solicitud object named request and
' returns the matching Respuesta object. Every operation is declared twice, as a blocking method
' and as a Task-returning Async method, with identical Action and ReplyAction strings, so WCF
' treats the pair as a single wire operation and the caller picks the form that suits its thread.
' The contract holds no state, and no attribute sets sessions, initiating or terminating
' operations, so any ordering between calls lives in the server and the callers. The
' ConfigurationName links the interface to the client endpoint in configuration.
Option Strict On
Option Explicit On


Namespace PelmeRiaServiceReference
    
    ''' <summary>
    ''' GeneratedCodeAttribute marks the interface as output of the System.ServiceModel code
    ''' generator. ServiceContractAttribute sets only ConfigurationName, so the contract's XML
    ''' namespace and name keep WCF's defaults, the tempuri namespace and the interface name. That
    ''' is why every Action below begins with that namespace followed by IPelmeRiaService. The
    ''' ConfigurationName string must equal the contract value of a client endpoint in the
    ''' application configuration, or creating a client from configuration fails because no endpoint
    ''' can be found.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="PelmeRiaServiceReference.IPelmeRiaService")>  _
    Public Interface IPelmeRiaService
        
        ''' <summary>
        ''' Each Action is built as contract namespace, then contract name, then operation name, and
        ''' each ReplyAction is the same string with Response appended; here the reply ends in
        ''' ObtenerCuentasRalraLorV1Response. The server picks the method to run by an exact match
        ''' on Action, so changing even one character sends the call to no operation and returns an
        ''' action-not-supported fault. IsOneWay is not set, so the caller waits for a reply
        ''' message.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerCuentasRalraLorV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerCuentasRalraLorV1Response")>  _
        Function ObtenerCuentasRalraLorV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerCuentasRalraLorV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerCuentasRalraLorV1
        
        ''' <summary>
        ''' This Async form carries exactly the same Action and ReplyAction as the blocking form
        ''' above, and that is how WCF pairs the two into one operation. It sends the same request
        ''' message, and the returned Task completes when the reply arrives. If the strings of the
        ''' pair ever diverge, WCF rejects the contract with an error when it loads the contract
        ''' description, before any call is made.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerCuentasRalraLorV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerCuentasRalraLorV1Response")>  _
        Function ObtenerCuentasRalraLorV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerCuentasRalraLorV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerCuentasRalraLorV1)
        
        ''' <summary>
        ''' RecargarTransaccionRalraLorV1 is one of seven operations carrying the RalraLor suffix,
        ''' next to ObtenerCuentas, ObtenerMetodosAprobacion, CrearTransaccion,
        ''' ReenviarCodigoAprobacion, ConfirmarTransaccion and ObtenerTransacciones. Each of the
        ''' seven has its own request and response type, so no message type is shared among them,
        ''' and changing one type's shape touches only its own pair of methods here.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/RecargarTransaccionRalraLorV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/RecargarTransaccionRalraLorV1Response")>  _
        Function RecargarTransaccionRalraLorV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudRecargarTransaccionRalraLorV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaRecargarTransaccionRalraLorV1
        
        ''' <summary>
        ''' From a UI thread, await this form so the thread is not blocked while the message
        ''' travels. The wire operation is the same as the blocking one, so the server needs no
        ''' separate asynchronous endpoint to serve it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/RecargarTransaccionRalraLorV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/RecargarTransaccionRalraLorV1Response")>  _
        Function RecargarTransaccionRalraLorV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudRecargarTransaccionRalraLorV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaRecargarTransaccionRalraLorV1)
        
        ''' <summary>
        ''' As everywhere in this contract, the request is a single object rather than a parameter
        ''' list. Fields added to SolicitudObtenerMetodosAprobacionRalraLorV1 therefore leave this
        ''' method signature unchanged, and call sites keep compiling.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerMetodosAprobacionRalraLorV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerMetodosAprobacionRalraLorV1Response")>  _
        Function ObtenerMetodosAprobacionRalraLorV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerMetodosAprobacionRalraLorV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerMetodosAprobacionRalraLorV1
        
        ''' <summary>
        ''' Interface members have no body. At run time the channel factory supplies a proxy that
        ''' implements them, so calling either form on a channel that is closed or faulted raises
        ''' the communication error from that proxy, not from any code declared here.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerMetodosAprobacionRalraLorV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerMetodosAprobacionRalraLorV1Response")>  _
        Function ObtenerMetodosAprobacionRalraLorV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerMetodosAprobacionRalraLorV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerMetodosAprobacionRalraLorV1)
        
        ''' <summary>
        ''' CrearTransaccionRalraLorV1 has no V2 sibling in this contract, unlike ObtenerRUC and
        ''' ObtenerTipoCambio. Adding a second version would mean a new pair of methods with its own
        ''' Action and message types, which leaves this pair untouched for callers that still use
        ''' it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/CrearTransaccionRalraLorV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/CrearTransaccionRalraLorV1Response")>  _
        Function CrearTransaccionRalraLorV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudCrearTransaccionRalraLorV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaCrearTransaccionRalraLorV1
        
        ''' <summary>
        ''' Faults sent back by the server, and communication failures, reach the caller when the
        ''' returned Task is awaited. A try block therefore has to enclose the await, not only the
        ''' line that starts the call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/CrearTransaccionRalraLorV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/CrearTransaccionRalraLorV1Response")>  _
        Function CrearTransaccionRalraLorV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudCrearTransaccionRalraLorV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaCrearTransaccionRalraLorV1)
        
        ''' <summary>
        ''' None of the attributes sets a time limit, so how long this call waits for its reply
        ''' comes from the binding's send timeout in configuration. When that time runs out, the
        ''' blocking form throws a TimeoutException and the channel can no longer be used.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ReenviarCodigoAprobacionRalraLorV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ReenviarCodigoAprobacionRalraLorV1Response")>  _
        Function ReenviarCodigoAprobacionRalraLorV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudReenviarCodigoAprobacionRalraLorV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaReenviarCodigoAprobacionRalraLorV1
        
        ''' <summary>
        ''' The Task form is bound by the same send timeout as the blocking form. When the timeout
        ''' expires, the Task faults with that TimeoutException instead of the exception being
        ''' thrown at the call site.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ReenviarCodigoAprobacionRalraLorV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ReenviarCodigoAprobacionRalraLorV1Response")>  _
        Function ReenviarCodigoAprobacionRalraLorV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudReenviarCodigoAprobacionRalraLorV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaReenviarCodigoAprobacionRalraLorV1)
        
        ''' <summary>
        ''' Nothing in the contract makes ConfirmarTransaccionRalraLorV1 depend on an earlier
        ''' CrearTransaccionRalraLorV1: no SessionMode is set, and no operation is marked as
        ''' initiating or terminating. Any required order between the two is enforced, if at all,
        ''' only by the server and by the code that calls them.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ConfirmarTransaccionRalraLorV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ConfirmarTransaccionRalraLorV1Response")>  _
        Function ConfirmarTransaccionRalraLorV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudConfirmarTransaccionRalraLorV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaConfirmarTransaccionRalraLorV1
        
        ''' <summary>
        ''' When one operation must follow another, await the first Task before sending the second
        ''' request. Over a binding without sessions, two calls started without awaiting may be
        ''' processed by the server in either order.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ConfirmarTransaccionRalraLorV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ConfirmarTransaccionRalraLorV1Response")>  _
        Function ConfirmarTransaccionRalraLorV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudConfirmarTransaccionRalraLorV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaConfirmarTransaccionRalraLorV1)
        
        ''' <summary>
        ''' Read operations such as this one are declared exactly like writes. Nothing here marks an
        ''' operation as idempotent, so retrying after a timeout resends the full request, and the
        ''' server receives it a second time.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerTransaccionesRalraLorV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerTransaccionesRalraLorV1Response")>  _
        Function ObtenerTransaccionesRalraLorV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerTransaccionesRalraLorV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTransaccionesRalraLorV1
        
        ''' <summary>
        ''' The Task's result is the RespuestaObtenerTransaccionesRalraLorV1 deserialized from the
        ''' reply. The Task carries nothing from the request, so a caller that needs the request's
        ''' values afterwards must keep its own reference to the request object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerTransaccionesRalraLorV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerTransaccionesRalraLorV1Response")>  _
        Function ObtenerTransaccionesRalraLorV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerTransaccionesRalraLorV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTransaccionesRalraLorV1)
        
        ''' <summary>
        ''' This is the first of four Changelog operations: Obtener, Nuevo, Modificar and Eliminar.
        ''' Each has its own Action, and the server tells them apart only by that string, never by
        ''' what the request body contains.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerChangelogsV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerChangelogsV1Response")>  _
        Function ObtenerChangelogsV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerChangelogsV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerChangelogsV1
        
        ''' <summary>
        ''' The asynchronous counterpart of ObtenerChangelogsV1. Its return type wraps the same
        ''' response type in a Task, so code moved from the blocking form to this one only has to
        ''' await the result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerChangelogsV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerChangelogsV1Response")>  _
        Function ObtenerChangelogsV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerChangelogsV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerChangelogsV1)
        
        ''' <summary>
        ''' NuevoChangelogV1 takes its own request type rather than reusing the Modificar one. A
        ''' field added for creation does not appear in the modification request unless it is added
        ''' to that type too.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/NuevoChangelogV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/NuevoChangelogV1Response")>  _
        Function NuevoChangelogV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevoChangelogV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoChangelogV1
        
        ''' <summary>
        ''' Starting this call and never awaiting the Task still sends the message, but any fault
        ''' the server returns then goes unobserved, and the caller never learns whether the
        ''' creation succeeded.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/NuevoChangelogV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/NuevoChangelogV1Response")>  _
        Function NuevoChangelogV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevoChangelogV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoChangelogV1)
        
        ''' <summary>
        ''' ModificarChangelogV1 is separate from NuevoChangelogV1 on the wire: each has a distinct
        ''' Action and a distinct pair of types. Nothing in the contract turns a modification into a
        ''' creation or the other way round.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ModificarChangelogV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ModificarChangelogV1Response")>  _
        Function ModificarChangelogV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudModificarChangelogV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarChangelogV1
        
        ''' <summary>
        ''' The Task-based variant of ModificarChangelogV1, with the same message on the wire and
        ''' the same Action and ReplyAction strings as the blocking method above.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ModificarChangelogV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ModificarChangelogV1Response")>  _
        Function ModificarChangelogV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudModificarChangelogV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarChangelogV1)
        
        ''' <summary>
        ''' EliminarChangelogV1 returns a RespuestaEliminarChangelogV1 object rather than nothing.
        ''' Callers therefore get a reply body to inspect after the deletion request, and the call
        ''' is never fire-and-forget.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/EliminarChangelogV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/EliminarChangelogV1Response")>  _
        Function EliminarChangelogV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarChangelogV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarChangelogV1
        
        ''' <summary>
        ''' Awaiting this Task finishes the Changelog group. As with its siblings, a failure shows
        ''' up as a faulted Task, not as an error in the response object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/EliminarChangelogV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/EliminarChangelogV1Response")>  _
        Function EliminarChangelogV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarChangelogV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarChangelogV1)
        
        ''' <summary>
        ''' ObtenerClientesEnClientesViewV1 and ObtenerClientesV1 below have different Actions and
        ''' different request and response types. The two cannot be swapped at a call site even
        ''' though both names begin with ObtenerClientes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerClientesEnClientesViewV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerClientesEnClientesViewV1Response")>  _
        Function ObtenerClientesEnClientesViewV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerClientesEnClientesViewV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClientesEnClientesViewV1
        
        ''' <summary>
        ''' The Task form of ObtenerClientesEnClientesViewV1. It must stay paired with the blocking
        ''' declaration above by identical Action and ReplyAction strings.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerClientesEnClientesViewV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerClientesEnClientesViewV1Response")>  _
        Function ObtenerClientesEnClientesViewV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerClientesEnClientesViewV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClientesEnClientesViewV1)
        
        ''' <summary>
        ''' ObtenerClientesV1 is its own operation, with its own request and response types. Code
        ''' written against ObtenerClientesEnClientesViewV1 responses does not compile against this
        ''' pair.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerClientesV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerClientesV1Response")>  _
        Function ObtenerClientesV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerClientesV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClientesV1
        
        ''' <summary>
        ''' The asynchronous counterpart of ObtenerClientesV1; it produces the same reply message
        ''' and returns it wrapped in a Task.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerClientesV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerClientesV1Response")>  _
        Function ObtenerClientesV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerClientesV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClientesV1)
        
        ''' <summary>
        ''' The names of ObtenerClienteEnActualizarViewV1, ObtenerInformacionesActualizarViewV1,
        ''' ObtenerVersionesHorizonEnActualizarViewV1 and
        ''' ObtenerVersionHorizonArchivosEnActualizarViewV1 share ActualizarView. Each is still a
        ''' separate operation with its own Action, and no call among them requires another to come
        ''' first.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerClienteEnActualizarViewV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerClienteEnActualizarViewV1Response")>  _
        Function ObtenerClienteEnActualizarViewV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerClienteEnActualizarViewV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClienteEnActualizarViewV1
        
        ''' <summary>
        ''' Awaiting this Task keeps the calling thread free while the reply for
        ''' ObtenerClienteEnActualizarViewV1 is fetched.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerClienteEnActualizarViewV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerClienteEnActualizarViewV1Response")>  _
        Function ObtenerClienteEnActualizarViewV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerClienteEnActualizarViewV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClienteEnActualizarViewV1)
        
        ''' <summary>
        ''' NuevoClienteV1 begins a group of three, Nuevo, Modificar and Eliminar, for Cliente. A
        ''' parallel group of three for ClientePrograma follows, and all six have distinct Actions
        ''' and message types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/NuevoClienteV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/NuevoClienteV1Response")>  _
        Function NuevoClienteV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevoClienteV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoClienteV1
        
        ''' <summary>
        ''' The Task form of NuevoClienteV1, joined to the blocking method above by its matching
        ''' Action and ReplyAction strings.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/NuevoClienteV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/NuevoClienteV1Response")>  _
        Function NuevoClienteV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevoClienteV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoClienteV1)
        
        ''' <summary>
        ''' ModificarClienteV1 has its own request type, separate from the one for NuevoClienteV1. A
        ''' field added to one of them does not reach the other unless it is also added there.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ModificarClienteV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ModificarClienteV1Response")>  _
        Function ModificarClienteV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudModificarClienteV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarClienteV1
        
        ''' <summary>
        ''' The asynchronous form of ModificarClienteV1; server faults come out of the Task when it
        ''' is awaited.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ModificarClienteV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ModificarClienteV1Response")>  _
        Function ModificarClienteV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudModificarClienteV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarClienteV1)
        
        ''' <summary>
        ''' EliminarClienteV1 and EliminarClienteProgramaV1 further down are different operations.
        ''' Choosing the wrong one sends a different Action to the server and a different request
        ''' type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/EliminarClienteV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/EliminarClienteV1Response")>  _
        Function EliminarClienteV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarClienteV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarClienteV1
        
        ''' <summary>
        ''' The Task-based variant of EliminarClienteV1; its Action and ReplyAction are the same as
        ''' those of the blocking declaration above.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/EliminarClienteV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/EliminarClienteV1Response")>  _
        Function EliminarClienteV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarClienteV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarClienteV1)
        
        ''' <summary>
        ''' NuevoClienteProgramaV1 starts the ClientePrograma group. Its Action differs from
        ''' NuevoClienteV1 only by the word Programa, so check the exact string when adding or
        ''' renaming operations in either group.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/NuevoClienteProgramaV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/NuevoClienteProgramaV1Response")>  _
        Function NuevoClienteProgramaV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevoClienteProgramaV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoClienteProgramaV1
        
        ''' <summary>
        ''' The Task form of NuevoClienteProgramaV1; it sends the same message and waits for the
        ''' same reply as the blocking form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/NuevoClienteProgramaV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/NuevoClienteProgramaV1Response")>  _
        Function NuevoClienteProgramaV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevoClienteProgramaV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoClienteProgramaV1)
        
        ''' <summary>
        ''' ModificarClienteProgramaV1 pairs with NuevoClienteProgramaV1 and
        ''' EliminarClienteProgramaV1. All three keep the contract prefix followed by the method
        ''' name as their Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ModificarClienteProgramaV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ModificarClienteProgramaV1Response")>  _
        Function ModificarClienteProgramaV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudModificarClienteProgramaV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarClienteProgramaV1
        
        ''' <summary>
        ''' The asynchronous counterpart of ModificarClienteProgramaV1; a send timeout or a fault
        ''' makes the Task faulted.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ModificarClienteProgramaV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ModificarClienteProgramaV1Response")>  _
        Function ModificarClienteProgramaV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudModificarClienteProgramaV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarClienteProgramaV1)
        
        ''' <summary>
        ''' EliminarClienteProgramaV1 is the last of the six Cliente and ClientePrograma operations.
        ''' Like the others, it returns a response object that the caller can inspect.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/EliminarClienteProgramaV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/EliminarClienteProgramaV1Response")>  _
        Function EliminarClienteProgramaV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarClienteProgramaV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarClienteProgramaV1
        
        ''' <summary>
        ''' The Task form of EliminarClienteProgramaV1, joined to the blocking method above by
        ''' identical action strings.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/EliminarClienteProgramaV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/EliminarClienteProgramaV1Response")>  _
        Function EliminarClienteProgramaV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarClienteProgramaV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarClienteProgramaV1)
        
        ''' <summary>
        ''' LoginV1 and LogearV1 further down are different operations with different Actions and
        ''' message types. Their names are close enough to be confused, so confirm which Action a
        ''' call site needs before editing either one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/LoginV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/LoginV1Response")>  _
        Function LoginV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudLoginV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaLoginV1
        
        ''' <summary>
        ''' The Task form of LoginV1; awaiting it keeps the calling thread responsive while the
        ''' reply is on its way.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/LoginV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/LoginV1Response")>  _
        Function LoginV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudLoginV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaLoginV1)
        
        ''' <summary>
        ''' No operation in this contract sets a ProtectionLevel. How the messages of
        ''' ObtenerContraseniaRedV1 are signed or encrypted is therefore decided entirely by the
        ''' binding configuration, not by this declaration.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerContraseniaRedV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerContraseniaRedV1Response")>  _
        Function ObtenerContraseniaRedV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerContraseniaRedV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerContraseniaRedV1
        
        ''' <summary>
        ''' The asynchronous form of ObtenerContraseniaRedV1; it is bound by the same binding
        ''' settings as the blocking method.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerContraseniaRedV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerContraseniaRedV1Response")>  _
        Function ObtenerContraseniaRedV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerContraseniaRedV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerContraseniaRedV1)
        
        ''' <summary>
        ''' ObtenerInformacionesActualizarViewV1 is part of the ActualizarView set. It has its own
        ''' request and response pair, separate from the one for ObtenerClienteEnActualizarViewV1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerInformacionesActualizarViewV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerInformacionesActualizarViewV1Response")>  _
        Function ObtenerInformacionesActualizarViewV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerInformacionesActualizarViewV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerInformacionesActualizarViewV1
        
        ''' <summary>
        ''' The Task-based variant of ObtenerInformacionesActualizarViewV1; it is matched to the
        ''' blocking method above by Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerInformacionesActualizarViewV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerInformacionesActualizarViewV1Response")>  _
        Function ObtenerInformacionesActualizarViewV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerInformacionesActualizarViewV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerInformacionesActualizarViewV1)
        
        ''' <summary>
        ''' ObtenerLogsEnLogViewV1 is distinct from LogearV1 below: different Action and different
        ''' types. Using one in place of the other sends the server a different operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerLogsEnLogViewV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerLogsEnLogViewV1Response")>  _
        Function ObtenerLogsEnLogViewV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerLogsEnLogViewV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerLogsEnLogViewV1
        
        ''' <summary>
        ''' The asynchronous counterpart of ObtenerLogsEnLogViewV1; a fault or timeout surfaces when
        ''' the Task is awaited.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerLogsEnLogViewV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerLogsEnLogViewV1Response")>  _
        Function ObtenerLogsEnLogViewV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerLogsEnLogViewV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerLogsEnLogViewV1)
        
        ''' <summary>
        ''' LogearV1 is declared request-reply like every operation here, not one-way. Even a caller
        ''' that ignores the RespuestaLogearV1 waits for it, and a failure on the server comes back
        ''' to the caller as a fault.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/LogearV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/LogearV1Response")>  _
        Function LogearV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudLogearV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaLogearV1
        
        ''' <summary>
        ''' The Task form of LogearV1. Leaving it unawaited still sends the message, but any fault
        ''' goes unobserved.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/LogearV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/LogearV1Response")>  _
        Function LogearV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudLogearV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaLogearV1)
        
        ''' <summary>
        ''' ObtenerNumerosRUCsV1 is separate from the ObtenerRUCV1 and ObtenerRUCV2 pairs that
        ''' follow. Each of the three has its own Action and its own request and response types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerNumerosRUCsV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerNumerosRUCsV1Response")>  _
        Function ObtenerNumerosRUCsV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerNumerosRUCsV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerNumerosRUCsV1
        
        ''' <summary>
        ''' The asynchronous form of ObtenerNumerosRUCsV1, with the same Action and ReplyAction
        ''' strings as the blocking form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerNumerosRUCsV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerNumerosRUCsV1Response")>  _
        Function ObtenerNumerosRUCsV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerNumerosRUCsV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerNumerosRUCsV1)
        
        ''' <summary>
        ''' ObtenerRUCV1 stays in the contract next to ObtenerRUCV2. Both versions are live
        ''' operations, and a call site selects a version only by which method it calls.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerRUCV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerRUCV1Response")>  _
        Function ObtenerRUCV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerRUCV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerRUCV1
        
        ''' <summary>
        ''' The Task form of ObtenerRUCV1. It is paired with the blocking method above, not with
        ''' ObtenerRUCV2Async, because its Action ends in V1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerRUCV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerRUCV1Response")>  _
        Function ObtenerRUCV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerRUCV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerRUCV1)
        
        ''' <summary>
        ''' ObtenerRUCV2 is a separate operation, not an overload: its Action ends in V2 and it has
        ''' its own SolicitudObtenerRUCV2 and RespuestaObtenerRUCV2 types. Moving a caller from V1
        ''' to V2 means changing both the request it builds and the response it reads.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerRUCV2", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerRUCV2Response")>  _
        Function ObtenerRUCV2(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerRUCV2) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerRUCV2
        
        ''' <summary>
        ''' The asynchronous counterpart of ObtenerRUCV2; its action strings must stay identical to
        ''' those of the blocking V2 method.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerRUCV2", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerRUCV2Response")>  _
        Function ObtenerRUCV2Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerRUCV2) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerRUCV2)
        
        ''' <summary>
        ''' ObtenerDocumentosElectronicosV1 follows the same shape as every other operation here:
        ''' one request object in, one response object out, with an Action equal to the contract
        ''' prefix plus the method name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerDocumentosElectronicosV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerDocumentosElectronicosV1Response")>  _
        Function ObtenerDocumentosElectronicosV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerDocumentosElectronicosV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerDocumentosElectronicosV1
        
        ''' <summary>
        ''' The Task form of ObtenerDocumentosElectronicosV1; the response is ready only after the
        ''' await completes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerDocumentosElectronicosV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerDocumentosElectronicosV1Response")>  _
        Function ObtenerDocumentosElectronicosV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerDocumentosElectronicosV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerDocumentosElectronicosV1)
        
        ''' <summary>
        ''' GuardarRUCsV1, ValidarRUCListV1 and ImportarRUCsV1 are three distinct operations, and
        ''' nothing in the contract makes one a prerequisite of another. Any required order, such as
        ''' validating before saving, is up to the caller.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/GuardarRUCsV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/GuardarRUCsV1Response")>  _
        Function GuardarRUCsV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudGuardarRUCsV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaGuardarRUCsV1
        
        ''' <summary>
        ''' The asynchronous form of GuardarRUCsV1. If a later step depends on the save, await this
        ''' Task before sending the next request.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/GuardarRUCsV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/GuardarRUCsV1Response")>  _
        Function GuardarRUCsV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudGuardarRUCsV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaGuardarRUCsV1)
        
        ''' <summary>
        ''' ValidarRUCListV1 returns its result in RespuestaValidarRUCListV1. The contract itself
        ''' never blocks a following GuardarRUCsV1 or ImportarRUCsV1 call based on that result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ValidarRUCListV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ValidarRUCListV1Response")>  _
        Function ValidarRUCListV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudValidarRUCListV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaValidarRUCListV1
        
        ''' <summary>
        ''' The Task form of ValidarRUCListV1, matched to the blocking method by identical Action
        ''' and ReplyAction strings.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ValidarRUCListV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ValidarRUCListV1Response")>  _
        Function ValidarRUCListV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudValidarRUCListV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaValidarRUCListV1)
        
        ''' <summary>
        ''' ImportarRUCsV1 has its own request type, separate from GuardarRUCsV1, so fields of the
        ''' two requests change independently.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ImportarRUCsV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ImportarRUCsV1Response")>  _
        Function ImportarRUCsV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudImportarRUCsV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaImportarRUCsV1
        
        ''' <summary>
        ''' The asynchronous counterpart of ImportarRUCsV1; a send timeout or a server fault
        ''' surfaces when the Task is awaited.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ImportarRUCsV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ImportarRUCsV1Response")>  _
        Function ImportarRUCsV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudImportarRUCsV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaImportarRUCsV1)
        
        ''' <summary>
        ''' ObtenerTipoCambioV1 coexists with ObtenerTipoCambioV2, just as the two ObtenerRUC
        ''' versions do. Each version has its own Action and message types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerTipoCambioV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerTipoCambioV1Response")>  _
        Function ObtenerTipoCambioV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerTipoCambioV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTipoCambioV1
        
        ''' <summary>
        ''' The Task form of ObtenerTipoCambioV1, paired with the blocking V1 method by Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerTipoCambioV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerTipoCambioV1Response")>  _
        Function ObtenerTipoCambioV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerTipoCambioV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTipoCambioV1)
        
        ''' <summary>
        ''' ObtenerTipoCambioV2 uses SolicitudObtenerTipoCambioV2 and RespuestaObtenerTipoCambioV2.
        ''' A request built for V1 does not compile here, which keeps the two versions from being
        ''' mixed up at a call site.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerTipoCambioV2", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerTipoCambioV2Response")>  _
        Function ObtenerTipoCambioV2(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerTipoCambioV2) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTipoCambioV2
        
        ''' <summary>
        ''' The asynchronous form of ObtenerTipoCambioV2; its strings must match the V2 blocking
        ''' method, not the V1 one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerTipoCambioV2", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerTipoCambioV2Response")>  _
        Function ObtenerTipoCambioV2Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerTipoCambioV2) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTipoCambioV2)
        
        ''' <summary>
        ''' NuevaVersionHorizonV1 and EliminarVersionHorizonV1 are the write operations for Horizon
        ''' versions. The two ObtenerVersionesHorizon operations and the
        ''' ObtenerVersionHorizonArchivos operation further down are read-only.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/NuevaVersionHorizonV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/NuevaVersionHorizonV1Response")>  _
        Function NuevaVersionHorizonV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevaVersionHorizonV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevaVersionHorizonV1
        
        ''' <summary>
        ''' The Task form of NuevaVersionHorizonV1; it sends the same message as the blocking form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/NuevaVersionHorizonV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/NuevaVersionHorizonV1Response")>  _
        Function NuevaVersionHorizonV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevaVersionHorizonV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevaVersionHorizonV1)
        
        ''' <summary>
        ''' EliminarVersionHorizonV1 returns a response object like every operation here, so the
        ''' caller still receives a reply body after the deletion request.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/EliminarVersionHorizonV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/EliminarVersionHorizonV1Response")>  _
        Function EliminarVersionHorizonV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarVersionHorizonV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarVersionHorizonV1
        
        ''' <summary>
        ''' The asynchronous counterpart of EliminarVersionHorizonV1, with action strings identical
        ''' to the blocking method above.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/EliminarVersionHorizonV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/EliminarVersionHorizonV1Response")>  _
        Function EliminarVersionHorizonV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarVersionHorizonV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarVersionHorizonV1)
        
        ''' <summary>
        ''' ObtenerVersionesHorizonEnVersionesViewV1 and ObtenerVersionesHorizonEnActualizarViewV1
        ''' below differ only in the view part of their names. Each has its own Action and its own
        ''' message types, so the two cannot be swapped.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerVersionesHorizonEnVersionesViewV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerVersionesHorizonEnVersionesViewV1Response")>  _
        Function ObtenerVersionesHorizonEnVersionesViewV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerVersionesHorizonEnVersionesViewV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionesHorizonEnVersionesViewV1
        
        ''' <summary>
        ''' The Task form of ObtenerVersionesHorizonEnVersionesViewV1, paired with the blocking
        ''' method by Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerVersionesHorizonEnVersionesViewV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerVersionesHorizonEnVersionesViewV1Response")>  _
        Function ObtenerVersionesHorizonEnVersionesViewV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerVersionesHorizonEnVersionesViewV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionesHorizonEnVersionesViewV1)
        
        ''' <summary>
        ''' The ReplyAction here is split into two string pieces joined with &amp;. VB joins
        ''' constant strings at compile time, so the attribute still receives a single value: the
        ''' contract prefix plus ObtenerVersionesHorizonEnActualizarViewV1Response. When editing,
        ''' keep both pieces so the joined value does not change.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerVersionesHorizonEnActualizarViewV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerVersionesHorizonEnActualizarViewV" &  _
            "1Response")>  _
        Function ObtenerVersionesHorizonEnActualizarViewV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerVersionesHorizonEnActualizarViewV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionesHorizonEnActualizarViewV1
        
        ''' <summary>
        ''' This line repeats the split ReplyAction of the blocking method above. The joined strings
        ''' of the two methods must stay identical, or WCF rejects the pair when it loads the
        ''' contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerVersionesHorizonEnActualizarViewV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerVersionesHorizonEnActualizarViewV" &  _
            "1Response")>  _
        Function ObtenerVersionesHorizonEnActualizarViewV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerVersionesHorizonEnActualizarViewV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionesHorizonEnActualizarViewV1)
        
        ''' <summary>
        ''' Both Action and ReplyAction are split with &amp; here. The Action pieces join to the
        ''' contract prefix plus ObtenerVersionHorizonArchivosEnActualizarViewV1, which matches the
        ''' method name, and the ReplyAction adds Response to that. The break between ActualizarV
        ''' and iewV1 does no harm, because the pieces are joined with nothing between them.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerVersionHorizonArchivosEnActualizarV"& _ 
            "iewV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerVersionHorizonArchivosEnActualizarViewV1Response"& _ 
            "")>  _
        Function ObtenerVersionHorizonArchivosEnActualizarViewV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1
        
        ''' <summary>
        ''' This is the last operation, and its Task form repeats the same split strings as the
        ''' blocking method above. Any edit to one of these concatenations has to be made to both
        ''' declarations identically.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IPelmeRiaService/ObtenerVersionHorizonArchivosEnActualizarV"& _ 
            "iewV1", ReplyAction:="http://tempuri.org/IPelmeRiaService/ObtenerVersionHorizonArchivosEnActualizarViewV1Response"& _ 
            "")>  _
        Function ObtenerVersionHorizonArchivosEnActualizarViewV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1)
        
    End Interface
    
End Namespace
