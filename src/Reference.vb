' Implements a SOAP client for a remote search service on top of SoapHttpClientProtocol, together
' with the XML-serializable classes that carry its requests and replies. Each remote operation is
' offered three ways: a blocking call through Invoke, a Begin/End pair on the IAsyncResult
' pattern, and an XxxAsync method whose completion callback raises an XxxCompleted event. All six
' operations bind the OTAuthenticationValue header with InOut direction. A caller therefore sets
' the token before the first call, and a reply that carries the header can replace it. Payload
' classes derive from the abstract ServiceDataObject, whose XmlInclude list tells the serializer
' which concrete types may appear.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' The binding attribute fixes the SOAP binding name and namespace that every operation below is
''' sent under. XmlInclude of ServiceDataObject lets the serializer accept that base type's listed
''' subclasses wherever payload objects appear.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_SearchService", [Namespace]:="urn:SearchServices.service.livelink.opentext.com"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(ServiceDataObject))>  _
Public Class SearchService
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Holds the header instance that the SoapHeader attributes on every operation point at by
    ''' property name, so one token is shared by all calls made through this proxy instance.
    ''' </summary>
    Private oTAuthenticationValueField As OTAuthentication
    
    ''' <summary>
    ''' Completion delegates, one per operation, start as Nothing. Each is created on the first call
    ''' of its XxxAsync overload and reused afterwards, so repeated calls do not allocate a new
    ''' delegate.
    ''' </summary>
    Private SearchOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetFieldInfoOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetDataCollectionsOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetSupportedQueryLanguagesOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetQueryLanguageDescriptionOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetResultPageDescriptionOperationCompleted As System.Threading.SendOrPostCallback
    
    Public Sub New()
        MyBase.New
        ' Default endpoint only; callers can assign a different Url before the first call, because
        ' the base class reads Url each time a request is sent.
        Me.Url = "http://ecm-server.example:6184/les-services/services/SearchService"
    End Sub
    
    ''' <summary>
    ''' The name of this property must match the string given in each SoapHeaderAttribute, because
    ''' the header member is resolved by that name through reflection. Renaming only one side makes
    ''' the operations fail at runtime.
    ''' </summary>
    Public Property OTAuthenticationValue() As OTAuthentication
        Get
            Return Me.oTAuthenticationValueField
        End Get
        Set
            Me.oTAuthenticationValueField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Raised from the OnXxxOperationCompleted methods. With the event-based pattern, the raise
    ''' happens on the synchronization context captured when InvokeAsync started, so a UI caller
    ''' gets it on its own thread.
    ''' </summary>
    Public Event SearchCompleted As SearchCompletedEventHandler
    
    Public Event GetFieldInfoCompleted As GetFieldInfoCompletedEventHandler
    
    Public Event GetDataCollectionsCompleted As GetDataCollectionsCompletedEventHandler
    
    Public Event GetSupportedQueryLanguagesCompleted As GetSupportedQueryLanguagesCompletedEventHandler
    
    Public Event GetQueryLanguageDescriptionCompleted As GetQueryLanguageDescriptionCompletedEventHandler
    
    Public Event GetResultPageDescriptionCompleted As GetResultPageDescriptionCompletedEventHandler
    
    ''' <summary>
    ''' Document/literal with Wrapped parameters sends the arguments as child elements of one
    ''' wrapper element named after the operation in the request namespace. The first argument
    ''' string is the SOAPAction value the server dispatches on.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:SearchServices.service.livelink.opentext.com/Search", RequestNamespace:="urn:SearchServices.service.livelink.opentext.com", ResponseNamespace:="urn:SearchServices.service.livelink.opentext.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("OTAuthenticationValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut)>  _
    Public Function Search(ByVal queries As SingleSearchRequest, ByVal partitionName As String) As SingleSearchResponse
        ' Invoke maps the argument array to the method's parameters by position, so the order here
        ' must match the signature. The reply has no out parameters, so the result array holds the
        ' return value at index 0.
        Dim results() As Object = Me.Invoke("Search", New Object() {queries, partitionName})
        ' If the reply element is absent or nil, results(0) is Nothing and the cast simply passes
        ' Nothing to the caller instead of throwing.
        Return CType(results(0),SingleSearchResponse)
    End Function
    
    Public Function BeginSearch(ByVal queries As SingleSearchRequest, ByVal partitionName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Returns as soon as the request is started. The same IAsyncResult must later be passed to
        ' EndSearch to obtain the response or the exception.
        Return Me.BeginInvoke("Search", New Object() {queries, partitionName}, callback, asyncState)
    End Function
    
    Public Function EndSearch(ByVal asyncResult As System.IAsyncResult) As SingleSearchResponse
        ' EndInvoke blocks until the call finishes and rethrows any SOAP fault or transport error
        ' here rather than in BeginSearch.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),SingleSearchResponse)
    End Function
    
    Public Overloads Sub SearchAsync(ByVal queries As SingleSearchRequest, ByVal partitionName As String)
        ' Passing Nothing as state means this call cannot be told apart from another pending call
        ' that also uses Nothing. The base class tracks pending calls by state, so overlapping
        ' calls need distinct state objects.
        Me.SearchAsync(queries, partitionName, Nothing)
    End Sub
    
    Public Overloads Sub SearchAsync(ByVal queries As SingleSearchRequest, ByVal partitionName As String, ByVal userState As Object)
        If (Me.SearchOperationCompleted Is Nothing) Then
            Me.SearchOperationCompleted = AddressOf Me.OnSearchOperationCompleted
        End If
        ' The userState is kept by the base class and comes back in the completion arguments. That
        ' lets a handler match a result to its request, and lets CancelAsync target this call.
        Me.InvokeAsync("Search", New Object() {queries, partitionName}, Me.SearchOperationCompleted, userState)
    End Sub
    
    Private Sub OnSearchOperationCompleted(ByVal arg As Object)
        ' SearchCompletedEvent is the backing delegate Visual Basic creates for the
        ' SearchCompleted event. When no handler is attached, the result, including any error, is
        ' dropped without building event arguments.
        If (Not (Me.SearchCompletedEvent) Is Nothing) Then
            ' The base class always passes its own InvokeCompletedEventArgs to the completion
            ' delegate, so this cast matches what InvokeAsync supplies.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Passes on the raw result array together with the error, the cancellation flag and
            ' the caller's state. The handler sees a failure through these arguments instead of an
            ' exception thrown on its thread.
            RaiseEvent SearchCompleted(Me, New SearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:SearchServices.service.livelink.opentext.com/GetFieldInfo", RequestNamespace:="urn:SearchServices.service.livelink.opentext.com", ResponseNamespace:="urn:SearchServices.service.livelink.opentext.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("OTAuthenticationValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut)>  _
    Public Function GetFieldInfo(ByVal dataCollection As String, <System.Xml.Serialization.XmlElementAttribute("fieldhints", IsNullable:=true)> ByVal fieldhints() As String) As <System.Xml.Serialization.XmlElementAttribute("GetFieldInfoResult", IsNullable:=true)> FieldInfo()
        ' The collection name comes first and the hint array second, in the order of the method's
        ' parameters, which Invoke relies on.
        Dim results() As Object = Me.Invoke("GetFieldInfo", New Object() {dataCollection, fieldhints})
        Return CType(results(0),FieldInfo())
    End Function
    
    Public Function BeginGetFieldInfo(ByVal dataCollection As String, ByVal fieldhints() As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetFieldInfo", New Object() {dataCollection, fieldhints}, callback, asyncState)
    End Function
    
    Public Function EndGetFieldInfo(ByVal asyncResult As System.IAsyncResult) As FieldInfo()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),FieldInfo())
    End Function
    
    Public Overloads Sub GetFieldInfoAsync(ByVal dataCollection As String, ByVal fieldhints() As String)
        Me.GetFieldInfoAsync(dataCollection, fieldhints, Nothing)
    End Sub
    
    ''' <summary>
    ''' Uses the same lazy delegate and state handling as SearchAsync. Only the operation name, the
    ''' argument array and the completion delegate differ.
    ''' </summary>
    Public Overloads Sub GetFieldInfoAsync(ByVal dataCollection As String, ByVal fieldhints() As String, ByVal userState As Object)
        If (Me.GetFieldInfoOperationCompleted Is Nothing) Then
            Me.GetFieldInfoOperationCompleted = AddressOf Me.OnGetFieldInfoOperationCompleted
        End If
        Me.InvokeAsync("GetFieldInfo", New Object() {dataCollection, fieldhints}, Me.GetFieldInfoOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetFieldInfoOperationCompleted(ByVal arg As Object)
        ' When no handler is attached, the field descriptions and any error of this call are
        ' discarded.
        If (Not (Me.GetFieldInfoCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetFieldInfoCompleted(Me, New GetFieldInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:SearchServices.service.livelink.opentext.com/GetDataCollections", RequestNamespace:="urn:SearchServices.service.livelink.opentext.com", ResponseNamespace:="urn:SearchServices.service.livelink.opentext.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("OTAuthenticationValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut)>  _
    Public Function GetDataCollections() As <System.Xml.Serialization.XmlElementAttribute("GetDataCollectionsResult", IsNullable:=true)> String()
        ' New Object(-1) {} declares an upper bound of -1, which gives an empty array, because
        ' this operation's request wrapper has no child elements.
        Dim results() As Object = Me.Invoke("GetDataCollections", New Object(-1) {})
        Return CType(results(0),String())
    End Function
    
    Public Function BeginGetDataCollections(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetDataCollections", New Object(-1) {}, callback, asyncState)
    End Function
    
    Public Function EndGetDataCollections(ByVal asyncResult As System.IAsyncResult) As String()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String())
    End Function
    
    Public Overloads Sub GetDataCollectionsAsync()
        Me.GetDataCollectionsAsync(Nothing)
    End Sub
    
    ''' <summary>
    ''' The state object identifies this call for CancelAsync and comes back unchanged in
    ''' GetDataCollectionsCompleted.
    ''' </summary>
    Public Overloads Sub GetDataCollectionsAsync(ByVal userState As Object)
        If (Me.GetDataCollectionsOperationCompleted Is Nothing) Then
            Me.GetDataCollectionsOperationCompleted = AddressOf Me.OnGetDataCollectionsOperationCompleted
        End If
        Me.InvokeAsync("GetDataCollections", New Object(-1) {}, Me.GetDataCollectionsOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetDataCollectionsOperationCompleted(ByVal arg As Object)
        ' When no handler is attached, the completed call has no visible effect.
        If (Not (Me.GetDataCollectionsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetDataCollectionsCompleted(Me, New GetDataCollectionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:SearchServices.service.livelink.opentext.com/GetSupportedQueryLanguages", RequestNamespace:="urn:SearchServices.service.livelink.opentext.com", ResponseNamespace:="urn:SearchServices.service.livelink.opentext.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("OTAuthenticationValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut)>  _
    Public Function GetSupportedQueryLanguages() As <System.Xml.Serialization.XmlElementAttribute("GetSupportedQueryLanguagesResult", IsNullable:=true)> String()
        ' The operation name string must match the SOAPAction suffix above, because Invoke uses it
        ' to find this method's message description.
        Dim results() As Object = Me.Invoke("GetSupportedQueryLanguages", New Object(-1) {})
        Return CType(results(0),String())
    End Function
    
    Public Function BeginGetSupportedQueryLanguages(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetSupportedQueryLanguages", New Object(-1) {}, callback, asyncState)
    End Function
    
    Public Function EndGetSupportedQueryLanguages(ByVal asyncResult As System.IAsyncResult) As String()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String())
    End Function
    
    Public Overloads Sub GetSupportedQueryLanguagesAsync()
        Me.GetSupportedQueryLanguagesAsync(Nothing)
    End Sub
    
    ''' <summary>
    ''' Uses the lazy delegate and state handling shared by the other XxxAsync overloads.
    ''' </summary>
    Public Overloads Sub GetSupportedQueryLanguagesAsync(ByVal userState As Object)
        If (Me.GetSupportedQueryLanguagesOperationCompleted Is Nothing) Then
            Me.GetSupportedQueryLanguagesOperationCompleted = AddressOf Me.OnGetSupportedQueryLanguagesOperationCompleted
        End If
        Me.InvokeAsync("GetSupportedQueryLanguages", New Object(-1) {}, Me.GetSupportedQueryLanguagesOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetSupportedQueryLanguagesOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetSupportedQueryLanguagesCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetSupportedQueryLanguagesCompleted(Me, New GetSupportedQueryLanguagesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:SearchServices.service.livelink.opentext.com/GetQueryLanguageDescription", RequestNamespace:="urn:SearchServices.service.livelink.opentext.com", ResponseNamespace:="urn:SearchServices.service.livelink.opentext.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("OTAuthenticationValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut)>  _
    Public Function GetQueryLanguageDescription(ByVal iso639LanguageCode As String, ByVal queryLanguage As String) As String
        ' The two strings are positional; swapping them in this array would send each value under
        ' the other's element name.
        Dim results() As Object = Me.Invoke("GetQueryLanguageDescription", New Object() {iso639LanguageCode, queryLanguage})
        Return CType(results(0),String)
    End Function
    
    Public Function BeginGetQueryLanguageDescription(ByVal iso639LanguageCode As String, ByVal queryLanguage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetQueryLanguageDescription", New Object() {iso639LanguageCode, queryLanguage}, callback, asyncState)
    End Function
    
    Public Function EndGetQueryLanguageDescription(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub GetQueryLanguageDescriptionAsync(ByVal iso639LanguageCode As String, ByVal queryLanguage As String)
        Me.GetQueryLanguageDescriptionAsync(iso639LanguageCode, queryLanguage, Nothing)
    End Sub
    
    ''' <summary>
    ''' Follows the same pattern, with the two strings packed in the same order as the blocking
    ''' call.
    ''' </summary>
    Public Overloads Sub GetQueryLanguageDescriptionAsync(ByVal iso639LanguageCode As String, ByVal queryLanguage As String, ByVal userState As Object)
        If (Me.GetQueryLanguageDescriptionOperationCompleted Is Nothing) Then
            Me.GetQueryLanguageDescriptionOperationCompleted = AddressOf Me.OnGetQueryLanguageDescriptionOperationCompleted
        End If
        Me.InvokeAsync("GetQueryLanguageDescription", New Object() {iso639LanguageCode, queryLanguage}, Me.GetQueryLanguageDescriptionOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetQueryLanguageDescriptionOperationCompleted(ByVal arg As Object)
        ' When no handler is attached, the returned description is dropped.
        If (Not (Me.GetQueryLanguageDescriptionCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetQueryLanguageDescriptionCompleted(Me, New GetQueryLanguageDescriptionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:SearchServices.service.livelink.opentext.com/GetResultPageDescription", RequestNamespace:="urn:SearchServices.service.livelink.opentext.com", ResponseNamespace:="urn:SearchServices.service.livelink.opentext.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("OTAuthenticationValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut)>  _
    Public Function GetResultPageDescription(ByVal iso639LanguageCode As String, ByVal queryLanguage As String) As String
        ' Passing the wrong operation name here would call the other description method, and the
        ' types would still match, so nothing would fail visibly.
        Dim results() As Object = Me.Invoke("GetResultPageDescription", New Object() {iso639LanguageCode, queryLanguage})
        Return CType(results(0),String)
    End Function
    
    Public Function BeginGetResultPageDescription(ByVal iso639LanguageCode As String, ByVal queryLanguage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetResultPageDescription", New Object() {iso639LanguageCode, queryLanguage}, callback, asyncState)
    End Function
    
    Public Function EndGetResultPageDescription(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub GetResultPageDescriptionAsync(ByVal iso639LanguageCode As String, ByVal queryLanguage As String)
        Me.GetResultPageDescriptionAsync(iso639LanguageCode, queryLanguage, Nothing)
    End Sub
    
    ''' <summary>
    ''' Uses the same lazy delegate and state handling, bound to this operation's own completion
    ''' method.
    ''' </summary>
    Public Overloads Sub GetResultPageDescriptionAsync(ByVal iso639LanguageCode As String, ByVal queryLanguage As String, ByVal userState As Object)
        If (Me.GetResultPageDescriptionOperationCompleted Is Nothing) Then
            Me.GetResultPageDescriptionOperationCompleted = AddressOf Me.OnGetResultPageDescriptionOperationCompleted
        End If
        Me.InvokeAsync("GetResultPageDescription", New Object() {iso639LanguageCode, queryLanguage}, Me.GetResultPageDescriptionOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetResultPageDescriptionOperationCompleted(ByVal arg As Object)
        ' When no handler is attached, the result is discarded.
        If (Not (Me.GetResultPageDescriptionCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetResultPageDescriptionCompleted(Me, New GetResultPageDescriptionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Shadows the base method only to expose it directly on this class. The call is forwarded
    ''' unchanged and targets the pending operation started with the same userState.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
End Class

''' <summary>
''' The SOAP header type attached to every operation, serialized under its own namespace, which
''' differs from the service namespace. IsNullable False on the root means a header object is never
''' written as a nil element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:api.ecm.opentext.com"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:api.ecm.opentext.com", IsNullable:=false)>  _
Public Class OTAuthentication
    Inherits System.Web.Services.Protocols.SoapHeader
    
    Private authenticationTokenField As String
    
    ''' <summary>
    ''' The token travels in the header on each request. Because the header is InOut, a token sent
    ''' back by the server overwrites this value on the proxy's header instance after the call.
    ''' </summary>
    Public Property AuthenticationToken() As String
        Get
            Return Me.authenticationTokenField
        End Get
        Set
            Me.authenticationTokenField = value
        End Set
    End Property
End Class

''' <summary>
''' Abstract base for every payload type. Its XmlInclude list lets the serializer write xsi:type for
''' subclasses and map them back when reading, so a new subclass must be added to this list or
''' serialization fails for it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:SearchServices.service.livelink.opentext.com"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SingleSearchRequest)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SingleSearchResponse)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(DataBagType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(FieldInfo)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(ListDescription)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(NV)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SEdge)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SResultPage)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SGraph)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SNode))>  _
Public MustInherit Class ServiceDataObject
End Class

''' <summary>
''' Holds two strings, N and V. Each is serialized as a child element named after its property, so
''' renaming a property changes the XML it reads and writes.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:SearchServices.service.livelink.opentext.com")>  _
Public Class NV
    Inherits ServiceDataObject
    
    Private nField As String
    
    Private vField As String
    
    Public Property N() As String
        Get
            Return Me.nField
        End Get
        Set
            Me.nField = value
        End Set
    End Property
    
    Public Property V() As String
        Get
            Return Me.vField
        End Get
        Set
            Me.vField = value
        End Set
    End Property
End Class

''' <summary>
''' Describes one field of a data collection. Properties without an XmlElement attribute use the
''' property name as the element name, so renames change the wire format.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:SearchServices.service.livelink.opentext.com")>  _
Public Class FieldInfo
    Inherits ServiceDataObject
    
    Private collectionField As String
    
    Private nameField As String
    
    ''' <summary>
    ''' These Boolean flags default to False, so a flag missing from the reply reads as False, not
    ''' as unknown. When the object is serialized, each flag is always written.
    ''' </summary>
    Private onEdgeField As Boolean
    
    Private onNodeField As Boolean
    
    Private retrievableField As Boolean
    
    Private searchableField As Boolean
    
    Private storageModelField As String
    
    Private typeField As String
    
    ''' <summary>
    ''' Nothing until the reply contains at least one XD element.
    ''' </summary>
    Private xdField() As NV
    
    Public Property Collection() As String
        Get
            Return Me.collectionField
        End Get
        Set
            Me.collectionField = value
        End Set
    End Property
    
    Public Property Name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    Public Property OnEdge() As Boolean
        Get
            Return Me.onEdgeField
        End Get
        Set
            Me.onEdgeField = value
        End Set
    End Property
    
    Public Property OnNode() As Boolean
        Get
            Return Me.onNodeField
        End Get
        Set
            Me.onNodeField = value
        End Set
    End Property
    
    Public Property Retrievable() As Boolean
        Get
            Return Me.retrievableField
        End Get
        Set
            Me.retrievableField = value
        End Set
    End Property
    
    Public Property Searchable() As Boolean
        Get
            Return Me.searchableField
        End Get
        Set
            Me.searchableField = value
        End Set
    End Property
    
    Public Property StorageModel() As String
        Get
            Return Me.storageModelField
        End Get
        Set
            Me.storageModelField = value
        End Set
    End Property
    
    Public Property Type() As String
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Serialized as repeated XD elements directly inside FieldInfo with no wrapper element. A
    ''' Nothing array writes no elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("XD")>  _
    Public Property XD() As NV()
        Get
            Return Me.xdField
        End Get
        Set
            Me.xdField = value
        End Set
    End Property
End Class

''' <summary>
''' Return type of Search. It bundles one SResultPage with two arrays that are each written as
''' repeated elements without a wrapper.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:SearchServices.service.livelink.opentext.com")>  _
Public Class SingleSearchResponse
    Inherits ServiceDataObject
    
    ''' <summary>
    ''' Stays Nothing when the reply has no ResultAnalysis elements, so callers check for Nothing
    ''' before looping over it.
    ''' </summary>
    Private resultAnalysisField() As SGraph
    
    Private resultsField As SResultPage
    
    Private typeField() As DataBagType
    
    ''' <summary>
    ''' Each SGraph is its own ResultAnalysis element inside the response.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ResultAnalysis")>  _
    Public Property ResultAnalysis() As SGraph()
        Get
            Return Me.resultAnalysisField
        End Get
        Set
            Me.resultAnalysisField = value
        End Set
    End Property
    
    Public Property Results() As SResultPage
        Get
            Return Me.resultsField
        End Get
        Set
            Me.resultsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Named Type like the FieldInfo property, but here it holds a DataBagType array written as
    ''' repeated Type elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Type")>  _
    Public Property Type() As DataBagType()
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds an ID string and two arrays, E of SEdge and N of SNode, each written as repeated elements
''' named by its XmlElement attribute.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:SearchServices.service.livelink.opentext.com")>  _
Public Class SGraph
    Inherits ServiceDataObject
    
    Private eField() As SEdge
    
    Private idField As String
    
    Private nField() As SNode
    
    ''' <summary>
    ''' Repeated E elements map to this array in document order, and Nothing writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("E")>  _
    Public Property E() As SEdge()
        Get
            Return Me.eField
        End Get
        Set
            Me.eField = value
        End Set
    End Property
    
    Public Property ID() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Repeated N elements, in document order. The element name here comes from the attribute, not
    ''' from the element type's name.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("N")>  _
    Public Property N() As SNode()
        Get
            Return Me.nField
        End Get
        Set
            Me.nField = value
        End Set
    End Property
End Class
