' Holds plain data classes that XmlSerializer turns into, and reads back from, elements in the
' metadata namespace named on each type. Each class keeps private backing fields behind get/set
' properties that only store and return values, with no validation and no links between members.
' Optional value-type members come in pairs: the value property plus a matching Specified flag
' marked XmlIgnore, which the serializer checks before writing the element and sets to True when
' it reads one. Classes nest: ConnectedApp holds canvas, mobile, OAuth and SAML objects plus
' arrays, so serializing the outer object walks the whole tree in one pass.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39
    
    ''' <summary>
    ''' The XmlType namespace makes the serializer qualify this type's elements with that namespace.
    ''' DebuggerStepThrough makes the debugger step over these one-line accessors, and Serializable
    ''' lets the private fields take part in runtime serialization. The class pairs two tab counts,
    ''' and neither is checked against the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class TabLimitConfig
        
        ''' <summary>
        ''' Kept as text, not a number, so nothing is parsed or range-checked; setting "10" writes
        ''' &lt;maxNumberOfPrimaryTabs&gt;10&lt;/maxNumberOfPrimaryTabs&gt;, and a non-numeric value
        ''' is passed on unchanged.
        ''' </summary>
        Private maxNumberOfPrimaryTabsField As String
        
        ''' <summary>
        ''' Stays Nothing until set or read from XML; a Nothing string leaves the element out of the
        ''' output, while an empty string writes an empty element.
        ''' </summary>
        Private maxNumberOfSubTabsField As String
        
        '''<remarks/>
        Public Property maxNumberOfPrimaryTabs() As String
            Get
                ' Returns the stored reference as is, with no default put in its place, so callers
                ' must allow for Nothing.
                Return Me.maxNumberOfPrimaryTabsField
            End Get
            Set
                ' Accepts any string, including Nothing and empty, with no trimming or conversion.
                Me.maxNumberOfPrimaryTabsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property maxNumberOfSubTabs() As String
            Get
                ' Same as the primary-tab getter: no fallback value when nothing has been set.
                Return Me.maxNumberOfSubTabsField
            End Get
            Set
                ' Setting this has no effect on maxNumberOfPrimaryTabs; the two counts are
                ' independent.
                Me.maxNumberOfSubTabsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AppPreferences
        
        ''' <summary>
        ''' None of the nine Boolean settings in this class has a Specified companion, so the
        ''' serializer writes each one whether it is True or False; a freshly built AppPreferences
        ''' serializes nine elements, all false.
        ''' </summary>
        Private enableCustomizeMyTabsField As Boolean
        
        Private enableKeyboardShortcutsField As Boolean
        
        ''' <summary>
        ''' Because there is no Specified flag, reading XML that lacks this element leaves it False,
        ''' which looks the same as an explicit false.
        ''' </summary>
        Private enableListViewHoverField As Boolean
        
        Private enableListViewReskinField As Boolean
        
        ''' <summary>
        ''' Stored like every other flag here; the class does not check whether combinations of
        ''' flags make sense together.
        ''' </summary>
        Private enableMultiMonitorComponentsField As Boolean
        
        ''' <summary>
        ''' Defaults to False like each Boolean backing field in the class, until a setter or the
        ''' deserializer assigns it.
        ''' </summary>
        Private enablePinTabsField As Boolean
        
        Private enableTabHoverField As Boolean
        
        ''' <summary>
        ''' This class holds no reference to TabLimitConfig, so turning this flag on does not create
        ''' or fill in any tab limits.
        ''' </summary>
        Private enableTabLimitsField As Boolean
        
        ''' <summary>
        ''' The last of the nine flags; element order in the output follows the order in which the
        ''' properties are declared.
        ''' </summary>
        Private saveUserSessionsField As Boolean
        
        '''<remarks/>
        Public Property enableCustomizeMyTabs() As Boolean
            Get
                Return Me.enableCustomizeMyTabsField
            End Get
            Set
                ' A plain assignment with no change notification, so other objects holding this
                ' instance see the new value only when they read it again.
                Me.enableCustomizeMyTabsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property enableKeyboardShortcuts() As Boolean
            Get
                Return Me.enableKeyboardShortcutsField
            End Get
            Set
                Me.enableKeyboardShortcutsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property enableListViewHover() As Boolean
            Get
                Return Me.enableListViewHoverField
            End Get
            Set
                Me.enableListViewHoverField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property enableListViewReskin() As Boolean
            Get
                Return Me.enableListViewReskinField
            End Get
            Set
                Me.enableListViewReskinField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property enableMultiMonitorComponents() As Boolean
            Get
                Return Me.enableMultiMonitorComponentsField
            End Get
            Set
                Me.enableMultiMonitorComponentsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property enablePinTabs() As Boolean
            Get
                Return Me.enablePinTabsField
            End Get
            Set
                Me.enablePinTabsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property enableTabHover() As Boolean
            Get
                Return Me.enableTabHoverField
            End Get
            Set
                Me.enableTabHoverField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property enableTabLimits() As Boolean
            Get
                ' Returns the stored flag, which is False unless something set it or the element
                ' was read as true.
                Return Me.enableTabLimitsField
            End Get
            Set
                Me.enableTabLimitsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property saveUserSessions() As Boolean
            Get
                Return Me.saveUserSessionsField
            End Get
            Set
                Me.saveUserSessionsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WorkspaceMapping
        
        ''' <summary>
        ''' The two strings of a mapping are stored independently; nothing checks that fieldName or
        ''' tab is non-empty or that they match anything.
        ''' </summary>
        Private fieldNameField As String
        
        Private tabField As String
        
        '''<remarks/>
        Public Property fieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set
                ' Any value is accepted, including Nothing, which makes the serializer drop the
                ' fieldName element.
                Me.fieldNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property tab() As String
            Get
                Return Me.tabField
            End Get
            Set
                ' Stores the tab name verbatim; an empty string still writes an empty tab element,
                ' unlike Nothing.
                Me.tabField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CspTrustedSite
        Inherits Metadata
        
        ''' <summary>
        ''' CspTrustedSite inherits Metadata, so any members declared there are serialized along
        ''' with the three declared here.
        ''' </summary>
        Private descriptionField As String
        
        ''' <summary>
        ''' The URL is kept as plain text; no parsing or scheme check happens in this class.
        ''' </summary>
        Private endpointUrlField As String
        
        ''' <summary>
        ''' There is no Specified flag, so isActive is written on every serialization, and a new
        ''' instance reports False until it is set.
        ''' </summary>
        Private isActiveField As Boolean
        
        '''<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property endpointUrl() As String
            Get
                Return Me.endpointUrlField
            End Get
            Set
                ' Stores whatever text it is given; a malformed URL is passed through without any
                ' error here.
                Me.endpointUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property isActive() As Boolean
            Get
                Return Me.isActiveField
            End Get
            Set
                ' Assigning False still produces an isActive element, because only value-type
                ' members with a Specified partner can be left out.
                Me.isActiveField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CorsWhitelistOrigin
        Inherits Metadata
        
        ''' <summary>
        ''' The only member this class declares; the pattern text is stored and written verbatim,
        ''' and any matching against it happens elsewhere.
        ''' </summary>
        Private urlPatternField As String
        
        '''<remarks/>
        Public Property urlPattern() As String
            Get
                Return Me.urlPatternField
            End Get
            Set
                ' No normalisation is applied, so patterns that differ only in case or a trailing
                ' slash stay distinct values.
                Me.urlPatternField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ContractSettings
        Inherits Metadata
        
        ''' <summary>
        ''' Each Boolean here has a Specified partner; for example, setting autoCalculateEndDate =
        ''' True while autoCalculateEndDateSpecified stays False writes no autoCalculateEndDate
        ''' element at all.
        ''' </summary>
        Private autoCalculateEndDateField As Boolean
        
        ''' <summary>
        ''' Starts False, so the value above stays out of the XML until this is set to True or an
        ''' incoming document contains the element.
        ''' </summary>
        Private autoCalculateEndDateFieldSpecified As Boolean
        
        ''' <summary>
        ''' The delay is held as text, so a value such as "30" is not checked as a number.
        ''' </summary>
        Private autoExpirationDelayField As String
        
        ''' <summary>
        ''' A string member with no Specified flag; Nothing alone leaves it out of the output.
        ''' </summary>
        Private autoExpirationRecipientField As String
        
        Private autoExpireContractsField As Boolean
        
        ''' <summary>
        ''' Governs only whether autoExpireContracts is written; it does not change the value
        ''' itself.
        ''' </summary>
        Private autoExpireContractsFieldSpecified As Boolean
        
        Private enableContractHistoryTrackingField As Boolean
        
        Private enableContractHistoryTrackingFieldSpecified As Boolean
        
        Private notifyOwnersOnContractExpirationField As Boolean
        
        Private notifyOwnersOnContractExpirationFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property autoCalculateEndDate() As Boolean
            Get
                Return Me.autoCalculateEndDateField
            End Get
            Set
                ' Setting the value does not set autoCalculateEndDateSpecified, so callers must
                ' set both for the element to appear.
                Me.autoCalculateEndDateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property autoCalculateEndDateSpecified() As Boolean
            Get
                ' Marked XmlIgnore, so it never appears as an element itself; the serializer links
                ' it to autoCalculateEndDate purely by the name plus the Specified suffix.
                Return Me.autoCalculateEndDateFieldSpecified
            End Get
            Set
                ' On deserialisation the serializer sets this to True when the element is present,
                ' so reading <autoCalculateEndDate>false</autoCalculateEndDate> gives False with
                ' Specified True, unlike an absent element.
                Me.autoCalculateEndDateFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property autoExpirationDelay() As String
            Get
                Return Me.autoExpirationDelayField
            End Get
            Set
                ' Stored as given; clearing it to Nothing removes the element on the next
                ' serialization.
                Me.autoExpirationDelayField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property autoExpirationRecipient() As String
            Get
                Return Me.autoExpirationRecipientField
            End Get
            Set
                Me.autoExpirationRecipientField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property autoExpireContracts() As Boolean
            Get
                Return Me.autoExpireContractsField
            End Get
            Set
                ' The value can be False yet still be sent, as long as
                ' autoExpireContractsSpecified is True.
                Me.autoExpireContractsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property autoExpireContractsSpecified() As Boolean
            Get
                Return Me.autoExpireContractsFieldSpecified
            End Get
            Set
                ' Renaming either member of this pair breaks the name-based link and the element
                ' is then always written.
                Me.autoExpireContractsFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property enableContractHistoryTracking() As Boolean
            Get
                Return Me.enableContractHistoryTrackingField
            End Get
            Set
                ' Paired with enableContractHistoryTrackingSpecified, following the same
                ' write-only-if-specified rule as the other flags here.
                Me.enableContractHistoryTrackingField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableContractHistoryTrackingSpecified() As Boolean
            Get
                Return Me.enableContractHistoryTrackingFieldSpecified
            End Get
            Set
                ' Left False, the history-tracking element is left out even when the value above
                ' is True.
                Me.enableContractHistoryTrackingFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property notifyOwnersOnContractExpiration() As Boolean
            Get
                Return Me.notifyOwnersOnContractExpirationField
            End Get
            Set
                Me.notifyOwnersOnContractExpirationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property notifyOwnersOnContractExpirationSpecified() As Boolean
            Get
                Return Me.notifyOwnersOnContractExpirationFieldSpecified
            End Get
            Set
                ' The last optional flag of the class; as with the others, the serializer reads
                ' this flag only at write time and sets it only at read time.
                Me.notifyOwnersOnContractExpirationFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ConnectedApp
        Inherits Metadata
        
        ''' <summary>
        ''' Marked with XmlElement, so each array item is written as a repeated attributes element
        ''' directly inside ConnectedApp, with no wrapping list element; two items give two sibling
        ''' attributes elements.
        ''' </summary>
        Private attributesField() As ConnectedAppAttribute
        
        ''' <summary>
        ''' A nested object; when it is Nothing the canvasConfig element is left out, otherwise its
        ''' members are written inside it.
        ''' </summary>
        Private canvasConfigField As ConnectedAppCanvasConfig
        
        ''' <summary>
        ''' Contact details are plain strings with no format checks.
        ''' </summary>
        Private contactEmailField As String
        
        Private contactPhoneField As String
        
        ''' <summary>
        ''' Description text, written verbatim; Nothing omits the element.
        ''' </summary>
        Private descriptionField As String
        
        Private iconUrlField As String
        
        Private infoUrlField As String
        
        ''' <summary>
        ''' Like attributes, written as repeated ipRanges siblings; Nothing and an empty array both
        ''' produce no ipRanges elements.
        ''' </summary>
        Private ipRangesField() As ConnectedAppIpRange
        
        Private labelField As String
        
        Private logoUrlField As String
        
        ''' <summary>
        ''' Holds the mobile settings object, whose optional members follow their own Specified
        ''' flags when it is written.
        ''' </summary>
        Private mobileAppConfigField As ConnectedAppMobileDetailConfig
        
        Private mobileStartUrlField As String
        
        ''' <summary>
        ''' The OAuth sub-object; leaving it Nothing sends no oauthConfig element.
        ''' </summary>
        Private oauthConfigField As ConnectedAppOauthConfig
        
        Private pluginField As String
        
        ''' <summary>
        ''' The SAML sub-object, serialized only when it is set.
        ''' </summary>
        Private samlConfigField As ConnectedAppSamlConfig
        
        Private startUrlField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("attributes")>  _
        Public Property attributes() As ConnectedAppAttribute()
            Get
                ' Returns the same array instance it holds, so changes a caller makes to its items
                ' show up in this object too.
                Return Me.attributesField
            End Get
            Set
                ' Stores the caller's array by reference rather than copying it; later edits to
                ' that array are visible here.
                Me.attributesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property canvasConfig() As ConnectedAppCanvasConfig
            Get
                ' Returns the held object itself, so setting its members changes this
                ' ConnectedApp's data too.
                Return Me.canvasConfigField
            End Get
            Set
                Me.canvasConfigField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property contactEmail() As String
            Get
                Return Me.contactEmailField
            End Get
            Set
                Me.contactEmailField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property contactPhone() As String
            Get
                Return Me.contactPhoneField
            End Get
            Set
                Me.contactPhoneField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property iconUrl() As String
            Get
                Return Me.iconUrlField
            End Get
            Set
                Me.iconUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property infoUrl() As String
            Get
                Return Me.infoUrlField
            End Get
            Set
                Me.infoUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ipRanges")>  _
        Public Property ipRanges() As ConnectedAppIpRange()
            Get
                Return Me.ipRangesField
            End Get
            Set
                Me.ipRangesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property label() As String
            Get
                ' The label is a plain string; no length or uniqueness rule is applied here.
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property logoUrl() As String
            Get
                Return Me.logoUrlField
            End Get
            Set
                Me.logoUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property mobileAppConfig() As ConnectedAppMobileDetailConfig
            Get
                Return Me.mobileAppConfigField
            End Get
            Set
                Me.mobileAppConfigField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property mobileStartUrl() As String
            Get
                Return Me.mobileStartUrlField
            End Get
            Set
                Me.mobileStartUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oauthConfig() As ConnectedAppOauthConfig
            Get
                Return Me.oauthConfigField
            End Get
            Set
                ' Replacing the object drops the old reference; nothing merges the old and new
                ' settings.
                Me.oauthConfigField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property plugin() As String
            Get
                Return Me.pluginField
            End Get
            Set
                Me.pluginField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property samlConfig() As ConnectedAppSamlConfig
            Get
                Return Me.samlConfigField
            End Get
            Set
                Me.samlConfigField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property startUrl() As String
            Get
                Return Me.startUrlField
            End Get
            Set
                ' The last member declared, so startUrl is written after every other ConnectedApp
                ' element.
                Me.startUrlField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ConnectedAppAttribute
        
        ''' <summary>
        ''' A pair of strings for each entry; nothing prevents two entries in
        ''' ConnectedApp.attributes from using the same key.
        ''' </summary>
        Private formulaField As String
        
        Private keyField As String
        
        '''<remarks/>
        Public Property formula() As String
            Get
                ' The formula text is returned unevaluated; this class never interprets it.
                Return Me.formulaField
            End Get
            Set
                Me.formulaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property key() As String
            Get
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ConnectedAppCanvasConfig
        
        ''' <summary>
        ''' The enum has no Specified flag, so it is written every time and starts at the enum's
        ''' zero value until assigned.
        ''' </summary>
        Private accessMethodField As AccessMethod
        
        Private canvasUrlField As String
        
        Private lifecycleClassField As String
        
        ''' <summary>
        ''' Serialized as repeated locations elements, one per array item, in array order.
        ''' </summary>
        Private locationsField() As CanvasLocationOptions
        
        ''' <summary>
        ''' Same repeated-element layout as locations, written as options elements.
        ''' </summary>
        Private optionsField() As CanvasOptions
        
        ''' <summary>
        ''' The enum value counts only when samlInitiationMethodSpecified is True; otherwise it is
        ''' left out of the XML.
        ''' </summary>
        Private samlInitiationMethodField As SamlInitiationMethod
        
        ''' <summary>
        ''' Starts False, so a canvas config built in code omits samlInitiationMethod until this is
        ''' set.
        ''' </summary>
        Private samlInitiationMethodFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property accessMethod() As AccessMethod
            Get
                Return Me.accessMethodField
            End Get
            Set
                ' Any AccessMethod value can be stored, including one that is not a declared
                ' member of the enum.
                Me.accessMethodField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property canvasUrl() As String
            Get
                Return Me.canvasUrlField
            End Get
            Set
                Me.canvasUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property lifecycleClass() As String
            Get
                Return Me.lifecycleClassField
            End Get
            Set
                Me.lifecycleClassField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("locations")>  _
        Public Property locations() As CanvasLocationOptions()
            Get
                Return Me.locationsField
            End Get
            Set
                Me.locationsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("options")>  _
        Public Property options() As CanvasOptions()
            Get
                Return Me.optionsField
            End Get
            Set
                Me.optionsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property samlInitiationMethod() As SamlInitiationMethod
            Get
                Return Me.samlInitiationMethodField
            End Get
            Set
                Me.samlInitiationMethodField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property samlInitiationMethodSpecified() As Boolean
            Get
                ' Set to True by the serializer when it reads a samlInitiationMethod element, so
                ' callers can tell present from absent.
                Return Me.samlInitiationMethodFieldSpecified
            End Get
            Set
                Me.samlInitiationMethodFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ConnectedAppIpRange
        
        ''' <summary>
        ''' Holds a range as two strings plus a description; nothing checks that start comes before
        ''' end or that either one parses.
        ''' </summary>
        Private descriptionField As String
        
        Private endField As String
        
        Private startField As String
        
        '''<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property [end]() As String
            Get
                ' The property is written [end] because End is a Visual Basic keyword; the
                ' brackets are not part of the name, so the element is still called end.
                Return Me.endField
            End Get
            Set
                Me.endField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property start() As String
            Get
                ' Returns the start text exactly as stored; comparing it with end is left to the
                ' caller.
                Return Me.startField
            End Get
            Set
                Me.startField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ConnectedAppMobileDetailConfig
        
        ''' <summary>
        ''' Bytes held here are written as base64 text because of the DataType on the property; for
        ''' example, the bytes 1, 2, 3 become AQID.
        ''' </summary>
        Private applicationBinaryFileField() As Byte
        
        Private applicationBinaryFileNameField As String
        
        Private applicationBundleIdentifierField As String
        
        ''' <summary>
        ''' Kept apart from applicationBinaryFile; setting the bytes does not update this length, so
        ''' the two can disagree.
        ''' </summary>
        Private applicationFileLengthField As Integer
        
        ''' <summary>
        ''' Until this is True, applicationFileLength is not written, even when it holds a non-zero
        ''' count.
        ''' </summary>
        Private applicationFileLengthFieldSpecified As Boolean
        
        Private applicationIconFileField As String
        
        Private applicationIconFileNameField As String
        
        Private applicationInstallUrlField As String
        
        ''' <summary>
        ''' No Specified partner, so devicePlatform is always written, at the enum's zero value if
        ''' never set.
        ''' </summary>
        Private devicePlatformField As DevicePlatformType
        
        ''' <summary>
        ''' Unlike devicePlatform, this enum is optional and depends on deviceTypeSpecified.
        ''' </summary>
        Private deviceTypeField As DeviceType
        
        Private deviceTypeFieldSpecified As Boolean
        
        Private minimumOsVersionField As String
        
        ''' <summary>
        ''' An optional flag; privateAppSpecified decides whether it is written.
        ''' </summary>
        Private privateAppField As Boolean
        
        Private privateAppFieldSpecified As Boolean
        
        Private versionField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property applicationBinaryFile() As Byte()
            Get
                ' Returns the stored array itself; a Nothing array leaves out the element
                ' entirely.
                Return Me.applicationBinaryFileField
            End Get
            Set
                ' Takes the caller's array by reference; changing those bytes later changes what
                ' gets serialized.
                Me.applicationBinaryFileField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property applicationBinaryFileName() As String
            Get
                Return Me.applicationBinaryFileNameField
            End Get
            Set
                Me.applicationBinaryFileNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property applicationBundleIdentifier() As String
            Get
                Return Me.applicationBundleIdentifierField
            End Get
            Set
                Me.applicationBundleIdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property applicationFileLength() As Integer
            Get
                Return Me.applicationFileLengthField
            End Get
            Set
                ' Any Integer is accepted, including zero and negative values, with no check
                ' against the binary's size.
                Me.applicationFileLengthField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property applicationFileLengthSpecified() As Boolean
            Get
                Return Me.applicationFileLengthFieldSpecified
            End Get
            Set
                ' Must be set by callers that want the length sent; the setter above does not set
                ' it.
                Me.applicationFileLengthFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property applicationIconFile() As String
            Get
                Return Me.applicationIconFileField
            End Get
            Set
                Me.applicationIconFileField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property applicationIconFileName() As String
            Get
                Return Me.applicationIconFileNameField
            End Get
            Set
                Me.applicationIconFileNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property applicationInstallUrl() As String
            Get
                Return Me.applicationInstallUrlField
            End Get
            Set
                Me.applicationInstallUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property devicePlatform() As DevicePlatformType
            Get
                Return Me.devicePlatformField
            End Get
            Set
                Me.devicePlatformField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property deviceType() As DeviceType
            Get
                Return Me.deviceTypeField
            End Get
            Set
                ' Changing the value alone leaves deviceTypeSpecified unchanged.
                Me.deviceTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property deviceTypeSpecified() As Boolean
            Get
                Return Me.deviceTypeFieldSpecified
            End Get
            Set
                Me.deviceTypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property minimumOsVersion() As String
            Get
                Return Me.minimumOsVersionField
            End Get
            Set
                Me.minimumOsVersionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property privateApp() As Boolean
            Get
                Return Me.privateAppField
            End Get
            Set
                Me.privateAppField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property privateAppSpecified() As Boolean
            Get
                Return Me.privateAppFieldSpecified
            End Get
            Set
                Me.privateAppFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property version() As String
            Get
                Return Me.versionField
            End Get
            Set
                ' Version is text, so no numeric comparison or format check happens here.
                Me.versionField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ConnectedAppOauthConfig
        
        ''' <summary>
        ''' Strings and nested objects for the OAuth section; none of them is checked or required by
        ''' this class.
        ''' </summary>
        Private callbackUrlField As String
        
        Private certificateField As String
        
        Private consumerKeyField As String
        
        ''' <summary>
        ''' Stored and serialized as plain element text, the same as every other string member.
        ''' </summary>
        Private consumerSecretField As String
        
        ''' <summary>
        ''' A nested object whose optional members rely on their own Specified flags.
        ''' </summary>
        Private idTokenConfigField As ConnectedAppOauthIdToken
        
        ''' <summary>
        ''' Written as repeated scopes elements, one per array item; duplicates in the array are
        ''' written as they are.
        ''' </summary>
        Private scopesField() As ConnectedAppOauthAccessScope
        
        Private singleLogoutUrlField As String
        
        '''<remarks/>
        Public Property callbackUrl() As String
            Get
                Return Me.callbackUrlField
            End Get
            Set
                Me.callbackUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property certificate() As String
            Get
                Return Me.certificateField
            End Get
            Set
                Me.certificateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property consumerKey() As String
            Get
                Return Me.consumerKeyField
            End Get
            Set
                ' Stores the key exactly as given; no trimming or case change.
                Me.consumerKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property consumerSecret() As String
            Get
                Return Me.consumerSecretField
            End Get
            Set
                Me.consumerSecretField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property idTokenConfig() As ConnectedAppOauthIdToken
            Get
                Return Me.idTokenConfigField
            End Get
            Set
                Me.idTokenConfigField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("scopes")>  _
        Public Property scopes() As ConnectedAppOauthAccessScope()
            Get
                Return Me.scopesField
            End Get
            Set
                ' Holds a reference to the caller's array rather than a copy.
                Me.scopesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property singleLogoutUrl() As String
            Get
                Return Me.singleLogoutUrlField
            End Get
            Set
                Me.singleLogoutUrlField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ConnectedAppOauthIdToken
        
        ''' <summary>
        ''' Mixes a string audience with optional flags and an optional Integer, each of the latter
        ''' governed by its Specified partner.
        ''' </summary>
        Private idTokenAudienceField As String
        
        Private idTokenIncludeAttributesField As Boolean
        
        ''' <summary>
        ''' False by default, which keeps idTokenIncludeAttributes out of the XML even if its value
        ''' is True.
        ''' </summary>
        Private idTokenIncludeAttributesFieldSpecified As Boolean
        
        Private idTokenIncludeCustomPermsField As Boolean
        
        Private idTokenIncludeCustomPermsFieldSpecified As Boolean
        
        Private idTokenIncludeStandardClaimsField As Boolean
        
        Private idTokenIncludeStandardClaimsFieldSpecified As Boolean
        
        ''' <summary>
        ''' The validity value is written only when idTokenValiditySpecified is True, so zero can be
        ''' sent on purpose and is not confused with absence.
        ''' </summary>
        Private idTokenValidityField As Integer
        
        ''' <summary>
        ''' For example, idTokenValidity = 0 with this flag True writes
        ''' &lt;idTokenValidity&gt;0&lt;/idTokenValidity&gt;, while the flag left False writes
        ''' nothing.
        ''' </summary>
        Private idTokenValidityFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property idTokenAudience() As String
            Get
                Return Me.idTokenAudienceField
            End Get
            Set
                Me.idTokenAudienceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property idTokenIncludeAttributes() As Boolean
            Get
                Return Me.idTokenIncludeAttributesField
            End Get
            Set
                Me.idTokenIncludeAttributesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property idTokenIncludeAttributesSpecified() As Boolean
            Get
                Return Me.idTokenIncludeAttributesFieldSpecified
            End Get
            Set
                Me.idTokenIncludeAttributesFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property idTokenIncludeCustomPerms() As Boolean
            Get
                Return Me.idTokenIncludeCustomPermsField
            End Get
            Set
                Me.idTokenIncludeCustomPermsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property idTokenIncludeCustomPermsSpecified() As Boolean
            Get
                Return Me.idTokenIncludeCustomPermsFieldSpecified
            End Get
            Set
                Me.idTokenIncludeCustomPermsFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property idTokenIncludeStandardClaims() As Boolean
            Get
                Return Me.idTokenIncludeStandardClaimsField
            End Get
            Set
                Me.idTokenIncludeStandardClaimsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property idTokenIncludeStandardClaimsSpecified() As Boolean
            Get
                Return Me.idTokenIncludeStandardClaimsFieldSpecified
            End Get
            Set
                Me.idTokenIncludeStandardClaimsFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property idTokenValidity() As Integer
            Get
                Return Me.idTokenValidityField
            End Get
            Set
                ' No range check is made; negative numbers are stored and sent unchanged.
                Me.idTokenValidityField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property idTokenValiditySpecified() As Boolean
            Get
                Return Me.idTokenValidityFieldSpecified
            End Get
            Set
                ' Reading a document that contains idTokenValidity sets this to True along with
                ' the value.
                Me.idTokenValidityFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ConnectedAppSamlConfig
        
        ''' <summary>
        ''' Strings for the SAML endpoints and certificates, plus enums that are optional apart from
        ''' samlSubjectType.
        ''' </summary>
        Private acsUrlField As String
        
        Private certificateField As String
        
        Private encryptionCertificateField As String
        
        ''' <summary>
        ''' Sent only when encryptionTypeSpecified is True.
        ''' </summary>
        Private encryptionTypeField As SamlEncryptionType
        
        Private encryptionTypeFieldSpecified As Boolean
        
        Private entityUrlField As String
        
        Private issuerField As String
        
        ''' <summary>
        ''' The element name keeps the Enum suffix, so it is written as samlIdpSLOBindingEnum.
        ''' </summary>
        Private samlIdpSLOBindingEnumField As SamlIdpSLOBinding
        
        ''' <summary>
        ''' Governs whether samlIdpSLOBindingEnum appears; False by default.
        ''' </summary>
        Private samlIdpSLOBindingEnumFieldSpecified As Boolean
        
        Private samlNameIdFormatField As SamlNameIdFormatType
        
        ''' <summary>
        ''' Starts False; set it alongside samlNameIdFormat to include the name-ID format.
        ''' </summary>
        Private samlNameIdFormatFieldSpecified As Boolean
        
        Private samlSloUrlField As String
        
        Private samlSubjectCustomAttrField As String
        
        ''' <summary>
        ''' Has no Specified partner, so samlSubjectType is always written, at the enum's zero value
        ''' when never assigned.
        ''' </summary>
        Private samlSubjectTypeField As SamlSubjectType
        
        '''<remarks/>
        Public Property acsUrl() As String
            Get
                Return Me.acsUrlField
            End Get
            Set
                Me.acsUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property certificate() As String
            Get
                Return Me.certificateField
            End Get
            Set
                ' The certificate text is stored verbatim; nothing here parses or checks it.
                Me.certificateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property encryptionCertificate() As String
            Get
                Return Me.encryptionCertificateField
            End Get
            Set
                Me.encryptionCertificateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property encryptionType() As SamlEncryptionType
            Get
                Return Me.encryptionTypeField
            End Get
            Set
                Me.encryptionTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property encryptionTypeSpecified() As Boolean
            Get
                Return Me.encryptionTypeFieldSpecified
            End Get
            Set
                Me.encryptionTypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property entityUrl() As String
            Get
                Return Me.entityUrlField
            End Get
            Set
                Me.entityUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property issuer() As String
            Get
                Return Me.issuerField
            End Get
            Set
                Me.issuerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property samlIdpSLOBindingEnum() As SamlIdpSLOBinding
            Get
                Return Me.samlIdpSLOBindingEnumField
            End Get
            Set
                Me.samlIdpSLOBindingEnumField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property samlIdpSLOBindingEnumSpecified() As Boolean
            Get
                Return Me.samlIdpSLOBindingEnumFieldSpecified
            End Get
            Set
                Me.samlIdpSLOBindingEnumFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property samlNameIdFormat() As SamlNameIdFormatType
            Get
                Return Me.samlNameIdFormatField
            End Get
            Set
                Me.samlNameIdFormatField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property samlNameIdFormatSpecified() As Boolean
            Get
                Return Me.samlNameIdFormatFieldSpecified
            End Get
            Set
                Me.samlNameIdFormatFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property samlSloUrl() As String
            Get
                Return Me.samlSloUrlField
            End Get
            Set
                Me.samlSloUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property samlSubjectCustomAttr() As String
            Get
                Return Me.samlSubjectCustomAttrField
            End Get
            Set
                Me.samlSubjectCustomAttrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property samlSubjectType() As SamlSubjectType
            Get
                Return Me.samlSubjectTypeField
            End Get
            Set
                ' The last member declared, so the serializer writes it after every other SAML
                ' element.
                Me.samlSubjectTypeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CompanySettings
        Inherits Metadata
        
        ''' <summary>
        ''' The only member declared here; when it is Nothing no fiscalYear element is written, so
        ''' only what Metadata carries remains.
        ''' </summary>
        Private fiscalYearField As FiscalYearSettings
        
        '''<remarks/>
        Public Property fiscalYear() As FiscalYearSettings
            Get
                Return Me.fiscalYearField
            End Get
            Set
                Me.fiscalYearField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FiscalYearSettings
        
        ''' <summary>
        ''' Both settings are held as text; startMonth is not parsed, so a value such as "4" or a
        ''' month name is passed through unchanged.
        ''' </summary>
        Private fiscalYearNameBasedOnField As String
        
        Private startMonthField As String
        
        '''<remarks/>
        Public Property fiscalYearNameBasedOn() As String
            Get
                Return Me.fiscalYearNameBasedOnField
            End Get
            Set
                Me.fiscalYearNameBasedOnField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property startMonth() As String
            Get
                Return Me.startMonthField
            End Get
            Set
                ' Accepts any string, with no check that it names a valid month.
                Me.startMonthField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CommunityThemeDefinition
        Inherits Metadata
        
        ''' <summary>
        ''' Each array member is written as repeated sibling elements named as in its XmlElement
        ''' attribute.
        ''' </summary>
        Private customThemeLayoutTypeField() As CommunityCustomThemeLayoutType
        
        Private descriptionField As String
        
        Private enableExtendedCleanUpOnDeleteField As Boolean
        
        ''' <summary>
        ''' enableExtendedCleanUpOnDelete is written only when this is True.
        ''' </summary>
        Private enableExtendedCleanUpOnDeleteFieldSpecified As Boolean
        
        ''' <summary>
        ''' A plain string label; no uniqueness rule is applied here.
        ''' </summary>
        Private masterLabelField As String
        
        ''' <summary>
        ''' One themeSetting element per array item; an empty or Nothing array writes none.
        ''' </summary>
        Private themeSettingField() As CommunityThemeSetting
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("customThemeLayoutType")>  _
        Public Property customThemeLayoutType() As CommunityCustomThemeLayoutType()
            Get
                Return Me.customThemeLayoutTypeField
            End Get
            Set
                Me.customThemeLayoutTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property enableExtendedCleanUpOnDelete() As Boolean
            Get
                Return Me.enableExtendedCleanUpOnDeleteField
            End Get
            Set
                ' Setting the value does not set its Specified flag; callers must set both for it
                ' to be sent.
                Me.enableExtendedCleanUpOnDeleteField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableExtendedCleanUpOnDeleteSpecified() As Boolean
            Get
                Return Me.enableExtendedCleanUpOnDeleteFieldSpecified
            End Get
            Set
                Me.enableExtendedCleanUpOnDeleteFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("themeSetting")>  _
        Public Property themeSetting() As CommunityThemeSetting()
            Get
                Return Me.themeSettingField
            End Get
            Set
                ' Stores the caller's array by reference.
                Me.themeSettingField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CommunityCustomThemeLayoutType
        
        ''' <summary>
        ''' A description and label pair with no checks; items of this type fill
        ''' CommunityThemeDefinition.customThemeLayoutType.
        ''' </summary>
        Private descriptionField As String
        
        Private labelField As String
        
        '''<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CommunityThemeSetting
        
        ''' <summary>
        ''' This member is a string, while CommunityThemeDefinition has an array of objects with the
        ''' same name; nothing in these classes links the two.
        ''' </summary>
        Private customThemeLayoutTypeField As String
        
        Private themeLayoutField As String
        
        ''' <summary>
        ''' Optional enum, sent only when themeLayoutTypeSpecified is True.
        ''' </summary>
        Private themeLayoutTypeField As CommunityThemeLayoutType
        
        ''' <summary>
        ''' False by default, so a new setting leaves out themeLayoutType.
        ''' </summary>
        Private themeLayoutTypeFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property customThemeLayoutType() As String
            Get
                Return Me.customThemeLayoutTypeField
            End Get
            Set
                Me.customThemeLayoutTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property themeLayout() As String
            Get
                Return Me.themeLayoutField
            End Get
            Set
                Me.themeLayoutField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property themeLayoutType() As CommunityThemeLayoutType
            Get
                Return Me.themeLayoutTypeField
            End Get
            Set
                Me.themeLayoutTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property themeLayoutTypeSpecified() As Boolean
            Get
                ' Set to True by the serializer when the incoming XML has a themeLayoutType
                ' element.
                Return Me.themeLayoutTypeFieldSpecified
            End Get
            Set
                ' Clearing this to False drops themeLayoutType from the next serialization,
                ' whatever value is stored.
                Me.themeLayoutTypeFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
