' Records which interface an entity implements and how its fields map onto that interface, for
' exchange as XML through XmlSerializer. fieldMap holds FieldImplements pairs and interface names
' the interface. isDefault, together with its Specified flag, marks the default implementation.
Option Strict Off
Option Explicit On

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
    Public Class EntityImplements
        Inherits Metadata
        
        Private fieldMapField() As FieldImplements
        
        Private interfaceField As String
        
        Private isDefaultField As Boolean
        
        Private isDefaultFieldSpecified As Boolean
        
        ''' <summary>
        ''' Each array item becomes its own fieldMap element directly under this object, with no
        ''' wrapper element. A null array writes none, and reading collects every fieldMap element
        ''' in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fieldMap")>  _
        Public Property fieldMap() As FieldImplements()
            Get
                Return Me.fieldMapField
            End Get
            Set
                Me.fieldMapField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets escape the Interface keyword so that the property, and therefore the XML
        ''' element, can be named interface.
        ''' </summary>
        Public Property [interface]() As String
            Get
                Return Me.interfaceField
            End Get
            Set
                Me.interfaceField = value
            End Set
        End Property
        
        Public Property isDefault() As Boolean
            Get
                Return Me.isDefaultField
            End Get
            Set
                Me.isDefaultField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be True for isDefault to be written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isDefaultSpecified() As Boolean
            Get
                Return Me.isDefaultFieldSpecified
            End Get
            Set
                Me.isDefaultFieldSpecified = value
            End Set
        End Property
    End Class
End Namespace
