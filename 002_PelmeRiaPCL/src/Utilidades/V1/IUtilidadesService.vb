' Declares a WCF contract with one operation that takes a request and returns global information.
Imports System.ServiceModel

Namespace Utilidades.V1
<ServiceContract>
Public Interface IUtilidadesService
    <OperationContract>
    Function ObtenerInformacionGlobal(solicitud As ObtenerInformacionGlobalSolicitud) As ObtenerInformacionGlobalRespuesta

End Interface
End Namespace
