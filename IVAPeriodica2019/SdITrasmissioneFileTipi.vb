Imports System.ServiceModel
Imports System.Xml.Schema
Imports System.Xml.Serialization

''' <summary>Message classes of SdITrasmissioneFile, shared by sdiIVALI and sdiIVALITest.</summary>
Friend Module modSdI
    ''' <summary>
    ''' Target namespace for every message body member and XmlType below; because child elements are
    ''' declared Unqualified, only the outer elements such as file or esito carry it, and their
    ''' children have no namespace.
    ''' </summary>
    Friend Const NS As String = "http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0"
End Module

''' <summary>
''' IsWrapped False puts the single body member straight into the SOAP body, with no wrapper element
''' named after the operation.
''' </summary>
<MessageContract(IsWrapped:=False)>
Public Class TrasmettiRequest
    <MessageBodyMember(Namespace:=NS, Order:=0)> Public file As File_Type
End Class

<MessageContract(IsWrapped:=False)>
Public Class TrasmettiResponse
    <MessageBodyMember(Namespace:=NS, Order:=0)> Public rispostaFile As RispostaFile_Type
End Class

<MessageContract(IsWrapped:=False)>
Public Class EsitoRequest
    <MessageBodyMember(Namespace:=NS, Order:=0)> Public esito As Esito_Type
End Class

<MessageContract(IsWrapped:=False)>
Public Class EsitoResponse
    <MessageBodyMember(Namespace:=NS, Order:=0)> Public rispostaEsito As RispostaEsito_Type
End Class

<XmlType(Namespace:=NS)>
Public Class File_Type
    <XmlElement(Form:=XmlSchemaForm.Unqualified, Order:=0)> Public NomeFile As String
    ''' <summary>
    ''' The byte array travels as base64 text inside the element, and Order puts NomeFile before
    ''' File in the XML.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="base64Binary", Order:=1)> Public File As Byte()
End Class

<XmlType(Namespace:=NS)>
Public Class RispostaFile_Type
    <XmlElement(Form:=XmlSchemaForm.Unqualified, Order:=0)> Public IDFile As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified, Order:=1)> Public DataOraRicezione As Date
    ''' <summary>EI01 file vuoto, EI02 servizio non disponibile, EI03 utente non abilitato.</summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, Order:=2)> Public Errore As String
End Class

<XmlType(Namespace:=NS)>
Public Class Esito_Type
    ''' <summary>
    ''' Carries back the IDFile that a Trasmetti reply gave; modMain takes it from the command line.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, Order:=0)> Public IDFile As String
End Class

<XmlType(Namespace:=NS)>
Public Class RispostaEsito_Type
    ''' <summary>SF01 in elaborazione, SF02 elaborato, SF03 errore.</summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, Order:=0)> Public Esito As String
    ''' <summary>
    ''' May be absent, so modMain writes it to disk only when it is not Nothing.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, Order:=1)> Public Notifica As Notifica_Type
    ''' <summary>EE01 servizio non disponibile, EE02 utente non abilitato.</summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, Order:=2)> Public Errore As String
End Class

<XmlType(Namespace:=NS)>
Public Class Notifica_Type
    ''' <summary>
    ''' modMain uses NomeFile unchanged as the name of the file it writes in its working folder.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, Order:=0)> Public NomeFile As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="base64Binary", Order:=1)> Public File As Byte()
End Class
