' Wraps three remote SOAP operations (a trial request, an authorization check and a country
' lookup) as a client proxy, offering each as a blocking call, a Begin/End pair and an event-based
' Async call. Every form hands the inherited Invoke, BeginInvoke or InvokeAsync the operation name
' and its arguments packed in order into an object array, and reads the single string reply from
' slot zero of the returned array. Async completions go through one cached callback per operation,
' which repackages the base InvokeCompletedEventArgs into an operation-specific args class whose
' Result rethrows any failure. Url and UseDefaultCredentials share a flag so that credentials
' turned on automatically for a local endpoint are dropped when the proxy moves to a remote one,
' unless the caller set them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DemandToolsAuth
    
    ''' <summary>
    ''' The binding name declared here is the one every SoapRpcMethod operation in this class is
    ''' sent under, with RPC-style encoding rather than document/literal.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="demandtoolsauthv2_52.cfcSoapBinding", [Namespace]:="http://DefaultNamespace")>  _
    Public Class DemandToolsAuthv2_52Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these three callbacks is created on the first Async call for its operation and
        ''' then reused for every later call.
        ''' </summary>
        Private DemandToolsTrialOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DemandToolsAuthorizeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCountryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Is true once the caller, or the constructor for a non-local endpoint, has decided the
        ''' credential setting; while it is false, the Url setter may still switch default
        ''' credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' This assignment runs through the shadowed Url setter below, so its credential check
            ' happens before the flag is initialised.
            Me.Url = My.MySettings.Default.DemandTools_DemandToolsAuth_demandtoolsauthv1_6Service
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Going through the shadowed property sets the flag to true as a side effect, so
                ' the next line must come after it to mark this choice as automatic rather than
                ' explicit.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any assignment, even one repeating the current value, marks the setting as
                ' explicit and stops the Url setter from changing it later.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' These events fire only from the On...OperationCompleted handlers, which means only for
        ''' calls started through the ...Async methods, not for Begin/End calls.
        ''' </summary>
        Public Event DemandToolsTrialCompleted As DemandToolsTrialCompletedEventHandler
        
        Public Event DemandToolsAuthorizeCompleted As DemandToolsAuthorizeCompletedEventHandler
        
        Public Event getCountryCompleted As getCountryCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://DefaultNamespace", ResponseNamespace:="http://DefaultNamespace")>  _
        Public Function DemandToolsTrial(ByVal Organization As String, ByVal AccountName As String, ByVal ContactFullName As String, ByVal ContactEmail As String, ByVal ContactPhone As String, ByVal UserID As String, ByVal UserCount As String, ByVal IsSandBox As String, ByVal IsNFP As String, ByVal SandBoxOrgId As String, ByVal PowerGridOnly As String) As <System.Xml.Serialization.SoapElementAttribute("DemandToolsTrialReturn")> String
            ' Invoke blocks until the reply arrives; the array order must match the operation's
            ' parameter order, since RPC encoding sends them positionally, and every value, flags
            ' and counts included, goes as a string.
            Dim results() As Object = Me.Invoke("DemandToolsTrial", New Object() {Organization, AccountName, ContactFullName, ContactEmail, ContactPhone, UserID, UserCount, IsSandBox, IsNFP, SandBoxOrgId, PowerGridOnly})
            ' The return value sits at index zero of the results array; a SOAP fault surfaces as
            ' an exception from Invoke instead.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Pair with EndDemandToolsTrial on the returned IAsyncResult to get the reply; the
        ''' callback and asyncState pass through unchanged.
        ''' </summary>
        Public Function BeginDemandToolsTrial(ByVal Organization As String, ByVal AccountName As String, ByVal ContactFullName As String, ByVal ContactEmail As String, ByVal ContactPhone As String, ByVal UserID As String, ByVal UserCount As String, ByVal IsSandBox As String, ByVal IsNFP As String, ByVal SandBoxOrgId As String, ByVal PowerGridOnly As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DemandToolsTrial", New Object() {Organization, AccountName, ContactFullName, ContactEmail, ContactPhone, UserID, UserCount, IsSandBox, IsNFP, SandBoxOrgId, PowerGridOnly}, callback, asyncState)
        End Function
        
        Public Function EndDemandToolsTrial(ByVal asyncResult As System.IAsyncResult) As String
            ' EndInvoke waits if the call is still running and rethrows any error raised during
            ' it.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DemandToolsTrialAsync(ByVal Organization As String, ByVal AccountName As String, ByVal ContactFullName As String, ByVal ContactEmail As String, ByVal ContactPhone As String, ByVal UserID As String, ByVal UserCount As String, ByVal IsSandBox As String, ByVal IsNFP As String, ByVal SandBoxOrgId As String, ByVal PowerGridOnly As String)
            ' Passing Nothing as userState still works, but such a call cannot be told apart from
            ' others when cancelling.
            Me.DemandToolsTrialAsync(Organization, AccountName, ContactFullName, ContactEmail, ContactPhone, UserID, UserCount, IsSandBox, IsNFP, SandBoxOrgId, PowerGridOnly, Nothing)
        End Sub
        
        Public Overloads Sub DemandToolsTrialAsync(ByVal Organization As String, ByVal AccountName As String, ByVal ContactFullName As String, ByVal ContactEmail As String, ByVal ContactPhone As String, ByVal UserID As String, ByVal UserCount As String, ByVal IsSandBox As String, ByVal IsNFP As String, ByVal SandBoxOrgId As String, ByVal PowerGridOnly As String, ByVal userState As Object)
            If (Me.DemandToolsTrialOperationCompleted Is Nothing) Then
                Me.DemandToolsTrialOperationCompleted = AddressOf Me.OnDemandToolsTrialOperationCompleted
            End If
            ' The base class calls the cached callback when the call ends, with completion posted
            ' through the AsyncOperation captured at call time, usually back onto the starting
            ' thread's synchronization context.
            Me.InvokeAsync("DemandToolsTrial", New Object() {Organization, AccountName, ContactFullName, ContactEmail, ContactPhone, UserID, UserCount, IsSandBox, IsNFP, SandBoxOrgId, PowerGridOnly}, Me.DemandToolsTrialOperationCompleted, userState)
        End Sub
        
        Private Sub OnDemandToolsTrialOperationCompleted(ByVal arg As Object)
            ' Checks the event's implicit backing delegate, so no args object is built when no
            ' handler is attached.
            If (Not (Me.DemandToolsTrialCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, error, cancel state and userState are copied across unchanged; reading
                ' Result later decides whether to throw.
                RaiseEvent DemandToolsTrialCompleted(Me, New DemandToolsTrialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://DefaultNamespace", ResponseNamespace:="http://DefaultNamespace")>  _
        Public Function DemandToolsAuthorize(ByVal Organization As String, ByVal login As String, ByVal version As String, ByVal UserCount As String, ByVal UserEmail As String, ByVal IsSandBox As String) As <System.Xml.Serialization.SoapElementAttribute("DemandToolsAuthorizeReturn")> String
            ' Same pattern as the trial call: six string arguments in fixed order, reply string in
            ' slot zero.
            Dim results() As Object = Me.Invoke("DemandToolsAuthorize", New Object() {Organization, login, version, UserCount, UserEmail, IsSandBox})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginDemandToolsAuthorize(ByVal Organization As String, ByVal login As String, ByVal version As String, ByVal UserCount As String, ByVal UserEmail As String, ByVal IsSandBox As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DemandToolsAuthorize", New Object() {Organization, login, version, UserCount, UserEmail, IsSandBox}, callback, asyncState)
        End Function
        
        Public Function EndDemandToolsAuthorize(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DemandToolsAuthorizeAsync(ByVal Organization As String, ByVal login As String, ByVal version As String, ByVal UserCount As String, ByVal UserEmail As String, ByVal IsSandBox As String)
            Me.DemandToolsAuthorizeAsync(Organization, login, version, UserCount, UserEmail, IsSandBox, Nothing)
        End Sub
        
        Public Overloads Sub DemandToolsAuthorizeAsync(ByVal Organization As String, ByVal login As String, ByVal version As String, ByVal UserCount As String, ByVal UserEmail As String, ByVal IsSandBox As String, ByVal userState As Object)
            ' Lazy creation means the delegate is allocated once per proxy instance, not once per
            ' call.
            If (Me.DemandToolsAuthorizeOperationCompleted Is Nothing) Then
                Me.DemandToolsAuthorizeOperationCompleted = AddressOf Me.OnDemandToolsAuthorizeOperationCompleted
            End If
            Me.InvokeAsync("DemandToolsAuthorize", New Object() {Organization, login, version, UserCount, UserEmail, IsSandBox}, Me.DemandToolsAuthorizeOperationCompleted, userState)
        End Sub
        
        Private Sub OnDemandToolsAuthorizeOperationCompleted(ByVal arg As Object)
            ' With no DemandToolsAuthorizeCompleted handler attached, the completed call is
            ' silently dropped.
            If (Not (Me.DemandToolsAuthorizeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DemandToolsAuthorizeCompleted(Me, New DemandToolsAuthorizeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://DefaultNamespace", ResponseNamespace:="http://DefaultNamespace")>  _
        Public Function getCountry() As <System.Xml.Serialization.SoapElementAttribute("getCountryReturn")> String
            ' New Object(-1) {} is an empty array, since this operation takes no arguments.
            Dim results() As Object = Me.Invoke("getCountry", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The name is BegingetCountry, not BeginGetCountry, because the prefix is joined directly
        ''' to the operation name.
        ''' </summary>
        Public Function BegingetCountry(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getCountry", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndgetCountry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getCountryAsync()
            Me.getCountryAsync(Nothing)
        End Sub
        
        Public Overloads Sub getCountryAsync(ByVal userState As Object)
            If (Me.getCountryOperationCompleted Is Nothing) Then
                Me.getCountryOperationCompleted = AddressOf Me.OngetCountryOperationCompleted
            End If
            ' Several getCountry calls may be in flight at once; only the userState passed here
            ' lets a handler or CancelAsync tell them apart.
            Me.InvokeAsync("getCountry", New Object(-1) {}, Me.getCountryOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCountryOperationCompleted(ByVal arg As Object)
            ' Completion is discarded when no getCountryCompleted handler is attached.
            If (Not (Me.getCountryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCountryCompleted(Me, New getCountryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes straight to the base, which cancels the pending InvokeAsync call registered under
        ''' this userState; its completed event then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats an address as local only when it names localhost (compared case-insensitively) on
        ''' a port of 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Null and the empty string count as non-local, so the constructor's first Url
            ' assignment, before any address is known, leaves credentials alone.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes the Uri constructor throw, so a malformed
            ' Url fails here before any request is made.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DemandToolsTrialCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw results from the base call; slot zero is the operation's string reply.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws InvalidOperationException if the call was cancelled, or a
                ' TargetInvocationException wrapping Error if it failed, so the results array is
                ' read only after a successful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DemandToolsAuthorizeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Same guard as the trial args: a failed or cancelled authorize call throws here
                ' instead of returning a value.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getCountryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result after a failure or cancellation throws; otherwise slot zero holds
                ' the country string.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
