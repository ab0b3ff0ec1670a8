' Carries entitlement-related switches as a settings object: eight lookup-restriction flags plus
' two enable flags, each a Boolean stored in a private field behind a pass-through property.
' XmlSerializer turns the object into elements of the metadata namespace and back, alongside
' whatever it inherits from Metadata. Each of the eight lookup flags is paired with an XmlIgnore'd
' Specified property that decides whether the flag is sent at all, so a caller must set both the
' value and its Specified partner for a change to reach the output. The two enable flags have no
' such partner, so they are always written.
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
    Public Class EntitlementSettings
        Inherits Metadata
        
        ''' <summary>
        ''' Backing value for the account-side asset lookup restriction. It defaults to False, which
        ''' cannot be told apart from "not set" unless the matching Specified field is checked.
        ''' </summary>
        Private assetLookupLimitedToActiveEntitlementsOnAccountField As Boolean
        
        ''' <summary>
        ''' Tracks presence rather than value: True means the flag above came from the XML, or
        ''' should go into it.
        ''' </summary>
        Private assetLookupLimitedToActiveEntitlementsOnAccountFieldSpecified As Boolean
        
        Private assetLookupLimitedToActiveEntitlementsOnContactField As Boolean
        
        Private assetLookupLimitedToActiveEntitlementsOnContactFieldSpecified As Boolean
        
        Private assetLookupLimitedToSameAccountField As Boolean
        
        Private assetLookupLimitedToSameAccountFieldSpecified As Boolean
        
        Private assetLookupLimitedToSameContactField As Boolean
        
        Private assetLookupLimitedToSameContactFieldSpecified As Boolean
        
        ''' <summary>
        ''' Neither this field nor enableEntitlementsField has a Specified partner, so XmlSerializer
        ''' always emits both. A freshly built object writes both as false even if the caller never
        ''' touched them.
        ''' </summary>
        Private enableEntitlementVersioningField As Boolean
        
        Private enableEntitlementsField As Boolean
        
        Private entitlementLookupLimitedToActiveStatusField As Boolean
        
        Private entitlementLookupLimitedToActiveStatusFieldSpecified As Boolean
        
        Private entitlementLookupLimitedToSameAccountField As Boolean
        
        Private entitlementLookupLimitedToSameAccountFieldSpecified As Boolean
        
        Private entitlementLookupLimitedToSameAssetField As Boolean
        
        Private entitlementLookupLimitedToSameAssetFieldSpecified As Boolean
        
        Private entitlementLookupLimitedToSameContactField As Boolean
        
        Private entitlementLookupLimitedToSameContactFieldSpecified As Boolean
        
        Public Property assetLookupLimitedToActiveEntitlementsOnAccount() As Boolean
            Get
                Return Me.assetLookupLimitedToActiveEntitlementsOnAccountField
            End Get
            Set
                Me.assetLookupLimitedToActiveEntitlementsOnAccountField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serializer presence switch for the property above. Left False, the element is dropped on
        ''' output even when its value is True; on input the serializer sets it True when the
        ''' element is present. Example: value True with Specified False writes nothing, while value
        ''' False with Specified True writes the element as false.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property assetLookupLimitedToActiveEntitlementsOnAccountSpecified() As Boolean
            Get
                Return Me.assetLookupLimitedToActiveEntitlementsOnAccountFieldSpecified
            End Get
            Set
                Me.assetLookupLimitedToActiveEntitlementsOnAccountFieldSpecified = value
            End Set
        End Property
        
        Public Property assetLookupLimitedToActiveEntitlementsOnContact() As Boolean
            Get
                Return Me.assetLookupLimitedToActiveEntitlementsOnContactField
            End Get
            Set
                Me.assetLookupLimitedToActiveEntitlementsOnContactField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same presence rule as the account variant: the contact-side value is written only while
        ''' this is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property assetLookupLimitedToActiveEntitlementsOnContactSpecified() As Boolean
            Get
                Return Me.assetLookupLimitedToActiveEntitlementsOnContactFieldSpecified
            End Get
            Set
                Me.assetLookupLimitedToActiveEntitlementsOnContactFieldSpecified = value
            End Set
        End Property
        
        Public Property assetLookupLimitedToSameAccount() As Boolean
            Get
                Return Me.assetLookupLimitedToSameAccountField
            End Get
            Set
                Me.assetLookupLimitedToSameAccountField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be True for assetLookupLimitedToSameAccount to appear in the XML; after reading,
        ''' False here means the element was absent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property assetLookupLimitedToSameAccountSpecified() As Boolean
            Get
                Return Me.assetLookupLimitedToSameAccountFieldSpecified
            End Get
            Set
                Me.assetLookupLimitedToSameAccountFieldSpecified = value
            End Set
        End Property
        
        Public Property assetLookupLimitedToSameContact() As Boolean
            Get
                Return Me.assetLookupLimitedToSameContactField
            End Get
            Set
                Me.assetLookupLimitedToSameContactField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Presence switch for assetLookupLimitedToSameContact, following the same write and read
        ''' rules as the other Specified properties.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property assetLookupLimitedToSameContactSpecified() As Boolean
            Get
                Return Me.assetLookupLimitedToSameContactFieldSpecified
            End Get
            Set
                Me.assetLookupLimitedToSameContactFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Read and written without any presence check, so whatever value is held is sent. Leaving
        ''' it at its default writes false rather than leaving the setting out.
        ''' </summary>
        Public Property enableEntitlementVersioning() As Boolean
            Get
                Return Me.enableEntitlementVersioningField
            End Get
            Set
                Me.enableEntitlementVersioningField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like enableEntitlementVersioning, this is always serialized, so a default-constructed
        ''' object sends false here.
        ''' </summary>
        Public Property enableEntitlements() As Boolean
            Get
                Return Me.enableEntitlementsField
            End Get
            Set
                Me.enableEntitlementsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Active-status restriction for entitlement lookups. Its value reaches the XML only when
        ''' entitlementLookupLimitedToActiveStatusSpecified is True.
        ''' </summary>
        Public Property entitlementLookupLimitedToActiveStatus() As Boolean
            Get
                Return Me.entitlementLookupLimitedToActiveStatusField
            End Get
            Set
                Me.entitlementLookupLimitedToActiveStatusField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property entitlementLookupLimitedToActiveStatusSpecified() As Boolean
            Get
                Return Me.entitlementLookupLimitedToActiveStatusFieldSpecified
            End Get
            Set
                Me.entitlementLookupLimitedToActiveStatusFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Paired with entitlementLookupLimitedToSameAccountSpecified. Check that flag before
        ''' trusting a False here, because an absent element and an explicit false both leave this
        ''' at False.
        ''' </summary>
        Public Property entitlementLookupLimitedToSameAccount() As Boolean
            Get
                Return Me.entitlementLookupLimitedToSameAccountField
            End Get
            Set
                Me.entitlementLookupLimitedToSameAccountField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property entitlementLookupLimitedToSameAccountSpecified() As Boolean
            Get
                Return Me.entitlementLookupLimitedToSameAccountFieldSpecified
            End Get
            Set
                Me.entitlementLookupLimitedToSameAccountFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent only with entitlementLookupLimitedToSameAssetSpecified set True; otherwise the
        ''' element is dropped whatever this holds.
        ''' </summary>
        Public Property entitlementLookupLimitedToSameAsset() As Boolean
            Get
                Return Me.entitlementLookupLimitedToSameAssetField
            End Get
            Set
                Me.entitlementLookupLimitedToSameAssetField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property entitlementLookupLimitedToSameAssetSpecified() As Boolean
            Get
                Return Me.entitlementLookupLimitedToSameAssetFieldSpecified
            End Get
            Set
                Me.entitlementLookupLimitedToSameAssetFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent only with entitlementLookupLimitedToSameContactSpecified set True, the same pairing
        ''' rule as the other lookup flags.
        ''' </summary>
        Public Property entitlementLookupLimitedToSameContact() As Boolean
            Get
                Return Me.entitlementLookupLimitedToSameContactField
            End Get
            Set
                Me.entitlementLookupLimitedToSameContactField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property entitlementLookupLimitedToSameContactSpecified() As Boolean
            Get
                Return Me.entitlementLookupLimitedToSameContactFieldSpecified
            End Get
            Set
                Me.entitlementLookupLimitedToSameContactFieldSpecified = value
            End Set
        End Property
    End Class
End Namespace
