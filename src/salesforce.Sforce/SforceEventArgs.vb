Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel


'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class changeOwnPasswordCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Only code in this assembly can build these arguments, because the constructor is Friend. A
    ''' handler receives a finished instance and reads the outcome from the inherited Error,
    ''' Cancelled and UserState properties.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The three values are passed straight to AsyncCompletedEventArgs, which keeps them
        ' read-only. An exception of Nothing together with cancelled False is how a caller tells
        ' that the call completed normally.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class convertLeadCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' This class has no Result member, so a completed call reports only success, failure or
    ''' cancellation. Nothing here throws on failure, so a handler must test Error itself.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The userState object is stored as given and comes back through UserState. This lets one
        ' handler tell apart several calls started at once.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class createCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The class-level DebuggerStepThrough attribute makes the debugger step over this constructor.
    ''' A breakpoint is needed to stop inside it.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The base class stores the exception, the cancel flag and the user state without changing
        ' them. Error returns the same exception object that was passed in here.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class deleteByExampleCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The constructor takes the three arguments in the same order as the base constructor
    ''' (exception, cancelled, userState). Swapping them would compile for userState but not for the
    ''' Boolean.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' A userState of Nothing is allowed; UserState then simply returns Nothing.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class deleteCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' These arguments carry no data beyond the base outcome fields. A handler that expects a
    ''' returned value gets none from this type.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' Unlike the Result getter of the query arguments, no member of this class calls
        ' RaiseExceptionIfNecessary. A failed call therefore surfaces only through Error.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeAllTabsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The constructor is Friend, so code outside this assembly can handle but never create these
    ''' arguments.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The exception, cancel flag and state are handed unchanged to AsyncCompletedEventArgs,
        ' whose properties expose them read-only afterwards.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeAppMenuCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Only the outcome of the call is recorded here, with no returned payload. Error, Cancelled
    ''' and UserState are all a handler can read.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' Whatever object the caller passed as state when starting the call should arrive here, so
        ' the handler can match the completion to its request.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeApprovalLayoutCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The class-level DebuggerStepThrough attribute makes stepping skip this constructor.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The base constructor keeps the three values; after this line the instance cannot be
        ' changed through any member shown here.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeAvailableQuickActionsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' This constructor follows the same three-argument order as the base class: exception first,
    ''' then the cancel flag, then the user state.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' If exception is set, Error reports it. A handler should check it before treating the
        ' call as done, since nothing here raises it.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeCompactLayoutsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' No field or property is added to AsyncCompletedEventArgs here. The instance's whole state is
    ''' the exception, the cancel flag and the user state.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' Storing the user state as given, without copying, means the handler sees the very object
        ' the caller supplied.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeDataCategoryGroupStructuresCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Friend visibility limits construction to this assembly. Consumers only ever get an instance
    ''' through an event.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The values go to the base class unchanged; Cancelled returns the flag passed here, and
        ' UserState returns the state object passed here.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeDataCategoryGroupsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' With no Result property, a successful completion of this call is told only by Error being
    ''' Nothing and Cancelled being False.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The base class keeps the exception object as passed, so Error hands back that same
        ' reference, not a copy or wrapper.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeDataCategoryMappingsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Construction is limited to this assembly by Friend, and the arguments carry only the base
    ''' outcome fields.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' A Nothing userState is accepted and later read back as Nothing.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeGlobalCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The class-level DebuggerStepThrough attribute keeps the debugger from stepping into this
    ''' constructor.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' All three values are stored by AsyncCompletedEventArgs, and nothing in this class checks
        ' or adjusts them first.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeGlobalThemeCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The three parameters map one-to-one onto the base constructor, in the same order.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' After this call, Error, Cancelled and UserState return the values given here, with no
        ' further state kept.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeKnowledgeSettingsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Instances of this type report only how the call ended. No reply value is kept, so a handler
    ''' cannot read one from here.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' Because no member here calls RaiseExceptionIfNecessary, reading these arguments never
        ' throws; a failure has to be found through Error.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeLayoutCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Friend keeps creation of these arguments inside this assembly.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The user state given here is what a handler sees in UserState. This lets the handler
        ' link the completion back to the call that started it.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeNounsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' There is no Result member here. Only the outcome fields of AsyncCompletedEventArgs describe
    ''' the completed call.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The exception, flag and state are passed through untouched to the base constructor,
        ' which stores them read-only.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describePathAssistantsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The class-level DebuggerStepThrough attribute makes the debugger pass over this constructor
    ''' when stepping.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' An exception of Nothing with cancelled False marks a normal completion. Any exception
        ' passed in is later reported through Error.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describePrimaryCompactLayoutsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' This constructor uses the same three parameters, in the same order, as the base class.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The values are kept by the base class as given, and this class adds no check of its own.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeQuickActionsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Being Friend, this constructor cannot be called from another assembly; handlers only receive
    ''' the finished arguments.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' UserState returns the state object passed here unchanged, or Nothing if the caller
        ' supplied none.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeQuickActionsForRecordTypeCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' No reply payload is stored, so these arguments tell a handler only whether the call failed,
    ''' was cancelled, or finished.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' Nothing here raises the stored exception. A handler that ignores Error will treat a
        ' failed call as a success.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeSObjectCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The class-level DebuggerStepThrough attribute makes stepping skip this constructor.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The three arguments go straight to AsyncCompletedEventArgs, which exposes them
        ' read-only.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeSObjectListViewsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' These arguments add nothing to the base class and carry no result value.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The exception reference stored here is the one Error later returns, unchanged.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeSObjectsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Friend restricts construction to this assembly, and the parameter order matches the base
    ''' constructor exactly.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The cancel flag passed here is what Cancelled returns to the handler.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeSearchLayoutsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Only the outcome of the call is kept; there is no field for returned data.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' A userState of Nothing is valid, and the handler then reads Nothing from UserState.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeSearchScopeOrderCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The class-level DebuggerStepThrough attribute keeps the debugger from entering this
    ''' constructor.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The base class stores these values as given; this class adds no validation or extra
        ' state.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeSearchableEntitiesCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' With no Result property, success here means only that Error is Nothing and Cancelled is
    ''' False.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The state object handed in is returned by UserState as the same reference, so the
        ' handler can compare it with what it passed when starting the call.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeSoftphoneLayoutCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Friend visibility lets only this assembly build these arguments.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The three values pass unchanged to AsyncCompletedEventArgs, and nothing here reads them
        ' again.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeSoqlListViewsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' These arguments carry no reply value, only how the call ended.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' Since no member here calls RaiseExceptionIfNecessary, a stored exception is never thrown
        ' by this type; a handler must read Error.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeTabsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The parameter order (exception, cancelled, userState) is the same as the base constructor's.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' After this line the instance holds exactly these three values and nothing more.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeThemeCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The class-level DebuggerStepThrough attribute makes the debugger step over this constructor.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' Error, Cancelled and UserState later return the values stored here.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class describeVisualForceCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Friend keeps construction inside this assembly, and no result member is added.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The user state comes back unchanged in UserState, which lets a handler match the
        ' completion to its request.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class emptyRecycleBinCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Only the outcome fields are recorded. A handler cannot get a returned value from these
    ''' arguments.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' An exception passed here is exposed through Error and is not rethrown by any member of
        ' this class.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class executeListViewCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The class-level DebuggerStepThrough attribute makes stepping pass over this constructor.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The base class keeps the three arguments as given, read-only.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class findDuplicatesByIdsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' No member is added beyond the base constructor call, so there is no returned data to read.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' Cancelled returns the flag supplied here, and Error returns the exception supplied here,
        ' or Nothing.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class findDuplicatesCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Only this assembly can create these arguments, because the constructor is Friend.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' A userState of Nothing is allowed and is read back as Nothing.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class getDeletedCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Success, failure and cancellation are the only things these arguments report.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' A stored exception is never thrown by this class; the handler decides what to do with
        ' Error.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class getServerTimestampCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The class-level DebuggerStepThrough attribute keeps the debugger out of this constructor.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The values pass straight through to AsyncCompletedEventArgs without checks.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class getUpdatedCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The constructor parameters follow the base class order exactly, and no result field is
    ''' added.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' UserState returns the same object given here, so several concurrent calls can share one
        ' handler.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class getUserInfoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Friend limits construction to this assembly, and these arguments carry no reply data.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' An exception of Nothing with cancelled False marks a normal completion for the handler.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class invalidateSessionsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The only state kept is what the base class stores: exception, cancel flag and user state.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' These three values are read-only once the base constructor has stored them.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class loginCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The class-level DebuggerStepThrough attribute makes the debugger step over this constructor.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' With no Result member here, a handler that needs returned data gets none from these
        ' arguments.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class mergeCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Construction is Friend-only, and the three parameters line up with the base constructor.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The exception given here is reported through Error and is never thrown by this class.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class performQuickActionsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' These arguments hold only the outcome of the call, not any returned value.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' A userState of Nothing is allowed; UserState then returns Nothing.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class processCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The class-level DebuggerStepThrough attribute makes stepping skip this constructor.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The values are stored unchanged by AsyncCompletedEventArgs and exposed read-only.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class queryAllCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' No result member is added, so Error and Cancelled are the only signs of how the call ended.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The state object given here is handed back unchanged by UserState.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class queryCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Holds the raw reply values of the completed call. Only the first element is ever read, by
    ''' Result.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' The raw results come first, then the three base outcome values. This differs from the
    ''' constructors that take only exception, cancelled and userState.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The outcome values go to the base class before the results are kept. This lets
        ' RaiseExceptionIfNecessary in Result consult them.
        MyBase.New(exception, cancelled, userState)
        ' Stores the array reference, not a copy, so a later change to the caller's array would
        ' show through Result.
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As QueryResult
        Get
            ' Throws a TargetInvocationException wrapping Error if one was stored, or else an
            ' InvalidOperationException if Cancelled is True. Reading Result after a failed or
            ' cancelled call therefore never reaches the array.
            Me.RaiseExceptionIfNecessary
            ' Casts the first raw value to QueryResult. A Nothing element gives Nothing, an empty
            ' array throws IndexOutOfRangeException, and an element of another type throws
            ' InvalidCastException.
            Return CType(Me.results(0),QueryResult)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class queryMoreCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Raw reply values of the call. Result reads only index 0 and ignores any further elements.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Takes the results array ahead of the three base arguments, in the same order as the query
    ''' arguments above.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The outcome is handed to the base class first so that Result can check it before reading
        ' the results.
        MyBase.New(exception, cancelled, userState)
        ' Only the reference is kept; the array is not copied or checked here, so a Nothing array
        ' fails later inside Result.
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As QueryResult
        Get
            ' Rethrows any stored error wrapped in a TargetInvocationException, or throws
            ' InvalidOperationException when the call was cancelled. Only after a normal
            ' completion does Result read the array.
            Me.RaiseExceptionIfNecessary
            ' Returns the first element as a QueryResult. Nothing stays Nothing, a missing element
            ' throws IndexOutOfRangeException, and a value of another type throws
            ' InvalidCastException.
            Return CType(Me.results(0),QueryResult)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class renderEmailTemplateCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' These arguments keep only the outcome fields of AsyncCompletedEventArgs, not a reply value.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The three values go unchanged to the base class, which exposes them read-only.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class renderStoredEmailTemplateCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The class-level DebuggerStepThrough attribute makes the debugger step over this constructor.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The exception stored here is what Error returns; this class never throws it.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class resetPasswordCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Construction is limited to this assembly by Friend, and no result member exists.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' A userState of Nothing is accepted and returned as Nothing from UserState.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class retrieveCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' There is no Result property, so these arguments do not carry the records the call may have
    ''' returned.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The cancel flag and exception are stored as given, for the handler to check before
        ' acting.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class retrieveMassQuickActionTemplatesCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The parameters mirror the base constructor in order, and nothing else is stored.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' UserState hands back this same object, which lets a handler tell concurrent calls apart.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class retrieveQuickActionTemplatesCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The class-level DebuggerStepThrough attribute keeps stepping from entering this constructor.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The values are read-only once the base class has stored them.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class searchCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Only how the call ended is recorded here; there is no field for returned data.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' An exception of Nothing with cancelled False marks a normal completion.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class sendEmailCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Friend keeps creation of these arguments inside this assembly.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' No member here calls RaiseExceptionIfNecessary, so the handler must read Error to learn
        ' of a failure.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class sendEmailMessageCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' These arguments add no members to AsyncCompletedEventArgs.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The three values pass through unchanged and are exposed by the inherited read-only
        ' properties.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class setPasswordCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The class-level DebuggerStepThrough attribute makes the debugger step over this constructor.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The user state supplied here comes back as the same reference through UserState.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class undeleteCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Only the outcome of the call is kept, with no reply payload.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' A stored exception is reported through Error and never thrown by this class.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class updateCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Friend limits construction to this assembly, and the parameter order matches the base class.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' Cancelled returns the flag given here, and Error returns the exception, or Nothing.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class upsertCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' These arguments carry no result member, only the base outcome fields.
    ''' </summary>
    Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The base class stores the three values as given. After this line the instance holds no
        ' other state.
        MyBase.New(exception, cancelled, userState)
    End Sub
End Class
