Option Strict On
Option Explicit On



''' <summary>
''' WCF service contract for a document service. A client endpoint in configuration finds it through
''' ConfigurationName, so renaming the interface does not change that string. The Action URIs use
''' the service-side name IDocumentAPI and must equal the SOAP actions the service dispatches on.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ServiceModel.ServiceContractAttribute(ConfigurationName:="IDocumentAPIWebClient")>  _
Public Interface IDocumentAPIWebClient
    
    ''' <summary>
    ''' Each operation takes one request wrapper and returns one response wrapper rather than
    ''' plain parameters.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IDocumentAPI/GetDocuments", ReplyAction:="http://tempuri.org/IDocumentAPI/GetDocumentsResponse")>  _
    Function GetDocuments(ByVal request As DocumentAPIPortal.GetDocumentsRequest) As DocumentAPIPortal.GetDocumentsResponse
    
    ''' <summary>
    ''' The call is synchronous request-reply: it blocks until a message carrying the ReplyAction
    ''' URI arrives, or the channel raises a fault or timeout.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IDocumentAPI/GetDocument", ReplyAction:="http://tempuri.org/IDocumentAPI/GetDocumentResponse")>  _
    Function GetDocument(ByVal request As DocumentAPIPortal.GetDocumentRequest) As DocumentAPIPortal.GetDocumentResponse
    
    ''' <summary>
    ''' Action and ReplyAction follow the shared pattern: the tempuri.org/IDocumentAPI/ prefix plus
    ''' the operation name, with "Response" appended for the reply.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IDocumentAPI/GetDocumentsByExternalId", ReplyAction:="http://tempuri.org/IDocumentAPI/GetDocumentsByExternalIdResponse")>  _
    Function GetDocumentsByExternalId(ByVal request As DocumentAPIPortal.GetDocumentsByExternalIdRequest) As DocumentAPIPortal.GetDocumentsByExternalIdResponse
    
    ''' <summary>
    ''' Any edit to these Action strings must be mirrored on the service, or it cannot route the
    ''' incoming message to this operation.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IDocumentAPI/GetDocumentAttachment", ReplyAction:="http://tempuri.org/IDocumentAPI/GetDocumentAttachmentResponse")>  _
    Function GetDocumentAttachment(ByVal request As DocumentAPIPortal.GetDocumentAttachmentRequest) As DocumentAPIPortal.GetDocumentAttachmentResponse
End Interface
