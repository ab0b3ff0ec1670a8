' Describes a registered external service: label, description, the named credential used to call
' it, its schema (inline text, a type and a URL) and a status. All seven members are strings held
' in private fields behind pass-through properties, so there are no Specified flags. Each element
' is written when its value is non-null and omitted when it is null.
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
    Public Class ExternalServiceRegistration
        Inherits Metadata
        
        Private descriptionField As String
        
        Private labelField As String
        
        Private namedCredentialField As String
        
        Private schemaField As String
        
        Private schemaTypeField As String
        
        Private schemaUrlField As String
        
        Private statusField As String
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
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
        
        ''' <summary>
        ''' Holds only the credential's name as text; nothing here resolves or checks it.
        ''' </summary>
        Public Property namedCredential() As String
            Get
                Return Me.namedCredentialField
            End Get
            Set
                Me.namedCredentialField = value
            End Set
        End Property
        
        ''' <summary>
        ''' schema, schemaType and schemaUrl are independent. The class does not require either
        ''' inline schema text or a URL, and it does not check schemaType against them.
        ''' </summary>
        Public Property schema() As String
            Get
                Return Me.schemaField
            End Get
            Set
                Me.schemaField = value
            End Set
        End Property
        
        Public Property schemaType() As String
            Get
                Return Me.schemaTypeField
            End Get
            Set
                Me.schemaTypeField = value
            End Set
        End Property
        
        Public Property schemaUrl() As String
            Get
                Return Me.schemaUrlField
            End Get
            Set
                Me.schemaUrlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Status is free text here, not an enum, so any string is accepted and sent as is.
        ''' </summary>
        Public Property status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
    End Class
End Namespace
