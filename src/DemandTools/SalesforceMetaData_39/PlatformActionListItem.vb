' Describes a list of platform actions tied to a context, which XmlSerializer maps to and from the
' metadata namespace. PlatformActionList is a Metadata subtype that holds a context value, an
' optional related source entity and a flat array of PlatformActionListItem objects. Each item
' names an action, gives its type, an optional subtype and an integer sort order. None of these
' members has a Specified flag.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PlatformActionList
        Inherits Metadata
        
        Private actionListContextField As PlatformActionListContext
        
        Private platformActionListItemsField() As PlatformActionListItem
        
        Private relatedSourceEntityField As String
        
        ''' <summary>
        ''' Unlike many members in this namespace, this one has no Specified companion, so its
        ''' presence in the XML does not hinge on a separate flag.
        ''' </summary>
        Public Property actionListContext() As PlatformActionListContext
            Get
                Return Me.actionListContextField
            End Get
            Set
                Me.actionListContextField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Items are written as repeated platformActionListItems elements in array order. The
        ''' sortOrder value inside each item is stored as given and is not used to reorder the
        ''' array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("platformActionListItems")>  _
        Public Property platformActionListItems() As PlatformActionListItem()
            Get
                Return Me.platformActionListItemsField
            End Get
            Set
                Me.platformActionListItemsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is a plain string that is left out of the XML when it is Nothing.
        ''' </summary>
        Public Property relatedSourceEntity() As String
            Get
                Return Me.relatedSourceEntityField
            End Get
            Set
                Me.relatedSourceEntityField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PlatformActionListItem
        
        Private actionNameField As String
        
        ''' <summary>
        ''' Like actionListContext, this has no Specified flag to switch it off on write.
        ''' </summary>
        Private actionTypeField As PlatformActionType
        
        Private sortOrderField As Integer
        
        Private subtypeField As String
        
        Public Property actionName() As String
            Get
                Return Me.actionNameField
            End Get
            Set
                Me.actionNameField = value
            End Set
        End Property
        
        Public Property actionType() As PlatformActionType
            Get
                Return Me.actionTypeField
            End Get
            Set
                Me.actionTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An Integer with no Specified flag is always written, so an item whose sortOrder was
        ''' never set goes out as 0. Two items may carry the same number, since nothing here checks
        ''' for that.
        ''' </summary>
        Public Property sortOrder() As Integer
            Get
                Return Me.sortOrderField
            End Get
            Set
                Me.sortOrderField = value
            End Set
        End Property
        
        Public Property subtype() As String
            Get
                Return Me.subtypeField
            End Get
            Set
                Me.subtypeField = value
            End Set
        End Property
    End Class
    
End Namespace
