' Declares the same WCF client contract as the sdiIVALI namespace, with identical operations,
' actions and serialization. It differs only in its CLR namespace and its ConfigurationName.
' Because the names differ, the application configuration can bind each copy to its own endpoint.
' Code chooses between them by which interface it references.
Option Strict Off
Option Explicit On

Imports System
Imports System.ServiceModel
Imports System.Threading.Tasks
Imports System.Xml.Serialization

Namespace sdiIVALITest
    
    ''' <summary>
    ''' Changing this ConfigurationName requires renaming the contract attribute of the matching
    ''' endpoint in configuration. Otherwise WCF finds no endpoint for this contract when the
    ''' channel is created.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0", ConfigurationName:="sdiIVALITest.SdITrasmissioneFile")>  _
    Public Interface SdITrasmissioneFile
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Trasmetti", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmis"& _ 
            "sioneFile/TrasmettiResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Trasmetti(ByVal request As TrasmettiRequest) As TrasmettiResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Trasmetti", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmis"& _ 
            "sioneFile/TrasmettiResponse")>  _
        Function TrasmettiAsync(ByVal request As TrasmettiRequest) As System.Threading.Tasks.Task(Of TrasmettiResponse)
        
        ''' <summary>
        ''' SupportFaults makes WCF use XmlSerializer for Esito's SOAP fault details as well, which
        ''' keeps faults consistent with the message format.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Esito", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmis"& _ 
            "sioneFile/EsitoResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Esito(ByVal request As EsitoRequest) As EsitoResponse
        
        ''' <summary>
        ''' Async variant of Esito. Callers await the Task instead of blocking, and because the
        ''' Action is shared, the server sees no difference between the two calls.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Esito", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmis"& _ 
            "sioneFile/EsitoResponse")>  _
        Function EsitoAsync(ByVal request As EsitoRequest) As System.Threading.Tasks.Task(Of EsitoResponse)
    End Interface
End Namespace
