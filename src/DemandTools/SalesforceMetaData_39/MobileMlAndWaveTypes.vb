' Declares data classes that hold settings and definitions for named credentials, name settings,
' moderation rules, mobile settings, Ml domains, milestone types and content-bearing items such as
' recipes, lenses, dataflows, dashboards and UI plugins. Each class only stores values: every
' property reads or writes one private backing field, with no checks or side effects.
' XmlSerializer converts instances to XML and back, using the property names as element names and
' the attributes to decide what is written. Optional value-type members are paired with a
' Specified flag that decides whether their element appears. Array members become repeated sibling
' elements, and classes nest into trees such as an Ml domain holding intents and slot classes.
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
    ''' Holds one named credential: an endpoint, the authentication protocol and principal type, and
    ''' the login and OAuth values used with it. The attribute block is the same on every class
    ''' here. Serializable allows runtime serialization of the fields, DebuggerStepThrough makes the
    ''' debugger step over these accessors, DesignerCategory code stops designers from opening the
    ''' class, and XmlType puts the type in the metadata SOAP namespace, so an element in another
    ''' namespace will not bind to it. Because the class derives from Metadata, serialized output
    ''' also carries the public members that base type declares.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class NamedCredential
        Inherits Metadata
        
        ''' <summary>
        ''' Backing value for allowMergeFieldsInBody. A Boolean defaults to False and can never be
        ''' Nothing, so it cannot show on its own whether the setting was given; the presence flag
        ''' below does that.
        ''' </summary>
        Private allowMergeFieldsInBodyField As Boolean
        
        ''' <summary>
        ''' Presence flag for the body merge setting. When it is False the serializer writes no
        ''' allowMergeFieldsInBody element, whatever the value field holds. After deserialization it
        ''' is True only if the element was present in the input.
        ''' </summary>
        Private allowMergeFieldsInBodyFieldSpecified As Boolean
        
        ''' <summary>
        ''' Backing value for allowMergeFieldsInHeader, which follows the same value-plus-presence
        ''' pattern as the body setting, with its own flag.
        ''' </summary>
        Private allowMergeFieldsInHeaderField As Boolean
        
        Private allowMergeFieldsInHeaderFieldSpecified As Boolean
        
        ''' <summary>
        ''' String members need no presence flag. A Nothing reference is left out of the XML, and
        ''' any other value is written as element text.
        ''' </summary>
        Private authProviderField As String
        
        Private certificateField As String
        
        ''' <summary>
        ''' Kept exactly as assigned; no URL parsing or format check happens in this class, so any
        ''' string, Nothing included, is accepted.
        ''' </summary>
        Private endpointField As String
        
        ''' <summary>
        ''' Optional Boolean; its element appears only while
        ''' generateAuthorizationHeaderFieldSpecified is True.
        ''' </summary>
        Private generateAuthorizationHeaderField As Boolean
        
        Private generateAuthorizationHeaderFieldSpecified As Boolean
        
        Private labelField As String
        
        ''' <summary>
        ''' Kept as a plain String like the other credential values. The getter returns the same
        ''' reference, and the serializer writes the text as it is, so any XML produced from this
        ''' object contains the token.
        ''' </summary>
        Private oauthRefreshTokenField As String
        
        Private oauthScopeField As String
        
        Private oauthTokenField As String
        
        ''' <summary>
        ''' Stored and serialized as plain element text, like the tokens and username; nothing in
        ''' this class transforms it.
        ''' </summary>
        Private passwordField As String
        
        ''' <summary>
        ''' This enum field has no Specified companion, so the serializer always writes a
        ''' principalType element. An instance that was never assigned emits the enum's default
        ''' (zero) value instead of leaving the element out.
        ''' </summary>
        Private principalTypeField As ExternalPrincipalType
        
        ''' <summary>
        ''' Like principalTypeField, this is always written; to stop sending a protocol, the class
        ''' would need a presence flag, which it does not have.
        ''' </summary>
        Private protocolField As AuthenticationProtocol
        
        Private usernameField As String
        
        ''' <summary>
        ''' Setting this alone does not put it in the output. With allowMergeFieldsInBody = True but
        ''' allowMergeFieldsInBodySpecified still False, serialization drops the element, so callers
        ''' must set both properties.
        ''' </summary>
        Public Property allowMergeFieldsInBody() As Boolean
            Get
                Return Me.allowMergeFieldsInBodyField
            End Get
            Set
                Me.allowMergeFieldsInBodyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML. The serializer still finds it by its name, the
        ''' member name followed by Specified; it reads the flag when writing and sets it when
        ''' reading.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property allowMergeFieldsInBodySpecified() As Boolean
            Get
                Return Me.allowMergeFieldsInBodyFieldSpecified
            End Get
            Set
                Me.allowMergeFieldsInBodyFieldSpecified = value
            End Set
        End Property
        
        Public Property allowMergeFieldsInHeader() As Boolean
            Get
                Return Me.allowMergeFieldsInHeaderField
            End Get
            Set
                Me.allowMergeFieldsInHeaderField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property allowMergeFieldsInHeaderSpecified() As Boolean
            Get
                Return Me.allowMergeFieldsInHeaderFieldSpecified
            End Get
            Set
                Me.allowMergeFieldsInHeaderFieldSpecified = value
            End Set
        End Property
        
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
        
        Public Property endpoint() As String
            Get
                Return Me.endpointField
            End Get
            Set
                Me.endpointField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The pair tells an explicit False from an absent value. generateAuthorizationHeader =
        ''' False with the flag True writes an element with text false, while the same value with
        ''' the flag False writes nothing.
        ''' </summary>
        Public Property generateAuthorizationHeader() As Boolean
            Get
                Return Me.generateAuthorizationHeaderField
            End Get
            Set
                Me.generateAuthorizationHeaderField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property generateAuthorizationHeaderSpecified() As Boolean
            Get
                Return Me.generateAuthorizationHeaderFieldSpecified
            End Get
            Set
                Me.generateAuthorizationHeaderFieldSpecified = value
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
        ''' No presence flag here, so reading this after deserialization cannot show whether the
        ''' input actually held a principalType element or the default was kept.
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
        
        Public Property username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds two optional name-format switches, each a Boolean with a presence flag. A new instance
    ''' serializes with neither element, because both flags start as False; this type also derives
    ''' from Metadata.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class NameSettings
        Inherits Metadata
        
        Private enableMiddleNameField As Boolean
        
        Private enableMiddleNameFieldSpecified As Boolean
        
        Private enableNameSuffixField As Boolean
        
        Private enableNameSuffixFieldSpecified As Boolean
        
        ''' <summary>
        ''' Assigning True here has no effect on the output until enableMiddleNameSpecified is also
        ''' set to True.
        ''' </summary>
        Public Property enableMiddleName() As Boolean
            Get
                Return Me.enableMiddleNameField
            End Get
            Set
                Me.enableMiddleNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableMiddleNameSpecified() As Boolean
            Get
                Return Me.enableMiddleNameFieldSpecified
            End Get
            Set
                Me.enableMiddleNameFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Independent of the middle-name switch: each has its own flag, so either can be sent
        ''' without the other.
        ''' </summary>
        Public Property enableNameSuffix() As Boolean
            Get
                Return Me.enableNameSuffixField
            End Get
            Set
                Me.enableNameSuffixField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableNameSuffixSpecified() As Boolean
            Get
                Return Me.enableNameSuffixFieldSpecified
            End Get
            Set
                Me.enableNameSuffixFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a moderation rule: an action, optional limits over a time period, the entity
    ''' fields it watches, user criteria and a message for the user. The members actionLimit,
    ''' notifyLimit, timePeriod and type are optional through Specified flags, while action and
    ''' active are always written. The two arrays serialize as repeated elements directly under the
    ''' rule element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ModerationRule
        Inherits Metadata
        
        ''' <summary>
        ''' No presence flag, so an action element is always emitted, holding the enum default when
        ''' nothing was assigned.
        ''' </summary>
        Private actionField As ModerationRuleAction
        
        ''' <summary>
        ''' Zero is both the default and a valid limit, so only actionLimitFieldSpecified tells an
        ''' unset limit from an explicit 0.
        ''' </summary>
        Private actionLimitField As Integer
        
        Private actionLimitFieldSpecified As Boolean
        
        ''' <summary>
        ''' No presence flag, so a new rule serializes with active set to false instead of leaving
        ''' the element out.
        ''' </summary>
        Private activeField As Boolean
        
        Private descriptionField As String
        
        ''' <summary>
        ''' Nothing is allocated here; the array stays Nothing until it is assigned or deserialized,
        ''' and a For Each over Nothing throws, so callers must check before they loop.
        ''' </summary>
        Private entitiesAndFieldsField() As ModeratedEntityField
        
        Private masterLabelField As String
        
        ''' <summary>
        ''' Same rule as actionLimitField: a limit of 0 is only sent when notifyLimitFieldSpecified
        ''' is True.
        ''' </summary>
        Private notifyLimitField As Integer
        
        Private notifyLimitFieldSpecified As Boolean
        
        Private timePeriodField As RateLimitTimePeriod
        
        Private timePeriodFieldSpecified As Boolean
        
        ''' <summary>
        ''' The enum value is only sent while typeFieldSpecified is True; without the flag the
        ''' default enum value stays local and is not written.
        ''' </summary>
        Private typeField As ModerationRuleType
        
        Private typeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Each string becomes its own userCriteria element; no parsing of the criteria happens
        ''' here.
        ''' </summary>
        Private userCriteriaField() As String
        
        Private userMessageField As String
        
        Public Property action() As ModerationRuleAction
            Get
                Return Me.actionField
            End Get
            Set
                Me.actionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: rule.actionLimit = 5 with actionLimitSpecified False serializes no actionLimit
        ''' element. Setting actionLimitSpecified = True then emits one actionLimit element with
        ''' text 5.
        ''' </summary>
        Public Property actionLimit() As Integer
            Get
                Return Me.actionLimitField
            End Get
            Set
                Me.actionLimitField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property actionLimitSpecified() As Boolean
            Get
                Return Me.actionLimitFieldSpecified
            End Get
            Set
                Me.actionLimitFieldSpecified = value
            End Set
        End Property
        
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement with this name flattens the array. Each ModeratedEntityField becomes its own
        ''' entitiesAndFields element beside the rule's other children, with no wrapping list
        ''' element. Two entries give two sibling elements, and an empty or Nothing array gives
        ''' none. The getter returns the stored array itself, so changing an entry through it
        ''' changes this rule.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("entitiesAndFields")>  _
        Public Property entitiesAndFields() As ModeratedEntityField()
            Get
                Return Me.entitiesAndFieldsField
            End Get
            Set
                Me.entitiesAndFieldsField = value
            End Set
        End Property
        
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
        
        Public Property notifyLimit() As Integer
            Get
                Return Me.notifyLimitField
            End Get
            Set
                Me.notifyLimitField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property notifyLimitSpecified() As Boolean
            Get
                Return Me.notifyLimitFieldSpecified
            End Get
            Set
                Me.notifyLimitFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The period is written only together with timePeriodSpecified = True, and a limit can be
        ''' sent without a period or a period without a limit, because each flag is separate.
        ''' </summary>
        Public Property timePeriod() As RateLimitTimePeriod
            Get
                Return Me.timePeriodField
            End Get
            Set
                Me.timePeriodField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property timePeriodSpecified() As Boolean
            Get
                Return Me.timePeriodFieldSpecified
            End Get
            Set
                Me.timePeriodFieldSpecified = value
            End Set
        End Property
        
        Public Property type() As ModerationRuleType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property typeSpecified() As Boolean
            Get
                Return Me.typeFieldSpecified
            End Get
            Set
                Me.typeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flattened like entitiesAndFields: an array of three strings produces three userCriteria
        ''' elements in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("userCriteria")>  _
        Public Property userCriteria() As String()
            Get
                Return Me.userCriteriaField
            End Get
            Set
                Me.userCriteriaField = value
            End Set
        End Property
        
        Public Property userMessage() As String
            Get
                Return Me.userMessageField
            End Get
            Set
                Me.userMessageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one watched field inside a moderation rule: an entity name, a field name within it and
    ''' a keyword list. It does not derive from Metadata, and in this file it appears only as the
    ''' element type of ModerationRule.entitiesAndFields. All three members are strings, so each is
    ''' left out when Nothing and none needs a presence flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ModeratedEntityField
        
        Private entityNameField As String
        
        Private fieldNameField As String
        
        ''' <summary>
        ''' A single string, not an array: no splitting happens here, so any separators inside it
        ''' are kept as given.
        ''' </summary>
        Private keywordListField As String
        
        Public Property entityName() As String
            Get
                Return Me.entityNameField
            End Get
            Set
                Me.entityNameField = value
            End Set
        End Property
        
        Public Property fieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set
                Me.fieldNameField = value
            End Set
        End Property
        
        Public Property keywordList() As String
            Get
                Return Me.keywordListField
            End Get
            Set
                Me.keywordListField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Groups four mobile sub-settings objects, one per field, and each is serialized as a nested
    ''' element that holds that object's own members. A reference left Nothing is omitted entirely,
    ''' so a partly filled instance sends only the groups that were assigned. Unlike its
    ''' sub-settings types, this class derives from Metadata.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class MobileSettings
        Inherits Metadata
        
        ''' <summary>
        ''' Reference field; when it is Nothing the chatterMobile element is not written, which is
        ''' different from sending an empty ChatterMobileSettings object.
        ''' </summary>
        Private chatterMobileField As ChatterMobileSettings
        
        Private dashboardMobileField As DashboardMobileSettings
        
        Private salesforceMobileField As SFDCMobileSettings
        
        Private touchMobileField As TouchMobileSettings
        
        Public Property chatterMobile() As ChatterMobileSettings
            Get
                Return Me.chatterMobileField
            End Get
            Set
                Me.chatterMobileField = value
            End Set
        End Property
        
        Public Property dashboardMobile() As DashboardMobileSettings
            Get
                Return Me.dashboardMobileField
            End Get
            Set
                Me.dashboardMobileField = value
            End Set
        End Property
        
        Public Property salesforceMobile() As SFDCMobileSettings
            Get
                Return Me.salesforceMobileField
            End Get
            Set
                Me.salesforceMobileField = value
            End Set
        End Property
        
        Public Property touchMobile() As TouchMobileSettings
            Get
                Return Me.touchMobileField
            End Get
            Set
                Me.touchMobileField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds a single optional push notification switch. An instance whose flag is False serializes
    ''' as an empty chatterMobile element when the parent still references it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ChatterMobileSettings
        
        Private enablePushNotificationsField As Boolean
        
        Private enablePushNotificationsFieldSpecified As Boolean
        
        ''' <summary>
        ''' Must be paired with enablePushNotificationsSpecified = True for the value to appear in
        ''' the output.
        ''' </summary>
        Public Property enablePushNotifications() As Boolean
            Get
                Return Me.enablePushNotificationsField
            End Get
            Set
                Me.enablePushNotificationsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enablePushNotificationsSpecified() As Boolean
            Get
                Return Me.enablePushNotificationsFieldSpecified
            End Get
            Set
                Me.enablePushNotificationsFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one optional switch for the dashboard iPad app, using the same value-plus-presence
    ''' pattern.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DashboardMobileSettings
        
        Private enableDashboardIPadAppField As Boolean
        
        Private enableDashboardIPadAppFieldSpecified As Boolean
        
        Public Property enableDashboardIPadApp() As Boolean
            Get
                Return Me.enableDashboardIPadAppField
            End Get
            Set
                Me.enableDashboardIPadAppField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableDashboardIPadAppSpecified() As Boolean
            Get
                Return Me.enableDashboardIPadAppFieldSpecified
            End Get
            Set
                Me.enableDashboardIPadAppFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds two independent optional switches. Each has its own presence flag, so setting
    ''' enableMobileLite and its flag while leaving the linking pair untouched writes only the
    ''' enableMobileLite element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class SFDCMobileSettings
        
        Private enableMobileLiteField As Boolean
        
        Private enableMobileLiteFieldSpecified As Boolean
        
        Private enableUserToDeviceLinkingField As Boolean
        
        Private enableUserToDeviceLinkingFieldSpecified As Boolean
        
        Public Property enableMobileLite() As Boolean
            Get
                Return Me.enableMobileLiteField
            End Get
            Set
                Me.enableMobileLiteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableMobileLiteSpecified() As Boolean
            Get
                Return Me.enableMobileLiteFieldSpecified
            End Get
            Set
                Me.enableMobileLiteFieldSpecified = value
            End Set
        End Property
        
        Public Property enableUserToDeviceLinking() As Boolean
            Get
                Return Me.enableUserToDeviceLinkingField
            End Get
            Set
                Me.enableUserToDeviceLinkingField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableUserToDeviceLinkingSpecified() As Boolean
            Get
                Return Me.enableUserToDeviceLinkingFieldSpecified
            End Get
            Set
                Me.enableUserToDeviceLinkingFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds five optional switches, each with its own presence flag. For example, setting
    ''' enableTouchAppIPad = True and enableTouchAppIPadSpecified = True and leaving the rest
    ''' untouched gives output with exactly one child element. The flags never change each other, so
    ''' a caller who wants all five sent must set all five flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class TouchMobileSettings
        
        Private enableTouchAppIPadField As Boolean
        
        Private enableTouchAppIPadFieldSpecified As Boolean
        
        Private enableTouchAppIPhoneField As Boolean
        
        Private enableTouchAppIPhoneFieldSpecified As Boolean
        
        Private enableTouchBrowserIPadField As Boolean
        
        Private enableTouchBrowserIPadFieldSpecified As Boolean
        
        Private enableTouchIosPhoneField As Boolean
        
        Private enableTouchIosPhoneFieldSpecified As Boolean
        
        Private enableVisualforceInTouchField As Boolean
        
        Private enableVisualforceInTouchFieldSpecified As Boolean
        
        Public Property enableTouchAppIPad() As Boolean
            Get
                Return Me.enableTouchAppIPadField
            End Get
            Set
                Me.enableTouchAppIPadField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableTouchAppIPadSpecified() As Boolean
            Get
                Return Me.enableTouchAppIPadFieldSpecified
            End Get
            Set
                Me.enableTouchAppIPadFieldSpecified = value
            End Set
        End Property
        
        Public Property enableTouchAppIPhone() As Boolean
            Get
                Return Me.enableTouchAppIPhoneField
            End Get
            Set
                Me.enableTouchAppIPhoneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableTouchAppIPhoneSpecified() As Boolean
            Get
                Return Me.enableTouchAppIPhoneFieldSpecified
            End Get
            Set
                Me.enableTouchAppIPhoneFieldSpecified = value
            End Set
        End Property
        
        Public Property enableTouchBrowserIPad() As Boolean
            Get
                Return Me.enableTouchBrowserIPadField
            End Get
            Set
                Me.enableTouchBrowserIPadField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableTouchBrowserIPadSpecified() As Boolean
            Get
                Return Me.enableTouchBrowserIPadFieldSpecified
            End Get
            Set
                Me.enableTouchBrowserIPadFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The value is written only while enableTouchIosPhoneSpecified is True; the other four
        ''' switches do not affect it.
        ''' </summary>
        Public Property enableTouchIosPhone() As Boolean
            Get
                Return Me.enableTouchIosPhoneField
            End Get
            Set
                Me.enableTouchIosPhoneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableTouchIosPhoneSpecified() As Boolean
            Get
                Return Me.enableTouchIosPhoneFieldSpecified
            End Get
            Set
                Me.enableTouchIosPhoneFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same pairing rule: enableVisualforceInTouchSpecified must be True for this value to
        ''' reach the XML.
        ''' </summary>
        Public Property enableVisualforceInTouch() As Boolean
            Get
                Return Me.enableVisualforceInTouchField
            End Get
            Set
                Me.enableVisualforceInTouchField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableVisualforceInTouchSpecified() As Boolean
            Get
                Return Me.enableVisualforceInTouchFieldSpecified
            End Get
            Set
                Me.enableVisualforceInTouchFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Root of an Ml domain tree. The domain holds intents, which hold utterances and related
    ''' intent names, and slot classes, which hold values with optional synonym groups. Only the
    ''' domain derives from Metadata; the nested types are plain classes serialized inside it. Both
    ''' arrays are flattened into repeated child elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class MlDomain
        Inherits Metadata
        
        Private descriptionField As String
        
        Private labelField As String
        
        ''' <summary>
        ''' Nothing until assigned; when Nothing, the domain serializes with no mlIntents elements
        ''' at all.
        ''' </summary>
        Private mlIntentsField() As MlIntent
        
        Private mlSlotClassesField() As MlSlotClass
        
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
        ''' Each MlIntent is written as its own mlIntents element holding that intent's members, in
        ''' array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("mlIntents")>  _
        Public Property mlIntents() As MlIntent()
            Get
                Return Me.mlIntentsField
            End Get
            Set
                Me.mlIntentsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flattened in the same way: one mlSlotClasses element per slot class, with no wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("mlSlotClasses")>  _
        Public Property mlSlotClasses() As MlSlotClass()
            Get
                Return Me.mlSlotClassesField
            End Get
            Set
                Me.mlSlotClassesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One intent in an Ml domain: a developer name, a label, a description, sample utterances and
    ''' related intents. Both arrays are flattened, so the utterances and related entries appear as
    ''' repeated elements inside the intent's element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class MlIntent
        
        Private descriptionField As String
        
        Private developerNameField As String
        
        Private labelField As String
        
        ''' <summary>
        ''' Each entry wraps a single string, so every item is serialized as an element with a
        ''' nested utterance element, not as bare text.
        ''' </summary>
        Private mlIntentUtterancesField() As MlIntentUtterance
        
        ''' <summary>
        ''' Related intents are kept as wrapper objects holding a name string; this class does not
        ''' check that the named intent exists.
        ''' </summary>
        Private relatedMlIntentsField() As MlRelatedIntent
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property developerName() As String
            Get
                Return Me.developerNameField
            End Get
            Set
                Me.developerNameField = value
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
        
        <System.Xml.Serialization.XmlElementAttribute("mlIntentUtterances")>  _
        Public Property mlIntentUtterances() As MlIntentUtterance()
            Get
                Return Me.mlIntentUtterancesField
            End Get
            Set
                Me.mlIntentUtterancesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An array of two MlRelatedIntent objects produces two relatedMlIntents elements, each
        ''' holding one relatedMlIntent child.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("relatedMlIntents")>  _
        Public Property relatedMlIntents() As MlRelatedIntent()
            Get
                Return Me.relatedMlIntentsField
            End Get
            Set
                Me.relatedMlIntentsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps one utterance string so that it can be an array element in MlIntent; a Nothing
    ''' utterance gives an empty wrapper element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class MlIntentUtterance
        
        Private utteranceField As String
        
        Public Property utterance() As String
            Get
                Return Me.utteranceField
            End Get
            Set
                Me.utteranceField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps one related intent name string for use as an array element in
    ''' MlIntent.relatedMlIntents.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class MlRelatedIntent
        
        Private relatedMlIntentField As String
        
        Public Property relatedMlIntent() As String
            Get
                Return Me.relatedMlIntentField
            End Get
            Set
                Me.relatedMlIntentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One slot class in an Ml domain: a developer name, a label, a description, an optional
    ''' extraction type, an extraction pattern string and a list of values. Only extractionType
    ''' needs a presence flag; the strings and the array are left out when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class MlSlotClass
        
        Private descriptionField As String
        
        Private developerNameField As String
        
        ''' <summary>
        ''' Stored as plain text; it is not compiled or checked in this class, so an invalid pattern
        ''' is kept as it is.
        ''' </summary>
        Private extractionRegexField As String
        
        Private extractionTypeField As MlSlotClassExtractionType
        
        ''' <summary>
        ''' The extraction type reaches the XML only while this is True; otherwise its enum default
        ''' stays local.
        ''' </summary>
        Private extractionTypeFieldSpecified As Boolean
        
        Private labelField As String
        
        Private mlSlotClassValuesField() As MlSlotClassValue
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property developerName() As String
            Get
                Return Me.developerNameField
            End Get
            Set
                Me.developerNameField = value
            End Set
        End Property
        
        Public Property extractionRegex() As String
            Get
                Return Me.extractionRegexField
            End Get
            Set
                Me.extractionRegexField = value
            End Set
        End Property
        
        Public Property extractionType() As MlSlotClassExtractionType
            Get
                Return Me.extractionTypeField
            End Get
            Set
                Me.extractionTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property extractionTypeSpecified() As Boolean
            Get
                Return Me.extractionTypeFieldSpecified
            End Get
            Set
                Me.extractionTypeFieldSpecified = value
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
        ''' Flattened like the other arrays: one mlSlotClassValues element per value, holding that
        ''' value's synonymGroup and value children.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("mlSlotClassValues")>  _
        Public Property mlSlotClassValues() As MlSlotClassValue()
            Get
                Return Me.mlSlotClassValuesField
            End Get
            Set
                Me.mlSlotClassValuesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One value of a slot class, with an optional synonym group. Both members are references, so
    ''' either one is left out of the XML when it is Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class MlSlotClassValue
        
        ''' <summary>
        ''' A nested object; when it is Nothing the synonymGroup element is not written.
        ''' </summary>
        Private synonymGroupField As SynonymGroup
        
        Private valueField As String
        
        Public Property synonymGroup() As SynonymGroup
            Get
                Return Me.synonymGroupField
            End Get
            Set
                Me.synonymGroupField = value
            End Set
        End Property
        
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside this setter the bare name value refers to the implicit setter parameter,
                ' which hides the property of the same name, so the line stores the incoming
                ' string and does not call the property again.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A milestone type with a description and an optional recurrence type. The recurrence enum is
    ''' sent only when recurrenceTypeSpecified is True, so a new instance writes only the
    ''' description, if one is set, besides the Metadata base members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class MilestoneType
        Inherits Metadata
        
        Private descriptionField As String
        
        Private recurrenceTypeField As MilestoneTypeRecurrenceType
        
        Private recurrenceTypeFieldSpecified As Boolean
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning a value here does not send it; recurrenceTypeSpecified must also be set to
        ''' True.
        ''' </summary>
        Public Property recurrenceType() As MilestoneTypeRecurrenceType
            Get
                Return Me.recurrenceTypeField
            End Get
            Set
                Me.recurrenceTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property recurrenceTypeSpecified() As Boolean
            Get
                Return Me.recurrenceTypeFieldSpecified
            End Get
            Set
                Me.recurrenceTypeFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Base for metadata that carries a binary content payload. The XmlInclude attributes name its
    ''' derived types, so the serializer can handle them when they are referenced through this type
    ''' or through Metadata and write them with an xsi:type marker. Without an entry, serializing
    ''' such a subclass through a base reference throws InvalidOperationException. Each subclass
    ''' adds its own members after the inherited content.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WaveRecipe)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WaveLens)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WaveDataflow)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WaveDashboard)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UiPlugin)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StaticResource)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SiteDotCom)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Scontrol)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Orchestration)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(NetworkBranding)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EmailTemplate)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EclairGeoData)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Document)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataPipeline)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContentAsset)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Certificate)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ApexTrigger)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ApexPage)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ApexComponent)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ApexClass)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AccessControlPolicy))>  _
    Public Class MetadataWithContent
        Inherits Metadata
        
        ''' <summary>
        ''' The raw payload bytes; this class does not parse or check them.
        ''' </summary>
        Private contentField() As Byte
        
        ''' <summary>
        ''' DataType base64Binary makes the serializer write the bytes as base64 text and decode
        ''' that text back into bytes when reading. Every 3 bytes become 4 characters, so a 3-byte
        ''' array is written as 4 characters and a 4-byte array as 8 characters, with padding. A
        ''' Nothing array is left out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property content() As Byte()
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A recipe item with a base64 content payload inherited from MetadataWithContent, plus text
    ''' members for its dataflow, label, security predicate and target dataset alias.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WaveRecipe
        Inherits MetadataWithContent
        
        ''' <summary>
        ''' Holds the dataflow as a name string; there is no reference to a WaveDataflow object and
        ''' no check that one exists.
        ''' </summary>
        Private dataflowField As String
        
        Private masterLabelField As String
        
        ''' <summary>
        ''' Kept as opaque text; it is not parsed or evaluated in this class.
        ''' </summary>
        Private securityPredicateField As String
        
        Private targetDatasetAliasField As String
        
        Public Property dataflow() As String
            Get
                Return Me.dataflowField
            End Get
            Set
                Me.dataflowField = value
            End Set
        End Property
        
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
        
        Public Property securityPredicate() As String
            Get
                Return Me.securityPredicateField
            End Get
            Set
                Me.securityPredicateField = value
            End Set
        End Property
        
        Public Property targetDatasetAlias() As String
            Get
                Return Me.targetDatasetAliasField
            End Get
            Set
                Me.targetDatasetAliasField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A lens item with a content payload, an application name, a list of dataset names and
    ''' descriptive strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WaveLens
        Inherits MetadataWithContent
        
        Private applicationField As String
        
        ''' <summary>
        ''' Flattened array: each dataset name becomes its own datasets element, so a lens on two
        ''' datasets writes two sibling elements.
        ''' </summary>
        Private datasetsField() As String
        
        Private descriptionField As String
        
        Private masterLabelField As String
        
        Private templateAssetSourceNameField As String
        
        ''' <summary>
        ''' A plain string instead of an enum, so any value is accepted and written as it is.
        ''' </summary>
        Private visualizationTypeField As String
        
        Public Property application() As String
            Get
                Return Me.applicationField
            End Get
            Set
                Me.applicationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("datasets")>  _
        Public Property datasets() As String()
            Get
                Return Me.datasetsField
            End Get
            Set
                Me.datasetsField = value
            End Set
        End Property
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
        
        Public Property templateAssetSourceName() As String
            Get
                Return Me.templateAssetSourceNameField
            End Get
            Set
                Me.templateAssetSourceNameField = value
            End Set
        End Property
        
        Public Property visualizationType() As String
            Get
                Return Me.visualizationTypeField
            End Get
            Set
                Me.visualizationTypeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A dataflow item with a content payload, a type string, a description and a label, all
    ''' optional in the output when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WaveDataflow
        Inherits MetadataWithContent
        
        ''' <summary>
        ''' Also a free string instead of an enum, so nothing here limits which values may be used.
        ''' </summary>
        Private dataflowTypeField As String
        
        Private descriptionField As String
        
        Private masterLabelField As String
        
        Public Property dataflowType() As String
            Get
                Return Me.dataflowTypeField
            End Get
            Set
                Me.dataflowTypeField = value
            End Set
        End Property
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A dashboard item with a content payload, an application name, a description, a label and a
    ''' template source name, each a string left out when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WaveDashboard
        Inherits MetadataWithContent
        
        Private applicationField As String
        
        Private descriptionField As String
        
        Private masterLabelField As String
        
        Private templateAssetSourceNameField As String
        
        Public Property application() As String
            Get
                Return Me.applicationField
            End Get
            Set
                Me.applicationField = value
            End Set
        End Property
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
        
        Public Property templateAssetSourceName() As String
            Get
                Return Me.templateAssetSourceNameField
            End Get
            Set
                Me.templateAssetSourceNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A UI plugin item with a content payload, an extension point identifier, a language, a label
    ''' and an enabled switch.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class UiPlugin
        Inherits MetadataWithContent
        
        Private descriptionField As String
        
        Private extensionPointIdentifierField As String
        
        ''' <summary>
        ''' Unlike most Booleans here it has no Specified flag, so isEnabled is always written, as
        ''' false when it was never set.
        ''' </summary>
        Private isEnabledField As Boolean
        
        Private languageField As String
        
        Private masterLabelField As String
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as given; which extension point the identifier names is not checked here.
        ''' </summary>
        Public Property extensionPointIdentifier() As String
            Get
                Return Me.extensionPointIdentifierField
            End Get
            Set
                Me.extensionPointIdentifierField = value
            End Set
        End Property
        
        Public Property isEnabled() As Boolean
            Get
                Return Me.isEnabledField
            End Get
            Set
                Me.isEnabledField = value
            End Set
        End Property
        
        Public Property language() As String
            Get
                Return Me.languageField
            End Get
            Set
                Me.languageField = value
            End Set
        End Property
        
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
    End Class
    
End Namespace
