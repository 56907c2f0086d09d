Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace SifenConsultaRUCClient

    ''' <summary>
    ''' The tax office's addresses: its SIFEN queries of a RUC and of an electronic document (DE),
    ''' and the published list of RUCs that ImportarRUCs reads.
    ''' </summary>
    Public Class SifenConfiguracion
        Public Shared Property DireccionConsultaRUC As String = "https://sifen.set.gov.py/de/ws/consultas/consulta-ruc.wsdl"
        Public Shared Property DireccionConsultaDE As String = "https://sifen.set.gov.py/de/ws/consultas/consulta.wsdl"
        Public Shared Property DireccionListaRUCs As String = "https://www.set.gov.py/rucs.txt"
    End Class

    ''' <summary>
    ''' The query: its id and the RUC without check digit.
    ''' </summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://ekuatia.set.gov.py/sifen/xsd")>
    Public Class rEnviConsRUC
        <XmlElement(Order:=0)> Public Property dId As String
        <XmlElement(Order:=1)> Public Property dRUCCons As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class rEnviConsRUC1
        <MessageBodyMember([Namespace]:="http://ekuatia.set.gov.py/sifen/xsd", Order:=0)> Public rEnviConsRUC As rEnviConsRUC
    End Class

    ''' <summary>
    ''' The taxpayer as SIFEN holds it: RUC, name, state and whether it issues electronic invoices.
    ''' </summary>
    <XmlType([Namespace]:="http://ekuatia.set.gov.py/sifen/xsd")>
    Public Class TxContRUC
        <XmlElement(Order:=0)> Public Property dRUCCons As String
        <XmlElement(Order:=1)> Public Property dRazCons As String
        <XmlElement(Order:=2)> Public Property dCodEstCons As String
        <XmlElement(Order:=3)> Public Property dDesEstCons As String
        <XmlElement(Order:=4)> Public Property dRUCFactElec As String
    End Class

    ''' <summary>
    ''' SIFEN's answer: its code and message, and the taxpayer when found.
    ''' </summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://ekuatia.set.gov.py/sifen/xsd")>
    Public Class rResEnviConsRUC
        <XmlElement(Order:=0)> Public Property dCodRes As String
        <XmlElement(Order:=1)> Public Property dMsgRes As String
        <XmlElement(Order:=2)> Public Property xContRUC As TxContRUC
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class rResEnviConsRUC1
        <MessageBodyMember([Namespace]:="http://ekuatia.set.gov.py/sifen/xsd", Order:=0)> Public rResEnviConsRUC As rResEnviConsRUC
    End Class

    Public Interface dewsconsultasconsultarucChannel
        Inherits dewsconsultasconsultaruc, IClientChannel
    End Interface

    Public Class dewsconsultasconsultarucClient
        Inherits ClientBase(Of dewsconsultasconsultaruc)
        Implements dewsconsultasconsultaruc

        Public Sub New(binding As Channels.Binding, remoteAddress As EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub

        Public Function rEnviConsRUC(request As rEnviConsRUC1) As rResEnviConsRUC1 Implements dewsconsultasconsultaruc.rEnviConsRUC
            Return Channel.rEnviConsRUC(request)
        End Function

        Public Function BeginrEnviConsRUC(request As rEnviConsRUC1, callback As AsyncCallback, asyncState As Object) As IAsyncResult Implements dewsconsultasconsultaruc.BeginrEnviConsRUC
            Return Channel.BeginrEnviConsRUC(request, callback, asyncState)
        End Function

        Public Function EndrEnviConsRUC(result As IAsyncResult) As rResEnviConsRUC1 Implements dewsconsultasconsultaruc.EndrEnviConsRUC
            Return Channel.EndrEnviConsRUC(result)
        End Function
    End Class

    ''' <summary>
    ''' SIFEN's query of an electronic document by its CDC.
    ''' </summary>
    <ServiceContract(Name:="de-ws-consultas-consulta", [Namespace]:="http://ekuatia.set.gov.py/sifen/xsd")>
    Public Interface dewsconsultasconsulta
        <OperationContract(Action:="", ReplyAction:="*"), XmlSerializerFormat()>
        Function rEnviConsDe(request As rEnviConsDeRequest1) As rEnviConsDeResponse1
    End Interface

    <XmlType(AnonymousType:=True, [Namespace]:="http://ekuatia.set.gov.py/sifen/xsd")>
    Public Class rEnviConsDeRequest
        <XmlElement(Order:=0)> Public Property dId As String
        <XmlElement(Order:=1)> Public Property dCDC As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class rEnviConsDeRequest1
        <MessageBodyMember([Namespace]:="http://ekuatia.set.gov.py/sifen/xsd", Order:=0)> Public rEnviConsDeRequest As rEnviConsDeRequest
    End Class

    ''' <summary>
    ''' SIFEN's answer: its code and message, and the document's XML when found.
    ''' </summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://ekuatia.set.gov.py/sifen/xsd")>
    Public Class rEnviConsDeResponse
        <XmlElement(Order:=0)> Public Property dCodRes As String
        <XmlElement(Order:=1)> Public Property dMsgRes As String
        <XmlElement(Order:=2)> Public Property xContenDE As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class rEnviConsDeResponse1
        <MessageBodyMember([Namespace]:="http://ekuatia.set.gov.py/sifen/xsd", Order:=0)> Public rEnviConsDeResponse As rEnviConsDeResponse
    End Class

    Public Module Sifen
        ''' <summary>
        ''' SIFEN's answer on a RUC (its number alone, or with its check digit).
        ''' </summary>
        Public Function ConsultarRUC(numero As String) As rResEnviConsRUC
            Dim direccion = SifenConfiguracion.DireccionConsultaRUC
            Using cliente As New dewsconsultasconsultarucClient(direccion.ObtenerBinding(Nothing), New EndpointAddress(direccion))
                Return cliente.rEnviConsRUC(New rEnviConsRUC1 With {.rEnviConsRUC = New rEnviConsRUC With {.dId = "1", .dRUCCons = numero.Split("-"c)(0)}}).rResEnviConsRUC
            End Using
        End Function

        ''' <summary>
        ''' SIFEN's answer on an electronic document.
        ''' </summary>
        Public Function ConsultarDE(cdc As String) As rEnviConsDeResponse
            Dim direccion = SifenConfiguracion.DireccionConsultaDE
            Dim fabrica As New ChannelFactory(Of dewsconsultasconsulta)(direccion.ObtenerBinding(Nothing), New EndpointAddress(direccion))
            Try
                Return fabrica.CreateChannel().rEnviConsDe(New rEnviConsDeRequest1 With {.rEnviConsDeRequest = New rEnviConsDeRequest With {.dId = "1", .dCDC = cdc}}).rEnviConsDeResponse
            Finally
                fabrica.Abort()
            End Try
        End Function

        ''' <summary>
        ''' The RUC SIFEN knows, its check digit computed from the number, and SIFEN's answer as
        ''' "code - message"; a RUC SIFEN doesn't know comes as Nothing.
        ''' </summary>
        Public Function ConsultarRUCEnDTO(numero As String) As (RUC As RUCDTOV1, RespuestaSIFEN As String)
            Dim respuesta = ConsultarRUC(numero)
            Dim ruc As RUCDTOV1 = Nothing
            If respuesta.xContRUC IsNot Nothing Then
                ruc = New RUCDTOV1 With {.Numero = respuesta.xContRUC.dRUCCons, .DV = CShort(PelmeRiaPCLUtilidades.ObtenerDVRUC(respuesta.xContRUC.dRUCCons)), .Nombre = respuesta.xContRUC.dRazCons}
            End If
            Return (ruc, $"{respuesta.dCodRes} - {respuesta.dMsgRes}")
        End Function
    End Module

End Namespace
