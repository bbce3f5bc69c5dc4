' Stand-in of the document web API service, which is not on this machine: its credentials
' check and the four document calls the portal makes, over an XML file of documents.
Imports System.Configuration
Imports System.IO
Imports System.ServiceModel

Namespace Services
Public Class DocumentWebAPIAuthenticationValidator

    Public Shared ReadOnly UserName As String = ConfigurationManager.AppSettings("DocumentWebAPIUserName")
    Public Shared ReadOnly Password As String = ConfigurationManager.AppSettings("DocumentWebAPIPassword")

    Public Shared Sub Validate(ByVal userName As String, ByVal password As String)
        If userName <> DocumentWebAPIAuthenticationValidator.UserName OrElse password <> DocumentWebAPIAuthenticationValidator.Password Then
            Throw New FaultException("Unknown user name or password.")
        End If
    End Sub

End Class

<ServiceContract>
Public Interface IDocumentAPI
    <OperationContract> Function GetDocuments(ByVal xmlSearchRequest As String, ByVal username As String, ByVal password As String) As String
    <OperationContract> Function GetDocument(ByVal internalId As Integer, ByVal username As String, ByVal password As String, ByVal returnImage As Boolean) As String
    <OperationContract> Function GetDocumentsByExternalId(ByVal externalId As String, ByVal username As String, ByVal password As String, ByVal returnImages As Boolean) As String
    <OperationContract> Function GetDocumentAttachment(ByVal internalId As Integer, ByVal username As String, ByVal password As String) As String
End Interface

Public Class DocumentService
    Implements IDocumentAPI

    ' Checks the credentials, then reads the documents file named in appSettings.
    Private Shared Function Documents(ByVal username As String, ByVal password As String) As IEnumerable(Of XElement)
        DocumentWebAPIAuthenticationValidator.Validate(username, password)
        Return XElement.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("DocumentWebAPIDocuments"))).Elements()
    End Function

    Private Shared Function Wrap(ByVal documents As IEnumerable(Of XElement), ByVal withImages As Boolean) As String
        Return New XElement("Documents", documents.Select(Function(d) New XElement(d.Name, d.Attributes(), d.Elements().Where(Function(e) withImages OrElse e.Name <> "Image")))).ToString()
    End Function

    Public Function GetDocuments(ByVal xmlSearchRequest As String, ByVal username As String, ByVal password As String) As String Implements IDocumentAPI.GetDocuments
        Dim search = XElement.Parse(xmlSearchRequest)
        Return Wrap(Documents(username, password).Where(Function(d) search.Attributes().All(Function(a) d.Attribute(a.Name)?.Value = a.Value)), False)
    End Function

    Public Function GetDocument(ByVal internalId As Integer, ByVal username As String, ByVal password As String, ByVal returnImage As Boolean) As String Implements IDocumentAPI.GetDocument
        Return Wrap(Documents(username, password).Where(Function(d) d.@InternalId = internalId.ToString()), returnImage)
    End Function

    Public Function GetDocumentsByExternalId(ByVal externalId As String, ByVal username As String, ByVal password As String, ByVal returnImages As Boolean) As String Implements IDocumentAPI.GetDocumentsByExternalId
        Return Wrap(Documents(username, password).Where(Function(d) d.@ExternalId = externalId), returnImages)
    End Function

    Public Function GetDocumentAttachment(ByVal internalId As Integer, ByVal username As String, ByVal password As String) As String Implements IDocumentAPI.GetDocumentAttachment
        Return Documents(username, password).Where(Function(d) d.@InternalId = internalId.ToString()).<Attachment>.Value
    End Function

End Class
End Namespace
