' Declares a WCF service contract of seven operations, each taking its own request message type
' and returning its own response type. Two operations read accounts and approval methods, and the
' other five create, list, reload and confirm transactions and resend an approval code. A second
' interface exposes the same operations with Task results for awaiting clients.
Imports System.ServiceModel

Namespace RalraLor.V1
''' <summary>
''' The contract takes its name from this interface because no Name is given; the async interface
''' depends on that name staying IRalraLorService.
''' </summary>
<ServiceContract>
Public Interface IRalraLorService
    ''' <summary>
    ''' Every operation has the same shape, one Solicitud parameter in and one Respuesta object out,
    ''' so adding data means changing those message classes, not the signature.
    ''' </summary>
    <OperationContract>
    Function ObtenerCuentasRalraLor(solicitud As ObtenerCuentasRalraLorSolicitud) As ObtenerCuentasRalraLorRespuesta

    <OperationContract>
    Function ObtenerMetodosAprobacionRalraLor(solicitud As ObtenerMetodosAprobacionRalraLorSolicitud) As ObtenerMetodosAprobacionRalraLorRespuesta

    <OperationContract>
    Function CrearRalraLorServiceTransaccion(solicitud As CrearRalraLorServiceTransaccionSolicitud) As CrearRalraLorServiceTransaccionRespuesta

    <OperationContract>
    Function ObtenerRalraLorServiceTransacciones(solicitud As ObtenerRalraLorServiceTransaccionesSolicitud) As ObtenerRalraLorServiceTransaccionesRespuesta

    ''' <summary>
    ''' Unlike its neighbours, this name has no RalraLor suffix. Renaming it changes the operation
    ''' name on the wire.
    ''' </summary>
    <OperationContract>
    Function RecargarTransaccion(solicitud As RecargarTransaccionSolicitud) As RecargarTransaccionRespuesta

    <OperationContract>
    Function ConfirmarRalraLorServiceTransaccion(solicitud As ConfirmarRalraLorServiceTransaccionSolicitud) As ConfirmarRalraLorServiceTransaccionRespuesta

    <OperationContract>
    Function ReenviarCodigoAprobacionRalraLorServiceTransaccion(solicitud As ReenviarCodigoAprobacionRalraLorServiceTransaccionSolicitud) As ReenviarCodigoAprobacionRalraLorServiceTransaccionRespuesta

End Interface

''' <summary>
''' Published under the IRalraLorService name. Method names and message types must stay in step with
''' the synchronous interface, or the async client no longer matches the contract.
''' </summary>
<ServiceContract(Name:="IRalraLorService")>
Public Interface IRalraLorServiceAsync
    ''' <summary>
    ''' Each method here returns the same response type as its synchronous twin, wrapped in a Task
    ''' that completes when the reply arrives.
    ''' </summary>
    <OperationContract>
    Function ObtenerCuentasRalraLor(solicitud As ObtenerCuentasRalraLorSolicitud) As Task(Of ObtenerCuentasRalraLorRespuesta)

    <OperationContract>
    Function ObtenerMetodosAprobacionRalraLor(solicitud As ObtenerMetodosAprobacionRalraLorSolicitud) As Task(Of ObtenerMetodosAprobacionRalraLorRespuesta)

    <OperationContract>
    Function CrearRalraLorServiceTransaccion(solicitud As CrearRalraLorServiceTransaccionSolicitud) As Task(Of CrearRalraLorServiceTransaccionRespuesta)

    <OperationContract>
    Function ObtenerRalraLorServiceTransacciones(solicitud As ObtenerRalraLorServiceTransaccionesSolicitud) As Task(Of ObtenerRalraLorServiceTransaccionesRespuesta)

    <OperationContract>
    Function RecargarTransaccion(solicitud As RecargarTransaccionSolicitud) As Task(Of RecargarTransaccionRespuesta)

    <OperationContract>
    Function ConfirmarRalraLorServiceTransaccion(solicitud As ConfirmarRalraLorServiceTransaccionSolicitud) As Task(Of ConfirmarRalraLorServiceTransaccionRespuesta)

    <OperationContract>
    Function ReenviarCodigoAprobacionRalraLorServiceTransaccion(solicitud As ReenviarCodigoAprobacionRalraLorServiceTransaccionSolicitud) As Task(Of ReenviarCodigoAprobacionRalraLorServiceTransaccionRespuesta)

End Interface
End Namespace
