' Declares a WCF service contract with one asynchronous operation returning global information as
' a task.
Imports System.ServiceModel

Namespace Utilidades.V1

    ''' <summary>
    ''' The explicit Name publishes the contract as IUtilidadesService instead of this interface's
    ''' own name.
    ''' </summary>
    <ServiceContract(Name:="IUtilidadesService")>
    Public Interface IUtilidadesServiceAsync

        <OperationContract()>
        Function ObtenerInformacionGlobal(solicitud As ObtenerInformacionGlobalSolicitud) As Task(Of ObtenerInformacionGlobalRespuesta)

    End Interface

End Namespace
