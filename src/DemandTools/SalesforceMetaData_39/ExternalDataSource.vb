' Carries the settings for connecting to an external data source: endpoint and repository,
' authentication details (protocol, principal type, user name, password, OAuth values,
' certificate, auth provider), custom HTTP headers, and display data. Every property is a direct
' pass-through to a private field, so no value is checked or transformed. XmlSerializer emits
' strings only when non-null and always emits the three enum members. It emits isWritable only
' when isWritableSpecified is True.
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
    Public Class ExternalDataSource
        Inherits Metadata
        
        Private authProviderField As String
        
        Private certificateField As String
        
        Private customConfigurationField As String
        
        Private customHttpHeadersField() As CustomHttpHeader
        
        Private endpointField As String
        
        Private isWritableField As Boolean
        
        Private isWritableFieldSpecified As Boolean
        
        Private labelField As String
        
        Private oauthRefreshTokenField As String
        
        Private oauthScopeField As String
        
        Private oauthTokenField As String
        
        Private passwordField As String
        
        Private principalTypeField As ExternalPrincipalType
        
        Private protocolField As AuthenticationProtocol
        
        Private repositoryField As String
        
        Private typeField As ExternalDataSourceType
        
        Private usernameField As String
        
        Private versionField As String
        
        Public Property authProvider() As String
            Get
                Return Me.authProviderField
            End Get
            Set
                Me.authProviderField = value
            End Set
        End Property
        
        Public Property certificate() As String
            Get
                Return Me.certificateField
            End Get
            Set
                Me.certificateField = value
            End Set
        End Property
        
        Public Property customConfiguration() As String
            Get
                Return Me.customConfigurationField
            End Get
            Set
                Me.customConfigurationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each CustomHttpHeader becomes a customHttpHeaders element directly under this object.
        ''' Each header's own isActive flag follows its separate Specified rule.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("customHttpHeaders")>  _
        Public Property customHttpHeaders() As CustomHttpHeader()
            Get
                Return Me.customHttpHeadersField
            End Get
            Set
                Me.customHttpHeadersField = value
            End Set
        End Property
        
        Public Property endpoint() As String
            Get
                Return Me.endpointField
            End Get
            Set
                Me.endpointField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Defaults to False. Unless isWritableSpecified is True, no element is written, so the
        ''' receiver sees no value rather than false.
        ''' </summary>
        Public Property isWritable() As Boolean
            Get
                Return Me.isWritableField
            End Get
            Set
                Me.isWritableField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isWritableSpecified() As Boolean
            Get
                Return Me.isWritableFieldSpecified
            End Get
            Set
                Me.isWritableFieldSpecified = value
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
        ''' oauthRefreshToken, oauthScope and oauthToken are independent strings; setting one
        ''' neither fills nor clears the others.
        ''' </summary>
        Public Property oauthRefreshToken() As String
            Get
                Return Me.oauthRefreshTokenField
            End Get
            Set
                Me.oauthRefreshTokenField = value
            End Set
        End Property
        
        Public Property oauthScope() As String
            Get
                Return Me.oauthScopeField
            End Get
            Set
                Me.oauthScopeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Credential values are held as ordinary strings and written as element text whenever they
        ''' are non-null. Set them to null to keep them out of the output.
        ''' </summary>
        Public Property oauthToken() As String
            Get
                Return Me.oauthTokenField
            End Get
            Set
                Me.oauthTokenField = value
            End Set
        End Property
        
        Public Property password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        ''' <summary>
        ''' principalType, protocol and type are enums without Specified partners, so all three are
        ''' always serialized. A new object sends the value 0 of each enum unless the caller sets
        ''' it.
        ''' </summary>
        Public Property principalType() As ExternalPrincipalType
            Get
                Return Me.principalTypeField
            End Get
            Set
                Me.principalTypeField = value
            End Set
        End Property
        
        Public Property protocol() As AuthenticationProtocol
            Get
                Return Me.protocolField
            End Get
            Set
                Me.protocolField = value
            End Set
        End Property
        
        Public Property repository() As String
            Get
                Return Me.repositoryField
            End Get
            Set
                Me.repositoryField = value
            End Set
        End Property
        
        Public Property type() As ExternalDataSourceType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        Public Property username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A free-text version string; nothing here parses or compares it.
        ''' </summary>
        Public Property version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
    End Class
End Namespace
