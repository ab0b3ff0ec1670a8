Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39
    
    ''' <summary>
    ''' Wraps a single LayoutItem. When layoutItem is Nothing, the item is written with no child
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class RelatedContentItem
        
        ''' <summary>
        ''' Backing store for the layoutItem property; it starts as Nothing, so a new instance holds
        ''' no layout item until one is assigned.
        ''' </summary>
        Private layoutItemField As LayoutItem
        
        ''' <summary>
        ''' XmlSerializer writes and reads this public read-write property as a child element named
        ''' layoutItem.
        ''' </summary>
        Public Property layoutItem() As LayoutItem
            Get
                Return Me.layoutItemField
            End Get
            Set
                ' Stores the given reference without checks, so assigning Nothing is accepted and
                ' clears the item.
                Me.layoutItemField = value
            End Set
        End Property
    End Class
    
End Namespace
