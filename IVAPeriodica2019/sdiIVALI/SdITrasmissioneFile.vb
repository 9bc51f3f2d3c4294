' Declares the WCF client contract for a SOAP file-transmission service with two operations,
' Trasmetti and Esito. Each is offered as a blocking call and as a Task-returning call. The paired
' forms share Action and ReplyAction, so either form produces the same message exchange. Messages
' use XmlSerializer rather than DataContractSerializer.
Option Strict Off
Option Explicit On

Imports System
Imports System.ServiceModel
Imports System.Threading.Tasks
Imports System.Xml.Serialization

Namespace sdiIVALI
    
    ''' <summary>
    ''' ConfigurationName is the contract name that a client endpoint in the application
    ''' configuration must reference. The Namespace must match the service WSDL, or requests will
    ''' not be recognized.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0", ConfigurationName:="sdiIVALI.SdITrasmissioneFile")>  _
    Public Interface SdITrasmissioneFile
        
        ''' <summary>
        ''' The ReplyAction string is split across lines only by concatenation. Any edit must keep
        ''' the joined value identical to the service's reply action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Trasmetti", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmis"& _ 
            "sioneFile/TrasmettiResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Trasmetti(ByVal request As TrasmettiRequest) As TrasmettiResponse
        
        ''' <summary>
        ''' Action and ReplyAction must stay identical to those of Trasmetti so that WCF treats the
        ''' two methods as one operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Trasmetti", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmis"& _ 
            "sioneFile/TrasmettiResponse")>  _
        Function TrasmettiAsync(ByVal request As TrasmettiRequest) As System.Threading.Tasks.Task(Of TrasmettiResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Esito", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmis"& _ 
            "sioneFile/EsitoResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Esito(ByVal request As EsitoRequest) As EsitoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Esito", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmis"& _ 
            "sioneFile/EsitoResponse")>  _
        Function EsitoAsync(ByVal request As EsitoRequest) As System.Threading.Tasks.Task(Of EsitoResponse)
    End Interface
End Namespace
