' Wraps a WCF client proxy so the rest of the program can fetch documents, attachments and search
' results through the DocumentAPIServiceConnector abstraction. The constructor only stores the
' configuration name and endpoint address on the base class. Connect builds and opens the proxy
' from them, each Get call forwards to that proxy, and Disconnect tears it down. The proxy field
' is the shared state, so Connect must run before any Get call.
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports DocumentWebAPI.Services
Imports DocuPro.Common

Namespace Domain
Public Class DocumentAPIServiceWebConnector
    Inherits DocumentAPIServiceConnector

    ''' <summary>
    ''' Stays Nothing until Connect runs, so a Get call made before Connect throws a
    ''' NullReferenceException; Disconnect does nothing while it is still Nothing.
    ''' </summary>
    Private _documentWebAPIService As DocumentAPIWebClient

    Public Sub New(ByVal configurationName As String, ByVal endpointAddress As String)
        MyBase.ConfigurationName = configurationName
        MyBase.EndpointAddress = endpointAddress
    End Sub

    Public Overrides Sub Connect()

        _documentWebAPIService = New DocumentAPIWebClient(ConfigurationName, EndpointAddress)
        ' The credentials are set before Open because WCF client credentials become read-only once
        ' the channel is opened.
        _documentWebAPIService.ClientCredentials.UserName.UserName = DocumentWebAPIAuthenticationValidator.UserName
        _documentWebAPIService.ClientCredentials.UserName.Password = DocumentWebAPIAuthenticationValidator.Password
        _documentWebAPIService.Open()

    End Sub

    Public Overrides Sub Disconnect()
        If _documentWebAPIService IsNot Nothing Then
            ' A faulted client cannot be closed; Abort releases it.
            If _documentWebAPIService.State = CommunicationState.Faulted Then _documentWebAPIService.Abort()
            _documentWebAPIService.Close()
            Dim proxy As IClientChannel = _documentWebAPIService.InnerChannel
            proxy.Close()
            proxy.Dispose()
        End If
    End Sub

    Public Overrides Function GetDocument(ByVal internalId As Integer, ByVal returnImage As Boolean) As String
        ' The same credentials that went into the channel's UserName credentials are also sent
        ' with each request as plain arguments, because the contract takes them on every
        ' operation.
        Return _documentWebAPIService.GetDocument(internalId, DocumentWebAPIAuthenticationValidator.UserName, DocumentWebAPIAuthenticationValidator.Password, returnImage)
    End Function

    Public Overrides Function GetDocumentAttachment(ByVal internalId As Integer) As String
        Return _documentWebAPIService.GetDocumentAttachment(internalId, DocumentWebAPIAuthenticationValidator.UserName, DocumentWebAPIAuthenticationValidator.Password)
    End Function

    Public Overrides Function GetDocumentsByExternalId(ByVal externalId As String, ByVal returnImages As Boolean) As String
        Return _documentWebAPIService.GetDocumentsByExternalId(externalId, DocumentWebAPIAuthenticationValidator.UserName, DocumentWebAPIAuthenticationValidator.Password, returnImages)
    End Function

    Public Overrides Function GetDocuments(ByVal xmlSearchRequest As String) As String
        Return _documentWebAPIService.GetDocuments(xmlSearchRequest, DocumentWebAPIAuthenticationValidator.UserName, DocumentWebAPIAuthenticationValidator.Password)
    End Function

End Class
End Namespace
