' A stand-in of the ECM server's search service, for running and testing the library here. It
' answers SOAP 1.1 POSTs from the data in collections.xml, in the namespaces of each request.
Public Class SearchServer

    Private listener As New System.Net.HttpListener()

    Private data As XElement

    ''' <summary>
    ''' The token the stand-in was started with and every token it has issued.
    ''' </summary>
    Private tokens As New HashSet(Of String)

    Public Sub New(ByVal prefix As String, ByVal token As String)
        Me.data = XElement.Load(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "collections.xml"))
        Me.tokens.Add(token)
        Me.listener.Prefixes.Add(prefix)
    End Sub

    Public Shared Sub Main(ByVal args() As String)
        Dim prefix As String = If(args.Length > 0, args(0), "http://127.0.0.1:6184/")
        Dim server As New SearchServer(prefix, If(args.Length > 1, args(1), Nothing))
        server.Start()
        Console.WriteLine("The search server stand-in listens on " & prefix)
        System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite)
    End Sub

    Public Sub Start()
        Me.listener.Start()
        Dim serving As New System.Threading.Thread(AddressOf Me.Serve)
        serving.IsBackground = True
        serving.Start()
    End Sub

    Public Sub [Stop]()
        Me.listener.Close()
    End Sub

    Private Sub Serve()
        Do
            Dim context As System.Net.HttpListenerContext
            Try
                context = Me.listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            Me.Answer(context)
        Loop
    End Sub

    Private Sub Answer(ByVal context As System.Net.HttpListenerContext)
        Dim request As XElement = XElement.Load(context.Request.InputStream)
        Dim soap As XNamespace = request.Name.Namespace
        Dim header As XElement = request.Element(soap + "Header")?.Elements().FirstOrDefault()
        Dim operation As XElement = request.Element(soap + "Body").Elements().First()
        Dim response As New XElement(soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", soap.NamespaceName))
        Try
            Dim token As String = header?.Element(header.Name.Namespace + "AuthenticationToken")?.Value
            If (token Is Nothing) OrElse Not Me.tokens.Contains(token) Then
                Throw New UnauthorizedAccessException("The OTAuthentication header carries no valid token.")
            End If
            Dim result As New XElement(operation.Name.Namespace + (operation.Name.LocalName & "Response"), Me.Operate(operation, operation.Name.Namespace))
            token = Guid.NewGuid().ToString("N")
            Me.tokens.Add(token)
            response.Add(New XElement(soap + "Header", New XElement(header.Name, New XElement(header.Name.Namespace + "AuthenticationToken", token))))
            response.Add(New XElement(soap + "Body", result))
            context.Response.StatusCode = 200
        Catch ex As Exception
            ' A fault of the body carries a detail element; one of the header (the token) has none.
            Dim fault As New XElement(soap + "Fault", New XElement("faultcode", "soap:Client"), New XElement("faultstring", ex.Message))
            If Not TypeOf ex Is UnauthorizedAccessException Then
                fault.Add(New XElement("detail"))
            End If
            response.Add(New XElement(soap + "Body", fault))
            context.Response.StatusCode = 500
        End Try
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(response.ToString(SaveOptions.DisableFormatting))
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    Private Function Operate(ByVal operation As XElement, ByVal ns As XNamespace) As Object
        Dim name As String = operation.Name.LocalName
        Dim argument As Func(Of String, String) = Function(part) operation.Element(ns + part)?.Value
        Select Case name
            Case "GetDataCollections"
                Return From c In Me.data.<Collection> Select New XElement(ns + "GetDataCollectionsResult", c.@Name)
            Case "GetSupportedQueryLanguages"
                Return From q In Me.data.<QueryLanguage> Select New XElement(ns + "GetSupportedQueryLanguagesResult", q.@Name)
            Case "GetQueryLanguageDescription", "GetResultPageDescription"
                Dim kind As String = If(name = "GetResultPageDescription", "ResultPage", "Description")
                Dim text As XElement = Me.Find("QueryLanguage", argument("queryLanguage")).Elements(kind).FirstOrDefault(Function(d) d.@Language = argument("iso639LanguageCode"))
                If text Is Nothing Then
                    Throw New ArgumentException("There is no " & kind & " in the language '" & argument("iso639LanguageCode") & "'.")
                End If
                Return New XElement(ns + (name & "Result"), text.Value)
            Case "GetFieldInfo"
                Dim collection As XElement = Me.Find("Collection", argument("dataCollection"))
                Dim hints As List(Of String) = operation.Elements(ns + "fieldhints").Select(Function(h) h.Value).ToList()
                Dim own() As String = {"Name", "Type", "Searchable", "Retrievable"}
                Return From f In collection.<Field> Where hints.Count = 0 OrElse hints.Contains(f.@Name)
                       Select New XElement(ns + "GetFieldInfoResult",
                           New XElement(ns + "Collection", collection.@Name),
                           New XElement(ns + "Name", f.@Name),
                           New XElement(ns + "OnNode", "true"),
                           New XElement(ns + "Retrievable", f.@Retrievable),
                           New XElement(ns + "Searchable", f.@Searchable),
                           New XElement(ns + "Type", f.@Type),
                           From a In f.Attributes() Where Not own.Contains(a.Name.LocalName)
                           Select New XElement(ns + "XD", New XElement(ns + "N", a.Name.LocalName), New XElement(ns + "V", a.Value)))
            Case "Search"
                Return New XElement(ns + "SearchResult", New XElement(ns + "Results", Me.Search(operation.Element(ns + "queries"), ns)))
        End Select
        Throw New ArgumentException("The search service has no operation " & name & ".")
    End Function

    Private Function Search(ByVal queries As XElement, ByVal ns As XNamespace) As Object()
        Dim spec As Func(Of String, String) = Function(part) queries.Element(ns + part)?.Value
        Dim collection As XElement = Me.Find("Collection", spec("DataCollectionSpec"))
        Dim language As XElement = Me.Find("QueryLanguage", spec("QueryLanguage"))
        Dim query As String = spec("ResultSetSpec")
        If String.IsNullOrWhiteSpace(query) Then
            Throw New ArgumentException("The query (ResultSetSpec) is empty.")
        End If
        Dim first As Integer = System.Xml.XmlConvert.ToInt32(spec("FirstResultToRetrieve"))
        Dim count As Integer = System.Xml.XmlConvert.ToInt32(spec("NumResultsToRetrieve"))
        If count < 0 Then
            Throw New ArgumentException("NumResultsToRetrieve is negative.")
        End If
        Dim terms() As String = If(language.@Match = "Phrase", {query.Trim()}, query.Split(New Char() {}, StringSplitOptions.RemoveEmptyEntries))
        Dim searchable = From f In collection.<Field> Where f.@Searchable = "true" Select f.@Name
        Dim hits As IEnumerable(Of XElement) = From d In collection.<Document>
                                               Where terms.All(Function(t) searchable.Any(Function(f) d.Attribute(f).Value.IndexOf(t, StringComparison.OrdinalIgnoreCase) >= 0))
        Dim order As String = spec("ResultOrderSpec")
        If Not String.IsNullOrEmpty(order) Then
            Dim field As XElement = Me.Find(collection, "Field", order)
            hits = hits.OrderBy(Function(d) Me.Typed(field.@Type, d.Attribute(order).Value))
        End If
        Dim wanted As List(Of String) = queries.Elements(ns + "ResultTransformationSpec").Select(Function(s) s.Value).ToList()
        Dim fields As List(Of XElement) = (From f In collection.<Field> Where f.@Retrievable = "true" AndAlso (wanted.Count = 0 OrElse wanted.Contains(f.@Name))).ToList()
        Dim page As List(Of XElement) = hits.Skip(first).Take(count).ToList()
        Dim items = From d In page Select New XElement(ns + "Item",
                        New XElement(ns + "ID", d.@Id),
                        New XElement(ns + "N",
                            Me.Values(ns + "D", fields, "Date", d),
                            Me.Values(ns + "I", fields, "Integer", d),
                            New XElement(ns + "ID", d.@Id),
                            Me.Values(ns + "R", fields, "Real", d),
                            Me.Values(ns + "S", fields, "String", d),
                            New XElement(ns + "Type", collection.@Name)))
        Return {items,
                New XElement(ns + "ListDescription",
                    New XElement(ns + "ActualCount", hits.Count()),
                    New XElement(ns + "IncludeCount", page.Count),
                    New XElement(ns + "ListHead", first)),
                New XElement(ns + "Type",
                    Me.Values(ns + "Dates", fields, "Date", Nothing),
                    New XElement(ns + "ID", collection.@Name),
                    Me.Values(ns + "Ints", fields, "Integer", Nothing),
                    Me.Values(ns + "Reals", fields, "Real", Nothing),
                    Me.Values(ns + "Strings", fields, "String", Nothing))}
    End Function

    ''' <summary>
    ''' One element a field of that type: the document's value, or the field's name when there is
    ''' no document.
    ''' </summary>
    Private Function Values(ByVal name As XName, ByVal fields As List(Of XElement), ByVal type As String, ByVal document As XElement) As IEnumerable(Of XElement)
        Return From f In fields Where f.@Type = type Select New XElement(name, If(document Is Nothing, f.@Name, document.Attribute(f.@Name).Value))
    End Function

    Private Function Typed(ByVal type As String, ByVal value As String) As Object
        Select Case type
            Case "Integer"
                Return System.Xml.XmlConvert.ToInt64(value)
            Case "Real"
                Return System.Xml.XmlConvert.ToDouble(value)
            Case "Date"
                Return System.Xml.XmlConvert.ToDateTime(value, System.Xml.XmlDateTimeSerializationMode.Unspecified)
        End Select
        Return value
    End Function

    Private Function Find(ByVal kind As String, ByVal name As String) As XElement
        Return Me.Find(Me.data, kind, name)
    End Function

    Private Function Find(ByVal parent As XElement, ByVal kind As String, ByVal name As String) As XElement
        Dim found As XElement = parent.Elements(kind).FirstOrDefault(Function(e) e.@Name = name)
        If found Is Nothing Then
            Throw New ArgumentException("There is no " & kind & " named '" & name & "'.")
        End If
        Return found
    End Function
End Class
