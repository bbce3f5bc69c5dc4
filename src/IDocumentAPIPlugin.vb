' Declares the WCF service contract that the client proxy uses to talk to the document service.
' Each operation maps to a SOAP Action built from the contract namespace, the interface name and
' the method name, with a matching Response reply action. Renaming a method here without changing
' its attribute therefore leaves the wire name unchanged. Every operation takes the username and
' password as ordinary parameters, and every operation except SetConnectionInfo returns its
' payload as a single string.
Option Strict On
Option Explicit On



''' <summary>
''' ConfigurationName is the key that a client endpoint in the application configuration must give
''' as its contract.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ServiceModel.ServiceContractAttribute(Namespace:="http://services.docvendor.example", ConfigurationName:="IDocumentAPIPlugin")>  _
Public Interface IDocumentAPIPlugin
    
    ''' <summary>
    ''' The search criteria travel as an XML string, and the result comes back as a string rather
    ''' than as typed objects.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://services.docvendor.example/IDocumentAPIPlugin/GetDocuments", ReplyAction:="http://services.docvendor.example/IDocumentAPIPlugin/GetDocumentsResponse")>  _
    Function GetDocuments(ByVal xmlSearchRequest As String, ByVal username As String, ByVal password As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://services.docvendor.example/IDocumentAPIPlugin/GetDocument", ReplyAction:="http://services.docvendor.example/IDocumentAPIPlugin/GetDocumentResponse")>  _
    Function GetDocument(ByVal internalId As Integer, ByVal username As String, ByVal password As String, ByVal returnImage As Boolean) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://services.docvendor.example/IDocumentAPIPlugin/GetDocumentsByExternalId", ReplyAction:="http://services.docvendor.example/IDocumentAPIPlugin/GetDocumentsByExternalIdResponse")>  _
    Function GetDocumentsByExternalId(ByVal externalId As String, ByVal username As String, ByVal password As String, ByVal returnImages As Boolean) As String
    
    ''' <summary>
    ''' Although it returns nothing, the ReplyAction keeps this a request-reply operation, so the
    ''' caller waits for the service's response.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://services.docvendor.example/IDocumentAPIPlugin/SetConnectionInfo", ReplyAction:="http://services.docvendor.example/IDocumentAPIPlugin/SetConnectionInfoResponse")>  _
    Sub SetConnectionInfo(ByVal server As String, ByVal database As String, ByVal username As String, ByVal password As String)
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://services.docvendor.example/IDocumentAPIPlugin/GetDocumentAttachment", ReplyAction:="http://services.docvendor.example/IDocumentAPIPlugin/GetDocumentAttachmentResponse")>  _
    Function GetDocumentAttachment(ByVal internalId As Integer, ByVal username As String, ByVal password As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://services.docvendor.example/IDocumentAPIPlugin/GetDocumentTypes", ReplyAction:="http://services.docvendor.example/IDocumentAPIPlugin/GetDocumentTypesResponse")>  _
    Function GetDocumentTypes(ByVal username As String, ByVal password As String) As String
End Interface
