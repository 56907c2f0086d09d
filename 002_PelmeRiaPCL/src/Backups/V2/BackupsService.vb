' Declares a WCF service contract with seven operations over three record kinds: UnidadControl and
' UnidadControlHistorico can be read and saved, while ZipHistorico can also be deleted. Every
' operation takes a single request message and returns a single response message. A second
' interface publishes the same contract by name with Task results for awaiting callers, so its
' methods must track the synchronous ones exactly.
Imports System.ServiceModel

Namespace Backups.V2
<ServiceContract>
Public Interface IBackupsService
    <OperationContract>
    Function ObtenerUnidadControls(solicitud As ObtenerUnidadControlsSolicitud) As ObtenerUnidadControlsRespuesta

    <OperationContract>
    Function GuardarUnidadControl(solicitud As GuardarUnidadControlSolicitud) As GuardarUnidadControlRespuesta

    <OperationContract>
    Function ObtenerUnidadControlHistoricos(solicitud As ObtenerUnidadControlHistoricosSolicitud) As ObtenerUnidadControlHistoricosRespuesta

    <OperationContract>
    Function GuardarUnidadControlHistorico(solicitud As GuardarUnidadControlHistoricoSolicitud) As GuardarUnidadControlHistoricoRespuesta

    <OperationContract>
    Function ObtenerZipHistoricos(solicitud As ObtenerZipHistoricosSolicitud) As ObtenerZipHistoricosRespuesta

    <OperationContract>
    Function GuardarZipHistorico(solicitud As GuardarZipHistoricoSolicitud) As GuardarZipHistoricoRespuesta

    ''' <summary>
    ''' Only this record kind has a delete operation in the contract; the other two cannot be
    ''' removed through it.
    ''' </summary>
    <OperationContract>
    Function EliminarZipHistorico(solicitud As EliminarZipHistoricoSolicitud) As EliminarZipHistoricoRespuesta

End Interface

''' <summary>
''' Naming the contract IBackupsService is what lets this Task-returning interface call the
''' operations declared above.
''' </summary>
<ServiceContract(Name:="IBackupsService")>
Public Interface IBackupsServiceAsync
    <OperationContract>
    Function ObtenerUnidadControls(solicitud As ObtenerUnidadControlsSolicitud) As Task(Of ObtenerUnidadControlsRespuesta)

    <OperationContract>
    Function GuardarUnidadControl(solicitud As GuardarUnidadControlSolicitud) As Task(Of GuardarUnidadControlRespuesta)

    <OperationContract>
    Function ObtenerUnidadControlHistoricos(solicitud As ObtenerUnidadControlHistoricosSolicitud) As Task(Of ObtenerUnidadControlHistoricosRespuesta)

    <OperationContract>
    Function GuardarUnidadControlHistorico(solicitud As GuardarUnidadControlHistoricoSolicitud) As Task(Of GuardarUnidadControlHistoricoRespuesta)

    <OperationContract>
    Function ObtenerZipHistoricos(solicitud As ObtenerZipHistoricosSolicitud) As Task(Of ObtenerZipHistoricosRespuesta)

    <OperationContract>
    Function GuardarZipHistorico(solicitud As GuardarZipHistoricoSolicitud) As Task(Of GuardarZipHistoricoRespuesta)

    <OperationContract>
    Function EliminarZipHistorico(solicitud As EliminarZipHistoricoSolicitud) As Task(Of EliminarZipHistoricoRespuesta)

End Interface
End Namespace
