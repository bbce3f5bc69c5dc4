Imports System.ServiceModel

''' <summary>WCF client of IDocumentAPIWebClient; the binding comes from the named endpoint in the caller's config.</summary>
Public Class DocumentAPIWebClient
    Inherits ClientBase(Of IDocumentAPIWebClient)

    ''' <summary>
    ''' Only this constructor is offered, so callers always name a client endpoint in configuration,
    ''' which supplies the binding and contract, while remoteAddress replaces that endpoint's
    ''' address.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    Public Function GetDocuments(ByVal xmlSearchRequest As String, ByVal username As String, ByVal password As String) As String
        ' Each wrapper method packs its arguments into a request message contract, sends it
        ' through Channel and returns the one result member; a fault thrown by the service arrives
        ' here as a FaultException.
        Return Channel.GetDocuments(New GetDocumentsRequest With {.xmlSearchRequest = xmlSearchRequest, .username = username, .password = password}).GetDocumentsResult
    End Function

    Public Function GetDocument(ByVal internalId As Integer, ByVal username As String, ByVal password As String, ByVal returnImage As Boolean) As String
        Return Channel.GetDocument(New GetDocumentRequest With {.internalId = internalId, .username = username, .password = password, .returnImage = returnImage}).GetDocumentResult
    End Function

    Public Function GetDocumentsByExternalId(ByVal externalId As String, ByVal username As String, ByVal password As String, ByVal returnImages As Boolean) As String
        Return Channel.GetDocumentsByExternalId(New GetDocumentsByExternalIdRequest With {.externalId = externalId, .username = username, .password = password, .returnImages = returnImages}).GetDocumentsByExternalIdResult
    End Function

    Public Function GetDocumentAttachment(ByVal internalId As Integer, ByVal username As String, ByVal password As String) As String
        Return Channel.GetDocumentAttachment(New GetDocumentAttachmentRequest With {.internalId = internalId, .username = username, .password = password}).GetDocumentAttachmentResult
    End Function

End Class

''' <summary>
''' WrapperName puts the body inside a GetDocuments element and Order fixes the members' sequence,
''' so the message reads as a call to the service's GetDocuments with its parameters in declared
''' order; renaming or reordering members breaks that match.
''' </summary>
<MessageContract(WrapperName:="GetDocuments")>
Public Class GetDocumentsRequest
    <MessageBodyMember(Order:=0)> Public xmlSearchRequest As String
    <MessageBodyMember(Order:=1)> Public username As String
    <MessageBodyMember(Order:=2)> Public password As String
End Class

''' <summary>
''' Without WrapperName the wrapper is named after the class, GetDocumentsResponse, which with the
''' GetDocumentsResult member matches the default wrapped reply of a GetDocuments operation; the
''' other response classes follow the same pattern.
''' </summary>
<MessageContract>
Public Class GetDocumentsResponse
    <MessageBodyMember> Public GetDocumentsResult As String
End Class

<MessageContract(WrapperName:="GetDocument")>
Public Class GetDocumentRequest
    <MessageBodyMember(Order:=0)> Public internalId As Integer
    <MessageBodyMember(Order:=1)> Public username As String
    <MessageBodyMember(Order:=2)> Public password As String
    ''' <summary>
    ''' returnImage comes last, matching the parameter order of the service's GetDocument.
    ''' </summary>
    <MessageBodyMember(Order:=3)> Public returnImage As Boolean
End Class

<MessageContract>
Public Class GetDocumentResponse
    <MessageBodyMember> Public GetDocumentResult As String
End Class

<MessageContract(WrapperName:="GetDocumentsByExternalId")>
Public Class GetDocumentsByExternalIdRequest
    <MessageBodyMember(Order:=0)> Public externalId As String
    <MessageBodyMember(Order:=1)> Public username As String
    <MessageBodyMember(Order:=2)> Public password As String
    ''' <summary>
    ''' Member names become element names, so this stays plural as returnImages to match the
    ''' service's parameter.
    ''' </summary>
    <MessageBodyMember(Order:=3)> Public returnImages As Boolean
End Class

<MessageContract>
Public Class GetDocumentsByExternalIdResponse
    <MessageBodyMember> Public GetDocumentsByExternalIdResult As String
End Class

<MessageContract(WrapperName:="GetDocumentAttachment")>
Public Class GetDocumentAttachmentRequest
    <MessageBodyMember(Order:=0)> Public internalId As Integer
    <MessageBodyMember(Order:=1)> Public username As String
    <MessageBodyMember(Order:=2)> Public password As String
End Class

<MessageContract>
Public Class GetDocumentAttachmentResponse
    <MessageBodyMember> Public GetDocumentAttachmentResult As String
End Class
