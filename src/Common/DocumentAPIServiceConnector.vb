Namespace Global.DocuPro.Common
''' <summary>Base of the portal's connectors to the document API.</summary>
Public MustInherit Class DocumentAPIServiceConnector

    ''' <summary>
    ''' Both properties are only stored here; derived connectors decide how they are used.
    ''' </summary>
    Public Property ConfigurationName As String
    Public Property EndpointAddress As String

    Public MustOverride Sub Connect()
    Public MustOverride Sub Disconnect()
    ''' <summary>
    ''' Every document call returns the service's reply as a string, and the Boolean flags ask
    ''' whether image data is included.
    ''' </summary>
    Public MustOverride Function GetDocument(ByVal internalId As Integer, ByVal returnImage As Boolean) As String
    Public MustOverride Function GetDocumentAttachment(ByVal internalId As Integer) As String
    Public MustOverride Function GetDocumentsByExternalId(ByVal externalId As String, ByVal returnImages As Boolean) As String
    Public MustOverride Function GetDocuments(ByVal xmlSearchRequest As String) As String

End Class
End Namespace
