' Holds Salesforce metadata components (custom sites, custom permissions, custom page web links
' and custom object translations) as plain objects that System.Xml.Serialization.XmlSerializer
' turns into XML and back. Every class keeps one private backing field per public property, and
' each accessor only returns or stores that field, so values pass through unchecked. Parents reach
' children through properties: CustomSite holds web addresses and redirect mappings,
' CustomPermission holds required permissions, and CustomObjectTranslation holds field, layout and
' case translations, which hold picklist, lookup filter and section translations. Optional
' value-type members pair with an XmlIgnore'd Specified flag that the serializer checks on write
' and sets on read.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization


Namespace SalesforceMetaData_39

    ''' <summary>
    ''' CustomSite derives from Metadata, so it can be passed wherever a Metadata is expected, and
    ''' its serialized form also carries the members Metadata declares. XmlTypeAttribute places the
    ''' type in the metadata SOAP namespace. SerializableAttribute allows runtime serialization of
    ''' the fields. DebuggerStepThroughAttribute makes the debugger step over these accessors. No
    ''' constructor is declared, so the implicit public parameterless one is what XmlSerializer
    ''' calls when it reads an instance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class CustomSite
        Inherits Metadata

        ''' <summary>
        ''' Boolean fields start at False. activeField, like every Boolean in this class but one,
        ''' has no Specified partner. The serializer therefore writes it on every pass, so a fresh
        ''' CustomSite produces an active element with the value false rather than leaving it out.
        ''' </summary>
        Private activeField As Boolean

        Private allowHomePageField As Boolean

        Private allowStandardAnswersPagesField As Boolean

        ''' <summary>
        ''' Flag paired with allowStandardAnswersPagesField. It is the only Specified field in
        ''' CustomSite, so allowStandardAnswersPages is the only Boolean here that can be absent
        ''' from the XML. It starts False, so the element is skipped until a caller or the
        ''' serializer sets the flag.
        ''' </summary>
        Private allowStandardAnswersPagesFieldSpecified As Boolean

        Private allowStandardIdeasPagesField As Boolean

        Private allowStandardLookupsField As Boolean

        Private allowStandardPortalPagesField As Boolean

        Private allowStandardSearchField As Boolean

        ''' <summary>
        ''' String fields start as Nothing, and a Nothing string is left out of the XML entirely.
        ''' Callers can therefore leave any page or text setting unset without a Specified flag;
        ''' only value types need one.
        ''' </summary>
        Private analyticsTrackingCodeField As String

        Private authorizationRequiredPageField As String

        Private bandwidthExceededPageField As String

        Private browserXssProtectionField As Boolean

        Private changePasswordPageField As String

        Private chatterAnswersForgotPasswordConfirmPageField As String

        Private chatterAnswersForgotPasswordPageField As String

        Private chatterAnswersHelpPageField As String

        Private chatterAnswersLoginPageField As String

        Private chatterAnswersRegistrationPageField As String

        ''' <summary>
        ''' Enum field without a Specified partner. It starts at the enum's zero value and is
        ''' written every time, so set it explicitly before serializing a new site rather than
        ''' relying on the default.
        ''' </summary>
        Private clickjackProtectionLevelField As SiteClickjackProtectionLevel

        Private contentSniffingProtectionField As Boolean

        Private cspUpgradeInsecureRequestsField As Boolean

        ''' <summary>
        ''' Array of child addresses. Nothing means no customWebAddresses elements are written.
        ''' Reading XML fills the array from the matching elements in the order they appear.
        ''' </summary>
        Private customWebAddressesField() As SiteWebAddress

        Private descriptionField As String

        Private favoriteIconField As String

        Private fileNotFoundPageField As String

        Private forgotPasswordPageField As String

        Private genericErrorPageField As String

        Private guestProfileField As String

        Private inMaintenancePageField As String

        Private inactiveIndexPageField As String

        Private indexPageField As String

        Private masterLabelField As String

        Private myProfilePageField As String

        Private portalField As String

        Private referrerPolicyOriginWhenCrossOriginField As Boolean

        Private requireHttpsField As Boolean

        Private requireInsecurePortalAccessField As Boolean

        Private robotsTxtPageField As String

        Private rootComponentField As String

        Private selfRegPageField As String

        Private serverIsDownField As String

        Private siteAdminField As String

        ''' <summary>
        ''' Redirect mappings for the site, held the same way as customWebAddressesField: one XML
        ''' element per array entry and no wrapper element around them.
        ''' </summary>
        Private siteRedirectMappingsField() As SiteRedirectMapping

        Private siteTemplateField As String

        ''' <summary>
        ''' Like clickjackProtectionLevelField, siteTypeField has no Specified flag. Its zero
        ''' default is serialized unless a caller assigns another SiteType value.
        ''' </summary>
        Private siteTypeField As SiteType

        Private subdomainField As String

        Private urlPathPrefixField As String

        ''' <summary>
        ''' Properties are named exactly after their XML elements, and XmlSerializer matches element
        ''' names case-sensitively. Renaming a property such as active therefore renames the element
        ''' it reads and writes, and existing XML stops binding to it.
        ''' </summary>
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set(ByVal value As Boolean)
                Me.activeField = value
            End Set
        End Property

        Public Property allowHomePage() As Boolean
            Get
                Return Me.allowHomePageField
            End Get
            Set(ByVal value As Boolean)
                Me.allowHomePageField = value
            End Set
        End Property

        Public Property allowStandardAnswersPages() As Boolean
            Get
                Return Me.allowStandardAnswersPagesField
            End Get
            Set(ByVal value As Boolean)
                Me.allowStandardAnswersPagesField = value
            End Set
        End Property

        ''' <summary>
        ''' Companion to allowStandardAnswersPages; XmlIgnoreAttribute keeps this flag itself out of
        ''' the XML, and the serializer uses it to decide whether allowStandardAnswersPages is
        ''' written. Setting allowStandardAnswersPages to True while this flag stays False writes
        ''' nothing; setting both writes the element with true. When the serializer reads XML that
        ''' contains the element, it sets this flag to True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property allowStandardAnswersPagesSpecified() As Boolean
            Get
                Return Me.allowStandardAnswersPagesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.allowStandardAnswersPagesFieldSpecified = value
            End Set
        End Property

        Public Property allowStandardIdeasPages() As Boolean
            Get
                Return Me.allowStandardIdeasPagesField
            End Get
            Set(ByVal value As Boolean)
                Me.allowStandardIdeasPagesField = value
            End Set
        End Property

        Public Property allowStandardLookups() As Boolean
            Get
                Return Me.allowStandardLookupsField
            End Get
            Set(ByVal value As Boolean)
                Me.allowStandardLookupsField = value
            End Set
        End Property

        Public Property allowStandardPortalPages() As Boolean
            Get
                Return Me.allowStandardPortalPagesField
            End Get
            Set(ByVal value As Boolean)
                Me.allowStandardPortalPagesField = value
            End Set
        End Property

        Public Property allowStandardSearch() As Boolean
            Get
                Return Me.allowStandardSearchField
            End Get
            Set(ByVal value As Boolean)
                Me.allowStandardSearchField = value
            End Set
        End Property

        Public Property analyticsTrackingCode() As String
            Get
                Return Me.analyticsTrackingCodeField
            End Get
            Set(ByVal value As String)
                Me.analyticsTrackingCodeField = value
            End Set
        End Property

        Public Property authorizationRequiredPage() As String
            Get
                Return Me.authorizationRequiredPageField
            End Get
            Set(ByVal value As String)
                Me.authorizationRequiredPageField = value
            End Set
        End Property

        Public Property bandwidthExceededPage() As String
            Get
                Return Me.bandwidthExceededPageField
            End Get
            Set(ByVal value As String)
                Me.bandwidthExceededPageField = value
            End Set
        End Property

        Public Property browserXssProtection() As Boolean
            Get
                Return Me.browserXssProtectionField
            End Get
            Set(ByVal value As Boolean)
                Me.browserXssProtectionField = value
            End Set
        End Property

        Public Property changePasswordPage() As String
            Get
                Return Me.changePasswordPageField
            End Get
            Set(ByVal value As String)
                Me.changePasswordPageField = value
            End Set
        End Property

        Public Property chatterAnswersForgotPasswordConfirmPage() As String
            Get
                Return Me.chatterAnswersForgotPasswordConfirmPageField
            End Get
            Set(ByVal value As String)
                Me.chatterAnswersForgotPasswordConfirmPageField = value
            End Set
        End Property

        Public Property chatterAnswersForgotPasswordPage() As String
            Get
                Return Me.chatterAnswersForgotPasswordPageField
            End Get
            Set(ByVal value As String)
                Me.chatterAnswersForgotPasswordPageField = value
            End Set
        End Property

        Public Property chatterAnswersHelpPage() As String
            Get
                Return Me.chatterAnswersHelpPageField
            End Get
            Set(ByVal value As String)
                Me.chatterAnswersHelpPageField = value
            End Set
        End Property

        Public Property chatterAnswersLoginPage() As String
            Get
                Return Me.chatterAnswersLoginPageField
            End Get
            Set(ByVal value As String)
                Me.chatterAnswersLoginPageField = value
            End Set
        End Property

        Public Property chatterAnswersRegistrationPage() As String
            Get
                Return Me.chatterAnswersRegistrationPageField
            End Get
            Set(ByVal value As String)
                Me.chatterAnswersRegistrationPageField = value
            End Set
        End Property

        ''' <summary>
        ''' Whatever enum value is stored here is emitted on every write, because no Specified flag
        ''' can suppress it.
        ''' </summary>
        Public Property clickjackProtectionLevel() As SiteClickjackProtectionLevel
            Get
                Return Me.clickjackProtectionLevelField
            End Get
            Set(ByVal value As SiteClickjackProtectionLevel)
                Me.clickjackProtectionLevelField = value
            End Set
        End Property

        Public Property contentSniffingProtection() As Boolean
            Get
                Return Me.contentSniffingProtectionField
            End Get
            Set(ByVal value As Boolean)
                Me.contentSniffingProtectionField = value
            End Set
        End Property

        Public Property cspUpgradeInsecureRequests() As Boolean
            Get
                Return Me.cspUpgradeInsecureRequestsField
            End Get
            Set(ByVal value As Boolean)
                Me.cspUpgradeInsecureRequestsField = value
            End Set
        End Property

        ''' <summary>
        ''' Putting XmlElementAttribute on the array makes each SiteWebAddress a separate
        ''' customWebAddresses element directly inside the site, with no enclosing list element. The
        ''' explicit name equals the property name, so renaming this property leaves the element
        ''' name unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("customWebAddresses")>
        Public Property customWebAddresses() As SiteWebAddress()
            Get
                Return Me.customWebAddressesField
            End Get
            Set(ByVal value As SiteWebAddress())
                ' Stores the caller's array reference rather than a copy. Later changes to the
                ' array's elements are therefore seen through this property and in the next
                ' serialization.
                Me.customWebAddressesField = value
            End Set
        End Property

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(ByVal value As String)
                Me.descriptionField = value
            End Set
        End Property

        Public Property favoriteIcon() As String
            Get
                Return Me.favoriteIconField
            End Get
            Set(ByVal value As String)
                Me.favoriteIconField = value
            End Set
        End Property

        Public Property fileNotFoundPage() As String
            Get
                Return Me.fileNotFoundPageField
            End Get
            Set(ByVal value As String)
                Me.fileNotFoundPageField = value
            End Set
        End Property

        Public Property forgotPasswordPage() As String
            Get
                Return Me.forgotPasswordPageField
            End Get
            Set(ByVal value As String)
                Me.forgotPasswordPageField = value
            End Set
        End Property

        Public Property genericErrorPage() As String
            Get
                Return Me.genericErrorPageField
            End Get
            Set(ByVal value As String)
                Me.genericErrorPageField = value
            End Set
        End Property

        Public Property guestProfile() As String
            Get
                Return Me.guestProfileField
            End Get
            Set(ByVal value As String)
                Me.guestProfileField = value
            End Set
        End Property

        Public Property inMaintenancePage() As String
            Get
                Return Me.inMaintenancePageField
            End Get
            Set(ByVal value As String)
                Me.inMaintenancePageField = value
            End Set
        End Property

        Public Property inactiveIndexPage() As String
            Get
                Return Me.inactiveIndexPageField
            End Get
            Set(ByVal value As String)
                Me.inactiveIndexPageField = value
            End Set
        End Property

        Public Property indexPage() As String
            Get
                Return Me.indexPageField
            End Get
            Set(ByVal value As String)
                Me.indexPageField = value
            End Set
        End Property

        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(ByVal value As String)
                Me.masterLabelField = value
            End Set
        End Property

        Public Property myProfilePage() As String
            Get
                Return Me.myProfilePageField
            End Get
            Set(ByVal value As String)
                Me.myProfilePageField = value
            End Set
        End Property

        Public Property portal() As String
            Get
                Return Me.portalField
            End Get
            Set(ByVal value As String)
                Me.portalField = value
            End Set
        End Property

        Public Property referrerPolicyOriginWhenCrossOrigin() As Boolean
            Get
                Return Me.referrerPolicyOriginWhenCrossOriginField
            End Get
            Set(ByVal value As Boolean)
                Me.referrerPolicyOriginWhenCrossOriginField = value
            End Set
        End Property

        Public Property requireHttps() As Boolean
            Get
                Return Me.requireHttpsField
            End Get
            Set(ByVal value As Boolean)
                Me.requireHttpsField = value
            End Set
        End Property

        Public Property requireInsecurePortalAccess() As Boolean
            Get
                Return Me.requireInsecurePortalAccessField
            End Get
            Set(ByVal value As Boolean)
                Me.requireInsecurePortalAccessField = value
            End Set
        End Property

        Public Property robotsTxtPage() As String
            Get
                Return Me.robotsTxtPageField
            End Get
            Set(ByVal value As String)
                Me.robotsTxtPageField = value
            End Set
        End Property

        Public Property rootComponent() As String
            Get
                Return Me.rootComponentField
            End Get
            Set(ByVal value As String)
                Me.rootComponentField = value
            End Set
        End Property

        Public Property selfRegPage() As String
            Get
                Return Me.selfRegPageField
            End Get
            Set(ByVal value As String)
                Me.selfRegPageField = value
            End Set
        End Property

        Public Property serverIsDown() As String
            Get
                Return Me.serverIsDownField
            End Get
            Set(ByVal value As String)
                Me.serverIsDownField = value
            End Set
        End Property

        Public Property siteAdmin() As String
            Get
                Return Me.siteAdminField
            End Get
            Set(ByVal value As String)
                Me.siteAdminField = value
            End Set
        End Property

        ''' <summary>
        ''' Same repeated-element mapping as customWebAddresses. Each SiteRedirectMapping becomes
        ''' its own siteRedirectMappings element, and a Nothing or empty array writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("siteRedirectMappings")>
        Public Property siteRedirectMappings() As SiteRedirectMapping()
            Get
                Return Me.siteRedirectMappingsField
            End Get
            Set(ByVal value As SiteRedirectMapping())
                Me.siteRedirectMappingsField = value
            End Set
        End Property

        Public Property siteTemplate() As String
            Get
                Return Me.siteTemplateField
            End Get
            Set(ByVal value As String)
                Me.siteTemplateField = value
            End Set
        End Property

        Public Property siteType() As SiteType
            Get
                Return Me.siteTypeField
            End Get
            Set(ByVal value As SiteType)
                Me.siteTypeField = value
            End Set
        End Property

        Public Property subdomain() As String
            Get
                Return Me.subdomainField
            End Get
            Set(ByVal value As String)
                Me.subdomainField = value
            End Set
        End Property

        Public Property urlPathPrefix() As String
            Get
                Return Me.urlPathPrefixField
            End Get
            Set(ByVal value As String)
                ' The setters here and throughout the file run no validation, so any string is
                ' stored and written exactly as given.
                Me.urlPathPrefixField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one custom web address of a CustomSite and is held in
    ''' CustomSite.customWebAddresses. It has no base class, so its XML carries only these three
    ''' properties.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class SiteWebAddress

        ''' <summary>
        ''' certificateField and domainNameField start as Nothing and are omitted from the XML until
        ''' they are assigned.
        ''' </summary>
        Private certificateField As String

        Private domainNameField As String

        ''' <summary>
        ''' primaryField has no Specified flag, so every address writes a primary element, and a new
        ''' SiteWebAddress reports false until set. The class does not look at other addresses in
        ''' the array, so nothing here counts how many are marked primary.
        ''' </summary>
        Private primaryField As Boolean

        Public Property certificate() As String
            Get
                Return Me.certificateField
            End Get
            Set(ByVal value As String)
                Me.certificateField = value
            End Set
        End Property

        Public Property domainName() As String
            Get
                Return Me.domainNameField
            End Get
            Set(ByVal value As String)
                Me.domainNameField = value
            End Set
        End Property

        Public Property primary() As Boolean
            Get
                Return Me.primaryField
            End Get
            Set(ByVal value As Boolean)
                Me.primaryField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One redirect rule of a CustomSite, held in CustomSite.siteRedirectMappings. Its action enum
    ''' is always written, while isActive is optional through its Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class SiteRedirectMapping

        ''' <summary>
        ''' actionField has no Specified partner, so the enum's zero value is written for any
        ''' mapping that has not been given an action.
        ''' </summary>
        Private actionField As SiteRedirect

        Private isActiveField As Boolean

        ''' <summary>
        ''' Pairs with isActiveField. For example, a mapping with isActive = True and
        ''' isActiveSpecified = False serializes without an isActive element. After XML containing
        ''' isActive is read, this flag is True and isActive holds the parsed value.
        ''' </summary>
        Private isActiveFieldSpecified As Boolean

        Private sourceField As String

        Private targetField As String

        Public Property action() As SiteRedirect
            Get
                Return Me.actionField
            End Get
            Set(ByVal value As SiteRedirect)
                Me.actionField = value
            End Set
        End Property

        Public Property isActive() As Boolean
            Get
                Return Me.isActiveField
            End Get
            Set(ByVal value As Boolean)
                Me.isActiveField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnoreAttribute keeps the flag out of the XML; its only role is to tell the
        ''' serializer whether isActive is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property isActiveSpecified() As Boolean
            Get
                Return Me.isActiveFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.isActiveFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' source and target are plain strings with no format check, and a Nothing value drops the
        ''' element from the output.
        ''' </summary>
        Public Property source() As String
            Get
                Return Me.sourceField
            End Get
            Set(ByVal value As String)
                Me.sourceField = value
            End Set
        End Property

        Public Property target() As String
            Get
                Return Me.targetField
            End Get
            Set(ByVal value As String)
                Me.targetField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' CustomPermission derives from Metadata like CustomSite and adds a connected app name, a
    ''' description, a label and a list of required permissions. It has no value-type members of its
    ''' own, so it declares no Specified flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class CustomPermission
        Inherits Metadata

        Private connectedAppField As String

        Private descriptionField As String

        Private labelField As String

        ''' <summary>
        ''' Array of CustomPermissionDependencyRequired entries, written as repeated
        ''' requiredPermission elements through the attribute on its property.
        ''' </summary>
        Private requiredPermissionField() As CustomPermissionDependencyRequired

        Public Property connectedApp() As String
            Get
                Return Me.connectedAppField
            End Get
            Set(ByVal value As String)
                Me.connectedAppField = value
            End Set
        End Property

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(ByVal value As String)
                Me.descriptionField = value
            End Set
        End Property

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set(ByVal value As String)
                Me.labelField = value
            End Set
        End Property

        ''' <summary>
        ''' Each entry is written as its own requiredPermission element without a wrapper. Reading
        ''' XML collects every such element into this array in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("requiredPermission")>
        Public Property requiredPermission() As CustomPermissionDependencyRequired()
            Get
                Return Me.requiredPermissionField
            End Get
            Set(ByVal value As CustomPermissionDependencyRequired())
                Me.requiredPermissionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One entry of CustomPermission.requiredPermission. It names another custom permission and
    ''' carries a Boolean dependency flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class CustomPermissionDependencyRequired

        Private customPermissionField As String

        ''' <summary>
        ''' dependencyField has no Specified flag, so it is written as true or false for every
        ''' entry, starting at false.
        ''' </summary>
        Private dependencyField As Boolean

        Public Property customPermission() As String
            Get
                Return Me.customPermissionField
            End Get
            Set(ByVal value As String)
                Me.customPermissionField = value
            End Set
        End Property

        Public Property dependency() As Boolean
            Get
                Return Me.dependencyField
            End Get
            Set(ByVal value As Boolean)
                Me.dependencyField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' CustomPageWebLink derives from Metadata and carries the settings of a web link, including
    ''' optional window attributes. Most of its value-type members pair with a Specified flag. The
    ''' enums availability, displayType, linkType and openType and the Boolean protected have no
    ''' flag, so these five are written every time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class CustomPageWebLink
        Inherits Metadata

        Private availabilityField As WebLinkAvailability

        Private descriptionField As String

        Private displayTypeField As WebLinkDisplayType

        ''' <summary>
        ''' Written only while encodingKeyFieldSpecified is True; otherwise its default value never
        ''' reaches the XML.
        ''' </summary>
        Private encodingKeyField As Encoding

        Private encodingKeyFieldSpecified As Boolean

        Private hasMenubarField As Boolean

        Private hasMenubarFieldSpecified As Boolean

        Private hasScrollbarsField As Boolean

        Private hasScrollbarsFieldSpecified As Boolean

        Private hasToolbarField As Boolean

        Private hasToolbarFieldSpecified As Boolean

        ''' <summary>
        ''' heightField and widthField are Integers with Specified partners. For example, height =
        ''' 600 and width = 800 with only heightSpecified set to True writes a height element of 600
        ''' and no width element. The 800 is then absent when the XML is read back.
        ''' </summary>
        Private heightField As Integer

        Private heightFieldSpecified As Boolean

        Private isResizableField As Boolean

        Private isResizableFieldSpecified As Boolean

        Private linkTypeField As WebLinkType

        Private masterLabelField As String

        Private openTypeField As WebLinkWindowType

        Private pageField As String

        Private positionField As WebLinkPosition

        Private positionFieldSpecified As Boolean

        ''' <summary>
        ''' protectedField has no Specified flag, so the protected element is always written,
        ''' starting as false.
        ''' </summary>
        Private protectedField As Boolean

        Private requireRowSelectionField As Boolean

        Private requireRowSelectionFieldSpecified As Boolean

        ''' <summary>
        ''' scontrolField, pageField and urlField are strings that start as Nothing and are written
        ''' only once assigned.
        ''' </summary>
        Private scontrolField As String

        Private showsLocationField As Boolean

        Private showsLocationFieldSpecified As Boolean

        Private showsStatusField As Boolean

        Private showsStatusFieldSpecified As Boolean

        Private urlField As String

        Private widthField As Integer

        Private widthFieldSpecified As Boolean

        Public Property availability() As WebLinkAvailability
            Get
                Return Me.availabilityField
            End Get
            Set(ByVal value As WebLinkAvailability)
                Me.availabilityField = value
            End Set
        End Property

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(ByVal value As String)
                Me.descriptionField = value
            End Set
        End Property

        Public Property displayType() As WebLinkDisplayType
            Get
                Return Me.displayTypeField
            End Get
            Set(ByVal value As WebLinkDisplayType)
                Me.displayTypeField = value
            End Set
        End Property

        Public Property encodingKey() As Encoding
            Get
                Return Me.encodingKeyField
            End Get
            Set(ByVal value As Encoding)
                Me.encodingKeyField = value
            End Set
        End Property

        ''' <summary>
        ''' Governs encodingKey on write, and the serializer sets it when it reads an encodingKey
        ''' element. Changing encodingKey alone has no effect on the output until this flag is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property encodingKeySpecified() As Boolean
            Get
                Return Me.encodingKeyFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.encodingKeyFieldSpecified = value
            End Set
        End Property

        Public Property hasMenubar() As Boolean
            Get
                Return Me.hasMenubarField
            End Get
            Set(ByVal value As Boolean)
                Me.hasMenubarField = value
            End Set
        End Property

        ''' <summary>
        ''' Same pattern for hasMenubar: while this flag is False, the element stays out even when
        ''' hasMenubar is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property hasMenubarSpecified() As Boolean
            Get
                Return Me.hasMenubarFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.hasMenubarFieldSpecified = value
            End Set
        End Property

        Public Property hasScrollbars() As Boolean
            Get
                Return Me.hasScrollbarsField
            End Get
            Set(ByVal value As Boolean)
                Me.hasScrollbarsField = value
            End Set
        End Property

        ''' <summary>
        ''' hasScrollbars follows the same rule; the two must be set together for a scrollbar
        ''' setting to appear in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property hasScrollbarsSpecified() As Boolean
            Get
                Return Me.hasScrollbarsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.hasScrollbarsFieldSpecified = value
            End Set
        End Property

        Public Property hasToolbar() As Boolean
            Get
                Return Me.hasToolbarField
            End Get
            Set(ByVal value As Boolean)
                Me.hasToolbarField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property hasToolbarSpecified() As Boolean
            Get
                Return Me.hasToolbarFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.hasToolbarFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Plain Integer with no range check. Zero or negative values are stored, and they are
        ''' written as given once heightSpecified is True.
        ''' </summary>
        Public Property height() As Integer
            Get
                Return Me.heightField
            End Get
            Set(ByVal value As Integer)
                Me.heightField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property heightSpecified() As Boolean
            Get
                Return Me.heightFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.heightFieldSpecified = value
            End Set
        End Property

        Public Property isResizable() As Boolean
            Get
                Return Me.isResizableField
            End Get
            Set(ByVal value As Boolean)
                Me.isResizableField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property isResizableSpecified() As Boolean
            Get
                Return Me.isResizableFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.isResizableFieldSpecified = value
            End Set
        End Property

        Public Property linkType() As WebLinkType
            Get
                Return Me.linkTypeField
            End Get
            Set(ByVal value As WebLinkType)
                Me.linkTypeField = value
            End Set
        End Property

        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(ByVal value As String)
                Me.masterLabelField = value
            End Set
        End Property

        Public Property openType() As WebLinkWindowType
            Get
                Return Me.openTypeField
            End Get
            Set(ByVal value As WebLinkWindowType)
                Me.openTypeField = value
            End Set
        End Property

        Public Property page() As String
            Get
                Return Me.pageField
            End Get
            Set(ByVal value As String)
                Me.pageField = value
            End Set
        End Property

        Public Property position() As WebLinkPosition
            Get
                Return Me.positionField
            End Get
            Set(ByVal value As WebLinkPosition)
                Me.positionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property positionSpecified() As Boolean
            Get
                Return Me.positionFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.positionFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets let the property use the reserved word Protected as its name, so the XML
        ''' element is still named protected.
        ''' </summary>
        Public Property [protected]() As Boolean
            Get
                Return Me.protectedField
            End Get
            Set(ByVal value As Boolean)
                Me.protectedField = value
            End Set
        End Property

        Public Property requireRowSelection() As Boolean
            Get
                Return Me.requireRowSelectionField
            End Get
            Set(ByVal value As Boolean)
                Me.requireRowSelectionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property requireRowSelectionSpecified() As Boolean
            Get
                Return Me.requireRowSelectionFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.requireRowSelectionFieldSpecified = value
            End Set
        End Property

        Public Property scontrol() As String
            Get
                Return Me.scontrolField
            End Get
            Set(ByVal value As String)
                Me.scontrolField = value
            End Set
        End Property

        Public Property showsLocation() As Boolean
            Get
                Return Me.showsLocationField
            End Get
            Set(ByVal value As Boolean)
                Me.showsLocationField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showsLocationSpecified() As Boolean
            Get
                Return Me.showsLocationFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.showsLocationFieldSpecified = value
            End Set
        End Property

        Public Property showsStatus() As Boolean
            Get
                Return Me.showsStatusField
            End Get
            Set(ByVal value As Boolean)
                Me.showsStatusField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showsStatusSpecified() As Boolean
            Get
                Return Me.showsStatusFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.showsStatusFieldSpecified = value
            End Set
        End Property

        Public Property url() As String
            Get
                Return Me.urlField
            End Get
            Set(ByVal value As String)
                Me.urlField = value
            End Set
        End Property

        ''' <summary>
        ''' Same as height: accepts any Integer and is written only while widthSpecified is True.
        ''' </summary>
        Public Property width() As Integer
            Get
                Return Me.widthField
            End Get
            Set(ByVal value As Integer)
                Me.widthField = value
            End Set
        End Property

        ''' <summary>
        ''' Last Specified flag in CustomPageWebLink. Like the others it starts False, so a new link
        ''' writes none of its optional settings until their flags are set.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property widthSpecified() As Boolean
            Get
                Return Me.widthFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.widthFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' CustomObjectTranslation derives from Metadata and groups the translated labels for one
    ''' object. It holds arrays of child translations, a name field label, and optional gender and
    ''' startsWith values. Each array property maps to a repeated element of the same name, and a
    ''' Nothing array writes no elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class CustomObjectTranslation
        Inherits Metadata

        ''' <summary>
        ''' Uses the same ObjectNameCaseValue type as CustomFieldTranslation.caseValues, so a change
        ''' to that class alters both object-level and field-level case forms.
        ''' </summary>
        Private caseValuesField() As ObjectNameCaseValue

        Private fieldSetsField() As FieldSetTranslation

        Private fieldsField() As CustomFieldTranslation

        ''' <summary>
        ''' genderField and startsWithField are enums with Specified partners. Unlike the enums in
        ''' CustomSite, they are omitted from the XML until their flags are set.
        ''' </summary>
        Private genderField As Gender

        Private genderFieldSpecified As Boolean

        Private layoutsField() As LayoutTranslation

        ''' <summary>
        ''' Single string rather than an array; Nothing leaves the nameFieldLabel element out.
        ''' </summary>
        Private nameFieldLabelField As String

        Private quickActionsField() As QuickActionTranslation

        Private recordTypesField() As RecordTypeTranslation

        Private sharingReasonsField() As SharingReasonTranslation

        Private standardFieldsField() As StandardFieldTranslation

        Private startsWithField As StartsWith

        Private startsWithFieldSpecified As Boolean

        Private validationRulesField() As ValidationRuleTranslation

        Private webLinksField() As WebLinkTranslation

        Private workflowTasksField() As WorkflowTaskTranslation

        <System.Xml.Serialization.XmlElementAttribute("caseValues")>
        Public Property caseValues() As ObjectNameCaseValue()
            Get
                Return Me.caseValuesField
            End Get
            Set(ByVal value As ObjectNameCaseValue())
                Me.caseValuesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("fieldSets")>
        Public Property fieldSets() As FieldSetTranslation()
            Get
                Return Me.fieldSetsField
            End Get
            Set(ByVal value As FieldSetTranslation())
                Me.fieldSetsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("fields")>
        Public Property fields() As CustomFieldTranslation()
            Get
                Return Me.fieldsField
            End Get
            Set(ByVal value As CustomFieldTranslation())
                Me.fieldsField = value
            End Set
        End Property

        Public Property gender() As Gender
            Get
                Return Me.genderField
            End Get
            Set(ByVal value As Gender)
                Me.genderField = value
            End Set
        End Property

        ''' <summary>
        ''' Tells the serializer whether gender is present. A new translation has it False, so
        ''' gender's zero default is never written by accident.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property genderSpecified() As Boolean
            Get
                Return Me.genderFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.genderFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("layouts")>
        Public Property layouts() As LayoutTranslation()
            Get
                Return Me.layoutsField
            End Get
            Set(ByVal value As LayoutTranslation())
                Me.layoutsField = value
            End Set
        End Property

        Public Property nameFieldLabel() As String
            Get
                Return Me.nameFieldLabelField
            End Get
            Set(ByVal value As String)
                Me.nameFieldLabelField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("quickActions")>
        Public Property quickActions() As QuickActionTranslation()
            Get
                Return Me.quickActionsField
            End Get
            Set(ByVal value As QuickActionTranslation())
                Me.quickActionsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("recordTypes")>
        Public Property recordTypes() As RecordTypeTranslation()
            Get
                Return Me.recordTypesField
            End Get
            Set(ByVal value As RecordTypeTranslation())
                Me.recordTypesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("sharingReasons")>
        Public Property sharingReasons() As SharingReasonTranslation()
            Get
                Return Me.sharingReasonsField
            End Get
            Set(ByVal value As SharingReasonTranslation())
                Me.sharingReasonsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("standardFields")>
        Public Property standardFields() As StandardFieldTranslation()
            Get
                Return Me.standardFieldsField
            End Get
            Set(ByVal value As StandardFieldTranslation())
                Me.standardFieldsField = value
            End Set
        End Property

        Public Property startsWith() As StartsWith
            Get
                Return Me.startsWithField
            End Get
            Set(ByVal value As StartsWith)
                Me.startsWithField = value
            End Set
        End Property

        ''' <summary>
        ''' For example, assigning a StartsWith value without also setting this flag to True leaves
        ''' startsWith out of the serialized object translation.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property startsWithSpecified() As Boolean
            Get
                Return Me.startsWithFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.startsWithFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("validationRules")>
        Public Property validationRules() As ValidationRuleTranslation()
            Get
                Return Me.validationRulesField
            End Get
            Set(ByVal value As ValidationRuleTranslation())
                Me.validationRulesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("webLinks")>
        Public Property webLinks() As WebLinkTranslation()
            Get
                Return Me.webLinksField
            End Get
            Set(ByVal value As WebLinkTranslation())
                Me.webLinksField = value
            End Set
        End Property

        ''' <summary>
        ''' Last array of the class; like the others it stores the caller's reference, and a Nothing
        ''' array yields no workflowTasks elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("workflowTasks")>
        Public Property workflowTasks() As WorkflowTaskTranslation()
            Get
                Return Me.workflowTasksField
            End Get
            Set(ByVal value As WorkflowTaskTranslation())
                Me.workflowTasksField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One grammatical form of a name, used in the caseValues arrays of both
    ''' CustomObjectTranslation and CustomFieldTranslation. Article, case type, plural and
    ''' possessive are each optional through a Specified flag, while value is a plain string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class ObjectNameCaseValue

        Private articleField As Article

        Private articleFieldSpecified As Boolean

        Private caseTypeField As CaseType

        Private caseTypeFieldSpecified As Boolean

        ''' <summary>
        ''' pluralField defaults to False. Together with pluralFieldSpecified it gives three states
        ''' on write: absent, false or true.
        ''' </summary>
        Private pluralField As Boolean

        Private pluralFieldSpecified As Boolean

        Private possessiveField As Possessive

        Private possessiveFieldSpecified As Boolean

        Private valueField As String

        Public Property article() As Article
            Get
                Return Me.articleField
            End Get
            Set(ByVal value As Article)
                Me.articleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property articleSpecified() As Boolean
            Get
                Return Me.articleFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.articleFieldSpecified = value
            End Set
        End Property

        Public Property caseType() As CaseType
            Get
                Return Me.caseTypeField
            End Get
            Set(ByVal value As CaseType)
                Me.caseTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property caseTypeSpecified() As Boolean
            Get
                Return Me.caseTypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.caseTypeFieldSpecified = value
            End Set
        End Property

        Public Property plural() As Boolean
            Get
                Return Me.pluralField
            End Get
            Set(ByVal value As Boolean)
                Me.pluralField = value
            End Set
        End Property

        ''' <summary>
        ''' For example, plural = False with pluralSpecified = True writes an explicit plural
        ''' element of false. Leaving pluralSpecified False omits the element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pluralSpecified() As Boolean
            Get
                Return Me.pluralFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.pluralFieldSpecified = value
            End Set
        End Property

        Public Property possessive() As Possessive
            Get
                Return Me.possessiveField
            End Get
            Set(ByVal value As Possessive)
                Me.possessiveField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property possessiveSpecified() As Boolean
            Get
                Return Me.possessiveFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.possessiveFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Inside the setter, the parameter named value hides this property. The assignment
        ''' therefore stores the incoming argument into valueField instead of calling the property.
        ''' </summary>
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set(ByVal value As String)
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Translated label for a field set, identified by its name. Both members are strings that stay
    ''' out of the XML while Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FieldSetTranslation

        Private labelField As String

        Private nameField As String

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set(ByVal value As String)
                Me.labelField = value
            End Set
        End Property

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Translation of one custom field, listed in CustomObjectTranslation.fields. It carries its
    ''' own caseValues, picklist value translations and a single lookup filter translation, plus
    ''' optional gender and startsWith values with Specified flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class CustomFieldTranslation

        Private caseValuesField() As ObjectNameCaseValue

        Private genderField As Gender

        Private genderFieldSpecified As Boolean

        Private helpField As String

        Private labelField As String

        ''' <summary>
        ''' A single object, not an array. With no XmlElementAttribute it is written as one
        ''' lookupFilter element holding its own child elements, and Nothing omits it.
        ''' </summary>
        Private lookupFilterField As LookupFilterTranslation

        Private nameField As String

        Private picklistValuesField() As PicklistValueTranslation

        Private relationshipLabelField As String

        Private startsWithField As StartsWith

        Private startsWithFieldSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute("caseValues")>
        Public Property caseValues() As ObjectNameCaseValue()
            Get
                Return Me.caseValuesField
            End Get
            Set(ByVal value As ObjectNameCaseValue())
                Me.caseValuesField = value
            End Set
        End Property

        Public Property gender() As Gender
            Get
                Return Me.genderField
            End Get
            Set(ByVal value As Gender)
                Me.genderField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property genderSpecified() As Boolean
            Get
                Return Me.genderFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.genderFieldSpecified = value
            End Set
        End Property

        Public Property help() As String
            Get
                Return Me.helpField
            End Get
            Set(ByVal value As String)
                Me.helpField = value
            End Set
        End Property

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set(ByVal value As String)
                Me.labelField = value
            End Set
        End Property

        Public Property lookupFilter() As LookupFilterTranslation
            Get
                Return Me.lookupFilterField
            End Get
            Set(ByVal value As LookupFilterTranslation)
                Me.lookupFilterField = value
            End Set
        End Property

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
            End Set
        End Property

        ''' <summary>
        ''' Each PicklistValueTranslation becomes its own picklistValues element with masterLabel
        ''' and translation children, and the array keeps their document order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("picklistValues")>
        Public Property picklistValues() As PicklistValueTranslation()
            Get
                Return Me.picklistValuesField
            End Get
            Set(ByVal value As PicklistValueTranslation())
                Me.picklistValuesField = value
            End Set
        End Property

        Public Property relationshipLabel() As String
            Get
                Return Me.relationshipLabelField
            End Get
            Set(ByVal value As String)
                Me.relationshipLabelField = value
            End Set
        End Property

        Public Property startsWith() As StartsWith
            Get
                Return Me.startsWithField
            End Get
            Set(ByVal value As StartsWith)
                Me.startsWithField = value
            End Set
        End Property

        ''' <summary>
        ''' Works like the startsWith flag on CustomObjectTranslation but applies only to this
        ''' field's translation.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property startsWithSpecified() As Boolean
            Get
                Return Me.startsWithFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.startsWithFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Two translated messages of a field's lookup filter, held by
    ''' CustomFieldTranslation.lookupFilter. Either message is omitted while Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class LookupFilterTranslation

        Private errorMessageField As String

        Private informationalMessageField As String

        Public Property errorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set(ByVal value As String)
                Me.errorMessageField = value
            End Set
        End Property

        Public Property informationalMessage() As String
            Get
                Return Me.informationalMessageField
            End Get
            Set(ByVal value As String)
                Me.informationalMessageField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One translated picklist entry: the label it translates and the translated text, both plain
    ''' strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class PicklistValueTranslation

        Private masterLabelField As String

        Private translationField As String

        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(ByVal value As String)
                Me.masterLabelField = value
            End Set
        End Property

        Public Property translation() As String
            Get
                Return Me.translationField
            End Get
            Set(ByVal value As String)
                Me.translationField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Translation entries for one layout: the layout and layoutType strings and an array of
    ''' section translations written as repeated sections elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class LayoutTranslation

        Private layoutField As String

        Private layoutTypeField As String

        Private sectionsField() As LayoutSectionTranslation

        Public Property layout() As String
            Get
                Return Me.layoutField
            End Get
            Set(ByVal value As String)
                Me.layoutField = value
            End Set
        End Property

        Public Property layoutType() As String
            Get
                Return Me.layoutTypeField
            End Get
            Set(ByVal value As String)
                Me.layoutTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other arrays here, the attribute writes one sections element per
        ''' LayoutSectionTranslation, and a Nothing array writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("sections")>
        Public Property sections() As LayoutSectionTranslation()
            Get
                Return Me.sectionsField
            End Get
            Set(ByVal value As LayoutSectionTranslation())
                Me.sectionsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Translated label for one layout section, identified by its section string; it is held in
    ''' LayoutTranslation.sections.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class LayoutSectionTranslation

        Private labelField As String

        Private sectionField As String

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set(ByVal value As String)
                Me.labelField = value
            End Set
        End Property

        Public Property section() As String
            Get
                Return Me.sectionField
            End Get
            Set(ByVal value As String)
                Me.sectionField = value
            End Set
        End Property
    End Class

End Namespace
