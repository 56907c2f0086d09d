' Declares a WCF service contract made of five Obtener/Guardar pairs, ten operations in all, each
' taking one request message and returning one response message. A second interface publishes the
' same contract by name and returns each response inside a Task, so clients can await the same
' calls instead of blocking. Both interfaces must keep identical method names and message types,
' because the operation names on the wire come from the method names.
Imports System.ServiceModel

Namespace Archivos.V2
''' <summary>
''' With no Name argument the contract takes the interface name, IArchivosService, which the
''' Task-based interface below claims explicitly.
''' </summary>
<ServiceContract>
Public Interface IArchivosService
    ''' <summary>
    ''' Queries use plural names and saves use singular ones, for example ObtenerArchivos against
    ''' GuardarArchivo; renaming either changes its operation name for every client.
    ''' </summary>
    <OperationContract>
    Function ObtenerArchivos(solicitud As ObtenerArchivosSolicitud) As ObtenerArchivosRespuesta

    <OperationContract>
    Function GuardarArchivo(solicitud As GuardarArchivoSolicitud) As GuardarArchivoRespuesta

    <OperationContract>
    Function ObtenerCambioBDs(solicitud As ObtenerCambioBDsSolicitud) As ObtenerCambioBDsRespuesta

    <OperationContract>
    Function GuardarCambioBD(solicitud As GuardarCambioBDSolicitud) As GuardarCambioBDRespuesta

    <OperationContract>
    Function ObtenerPaqueteDescargas(solicitud As ObtenerPaqueteDescargasSolicitud) As ObtenerPaqueteDescargasRespuesta

    <OperationContract>
    Function GuardarPaqueteDescarga(solicitud As GuardarPaqueteDescargaSolicitud) As GuardarPaqueteDescargaRespuesta

    <OperationContract>
    Function ObtenerPaqueteDescargaArchivos(solicitud As ObtenerPaqueteDescargaArchivosSolicitud) As ObtenerPaqueteDescargaArchivosRespuesta

    <OperationContract>
    Function GuardarPaqueteDescargaArchivo(solicitud As GuardarPaqueteDescargaArchivoSolicitud) As GuardarPaqueteDescargaArchivoRespuesta

    <OperationContract>
    Function ObtenerParteArchivos(solicitud As ObtenerParteArchivosSolicitud) As ObtenerParteArchivosRespuesta

    <OperationContract>
    Function GuardarParteArchivo(solicitud As GuardarParteArchivoSolicitud) As GuardarParteArchivoRespuesta

End Interface

''' <summary>
''' Without this Name the contract would be called IArchivosServiceAsync and would no longer match
''' the service's operations.
''' </summary>
<ServiceContract(Name:="IArchivosService")>
Public Interface IArchivosServiceAsync
    <OperationContract>
    Function ObtenerArchivos(solicitud As ObtenerArchivosSolicitud) As Task(Of ObtenerArchivosRespuesta)

    <OperationContract>
    Function GuardarArchivo(solicitud As GuardarArchivoSolicitud) As Task(Of GuardarArchivoRespuesta)

    <OperationContract>
    Function ObtenerCambioBDs(solicitud As ObtenerCambioBDsSolicitud) As Task(Of ObtenerCambioBDsRespuesta)

    <OperationContract>
    Function GuardarCambioBD(solicitud As GuardarCambioBDSolicitud) As Task(Of GuardarCambioBDRespuesta)

    <OperationContract>
    Function ObtenerPaqueteDescargas(solicitud As ObtenerPaqueteDescargasSolicitud) As Task(Of ObtenerPaqueteDescargasRespuesta)

    <OperationContract>
    Function GuardarPaqueteDescarga(solicitud As GuardarPaqueteDescargaSolicitud) As Task(Of GuardarPaqueteDescargaRespuesta)

    <OperationContract>
    Function ObtenerPaqueteDescargaArchivos(solicitud As ObtenerPaqueteDescargaArchivosSolicitud) As Task(Of ObtenerPaqueteDescargaArchivosRespuesta)

    <OperationContract>
    Function GuardarPaqueteDescargaArchivo(solicitud As GuardarPaqueteDescargaArchivoSolicitud) As Task(Of GuardarPaqueteDescargaArchivoRespuesta)

    <OperationContract>
    Function ObtenerParteArchivos(solicitud As ObtenerParteArchivosSolicitud) As Task(Of ObtenerParteArchivosRespuesta)

    <OperationContract>
    Function GuardarParteArchivo(solicitud As GuardarParteArchivoSolicitud) As Task(Of GuardarParteArchivoRespuesta)

End Interface
End Namespace
