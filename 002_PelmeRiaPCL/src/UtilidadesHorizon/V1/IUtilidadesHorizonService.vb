' Declares the WCF service contract for RUC operations in two client shapes, one returning results
' directly and one returning tasks, plus the response that carries RUC numbers. Both shapes
' describe the same four operations, so a caller can pick either without changing the service.
Imports System.ServiceModel
Imports System.ComponentModel.DataAnnotations
Imports PelmeRia.PCL.Utilidades.Version1
Imports PelmeRia.PCL.Principal.V1
Imports System.Runtime.Serialization
Imports System.Threading.Tasks
Imports PelmeRia.PCL.Utilidades.Version2

Namespace UtilidadesHorizon.V1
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
    ''' Giving the task-based interface the synchronous interface's name makes both map to one
    ''' service contract, so either client talks to the same endpoint.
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

#Region "Respuestas"
<DataContract()>
Public Class ObtenerNumerosRUCsRespuesta
  Inherits RespuestaServicio
  ''' <summary>
  ''' An order of 100 places Numeros after any lower-ordered members in the serialized message.
  ''' </summary>
  <DataMember(Order:=100)>
  Public Property Numeros As List(Of Integer)
  Public Sub New(numeros As List(Of Integer))
    Me.Numeros = numeros
  End Sub
End Class
#End Region


End Namespace
