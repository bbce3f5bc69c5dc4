Imports System.ServiceModel
Imports DocumentAPIPortal.Domain
Imports DocumentWebAPI.Services
Imports Xunit

' Hosts the stand-in service once for the test class.
Public Class ServiceFixture
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes one fixture for the whole test class, so every test shares this host, opened
    ''' before the first test and closed after the last.
    ''' </summary>
    Public ReadOnly Host As New ServiceHost(GetType(DocumentService))

    Public Sub New()
        Host.Open()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Host.Close()
    End Sub
End Class

Public Class ConnectorTests
    Implements IClassFixture(Of ServiceFixture), IDisposable

    ''' <summary>
    ''' xUnit constructs the class anew for each test, so each test gets a fresh connector that
    ''' Dispose disconnects afterwards.
    ''' </summary>
    Private ReadOnly _connector As DocumentAPIServiceWebConnector

    Public Sub New(ByVal fixture As ServiceFixture)
        _connector = New DocumentAPIServiceWebConnector("DocumentAPIWebClient", fixture.Host.Description.Endpoints(0).Address.ToString())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _connector.Disconnect()
    End Sub

    ''' <summary>
    ''' Collects the InternalId attribute of each top-level element in document order, so the
    ''' asserts also check order.
    ''' </summary>
    Private Shared Function Ids(ByVal documentsXml As String) As String()
        Return XElement.Parse(documentsXml).Elements().Select(Function(d) d.@InternalId).ToArray()
    End Function

    <Fact>
    Public Sub GetDocumentSendsTheImageOnlyWhenAsked()
        _connector.Connect()
        Dim withImage = XElement.Parse(_connector.GetDocument(2, True)).<Document>.Single()
        Assert.Equal("2", withImage.@InternalId)
        Assert.Equal("cmVjZWlwdC0y", withImage.<Image>.Value)
        ' The descendant axis finds no Image element anywhere in the reply when returnImage is
        ' False.
        Assert.Empty(XElement.Parse(_connector.GetDocument(2, False))...<Image>)
    End Sub

    <Fact>
    Public Sub GetDocumentAttachmentReturnsItsText()
        _connector.Connect()
        Assert.Equal("Invoice 3: payable on delivery", _connector.GetDocumentAttachment(3))
    End Sub

    <Fact>
    Public Sub GetDocumentsByExternalIdReturnsEveryMatch()
        _connector.Connect()
        Assert.Equal({"1", "2"}, Ids(_connector.GetDocumentsByExternalId("C-100", False)))
    End Sub

    <Fact>
    Public Sub GetDocumentsReturnsTheSearchMatches()
        _connector.Connect()
        Assert.Equal({"1", "3"}, Ids(_connector.GetDocuments("<Search DocumentType=""Invoice""/>")))
    End Sub

    <Fact>
    Public Sub DisconnectBeforeConnectDoesNothing()
        ' Disconnect runs before any Connect here; the test passes only if that neither throws nor
        ' stops the later Connect from working.
        _connector.Disconnect()
        _connector.Connect()
        Assert.Equal({"3"}, Ids(_connector.GetDocumentsByExternalId("C-200", True)))
    End Sub
End Class
