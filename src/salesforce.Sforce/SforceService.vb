Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="SoapBinding", [Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class SforceService
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Backing field for SessionHeaderValue. Every operation except login names this header, so
    ''' whatever object is stored here when a call starts goes out with that request, and the same
    ''' instance is reused by all later calls until it is replaced.
    ''' </summary>
    Private sessionHeaderValueField As SessionHeader
    
    ''' <summary>
    ''' Backing field for CallOptionsValue. This is the one header that every operation lists, login
    ''' included, so a value set here goes out with every request this client sends.
    ''' </summary>
    Private callOptionsValueField As CallOptions
    
    ''' <summary>
    ''' Backing field for QueryOptionsValue. Only retrieve, query, queryAll and queryMore list this
    ''' header; the asynchronous query calls pick it up through the attributes on their synchronous
    ''' counterparts.
    ''' </summary>
    Private queryOptionsValueField As QueryOptions
    
    ''' <summary>
    ''' Backing field for AssignmentRuleHeaderValue. Only create, update, upsert and merge list this
    ''' header; delete, undelete and convertLead do not, so setting it has no effect on them.
    ''' </summary>
    Private assignmentRuleHeaderValueField As AssignmentRuleHeader
    
    ''' <summary>
    ''' Backing field for AllowFieldTruncationHeaderValue, read by the write operations create,
    ''' update, upsert, merge, delete, undelete and convertLead, and by none of the read operations.
    ''' </summary>
    Private allowFieldTruncationHeaderValueField As AllowFieldTruncationHeader
    
    ''' <summary>
    ''' Backing field for DisableFeedTrackingHeaderValue. The same seven write operations that send
    ''' the truncation header also send this one.
    ''' </summary>
    Private disableFeedTrackingHeaderValueField As DisableFeedTrackingHeader
    
    ''' <summary>
    ''' Backing field for EmailHeaderValue, sent by the same seven write operations as the two
    ''' headers above it.
    ''' </summary>
    Private emailHeaderValueField As EmailHeader
    
    ''' <summary>
    ''' Backing field for an Out-direction header, so it is never written into a request. Each call
    ''' that lists it (every operation except login) fills it from the reply, replacing the previous
    ''' value, so read it right after the call whose usage you want to see.
    ''' </summary>
    Private limitInfoHeaderValueField As LimitInfoHeader
    
    ''' <summary>
    ''' Completion delegate for queryAsync, created on the first asynchronous query and then reused,
    ''' so one delegate instance serves every pending query on this client.
    ''' </summary>
    Private queryOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Completion delegate for queryMoreAsync, created lazily and reused in the same way as the
    ''' query delegate.
    ''' </summary>
    Private queryMoreOperationCompleted As System.Threading.SendOrPostCallback
    
    '''<remarks/>
    Public Sub New()
        ' The base SOAP client constructor must run first to set up protocol defaults before the
        ' endpoint is assigned.
        MyBase.New
        ' Invoke posts every request to Url. The client starts on the login endpoint;
        ' LoginResult.serverUrl carries a server address that a caller can assign here before the
        ' session's later calls.
        Me.Url = "https://login.salesforce.com/services/Soap/u/44.0"
    End Sub
    
    ''' <summary>
    ''' The SoapHeaderAttribute on each method names this property by string, so renaming it without
    ''' updating those attributes breaks the header binding when the proxy's methods are resolved.
    ''' </summary>
    Public Property SessionHeaderValue() As SessionHeader
        Get
            Return Me.sessionHeaderValueField
        End Get
        Set
            ' Assigning Nothing here stops the session header from being written into later
            ' requests.
            Me.sessionHeaderValueField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Bound by name from the CallOptionsValue header attribute on every operation, so the same
    ''' renaming rule applies.
    ''' </summary>
    Public Property CallOptionsValue() As CallOptions
        Get
            Return Me.callOptionsValueField
        End Get
        Set
            Me.callOptionsValueField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Bound by name from the four query-style operations. Its batchSize is only serialized when
    ''' batchSizeSpecified is True.
    ''' </summary>
    Public Property QueryOptionsValue() As QueryOptions
        Get
            Return Me.queryOptionsValueField
        End Get
        Set
            Me.queryOptionsValueField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Bound by name from create, update, upsert and merge only.
    ''' </summary>
    Public Property AssignmentRuleHeaderValue() As AssignmentRuleHeader
        Get
            Return Me.assignmentRuleHeaderValueField
        End Get
        Set
            Me.assignmentRuleHeaderValueField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Bound by name from the seven write operations.
    ''' </summary>
    Public Property AllowFieldTruncationHeaderValue() As AllowFieldTruncationHeader
        Get
            Return Me.allowFieldTruncationHeaderValueField
        End Get
        Set
            Me.allowFieldTruncationHeaderValueField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Bound by name from the same seven write operations as the truncation header.
    ''' </summary>
    Public Property DisableFeedTrackingHeaderValue() As DisableFeedTrackingHeader
        Get
            Return Me.disableFeedTrackingHeaderValueField
        End Get
        Set
            Me.disableFeedTrackingHeaderValueField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Bound by name from the same seven write operations.
    ''' </summary>
    Public Property EmailHeaderValue() As EmailHeader
        Get
            Return Me.emailHeaderValueField
        End Get
        Set
            Me.emailHeaderValueField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Bound by name with Direction Out. Callers read it after a call; any value they assign is
    ''' never sent.
    ''' </summary>
    Public Property LimitInfoHeaderValue() As LimitInfoHeader
        Get
            Return Me.limitInfoHeaderValueField
        End Get
        Set
            ' The setter is what the header handling uses to store each reply's limit information,
            ' which overwrites anything a caller assigned.
            Me.limitInfoHeaderValueField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Event queryCompleted As queryCompletedEventHandler
    
    '''<remarks/>
    Public Event queryMoreCompleted As queryMoreCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function login(ByVal username As String, ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute("result")> LoginResult
        ' Invoke finds this method's metadata by the name string, so "login" must match the method
        ' name exactly. It then wraps username and password into one request element. Only
        ' CallOptionsValue is attached, so no session is needed yet, and a SOAP fault surfaces
        ' here as a SoapException.
        Dim results() As Object = Me.Invoke("login", New Object() {username, password})
        ' With no ByRef parameters, results(0) is the return value. CType passes Nothing through
        ' and throws InvalidCastException for any other type.
        Return CType(results(0),LoginResult)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function describeSObject(ByVal sObjectType As String) As <System.Xml.Serialization.XmlElementAttribute("result")> DescribeSObjectResult
        ' One type name goes out. The reply's limit information replaces LimitInfoHeaderValue once
        ' the call returns.
        Dim results() As Object = Me.Invoke("describeSObject", New Object() {sObjectType})
        Return CType(results(0),DescribeSObjectResult)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function describeSObjects(<System.Xml.Serialization.XmlElementAttribute("sObjectType")> ByVal sObjectType() As String) As <System.Xml.Serialization.XmlElementAttribute("result")> DescribeSObjectResult()
        ' XmlElementAttribute sends the array as repeated sObjectType elements with no wrapper. An
        ' empty or Nothing array sends no elements.
        Dim results() As Object = Me.Invoke("describeSObjects", New Object() {sObjectType})
        Return CType(results(0),DescribeSObjectResult())
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function describeGlobal() As <System.Xml.Serialization.XmlElementAttribute("result")> DescribeGlobalResult
        ' An empty parameter array makes the request body just the empty operation element, with
        ' only the headers carrying data.
        Dim results() As Object = Me.Invoke("describeGlobal", New Object() {})
        Return CType(results(0),DescribeGlobalResult)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("AssignmentRuleHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("AllowFieldTruncationHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("DisableFeedTrackingHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("EmailHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function create(<System.Xml.Serialization.XmlElementAttribute("sObjects")> ByVal sObjects() As sObject) As <System.Xml.Serialization.XmlElementAttribute("result")> SaveResult()
        ' Each record is serialized as one sObjects element, with its field values coming from its
        ' Any elements. SaveResult carries success and errors for each entry, so failures reported
        ' that way return normally rather than throwing; check each entry.
        Dim results() As Object = Me.Invoke("create", New Object() {sObjects})
        Return CType(results(0),SaveResult())
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("AssignmentRuleHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("AllowFieldTruncationHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("DisableFeedTrackingHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("EmailHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function update(<System.Xml.Serialization.XmlElementAttribute("sObjects")> ByVal sObjects() As sObject) As <System.Xml.Serialization.XmlElementAttribute("result")> SaveResult()
        ' This uses the same header set as create, so any assignment-rule or email header set for
        ' a create also applies here.
        Dim results() As Object = Me.Invoke("update", New Object() {sObjects})
        Return CType(results(0),SaveResult())
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("AssignmentRuleHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("AllowFieldTruncationHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("DisableFeedTrackingHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("EmailHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function upsert(ByVal externalIDFieldName As String, <System.Xml.Serialization.XmlElementAttribute("sObjects")> ByVal sObjects() As sObject) As <System.Xml.Serialization.XmlElementAttribute("result")> UpsertResult()
        ' The argument order must match the method's parameter order, because the wrapped element
        ' writes externalIDFieldName before the sObjects elements.
        Dim results() As Object = Me.Invoke("upsert", New Object() {externalIDFieldName, sObjects})
        Return CType(results(0),UpsertResult())
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("AssignmentRuleHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("AllowFieldTruncationHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("DisableFeedTrackingHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("EmailHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function merge(<System.Xml.Serialization.XmlElementAttribute("request")> ByVal request() As MergeRequest) As <System.Xml.Serialization.XmlElementAttribute("result")> MergeResult()
        ' Each MergeRequest becomes one request element holding a master record and the ids to
        ' merge into it.
        Dim results() As Object = Me.Invoke("merge", New Object() {request})
        Return CType(results(0),MergeResult())
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("AllowFieldTruncationHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("DisableFeedTrackingHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("EmailHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function [delete](<System.Xml.Serialization.XmlElementAttribute("ids")> ByVal ids() As String) As <System.Xml.Serialization.XmlElementAttribute("result")> DeleteResult()
        ' The method is bracketed because delete is a VB keyword. The method name is still
        ' "delete", which is what the Invoke string must match.
        Dim results() As Object = Me.Invoke("delete", New Object() {ids})
        Return CType(results(0),DeleteResult())
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("AllowFieldTruncationHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("DisableFeedTrackingHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("EmailHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function undelete(<System.Xml.Serialization.XmlElementAttribute("ids")> ByVal ids() As String) As <System.Xml.Serialization.XmlElementAttribute("result")> UndeleteResult()
        ' This sends the same header set as delete, which means no assignment-rule header.
        Dim results() As Object = Me.Invoke("undelete", New Object() {ids})
        Return CType(results(0),UndeleteResult())
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("QueryOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function retrieve(ByVal fieldList As String, ByVal sObjectType As String, <System.Xml.Serialization.XmlElementAttribute("ids")> ByVal ids() As String) As <System.Xml.Serialization.XmlElementAttribute("result", IsNullable:=true)> sObject()
        ' The result is declared IsNullable, so entries can come back as nil and appear as Nothing
        ' inside the array; check each element before using it.
        Dim results() As Object = Me.Invoke("retrieve", New Object() {fieldList, sObjectType, ids})
        Return CType(results(0),sObject())
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("AllowFieldTruncationHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("DisableFeedTrackingHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("EmailHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function convertLead(<System.Xml.Serialization.XmlElementAttribute("leadConverts")> ByVal leadConverts() As LeadConvert) As <System.Xml.Serialization.XmlElementAttribute("result")> LeadConvertResult()
        ' Each LeadConvert becomes one leadConverts element. Per-item outcomes arrive in
        ' LeadConvertResult.success and errors.
        Dim results() As Object = Me.Invoke("convertLead", New Object() {leadConverts})
        Return CType(results(0),LeadConvertResult())
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("QueryOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function query(ByVal queryString As String) As <System.Xml.Serialization.XmlElementAttribute("result")> QueryResult
        ' Returns the first QueryResult only. When done is False, its queryLocator can be passed
        ' to queryMore for the next batch.
        Dim results() As Object = Me.Invoke("query", New Object() {queryString})
        Return CType(results(0),QueryResult)
    End Function
    
    '''<remarks/>
    Public Overloads Sub queryAsync(ByVal queryString As String)
        ' Forwards with userState Nothing, so a handler cannot tell apart several concurrent
        ' queries started this way.
        Me.queryAsync(queryString, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub queryAsync(ByVal queryString As String, ByVal userState As Object)
        ' The check keeps the delegate from being rebuilt on every call.
        If (Me.queryOperationCompleted Is Nothing) Then
            Me.queryOperationCompleted = AddressOf Me.OnqueryOperationCompleted
        End If
        ' InvokeAsync looks up the method named "query", so the request uses the headers declared
        ' on the synchronous query. Completion is posted through the synchronization context that
        ' was current when this method was called.
        Me.InvokeAsync("query", New Object() {queryString}, Me.queryOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Runs when the asynchronous call finishes, receiving the base class's
    ''' InvokeCompletedEventArgs as an Object.
    ''' </summary>
    Private Sub OnqueryOperationCompleted(ByVal arg As Object)
        ' queryCompletedEvent is the hidden delegate field that VB generates for the event. With
        ' no subscribers nothing is raised, and the result or error is dropped.
        If (Not (Me.queryCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' A failure arrives in Error instead of being thrown, so handlers must check Error and
            ' Cancelled before reading results.
            RaiseEvent queryCompleted(Me, New queryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("QueryOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function queryAll(ByVal queryString As String) As <System.Xml.Serialization.XmlElementAttribute("result")> QueryResult
        ' Same request shape and headers as query; only the operation name differs.
        Dim results() As Object = Me.Invoke("queryAll", New Object() {queryString})
        Return CType(results(0),QueryResult)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("QueryOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function queryMore(ByVal queryLocator As String) As <System.Xml.Serialization.XmlElementAttribute("result")> QueryResult
        ' The locator string comes from the previous QueryResult.queryLocator, and the
        ' QueryOptionsValue header is sent again with each page.
        Dim results() As Object = Me.Invoke("queryMore", New Object() {queryLocator})
        Return CType(results(0),QueryResult)
    End Function
    
    '''<remarks/>
    Public Overloads Sub queryMoreAsync(ByVal queryLocator As String)
        ' Forwards with userState Nothing, as queryAsync does.
        Me.queryMoreAsync(queryLocator, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub queryMoreAsync(ByVal queryLocator As String, ByVal userState As Object)
        ' The queryMore completion delegate is built once and then reused.
        If (Me.queryMoreOperationCompleted Is Nothing) Then
            Me.queryMoreOperationCompleted = AddressOf Me.OnqueryMoreOperationCompleted
        End If
        ' The name "queryMore" makes the request use the headers of the synchronous queryMore
        ' method.
        Me.InvokeAsync("queryMore", New Object() {queryLocator}, Me.queryMoreOperationCompleted, userState)
    End Sub
    
    Private Sub OnqueryMoreOperationCompleted(ByVal arg As Object)
        ' queryMoreCompletedEvent is the event's generated backing delegate. With no subscribers
        ' the outcome is discarded.
        If (Not (Me.queryMoreCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Error, Cancelled and UserState are passed through unchanged from the base class's
            ' arguments.
            RaiseEvent queryMoreCompleted(Me, New queryMoreCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getUserInfo() As <System.Xml.Serialization.XmlElementAttribute("result")> GetUserInfoResult
        ' Sends only the headers, with no parameters. The result includes sessionSecondsValid, the
        ' remaining lifetime of the session in seconds.
        Dim results() As Object = Me.Invoke("getUserInfo", New Object() {})
        Return CType(results(0),GetUserInfoResult)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"),  _
     System.Web.Services.Protocols.SoapHeaderAttribute("LimitInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function sendEmail(<System.Xml.Serialization.XmlElementAttribute("messages")> ByVal messages() As Email) As <System.Xml.Serialization.XmlElementAttribute("result")> SendEmailResult()
        ' The parameter is typed Email. Because Email carries XmlInclude for SingleEmailMessage,
        ' derived instances are written with an xsi:type. SendEmailResult declares no members, so
        ' reply content is not kept.
        Dim results() As Object = Me.Invoke("sendEmail", New Object() {messages})
        Return CType(results(0),SendEmailResult())
    End Function
    
End Class
