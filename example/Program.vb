Imports System.ServiceModel
Imports DocumentAPIPortal.Domain
Imports DocumentWebAPI.Services

' Usage: Example.exe internalId externalId searchXml
Module Program
    Sub Main(ByVal args As String())
        ' Hosting the service in this process gives the connector a live endpoint; the Using block
        ' disposes the host once the calls finish.
        Using host As New ServiceHost(GetType(DocumentService))
            host.Open()
            Dim connector As New DocumentAPIServiceWebConnector("DocumentAPIWebClient", host.Description.Endpoints(0).Address.ToString())
            connector.Connect()
            ' CInt throws on a non-numeric first argument, and fewer than three arguments raise
            ' IndexOutOfRangeException.
            Console.WriteLine(connector.GetDocument(CInt(args(0)), True))
            Console.WriteLine(connector.GetDocumentAttachment(CInt(args(0))))
            Console.WriteLine(connector.GetDocumentsByExternalId(args(1), False))
            Console.WriteLine(connector.GetDocuments(args(2)))
            connector.Disconnect()
        End Using
    End Sub
End Module
