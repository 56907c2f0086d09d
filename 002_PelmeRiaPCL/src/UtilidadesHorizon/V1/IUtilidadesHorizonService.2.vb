Imports System.ServiceModel

Namespace UtilidadesHorizon.V1

    ''' <summary>
    ''' With no Name, the wire contract name is this interface's name, which the async contract
    ''' below must match.
    ''' </summary>
    <ServiceContract>
    Public Interface IUtilidadesHorizonService

        <OperationContract>
        Function ObtenerRUCs(solicitud As ObtenerRUCsSolicitud) As ObtenerRUCsRespuesta

        <OperationContract>
        Function ObtenerNumerosRUCs(solicitud As ObtenerNumerosRUCsSolicitud) As ObtenerNumerosRUCsRespuesta

        <OperationContract>
        Function ValidarRUCs(solicitud As ValidarRUCsSolicitud) As ValidarRUCsRespuesta

        <OperationContract>
        Function GuardarRUCs(solicitud As GuardarRUCsSolicitud) As GuardarRUCsRespuesta

    End Interface

    ''' <summary>
    ''' Shares the blocking contract's name, so both send identical actions; keep operation names
    ''' and signatures in step.
    ''' </summary>
    <ServiceContract(Name:="IUtilidadesHorizonService")>
    Public Interface IUtilidadesHorizonServiceAsync

        <OperationContract>
        Function ObtenerRUCs(solicitud As ObtenerRUCsSolicitud) As Task(Of ObtenerRUCsRespuesta)

        <OperationContract>
        Function ObtenerNumerosRUCs(solicitud As ObtenerNumerosRUCsSolicitud) As Task(Of ObtenerNumerosRUCsRespuesta)

        <OperationContract>
        Function ValidarRUCs(solicitud As ValidarRUCsSolicitud) As Task(Of ValidarRUCsRespuesta)

        <OperationContract>
        Function GuardarRUCs(solicitud As GuardarRUCsSolicitud) As Task(Of GuardarRUCsRespuesta)


    End Interface

End Namespace
