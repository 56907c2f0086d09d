' Gives the launcher a WCF client for the IPelmeRiaService contract, exposing each remote
' operation once as a blocking call and once as an Async call that returns a Task. Each member
' passes its single request object to the channel that ClientBase builds and hands the reply back
' unchanged, so no validation, retry or caching happens in this class. The channel is created and
' opened on the first operation call, not in a constructor. Configuration or address problems that
' the constructors do not catch therefore surface on that first call. Both forms of an operation
' share the instance's one channel and reach the same remote operation.
Imports Horizon.Launcher.PelmeRiaServiceReference

Namespace PelmeRiaServiceReference
    
    ''' <summary>
    ''' Thin proxy for IPelmeRiaService. Every member passes its request object to MyBase.Channel
    ''' and returns the channel's reply. Address, binding, timeouts, message size limits and
    ''' security therefore all come from the endpoint chosen in the constructor, not from this
    ''' class. One instance holds one channel. Once that channel faults, every later call on the
    ''' instance throws CommunicationObjectFaultedException, so a faulted client must be aborted and
    ''' replaced, not reused. Dispose calls Close, and Close throws on a faulted channel. A Using
    ''' block can therefore replace the real error with that Close failure; calling Abort in a Catch
    ''' avoids this. DebuggerStepThrough makes Step Into pass over these wrappers.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class PelmeRiaServiceClient
        Inherits System.ServiceModel.ClientBase(Of Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService)
        Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService
        
        ''' <summary>
        ''' Reads the client endpoint for IPelmeRiaService from the application configuration. If
        ''' the configuration holds no endpoint for this contract, or more than one, no choice can
        ''' be made and an InvalidOperationException results. Use a named overload in that case.
        ''' </summary>
        Public Sub New()
            ' No argument narrows the lookup, so binding, address and behaviors all come from the
            ' contract's single endpoint entry in configuration. Pointing this constructor at
            ' another server means editing configuration, not code.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The name is matched against the name of a client endpoint entry for this contract, which
        ''' lets one configuration hold several endpoints and pick between them here. A name with no
        ''' matching entry makes construction throw InvalidOperationException, before any request is
        ''' sent.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Binding and behaviors come from the named configuration entry, while the given string
        ''' replaces its address. The string is turned into an EndpointAddress, so it must be an
        ''' absolute URI; a relative or malformed one throws UriFormatException. A scheme that does
        ''' not fit the configured binding, such as http against a TCP binding, fails once the
        ''' channel is created.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Splits the endpoint the same way as the string overload, but the caller builds the
        ''' EndpointAddress, so it can also carry an identity or address headers that a plain string
        ''' cannot express.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Reads no configuration at all: address, timeouts, quotas and security come only from the
        ''' objects passed in, so the binding must match the one the service uses. With a default
        ''' BasicHttpBinding, for example, MaxReceivedMessageSize is 65536 bytes, so any reply over
        ''' 64 KB fails unless the caller raises that quota before passing the binding in.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Blocking form: the calling thread waits until the reply arrives or the operation timeout
        ''' ends the call, which for the standard bindings follows SendTimeout and defaults to one
        ''' minute. Called on a UI thread, that wait freezes the window for as long as it lasts, and
        ''' the Async form below avoids this.
        ''' </summary>
        Public Function ObtenerCuentasRalraLorV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerCuentasRalraLorV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerCuentasRalraLorV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerCuentasRalraLorV1
            Return MyBase.Channel.ObtenerCuentasRalraLorV1(request)
        End Function
        
        ''' <summary>
        ''' Returns a Task at once, and the reply or the failure arrives through it, so the task
        ''' must be awaited or its exception observed. These task-based calls take no
        ''' CancellationToken. The only way to end a pending call early is Abort on the client,
        ''' which also ends every other call pending on the same channel.
        ''' </summary>
        Public Function ObtenerCuentasRalraLorV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerCuentasRalraLorV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerCuentasRalraLorV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerCuentasRalraLorV1Async
            Return MyBase.Channel.ObtenerCuentasRalraLorV1Async(request)
        End Function
        
        ''' <summary>
        ''' The request object is serialized when the call is sent, so changing it after this call
        ''' returns has no effect on the call already made. The same instance can also be sent again
        ''' unchanged.
        ''' </summary>
        Public Function RecargarTransaccionRalraLorV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudRecargarTransaccionRalraLorV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaRecargarTransaccionRalraLorV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.RecargarTransaccionRalraLorV1
            Return MyBase.Channel.RecargarTransaccionRalraLorV1(request)
        End Function
        
        Public Function RecargarTransaccionRalraLorV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudRecargarTransaccionRalraLorV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaRecargarTransaccionRalraLorV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.RecargarTransaccionRalraLorV1Async
            Return MyBase.Channel.RecargarTransaccionRalraLorV1Async(request)
        End Function
        
        ''' <summary>
        ''' The reply is deserialized into the response type before it is returned, so an answer
        ''' that does not match the expected contract fails here as a communication error rather
        ''' than reaching the caller as a partial object.
        ''' </summary>
        Public Function ObtenerMetodosAprobacionRalraLorV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerMetodosAprobacionRalraLorV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerMetodosAprobacionRalraLorV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerMetodosAprobacionRalraLorV1
            Return MyBase.Channel.ObtenerMetodosAprobacionRalraLorV1(request)
        End Function
        
        Public Function ObtenerMetodosAprobacionRalraLorV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerMetodosAprobacionRalraLorV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerMetodosAprobacionRalraLorV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerMetodosAprobacionRalraLorV1Async
            Return MyBase.Channel.ObtenerMetodosAprobacionRalraLorV1Async(request)
        End Function
        
        ''' <summary>
        ''' If this call ends in a TimeoutException or another CommunicationException, the server
        ''' may already have processed the request; this side only knows that no reply came back.
        ''' Retrying sends a new, independent request, so a caller that retries must decide how to
        ''' handle a possible duplicate.
        ''' </summary>
        Public Function CrearTransaccionRalraLorV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudCrearTransaccionRalraLorV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaCrearTransaccionRalraLorV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.CrearTransaccionRalraLorV1
            Return MyBase.Channel.CrearTransaccionRalraLorV1(request)
        End Function
        
        ''' <summary>
        ''' The Task form carries the same uncertainty: a faulted task after the request has left
        ''' says nothing about whether the server applied it.
        ''' </summary>
        Public Function CrearTransaccionRalraLorV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudCrearTransaccionRalraLorV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaCrearTransaccionRalraLorV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.CrearTransaccionRalraLorV1Async
            Return MyBase.Channel.CrearTransaccionRalraLorV1Async(request)
        End Function
        
        ''' <summary>
        ''' Nothing here throttles or merges repeated calls, so each call by a caller sends a
        ''' separate request and costs a full round trip.
        ''' </summary>
        Public Function ReenviarCodigoAprobacionRalraLorV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudReenviarCodigoAprobacionRalraLorV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaReenviarCodigoAprobacionRalraLorV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ReenviarCodigoAprobacionRalraLorV1
            Return MyBase.Channel.ReenviarCodigoAprobacionRalraLorV1(request)
        End Function
        
        Public Function ReenviarCodigoAprobacionRalraLorV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudReenviarCodigoAprobacionRalraLorV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaReenviarCodigoAprobacionRalraLorV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ReenviarCodigoAprobacionRalraLorV1Async
            Return MyBase.Channel.ReenviarCodigoAprobacionRalraLorV1Async(request)
        End Function
        
        ''' <summary>
        ''' As with CrearTransaccionRalraLorV1, a lost reply leaves the outcome unknown on this side.
        ''' Retrying sends a second, independent confirmation request.
        ''' </summary>
        Public Function ConfirmarTransaccionRalraLorV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudConfirmarTransaccionRalraLorV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaConfirmarTransaccionRalraLorV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ConfirmarTransaccionRalraLorV1
            Return MyBase.Channel.ConfirmarTransaccionRalraLorV1(request)
        End Function
        
        ''' <summary>
        ''' The awaited task completes only when the reply arrives or the operation timeout expires,
        ''' the same limit the blocking form uses.
        ''' </summary>
        Public Function ConfirmarTransaccionRalraLorV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudConfirmarTransaccionRalraLorV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaConfirmarTransaccionRalraLorV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ConfirmarTransaccionRalraLorV1Async
            Return MyBase.Channel.ConfirmarTransaccionRalraLorV1Async(request)
        End Function
        
        ''' <summary>
        ''' A reply larger than the binding's MaxReceivedMessageSize is rejected on arrival with a
        ''' CommunicationException whose inner exception is a QuotaExceededException, even though
        ''' the server finished the operation. Bigger replies need a larger quota on the binding,
        ''' because this method only forwards.
        ''' </summary>
        Public Function ObtenerTransaccionesRalraLorV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerTransaccionesRalraLorV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTransaccionesRalraLorV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerTransaccionesRalraLorV1
            Return MyBase.Channel.ObtenerTransaccionesRalraLorV1(request)
        End Function
        
        Public Function ObtenerTransaccionesRalraLorV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerTransaccionesRalraLorV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTransaccionesRalraLorV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerTransaccionesRalraLorV1Async
            Return MyBase.Channel.ObtenerTransaccionesRalraLorV1Async(request)
        End Function
        
        ''' <summary>
        ''' Several Async calls may be in flight on one instance at once, and they share one
        ''' channel. A transport failure that faults that channel makes the other pending calls fail
        ''' as well.
        ''' </summary>
        Public Function ObtenerChangelogsV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerChangelogsV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerChangelogsV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerChangelogsV1
            Return MyBase.Channel.ObtenerChangelogsV1(request)
        End Function
        
        Public Function ObtenerChangelogsV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerChangelogsV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerChangelogsV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerChangelogsV1Async
            Return MyBase.Channel.ObtenerChangelogsV1Async(request)
        End Function
        
        ''' <summary>
        ''' A reply lost after the server has acted leaves the same doubt described for
        ''' NuevoClienteV1, so a blind retry may store the entry twice.
        ''' </summary>
        Public Function NuevoChangelogV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevoChangelogV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoChangelogV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.NuevoChangelogV1
            Return MyBase.Channel.NuevoChangelogV1(request)
        End Function
        
        Public Function NuevoChangelogV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevoChangelogV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoChangelogV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.NuevoChangelogV1Async
            Return MyBase.Channel.NuevoChangelogV1Async(request)
        End Function
        
        ''' <summary>
        ''' Each call sends the whole request as the caller built it. This class keeps no copy of
        ''' earlier state, so two callers changing the same item send independent requests, and only
        ''' the server decides how they combine.
        ''' </summary>
        Public Function ModificarChangelogV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudModificarChangelogV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarChangelogV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ModificarChangelogV1
            Return MyBase.Channel.ModificarChangelogV1(request)
        End Function
        
        Public Function ModificarChangelogV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudModificarChangelogV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarChangelogV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ModificarChangelogV1Async
            Return MyBase.Channel.ModificarChangelogV1Async(request)
        End Function
        
        ''' <summary>
        ''' FaultException derives from CommunicationException, so a Catch for FaultException must
        ''' come first. A FaultException means the server received the request and answered with an
        ''' error. Other CommunicationExceptions and TimeoutException can leave the outcome unknown.
        ''' </summary>
        Public Function EliminarChangelogV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarChangelogV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarChangelogV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.EliminarChangelogV1
            Return MyBase.Channel.EliminarChangelogV1(request)
        End Function
        
        Public Function EliminarChangelogV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarChangelogV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarChangelogV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.EliminarChangelogV1Async
            Return MyBase.Channel.EliminarChangelogV1Async(request)
        End Function
        
        ''' <summary>
        ''' This operation and ObtenerClientesV1 are separate remote operations with separate
        ''' request and reply types. A request built for one cannot be passed to the other.
        ''' </summary>
        Public Function ObtenerClientesEnClientesViewV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerClientesEnClientesViewV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClientesEnClientesViewV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerClientesEnClientesViewV1
            Return MyBase.Channel.ObtenerClientesEnClientesViewV1(request)
        End Function
        
        Public Function ObtenerClientesEnClientesViewV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerClientesEnClientesViewV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClientesEnClientesViewV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerClientesEnClientesViewV1Async
            Return MyBase.Channel.ObtenerClientesEnClientesViewV1Async(request)
        End Function
        
        Public Function ObtenerClientesV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerClientesV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClientesV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerClientesV1
            Return MyBase.Channel.ObtenerClientesV1(request)
        End Function
        
        Public Function ObtenerClientesV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerClientesV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClientesV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerClientesV1Async
            Return MyBase.Channel.ObtenerClientesV1Async(request)
        End Function
        
        Public Function ObtenerClienteEnActualizarViewV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerClienteEnActualizarViewV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClienteEnActualizarViewV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerClienteEnActualizarViewV1
            Return MyBase.Channel.ObtenerClienteEnActualizarViewV1(request)
        End Function
        
        Public Function ObtenerClienteEnActualizarViewV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerClienteEnActualizarViewV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClienteEnActualizarViewV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerClienteEnActualizarViewV1Async
            Return MyBase.Channel.ObtenerClienteEnActualizarViewV1Async(request)
        End Function
        
        ''' <summary>
        ''' As with CrearTransaccionRalraLorV1, a call that ends without a reply leaves this side
        ''' unable to tell whether the record was created. A blind retry may add it twice.
        ''' </summary>
        Public Function NuevoClienteV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevoClienteV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoClienteV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.NuevoClienteV1
            Return MyBase.Channel.NuevoClienteV1(request)
        End Function
        
        ''' <summary>
        ''' The Task form carries the same doubt about a lost reply as the blocking form above it.
        ''' </summary>
        Public Function NuevoClienteV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevoClienteV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoClienteV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.NuevoClienteV1Async
            Return MyBase.Channel.NuevoClienteV1Async(request)
        End Function
        
        Public Function ModificarClienteV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudModificarClienteV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarClienteV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ModificarClienteV1
            Return MyBase.Channel.ModificarClienteV1(request)
        End Function
        
        Public Function ModificarClienteV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudModificarClienteV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarClienteV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ModificarClienteV1Async
            Return MyBase.Channel.ModificarClienteV1Async(request)
        End Function
        
        Public Function EliminarClienteV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarClienteV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarClienteV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.EliminarClienteV1
            Return MyBase.Channel.EliminarClienteV1(request)
        End Function
        
        Public Function EliminarClienteV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarClienteV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarClienteV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.EliminarClienteV1Async
            Return MyBase.Channel.EliminarClienteV1Async(request)
        End Function
        
        ''' <summary>
        ''' A retry after a lost reply resends the whole request, and whether the server treats it
        ''' as a repeat is not decided anywhere in this class.
        ''' </summary>
        Public Function NuevoClienteProgramaV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevoClienteProgramaV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoClienteProgramaV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.NuevoClienteProgramaV1
            Return MyBase.Channel.NuevoClienteProgramaV1(request)
        End Function
        
        Public Function NuevoClienteProgramaV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevoClienteProgramaV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoClienteProgramaV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.NuevoClienteProgramaV1Async
            Return MyBase.Channel.NuevoClienteProgramaV1Async(request)
        End Function
        
        Public Function ModificarClienteProgramaV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudModificarClienteProgramaV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarClienteProgramaV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ModificarClienteProgramaV1
            Return MyBase.Channel.ModificarClienteProgramaV1(request)
        End Function
        
        Public Function ModificarClienteProgramaV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudModificarClienteProgramaV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarClienteProgramaV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ModificarClienteProgramaV1Async
            Return MyBase.Channel.ModificarClienteProgramaV1Async(request)
        End Function
        
        Public Function EliminarClienteProgramaV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarClienteProgramaV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarClienteProgramaV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.EliminarClienteProgramaV1
            Return MyBase.Channel.EliminarClienteProgramaV1(request)
        End Function
        
        Public Function EliminarClienteProgramaV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarClienteProgramaV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarClienteProgramaV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.EliminarClienteProgramaV1Async
            Return MyBase.Channel.EliminarClienteProgramaV1Async(request)
        End Function
        
        ''' <summary>
        ''' Credentials set through the ClientCredentials property, and any change to the endpoint's
        ''' behaviors, must be in place before the first call on this instance, whichever operation
        ''' that is. The first call opens the channel factory, and those settings then become
        ''' read-only.
        ''' </summary>
        Public Function LoginV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudLoginV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaLoginV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.LoginV1
            Return MyBase.Channel.LoginV1(request)
        End Function
        
        Public Function LoginV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudLoginV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaLoginV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.LoginV1Async
            Return MyBase.Channel.LoginV1Async(request)
        End Function
        
        ''' <summary>
        ''' The reply travels under whatever security the chosen binding sets. This class adds no
        ''' protection of its own, so only the binding decides whether the reply is encrypted in
        ''' transit.
        ''' </summary>
        Public Function ObtenerContraseniaRedV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerContraseniaRedV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerContraseniaRedV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerContraseniaRedV1
            Return MyBase.Channel.ObtenerContraseniaRedV1(request)
        End Function
        
        Public Function ObtenerContraseniaRedV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerContraseniaRedV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerContraseniaRedV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerContraseniaRedV1Async
            Return MyBase.Channel.ObtenerContraseniaRedV1Async(request)
        End Function
        
        ''' <summary>
        ''' A blocking call made with an instance that a previous failure has faulted throws at once
        ''' without contacting the server, so the real error is the one from the earlier call.
        ''' </summary>
        Public Function ObtenerInformacionesActualizarViewV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerInformacionesActualizarViewV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerInformacionesActualizarViewV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerInformacionesActualizarViewV1
            Return MyBase.Channel.ObtenerInformacionesActualizarViewV1(request)
        End Function
        
        Public Function ObtenerInformacionesActualizarViewV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerInformacionesActualizarViewV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerInformacionesActualizarViewV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerInformacionesActualizarViewV1Async
            Return MyBase.Channel.ObtenerInformacionesActualizarViewV1Async(request)
        End Function
        
        ''' <summary>
        ''' Blocking calls made in a loop run their round trips one after another. Ten calls at
        ''' about 200 ms each take about 2 seconds in total, and the Async form lets a caller
        ''' overlap them.
        ''' </summary>
        Public Function ObtenerLogsEnLogViewV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerLogsEnLogViewV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerLogsEnLogViewV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerLogsEnLogViewV1
            Return MyBase.Channel.ObtenerLogsEnLogViewV1(request)
        End Function
        
        Public Function ObtenerLogsEnLogViewV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerLogsEnLogViewV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerLogsEnLogViewV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerLogsEnLogViewV1Async
            Return MyBase.Channel.ObtenerLogsEnLogViewV1Async(request)
        End Function
        
        ''' <summary>
        ''' If a caller uses this to report a failure of another call made on the same instance, the
        ''' channel may already be faulted, and this call will throw as well. A new client instance
        ''' is needed for it to get through.
        ''' </summary>
        Public Function LogearV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudLogearV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaLogearV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.LogearV1
            Return MyBase.Channel.LogearV1(request)
        End Function
        
        Public Function LogearV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudLogearV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaLogearV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.LogearV1Async
            Return MyBase.Channel.LogearV1Async(request)
        End Function
        
        Public Function ObtenerNumerosRUCsV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerNumerosRUCsV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerNumerosRUCsV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerNumerosRUCsV1
            Return MyBase.Channel.ObtenerNumerosRUCsV1(request)
        End Function
        
        Public Function ObtenerNumerosRUCsV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerNumerosRUCsV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerNumerosRUCsV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerNumerosRUCsV1Async
            Return MyBase.Channel.ObtenerNumerosRUCsV1Async(request)
        End Function
        
        ''' <summary>
        ''' The request is sent as one message; there is no paging or streaming in this class, so
        ''' the reply arrives whole or not at all.
        ''' </summary>
        Public Function ObtenerRUCV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerRUCV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerRUCV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerRUCV1
            Return MyBase.Channel.ObtenerRUCV1(request)
        End Function
        
        Public Function ObtenerRUCV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerRUCV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerRUCV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerRUCV1Async
            Return MyBase.Channel.ObtenerRUCV1Async(request)
        End Function
        
        ''' <summary>
        ''' ObtenerRUCV1 and ObtenerRUCV2 are distinct remote operations with their own request and
        ''' reply types. Moving a caller from one to the other means building a
        ''' SolicitudObtenerRUCV2 and reading a RespuestaObtenerRUCV2, because the types are not
        ''' interchangeable.
        ''' </summary>
        Public Function ObtenerRUCV2(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerRUCV2) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerRUCV2 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerRUCV2
            Return MyBase.Channel.ObtenerRUCV2(request)
        End Function
        
        Public Function ObtenerRUCV2Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerRUCV2) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerRUCV2) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerRUCV2Async
            Return MyBase.Channel.ObtenerRUCV2Async(request)
        End Function
        
        Public Function ObtenerDocumentosElectronicosV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerDocumentosElectronicosV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerDocumentosElectronicosV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerDocumentosElectronicosV1
            Return MyBase.Channel.ObtenerDocumentosElectronicosV1(request)
        End Function
        
        Public Function ObtenerDocumentosElectronicosV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerDocumentosElectronicosV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerDocumentosElectronicosV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerDocumentosElectronicosV1Async
            Return MyBase.Channel.ObtenerDocumentosElectronicosV1Async(request)
        End Function
        
        ''' <summary>
        ''' However many items the request holds, they all travel in one message, so the whole batch
        ''' counts against the send and receive size limits of the bindings on both sides. A batch
        ''' that exceeds them is rejected as a whole, not in part.
        ''' </summary>
        Public Function GuardarRUCsV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudGuardarRUCsV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaGuardarRUCsV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.GuardarRUCsV1
            Return MyBase.Channel.GuardarRUCsV1(request)
        End Function
        
        Public Function GuardarRUCsV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudGuardarRUCsV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaGuardarRUCsV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.GuardarRUCsV1Async
            Return MyBase.Channel.GuardarRUCsV1Async(request)
        End Function
        
        ''' <summary>
        ''' Results come back only in the reply. A call that ends in an exception carries no
        ''' per-item result at all.
        ''' </summary>
        Public Function ValidarRUCListV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudValidarRUCListV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaValidarRUCListV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ValidarRUCListV1
            Return MyBase.Channel.ValidarRUCListV1(request)
        End Function
        
        Public Function ValidarRUCListV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudValidarRUCListV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaValidarRUCListV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ValidarRUCListV1Async
            Return MyBase.Channel.ValidarRUCListV1Async(request)
        End Function
        
        ''' <summary>
        ''' Time the server spends working on one call counts against the client's operation
        ''' timeout. If the server takes longer than that, the client throws TimeoutException, while
        ''' the server may still finish the work.
        ''' </summary>
        Public Function ImportarRUCsV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudImportarRUCsV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaImportarRUCsV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ImportarRUCsV1
            Return MyBase.Channel.ImportarRUCsV1(request)
        End Function
        
        Public Function ImportarRUCsV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudImportarRUCsV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaImportarRUCsV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ImportarRUCsV1Async
            Return MyBase.Channel.ImportarRUCsV1Async(request)
        End Function
        
        ''' <summary>
        ''' No value is kept between calls, so each call asks the server again and pays a full round
        ''' trip.
        ''' </summary>
        Public Function ObtenerTipoCambioV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerTipoCambioV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTipoCambioV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerTipoCambioV1
            Return MyBase.Channel.ObtenerTipoCambioV1(request)
        End Function
        
        Public Function ObtenerTipoCambioV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerTipoCambioV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTipoCambioV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerTipoCambioV1Async
            Return MyBase.Channel.ObtenerTipoCambioV1Async(request)
        End Function
        
        ''' <summary>
        ''' Uses the same V1/V2 split as ObtenerRUCV2: this is a separate remote operation with its
        ''' own request and reply types, not an overload of ObtenerTipoCambioV1.
        ''' </summary>
        Public Function ObtenerTipoCambioV2(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerTipoCambioV2) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTipoCambioV2 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerTipoCambioV2
            Return MyBase.Channel.ObtenerTipoCambioV2(request)
        End Function
        
        Public Function ObtenerTipoCambioV2Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerTipoCambioV2) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTipoCambioV2) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerTipoCambioV2Async
            Return MyBase.Channel.ObtenerTipoCambioV2Async(request)
        End Function
        
        ''' <summary>
        ''' A lost reply leaves it unknown here whether the server acted. Resending builds no link
        ''' to the earlier attempt; the server receives an independent request.
        ''' </summary>
        Public Function NuevaVersionHorizonV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevaVersionHorizonV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevaVersionHorizonV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.NuevaVersionHorizonV1
            Return MyBase.Channel.NuevaVersionHorizonV1(request)
        End Function
        
        Public Function NuevaVersionHorizonV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudNuevaVersionHorizonV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevaVersionHorizonV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.NuevaVersionHorizonV1Async
            Return MyBase.Channel.NuevaVersionHorizonV1Async(request)
        End Function
        
        Public Function EliminarVersionHorizonV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarVersionHorizonV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarVersionHorizonV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.EliminarVersionHorizonV1
            Return MyBase.Channel.EliminarVersionHorizonV1(request)
        End Function
        
        Public Function EliminarVersionHorizonV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudEliminarVersionHorizonV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarVersionHorizonV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.EliminarVersionHorizonV1Async
            Return MyBase.Channel.EliminarVersionHorizonV1Async(request)
        End Function
        
        ''' <summary>
        ''' This operation and ObtenerVersionesHorizonEnActualizarViewV1 are separate remote
        ''' operations, each with its own request type. Switching a caller between them means
        ''' building the other request class.
        ''' </summary>
        Public Function ObtenerVersionesHorizonEnVersionesViewV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerVersionesHorizonEnVersionesViewV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionesHorizonEnVersionesViewV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerVersionesHorizonEnVersionesViewV1
            Return MyBase.Channel.ObtenerVersionesHorizonEnVersionesViewV1(request)
        End Function
        
        Public Function ObtenerVersionesHorizonEnVersionesViewV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerVersionesHorizonEnVersionesViewV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionesHorizonEnVersionesViewV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerVersionesHorizonEnVersionesViewV1Async
            Return MyBase.Channel.ObtenerVersionesHorizonEnVersionesViewV1Async(request)
        End Function
        
        Public Function ObtenerVersionesHorizonEnActualizarViewV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerVersionesHorizonEnActualizarViewV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionesHorizonEnActualizarViewV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerVersionesHorizonEnActualizarViewV1
            Return MyBase.Channel.ObtenerVersionesHorizonEnActualizarViewV1(request)
        End Function
        
        Public Function ObtenerVersionesHorizonEnActualizarViewV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerVersionesHorizonEnActualizarViewV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionesHorizonEnActualizarViewV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerVersionesHorizonEnActualizarViewV1Async
            Return MyBase.Channel.ObtenerVersionesHorizonEnActualizarViewV1Async(request)
        End Function
        
        ''' <summary>
        ''' The timeout and size limits of the endpoint chosen in the constructor apply to this call
        ''' as to every other. If its reply outgrows them, the binding's limits must be raised,
        ''' because this method only forwards.
        ''' </summary>
        Public Function ObtenerVersionHorizonArchivosEnActualizarViewV1(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1) As Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1 Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerVersionHorizonArchivosEnActualizarViewV1
            Return MyBase.Channel.ObtenerVersionHorizonArchivosEnActualizarViewV1(request)
        End Function
        
        ''' <summary>
        ''' Like every Async member, this task form uses the same channel and timeouts as its
        ''' blocking twin. Switching a caller between them changes only how it waits, not what is
        ''' sent.
        ''' </summary>
        Public Function ObtenerVersionHorizonArchivosEnActualizarViewV1Async(ByVal request As Horizon.Launcher.PelmeRiaServiceReference.SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1) As System.Threading.Tasks.Task(Of Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1) Implements Horizon.Launcher.PelmeRiaServiceReference.IPelmeRiaService.ObtenerVersionHorizonArchivosEnActualizarViewV1Async
            Return MyBase.Channel.ObtenerVersionHorizonArchivosEnActualizarViewV1Async(request)
        End Function
    End Class
End Namespace
