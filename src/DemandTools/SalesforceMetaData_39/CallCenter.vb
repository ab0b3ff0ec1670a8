' Defines the XML-serializable model of a call center definition. CallCenter holds several strings
' and an array of CallCenterSection; each section holds an array of CallCenterItem, and each item
' is a label, name and value string. Every property only reads or writes its own private field, so
' there is no validation, defaulting or shared state, and calls need no particular order. An
' XmlSerializer walks from CallCenter into each sections entry and then into each items entry,
' writing nested elements in the metadata namespace declared on every type. Option Strict Off
' allows implicit narrowing conversions and late binding in this file.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Diagnostics

Namespace SalesforceMetaData_39

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Partial Public Class CallCenter
        Inherits Metadata

        ''' <summary>
        ''' CallCenter inherits Metadata, so an instance can be passed wherever a Metadata is
        ''' accepted. Each String field starts as Nothing, and a Nothing string is left out of the
        ''' serialized output rather than written as an empty element. DebuggerStepThrough makes the
        ''' debugger step over these accessors.
        ''' </summary>
        Private adapterUrlField As String

        Private customSettingsField As String

        Private displayNameField As String

        Private displayNameLabelField As String

        Private internalNameLabelField As String

        ''' <summary>
        ''' Nothing and a zero-length array both serialize to no sections elements at all.
        ''' </summary>
        Private sectionsField() As CallCenterSection

        Private versionField As String

        Public Property adapterUrl() As String
            Get
                Return Me.adapterUrlField
            End Get
            Set
                Me.adapterUrlField = value
            End Set
        End Property

        Public Property customSettings() As String
            Get
                Return Me.customSettingsField
            End Get
            Set
                Me.customSettingsField = value
            End Set
        End Property

        Public Property displayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property

        Public Property displayNameLabel() As String
            Get
                Return Me.displayNameLabelField
            End Get
            Set
                Me.displayNameLabelField = value
            End Set
        End Property

        Public Property internalNameLabel() As String
            Get
                Return Me.internalNameLabelField
            End Get
            Set
                Me.internalNameLabelField = value
            End Set
        End Property

        ''' <summary>
        ''' With XmlElement and no wrapper, each array entry becomes its own sections element
        ''' directly under the CallCenter element. For example, two entries serialize as two sibling
        ''' sections elements, and on reading, those repeated elements are gathered back into one
        ''' array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("sections")>
        Public Property sections() As CallCenterSection()
            Get
                Return Me.sectionsField
            End Get
            Set
                Me.sectionsField = value
            End Set
        End Property

        Public Property version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class CallCenterSection
        
        ''' <summary>
        ''' CallCenterSection has no base class and is reached through CallCenter.sections. Its
        ''' items array follows the same unwrapped, repeated-element rule as sections.
        ''' </summary>
        Private itemsField() As CallCenterItem
        
        Private labelField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' A section holding three items writes three sibling items elements inside its own
        ''' sections element, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("items")>  _
        Public Property items() As CallCenterItem()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class CallCenterItem
        
        Private labelField As String
        
        Private nameField As String
        
        Private valueField As String
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Inside this setter, value names the implicit setter parameter, which shadows the
        ''' property of the same name. The assignment therefore stores the incoming string instead
        ''' of reading the property back.
        ''' </summary>
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
End Namespace
