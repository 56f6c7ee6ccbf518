''' <summary>
''' Starts the search server stand-in on a free loopback port, shared by the tests of the class.
''' </summary>
Public Class ServerFixture
    Implements IDisposable

    ''' <summary>
    ''' Endpoint of the proxy: the listener prefix followed by the service path, which HttpListener
    ''' serves because it lies under the prefix.
    ''' </summary>
    Public ReadOnly Url As String

    Private server As SearchServer.SearchServer

    Public Sub New()
        Dim prefix As String = "http://127.0.0.1:" & FreePort() & "/"
        Me.Url = prefix & "les-services/services/SearchService"
        Me.server = New SearchServer.SearchServer(prefix, "first-token")
        Me.server.Start()
    End Sub

    Private Shared Function FreePort() As Integer
        Dim probe As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, System.Net.IPEndPoint).Port
        probe.Stop()
        Return port
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.server.Stop()
    End Sub
End Class

Public Class SearchServiceTests
    Implements IClassFixture(Of ServerFixture)

    Private service As New SearchService()

    Public Sub New(ByVal fixture As ServerFixture)
        Me.service.Url = fixture.Url
        Me.service.OTAuthenticationValue = New OTAuthentication() With {.AuthenticationToken = "first-token"}
    End Sub

    ''' <summary>
    ''' Searches the Documents collection with AllWords, sorting hits by Pages ascending; first is
    ''' the zero-based index of the first hit returned.
    ''' </summary>
    Private Shared Function SearchRequest(ByVal query As String, ByVal first As Integer, ByVal count As Integer) As SingleSearchRequest
        Return New SingleSearchRequest() With {.DataCollectionSpec = "Documents", .QueryLanguage = "AllWords", .ResultSetSpec = query, .ResultOrderSpec = "Pages", .FirstResultToRetrieve = first, .NumResultsToRetrieve = count}
    End Function

    <Fact>
    Public Sub ListsTheDataCollections()
        Assert.Equal({"Documents", "Contacts"}, Me.service.GetDataCollections())
    End Sub

    <Fact>
    Public Sub DescribesAllFieldsOrOnlyTheHintedOnes()
        Dim fields() As FieldInfo = Me.service.GetFieldInfo("Documents", Nothing)
        Assert.Equal({"Title", "Author", "Body", "Pages", "Created", "Size"}, fields.Select(Function(f) f.Name))
        Dim body As FieldInfo = fields(2)
        ' XD carries each attribute of the field besides Name, Type, Searchable and Retrievable,
        ' such as Label.
        Assert.Equal({"Documents", "String", "Text"}, {body.Collection, body.Type, body.XD.Single(Function(x) x.N = "Label").V})
        Assert.True(body.Searchable AndAlso body.OnNode AndAlso Not body.Retrievable)
        ' The hints filter fields but keep the collection's order, so {Size, Title} comes back as
        ' Title, Size.
        Assert.Equal({"Title", "Size"}, Me.service.GetFieldInfo("Documents", {"Size", "Title"}).Select(Function(f) f.Name))
    End Sub

    <Fact>
    Public Sub ListsAndDescribesTheQueryLanguages()
        Assert.Equal({"AllWords", "Phrase"}, Me.service.GetSupportedQueryLanguages())
        Assert.Contains("whole query", Me.service.GetQueryLanguageDescription("en", "Phrase"))
        Assert.StartsWith("A page of hits", Me.service.GetResultPageDescription("en", "AllWords"))
    End Sub

    <Fact>
    Public Sub SearchesOnePageWithItsCountsAndTypedValues()
        Dim request As SingleSearchRequest = SearchRequest("report ADA", 0, 10)
        ' Limits the returned values to these retrievable fields, one of each type, so each list
        ' of the data bag holds a single name.
        request.ResultTransformationSpec = {"Title", "Pages", "Created", "Size"}
        Dim page As SResultPage = Me.service.Search(request, Nothing).Results
        ' Two documents hold both words: ActualCount counts all hits, IncludeCount those on the
        ' page, ListHead the index of its first.
        Assert.Equal({2, 2, 0}, {page.ListDescription.ActualCount, page.ListDescription.IncludeCount, page.ListDescription.ListHead})
        Dim bag As DataBagType = page.Type.Single()
        Assert.Equal({"Documents", "Title", "Pages", "Created", "Size"}, {bag.ID, bag.Strings.Single(), bag.Ints.Single(), bag.Dates.Single(), bag.Reals.Single()})
        Dim node As SNode = page.Item(0).N.Single()
        ' D3 comes first because hits are sorted by Pages, where it has 12, and its node echoes
        ' the document's ID and the collection as Type.
        Assert.Equal({"D3", "D3", "Documents", "Quarterly report Q1"}, {page.Item(0).ID, node.ID, node.Type, node.S.Single()})
        Assert.Equal(12, node.I.Single())
        Assert.Equal(New Date(2024, 4, 20, 8, 0, 0), node.D.Single())
        Assert.Equal(1.1, node.R.Single())
        Assert.Equal("D1", page.Item(1).ID)
    End Sub

    <Fact>
    Public Sub PagesFromTheZeroBasedHeadAndCountsAllHits()
        ' Of the three hits, skipping one and taking one gives the second in Pages order.
        Dim page As SResultPage = Me.service.Search(SearchRequest("the", 1, 1), Nothing).Results
        Assert.Equal({3, 1, 1}, {page.ListDescription.ActualCount, page.ListDescription.IncludeCount, page.ListDescription.ListHead})
        Assert.Equal("D3", page.Item.Single().ID)
        ' Starting at index 3 of three hits leaves an empty page, and with no Item elements the
        ' proxy leaves Item as Nothing.
        Assert.Null(Me.service.Search(SearchRequest("the", 3, 5), Nothing).Results.Item)
    End Sub

    <Fact>
    Public Sub SendsTheTokenAndKeepsTheOneSentBack()
        ' Every successful call returns a fresh token in the response header, which the proxy
        ' keeps and sends on the next call.
        Me.service.GetDataCollections()
        Dim renewed As String = Me.service.OTAuthenticationValue.AuthenticationToken
        Assert.NotEqual("first-token", renewed)
        Me.service.Search(SearchRequest("report", 0, 10), Nothing)
        Assert.NotEqual(renewed, Me.service.OTAuthenticationValue.AuthenticationToken)
        Me.service.OTAuthenticationValue = Nothing
        Assert.Contains("no valid token", Assert.Throws(Of SoapHeaderException)(Sub() Me.service.GetDataCollections()).Message)
    End Sub

    <Fact>
    Public Sub FaultsSurfaceAsSoapExceptions()
        ' Faults from the body carry a detail element and arrive as SoapException with the
        ' server's message, here from the lookup of an unknown collection.
        Assert.Contains("Collection named 'Nowhere'", Assert.Throws(Of SoapException)(Sub() Me.service.GetFieldInfo("Nowhere", Nothing)).Message)
        Assert.Throws(Of SoapException)(Sub() Me.service.GetQueryLanguageDescription("xx", "Phrase"))
        Assert.Throws(Of SoapException)(Sub() Me.service.Search(SearchRequest("report", 0, -1), Nothing))
        ' With Begin/End the fault is raised only when EndSearch collects the result.
        Dim pending As IAsyncResult = Me.service.BeginSearch(SearchRequest("", 0, 10), Nothing, Nothing, Nothing)
        Assert.Contains("empty", Assert.Throws(Of SoapException)(Sub() Me.service.EndSearch(pending)).Message)
    End Sub

    <Fact(Timeout:=20000)>
    Public Async Function CallsAsynchronously() As Task
        ' A TaskCompletionSource turns each Completed event into something the test can await.
        Dim collections As New TaskCompletionSource(Of GetDataCollectionsCompletedEventArgs)
        AddHandler Me.service.GetDataCollectionsCompleted, Sub(sender, e) collections.SetResult(e)
        Me.service.GetDataCollectionsAsync()
        Assert.Equal({"Documents", "Contacts"}, (Await collections.Task).Result)
        Dim fields As New TaskCompletionSource(Of GetFieldInfoCompletedEventArgs)
        AddHandler Me.service.GetFieldInfoCompleted, Sub(sender, e) fields.SetResult(e)
        ' In the event-based pattern a fault arrives in Error instead of being thrown, and the
        ' user state comes back unchanged.
        Me.service.GetFieldInfoAsync("Nowhere", Nothing, "state")
        Dim failed As GetFieldInfoCompletedEventArgs = Await fields.Task
        Assert.IsType(Of SoapException)(failed.Error)
        Assert.Equal("state", failed.UserState)
        Dim pending As IAsyncResult = Me.service.BeginGetQueryLanguageDescription("en", "AllWords", Nothing, Nothing)
        Assert.Contains("every word", Me.service.EndGetQueryLanguageDescription(pending))
    End Function

    <Fact(Timeout:=20000)>
    Public Async Function CancelsAPendingCall() As Task
        ' A listener that accepts but never answers keeps the call pending; awaiting the accepted
        ' connection ensures the request is under way before it is cancelled.
        Dim silent As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        silent.Start()
        Me.service.Url = "http://127.0.0.1:" & CType(silent.LocalEndpoint, System.Net.IPEndPoint).Port & "/"
        Dim done As New TaskCompletionSource(Of SearchCompletedEventArgs)
        AddHandler Me.service.SearchCompleted, Sub(sender, e) done.SetResult(e)
        Dim state As New Object()
        Me.service.SearchAsync(SearchRequest("report", 0, 10), Nothing, state)
        Dim connection As System.Net.Sockets.TcpClient = Await silent.AcceptTcpClientAsync()
        ' The same state object passed to SearchAsync picks the call to cancel; the Completed
        ' event then reports Cancelled.
        Me.service.CancelAsync(state)
        Dim cancelled As SearchCompletedEventArgs = Await done.Task
        Assert.True(cancelled.Cancelled)
        Assert.Same(state, cancelled.UserState)
        connection.Close()
        silent.Stop()
    End Function
End Class
