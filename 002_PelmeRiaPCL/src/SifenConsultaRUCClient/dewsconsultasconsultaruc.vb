' Declares a SOAP client contract with one query operation, offered as a blocking call and as a
' Begin/End pair, using XmlSerializer messages.
Imports System.Xml.Serialization

Namespace SifenConsultaRUCClient
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Name:="de-ws-consultas-consulta-ruc", [Namespace]:="http://ekuatia.set.gov.py/sifen/xsd", ConfigurationName:="dewsconsultasconsultaruc")>  _
    Public Interface dewsconsultasconsultaruc
        
        ''' <summary>
        ''' An empty Action sends no SOAP action, and the wildcard ReplyAction accepts any reply
        ''' action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function rEnviConsRUC(ByVal request As rEnviConsRUC1) As rResEnviConsRUC1
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="", ReplyAction:="*")>  _
        Function BeginrEnviConsRUC(ByVal request As rEnviConsRUC1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        ''' <summary>
        ''' Pass the IAsyncResult from BeginrEnviConsRUC; End then returns the same response as the
        ''' blocking call.
        ''' </summary>
        Function EndrEnviConsRUC(ByVal result As System.IAsyncResult) As rResEnviConsRUC1
    End Interface
    
End Namespace
