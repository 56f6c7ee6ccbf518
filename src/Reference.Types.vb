' Provides the types a client of a search web service uses to send requests, read replies and
' learn when asynchronous calls finish. Each of the six *CompletedEventArgs classes keeps the raw
' object array from one finished asynchronous call. Its Result property first rethrows any failure
' or cancellation and only then casts element 0 to that operation's return type. Each delegate is
' the handler signature for one of those completion events. The remaining classes are
' XML-serializable shapes in one shared XML namespace: SingleSearchRequest is the outgoing query,
' and SResultPage groups SGraph items, a ListDescription and DataBagType entries, while SNode and
' SEdge carry parallel typed value arrays.
Imports System.ComponentModel
Imports System.Web.Services


''' <summary>
''' The debugger steps over this class's members, and the designer category makes the IDE open it as
''' code rather than in a visual designer.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class SearchCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Holds the same array reference the caller passed in, with no copy made; the caller is
    ''' expected to put the single return value at index 0.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Friend, so only code in the same assembly can build these arguments; error, cancellation and
    ''' user state are handed to AsyncCompletedEventArgs, which exposes them as Error, Cancelled and
    ''' UserState.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Handlers should check Error and Cancelled before reading this, because the getter throws on
    ''' either.
    ''' </summary>
    Public ReadOnly Property Result() As SingleSearchResponse
        Get
            ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
            ' Error is set, or an InvalidOperationException when Cancelled is True. Without this
            ' call, a failed call would hand back whatever sits in the array.
            Me.RaiseExceptionIfNecessary
            ' A null or empty results array makes this throw instead of returning Nothing, and a
            ' value of another type raises InvalidCastException. A Nothing at index 0 comes back
            ' as Nothing.
            Return CType(Me.results(0),SingleSearchResponse)
        End Get
    End Property
End Class

''' <summary>
''' Same pattern as SearchCompletedEventArgs, but the result is an array of FieldInfo.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetFieldInfoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As FieldInfo()
        Get
            Me.RaiseExceptionIfNecessary
            ' The cast keeps the array reference as it is, so callers that change elements of
            ' Result change the stored result too.
            Return CType(Me.results(0),FieldInfo())
        End Get
    End Property
End Class

''' <summary>
''' Same pattern again, with a string array as the result.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetDataCollectionsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String()
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String())
        End Get
    End Property
End Class

''' <summary>
''' Same pattern, with a string array result, just as GetDataCollectionsCompletedEventArgs does.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetSupportedQueryLanguagesCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String()
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String())
        End Get
    End Property
End Class

''' <summary>
''' Same pattern, with a single string as the result.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetQueryLanguageDescriptionCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' If index 0 holds Nothing, Result returns Nothing and does not throw.
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Same pattern, with a single string as the result.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetResultPageDescriptionCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Each delegate below pairs one operation's completion event with its own args type, so handlers
''' get a typed Result without casting.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
Public Delegate Sub SearchCompletedEventHandler(ByVal sender As Object, ByVal e As SearchCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
Public Delegate Sub GetFieldInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetFieldInfoCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
Public Delegate Sub GetDataCollectionsCompletedEventHandler(ByVal sender As Object, ByVal e As GetDataCollectionsCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
Public Delegate Sub GetSupportedQueryLanguagesCompletedEventHandler(ByVal sender As Object, ByVal e As GetSupportedQueryLanguagesCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
Public Delegate Sub GetQueryLanguageDescriptionCompletedEventHandler(ByVal sender As Object, ByVal e As GetQueryLanguageDescriptionCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
Public Delegate Sub GetResultPageDescriptionCompletedEventHandler(ByVal sender As Object, ByVal e As GetResultPageDescriptionCompletedEventArgs)

''' <summary>
''' Serializable lets binary serialization copy the private fields. XmlType puts the XML form of the
''' class in the service namespace, so the element names and that namespace must match what the
''' service sends.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:SearchServices.service.livelink.opentext.com")>  _
Public Class SEdge
    Inherits ServiceDataObject
    
    ''' <summary>
    ''' The four arrays D, I, R and S keep values apart by CLR type (Date, Integer, Double, String),
    ''' so the serializer converts each element to and from its XML form.
    ''' </summary>
    Private dField() As Date
    
    Private fromIDField As String
    
    Private iField() As Integer
    
    Private idField As String
    
    Private rField() As Double
    
    Private sField() As String
    
    Private toIDField As String
    
    Private typeField As String
    
    ''' <summary>
    ''' XmlElement on an array flattens it: two dates become two sibling D elements with no wrapping
    ''' element. A Nothing array writes no D elements at all.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("D")>  _
    Public Property D() As Date()
        Get
            Return Me.dField
        End Get
        Set
            Me.dField = value
        End Set
    End Property
    
    ''' <summary>
    ''' With no attribute, the serializer uses the property name as the element name; a Nothing
    ''' string writes no element.
    ''' </summary>
    Public Property FromID() As String
        Get
            Return Me.fromIDField
        End Get
        Set
            Me.fromIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("I")>  _
    Public Property I() As Integer()
        Get
            Return Me.iField
        End Get
        Set
            Me.iField = value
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
    ''' Flattened into repeated R elements, one per Double.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("R")>  _
    Public Property R() As Double()
        Get
            Return Me.rField
        End Get
        Set
            Me.rField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flattened into repeated S elements, one per string.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("S")>  _
    Public Property S() As String()
        Get
            Return Me.sField
        End Get
        Set
            Me.sField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Stored as a plain string with no check; nothing here ties it to any other object's ID.
    ''' </summary>
    Public Property ToID() As String
        Get
            Return Me.toIDField
        End Get
        Set
            Me.toIDField = value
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
End Class

''' <summary>
''' Has the same layout as SEdge without FromID and ToID, so both share the D, I, R and S element
''' names and flattening rules.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:SearchServices.service.livelink.opentext.com")>  _
Public Class SNode
    Inherits ServiceDataObject
    
    Private dField() As Date
    
    Private iField() As Integer
    
    Private idField As String
    
    Private rField() As Double
    
    Private sField() As String
    
    Private typeField As String
    
    ''' <summary>
    ''' Repeated D elements, one per date, with no wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("D")>  _
    Public Property D() As Date()
        Get
            Return Me.dField
        End Get
        Set
            Me.dField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("I")>  _
    Public Property I() As Integer()
        Get
            Return Me.iField
        End Get
        Set
            Me.iField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Plain string with no check; nothing here makes it unique.
    ''' </summary>
    Public Property ID() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("R")>  _
    Public Property R() As Double()
        Get
            Return Me.rField
        End Get
        Set
            Me.rField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("S")>  _
    Public Property S() As String()
        Get
            Return Me.sField
        End Get
        Set
            Me.sField = value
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
End Class

''' <summary>
''' Each array property carries XmlElement, so Item and Type appear as repeated elements mixed into
''' the page, not inside wrapper elements.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:SearchServices.service.livelink.opentext.com")>  _
Public Class SResultPage
    Inherits ServiceDataObject
    
    ''' <summary>
    ''' Holds one SGraph per Item element in the order received; with no Item elements it stays
    ''' Nothing rather than empty, so callers must check for Nothing before looping.
    ''' </summary>
    Private itemField() As SGraph
    
    Private listDescriptionField As ListDescription
    
    ''' <summary>
    ''' Sent as repeated Type elements, each a DataBagType.
    ''' </summary>
    Private typeField() As DataBagType
    
    <System.Xml.Serialization.XmlElementAttribute("Item")>  _
    Public Property Item() As SGraph()
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
        End Set
    End Property
    
    Public Property ListDescription() As ListDescription
        Get
            Return Me.listDescriptionField
        End Get
        Set
            Me.listDescriptionField = value
        End Set
    End Property
    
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
''' All three counters are Integer with no matching Specified member, so the serializer always
''' writes them and a value never set goes out as 0.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:SearchServices.service.livelink.opentext.com")>  _
Public Class ListDescription
    Inherits ServiceDataObject
    
    Private actualCountField As Integer
    
    Private includeCountField As Integer
    
    Private listHeadField As Integer
    
    ''' <summary>
    ''' Nothing in this class relates ActualCount, IncludeCount and ListHead or checks their ranges;
    ''' any such rule comes from the service.
    ''' </summary>
    Public Property ActualCount() As Integer
        Get
            Return Me.actualCountField
        End Get
        Set
            Me.actualCountField = value
        End Set
    End Property
    
    Public Property IncludeCount() As Integer
        Get
            Return Me.includeCountField
        End Get
        Set
            Me.includeCountField = value
        End Set
    End Property
    
    Public Property ListHead() As Integer
        Get
            Return Me.listHeadField
        End Get
        Set
            Me.listHeadField = value
        End Set
    End Property
End Class

''' <summary>
''' Every array here holds strings, even Dates, Ints and Reals, so no date or number parsing happens
''' on this type when it is read.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:SearchServices.service.livelink.opentext.com")>  _
Public Class DataBagType
    Inherits ServiceDataObject
    
    Private datesField() As String
    
    Private idField As String
    
    Private intsField() As String
    
    Private realsField() As String
    
    Private stringsField() As String
    
    ''' <summary>
    ''' Flattened into repeated Dates elements, kept as raw text.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Dates")>  _
    Public Property Dates() As String()
        Get
            Return Me.datesField
        End Get
        Set
            Me.datesField = value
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
    ''' Flattened into repeated Ints elements, kept as strings and not parsed as integers.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Ints")>  _
    Public Property Ints() As String()
        Get
            Return Me.intsField
        End Get
        Set
            Me.intsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("Reals")>  _
    Public Property Reals() As String()
        Get
            Return Me.realsField
        End Get
        Set
            Me.realsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flattened into repeated Strings elements, one per entry.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Strings")>  _
    Public Property Strings() As String()
        Get
            Return Me.stringsField
        End Get
        Set
            Me.stringsField = value
        End Set
    End Property
End Class

''' <summary>
''' The outgoing query object: the scalar properties each become one element, and
''' ResultTransformationSpec becomes repeated elements.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:SearchServices.service.livelink.opentext.com")>  _
Public Class SingleSearchRequest
    Inherits ServiceDataObject
    
    Private dataCollectionSpecField As String
    
    ''' <summary>
    ''' Backs FirstResultToRetrieve; the class does no range or sign check, so whatever the caller
    ''' sets is sent.
    ''' </summary>
    Private firstResultToRetrieveField As Integer
    
    Private numResultsToRetrieveField As Integer
    
    Private queryLanguageField As String
    
    Private resultOrderSpecField As String
    
    Private resultSetSpecField As String
    
    Private resultTransformationSpecField() As String
    
    Public Property DataCollectionSpec() As String
        Get
            Return Me.dataCollectionSpecField
        End Get
        Set
            Me.dataCollectionSpecField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Integer with no Specified member, so the element is always written; a request that never
    ''' sets it sends 0.
    ''' </summary>
    Public Property FirstResultToRetrieve() As Integer
        Get
            Return Me.firstResultToRetrieveField
        End Get
        Set
            Me.firstResultToRetrieveField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Also always written; left unset it sends 0. Together with FirstResultToRetrieve, setting 10
    ''' and 20 sends both numbers as they are, with nothing here changing or checking them.
    ''' </summary>
    Public Property NumResultsToRetrieve() As Integer
        Get
            Return Me.numResultsToRetrieveField
        End Get
        Set
            Me.numResultsToRetrieveField = value
        End Set
    End Property
    
    ''' <summary>
    ''' A plain string passed through unchecked; the async GetSupportedQueryLanguages and
    ''' GetQueryLanguageDescription calls return string results that a caller can look at before
    ''' setting it.
    ''' </summary>
    Public Property QueryLanguage() As String
        Get
            Return Me.queryLanguageField
        End Get
        Set
            Me.queryLanguageField = value
        End Set
    End Property
    
    Public Property ResultOrderSpec() As String
        Get
            Return Me.resultOrderSpecField
        End Get
        Set
            Me.resultOrderSpecField = value
        End Set
    End Property
    
    Public Property ResultSetSpec() As String
        Get
            Return Me.resultSetSpecField
        End Get
        Set
            Me.resultSetSpecField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flattened: a two-entry array becomes two sibling ResultTransformationSpec elements, and
    ''' Nothing writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ResultTransformationSpec")>  _
    Public Property ResultTransformationSpec() As String()
        Get
            Return Me.resultTransformationSpecField
        End Get
        Set
            Me.resultTransformationSpecField = value
        End Set
    End Property
End Class
