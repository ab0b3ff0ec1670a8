' Describes a compact layout made of field names and related-list entries, which XmlSerializer
' maps to and from the metadata namespace. MiniLayout holds a string array of fields and an array
' of RelatedListItem objects, and both arrays are written as repeated flat elements with no
' wrapper. Each RelatedListItem names its list, lists its fields and buttons as flat string
' arrays, and may carry a sort field and sort order. Only the sort order has a Specified flag;
' every other member is omitted when it is Nothing.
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
    Public Class MiniLayout
        
        Private fieldsField() As String
        
        Private relatedListsField() As RelatedListItem
        
        ''' <summary>
        ''' The array is written as flat repeats: {"Name", "Phone"} becomes two sibling fields
        ''' elements, with no enclosing list element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fields")>  _
        Public Property fields() As String()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each RelatedListItem becomes its own relatedLists element directly inside the mini
        ''' layout, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("relatedLists")>  _
        Public Property relatedLists() As RelatedListItem()
            Get
                Return Me.relatedListsField
            End Get
            Set
                Me.relatedListsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one related-list entry. Its fields element name matches the one in MiniLayout, but
    ''' the entry's fields appear nested inside its relatedLists element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class RelatedListItem
        
        Private customButtonsField() As String
        
        Private excludeButtonsField() As String
        
        Private fieldsField() As String
        
        Private relatedListField As String
        
        Private sortFieldField As String
        
        Private sortOrderField As SortOrder
        
        Private sortOrderFieldSpecified As Boolean
        
        ''' <summary>
        ''' This array and excludeButtons below are independent flat lists; nothing here checks
        ''' whether a name appears in both.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("customButtons")>  _
        Public Property customButtons() As String()
            Get
                Return Me.customButtonsField
            End Get
            Set
                Me.customButtonsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("excludeButtons")>  _
        Public Property excludeButtons() As String()
            Get
                Return Me.excludeButtonsField
            End Get
            Set
                Me.excludeButtonsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The array is written as flat fields elements inside this related-list entry, so their
        ''' order follows the array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fields")>  _
        Public Property fields() As String()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property
        
        Public Property relatedList() As String
            Get
                Return Me.relatedListField
            End Get
            Set
                Me.relatedListField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written whenever it is not Nothing, even if sortOrderSpecified is False, so a sort field
        ''' can appear without an order.
        ''' </summary>
        Public Property sortField() As String
            Get
                Return Me.sortFieldField
            End Get
            Set
                Me.sortFieldField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The stored value is sent only when sortOrderSpecified is True; setting this property
        ''' alone leaves the order out of the XML.
        ''' </summary>
        Public Property sortOrder() As SortOrder
            Get
                Return Me.sortOrderField
            End Get
            Set
                Me.sortOrderField = value
            End Set
        End Property
        
        ''' <summary>
        ''' On read this is True only if a sortOrder element was present in the entry.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sortOrderSpecified() As Boolean
            Get
                Return Me.sortOrderFieldSpecified
            End Get
            Set
                Me.sortOrderFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
