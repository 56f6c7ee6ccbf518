''' <summary>
''' Calls each operation of the search service once, as a caller of the library does.
''' Arguments: the service's Url, a token, a collection name and a query.
''' </summary>
Module Program

    ''' <summary>
    ''' Expects four arguments (Url, token, collection, query) and returns 1 when any call ends in a
    ''' SOAP fault, else 0.
    ''' </summary>
    Function Main(ByVal args() As String) As Integer
        Dim service As New SearchService()
        service.Url = args(0)
        ' Each call sends this token in the OTAuthentication header, and the proxy replaces it
        ' with the token the server sends back, so the two printed tokens can differ.
        service.OTAuthenticationValue = New OTAuthentication() With {.AuthenticationToken = args(1)}
        Console.WriteLine("Token before: " & service.OTAuthenticationValue.AuthenticationToken)
        Try
            Console.WriteLine("Data collections: " & String.Join(", ", service.GetDataCollections()))
            Dim languages() As String = service.GetSupportedQueryLanguages()
            Console.WriteLine("Query languages: " & String.Join(", ", languages))
            Console.WriteLine(languages(0) & ": " & service.GetQueryLanguageDescription("en", languages(0)))
            Console.WriteLine("Result page: " & service.GetResultPageDescription("en", languages(0)))
            Console.WriteLine("Fields of " & args(2) & ":")
            ' Nothing as field hints asks for every field of the collection.
            For Each field As FieldInfo In service.GetFieldInfo(args(2), Nothing)
                Console.WriteLine("  {0} ({1}) searchable={2} retrievable={3}", field.Name, field.Type, field.Searchable, field.Retrievable)
            Next
            Dim request As New SingleSearchRequest() With {.DataCollectionSpec = args(2), .QueryLanguage = languages(0), .ResultSetSpec = args(3), .NumResultsToRetrieve = 10}
            Dim page As SResultPage = service.Search(request, Nothing).Results
            Console.WriteLine("Hits: {0} in all, {1} on this page, from {2}", page.ListDescription.ActualCount, page.ListDescription.IncludeCount, page.ListDescription.ListHead)
            ' The first data bag lists the field names by type; a node holds its values at the
            ' same indexes within each type.
            Dim bag As DataBagType = page.Type(0)
            ' An empty page leaves Item as Nothing, so an empty array stands in for it.
            For Each item As SGraph In If(page.Item, New SGraph() {})
                Dim node As SNode = item.N(0)
                Console.WriteLine(item.ID)
                PrintValues(bag.Strings, node.S)
                PrintValues(bag.Ints, node.I)
                PrintValues(bag.Dates, node.D)
                PrintValues(bag.Reals, node.R)
            Next
        Catch ex As System.Web.Services.Protocols.SoapException
            ' SoapHeaderException, raised for an invalid token, derives from SoapException and is
            ' caught here too.
            Console.WriteLine("Fault: " & ex.Message)
            Return 1
        End Try
        Console.WriteLine("Token after: " & service.OTAuthenticationValue.AuthenticationToken)
        Return 0
    End Function

    ''' <summary>
    ''' Prints each field name beside the value that stands at its place in the node.
    ''' </summary>
    Private Sub PrintValues(ByVal names() As String, ByVal values As Array)
        ' Names of Nothing print nothing; otherwise values must hold at least as many entries as
        ' names.
        For index As Integer = 0 To If(names, New String() {}).Length - 1
            Console.WriteLine("  {0} = {1}", names(index), values.GetValue(index))
        Next
    End Sub
End Module
