' Defines CampaignInfluenceModel, a Metadata subtype whose properties each pass straight through
' to a private field for XML serialization. Only isActive has a Specified companion, so it alone
' of the Booleans can be left out of the output. isDefaultModel and isModelLocked are always
' written, as false when never set, and the strings are omitted while they are Nothing.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Diagnostics


Namespace SalesforceMetaData_39
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class CampaignInfluenceModel
        Inherits Metadata
        
        Private isActiveField As Boolean
        
        ''' <summary>
        ''' This is the paired flag for isActive. The serializer writes isActive only while this
        ''' flag is True, and sets it to True when it reads a document that contains an isActive
        ''' element.
        ''' </summary>
        Private isActiveFieldSpecified As Boolean
        
        Private isDefaultModelField As Boolean
        
        Private isModelLockedField As Boolean
        
        Private modelDescriptionField As String
        
        Private nameField As String
        
        Private recordPreferenceField As String
        
        Public Property isActive() As Boolean
            Get
                Return Me.isActiveField
            End Get
            Set
                Me.isActiveField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting isActive = False while leaving isActiveSpecified False emits no isActive
        ''' element, whereas setting both emits isActive with the value false. XmlIgnore keeps the
        ''' flag itself out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isActiveSpecified() As Boolean
            Get
                Return Me.isActiveFieldSpecified
            End Get
            Set
                Me.isActiveFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' This Boolean has no Specified partner, so it is always serialized; an object built in
        ''' code without touching it sends false.
        ''' </summary>
        Public Property isDefaultModel() As Boolean
            Get
                Return Me.isDefaultModelField
            End Get
            Set
                Me.isDefaultModelField = value
            End Set
        End Property
        
        Public Property isModelLocked() As Boolean
            Get
                Return Me.isModelLockedField
            End Get
            Set
                Me.isModelLockedField = value
            End Set
        End Property
        
        Public Property modelDescription() As String
            Get
                Return Me.modelDescriptionField
            End Get
            Set
                Me.modelDescriptionField = value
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
        
        Public Property recordPreference() As String
            Get
                Return Me.recordPreferenceField
            End Get
            Set
                Me.recordPreferenceField = value
            End Set
        End Property
    End Class
    
End Namespace
