' Defines plain data classes that describe a community (Network) metadata record and the objects
' nested inside it, so that System.Xml.Serialization can read and write them as XML in the
' metadata SOAP namespace. Network is the root object and holds every other class, either directly
' or one level down, through its properties. None of the classes contain logic: each public
' property only reads or writes one private backing field. Most value-type members come with an
' XmlIgnore'd Specified flag, and the serializer checks that flag to decide whether to write the
' value, so callers must set both the value and its flag. Option Strict Off allows implicit
' narrowing and late binding in this file, and Option Explicit On still requires every variable to
' be declared.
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
    ''' Network is the root object of the community record. The XmlType namespace qualifies the
    ''' elements it writes in the metadata namespace. The serializer writes child elements in the
    ''' order the properties below are declared, so moving a property changes the element order in
    ''' the XML. Any public members inherited from Metadata are serialized along with these.
    ''' DebuggerStepThrough makes the debugger step over these accessors, and
    ''' DesignerCategory("code") keeps the designer from opening the class as a component.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Network
        Inherits Metadata

        ''' <summary>
        ''' Each private field backs the public property of the same name without the Field suffix.
        ''' Each Boolean or Integer field except the two status-like ones is paired with a
        ''' ...FieldSpecified Boolean that records whether the value counts as present. All of these
        ''' start as False or 0, so a newly created Network writes none of its optional value-type
        ''' members.
        ''' </summary>
        Private allowInternalUserLoginField As Boolean

        ''' <summary>
        ''' Presence flag for allowInternalUserLoginField. A deliberate False and an unset value are
        ''' both False, so this flag is the only way the serializer can tell them apart.
        ''' </summary>
        Private allowInternalUserLoginFieldSpecified As Boolean

        Private allowMembersToFlagField As Boolean

        Private allowMembersToFlagFieldSpecified As Boolean

        ''' <summary>
        ''' String fields start as Nothing and need no presence flag, because the serializer leaves
        ''' out any member that is Nothing.
        ''' </summary>
        Private allowedExtensionsField As String

        Private caseCommentEmailTemplateField As String

        Private changePasswordTemplateField As String

        ''' <summary>
        ''' Holds a single nested object. While it is Nothing, no communityRoles element is written,
        ''' and reading XML without that element leaves it Nothing.
        ''' </summary>
        Private communityRolesField As CommunityRoles

        Private descriptionField As String

        ''' <summary>
        ''' Like the other Boolean fields, this one is written only when its FieldSpecified partner
        ''' below is True.
        ''' </summary>
        Private disableReputationRecordConversationsField As Boolean

        Private disableReputationRecordConversationsFieldSpecified As Boolean

        Private emailFooterLogoField As String

        Private emailFooterTextField As String

        Private emailSenderAddressField As String

        Private emailSenderNameField As String

        Private enableCustomVFErrorPageOverridesField As Boolean

        Private enableCustomVFErrorPageOverridesFieldSpecified As Boolean

        Private enableDirectMessagesField As Boolean

        Private enableDirectMessagesFieldSpecified As Boolean

        Private enableGuestChatterField As Boolean

        Private enableGuestChatterFieldSpecified As Boolean

        Private enableGuestFileAccessField As Boolean

        Private enableGuestFileAccessFieldSpecified As Boolean

        Private enableInvitationField As Boolean

        Private enableInvitationFieldSpecified As Boolean

        Private enableKnowledgeableField As Boolean

        Private enableKnowledgeableFieldSpecified As Boolean

        Private enableNicknameDisplayField As Boolean

        Private enableNicknameDisplayFieldSpecified As Boolean

        Private enablePrivateMessagesField As Boolean

        Private enablePrivateMessagesFieldSpecified As Boolean

        Private enableReputationField As Boolean

        Private enableReputationFieldSpecified As Boolean

        Private enableShowAllNetworkSettingsField As Boolean

        Private enableShowAllNetworkSettingsFieldSpecified As Boolean

        Private enableSiteAsContainerField As Boolean

        Private enableSiteAsContainerFieldSpecified As Boolean

        Private enableTalkingAboutStatsField As Boolean

        Private enableTalkingAboutStatsFieldSpecified As Boolean

        Private enableTopicAssignmentRulesField As Boolean

        Private enableTopicAssignmentRulesFieldSpecified As Boolean

        Private enableTopicSuggestionsField As Boolean

        Private enableTopicSuggestionsFieldSpecified As Boolean

        Private enableUpDownVoteField As Boolean

        Private enableUpDownVoteFieldSpecified As Boolean

        ''' <summary>
        ''' feedChannel and the template fields nearby are plain strings. Nothing leaves the element
        ''' out, while an empty string writes an empty element, so the two cases differ on the wire.
        ''' </summary>
        Private feedChannelField As String

        Private forgotPasswordTemplateField As String

        Private gatherCustomerSentimentDataField As Boolean

        Private gatherCustomerSentimentDataFieldSpecified As Boolean

        Private lockoutTemplateField As String

        Private logoutUrlField As String

        ''' <summary>
        ''' Integer size setting. Here 0 is both the default and a value a caller could really mean,
        ''' which is why maxFileSizeKbFieldSpecified, not the number itself, decides whether it is
        ''' written.
        ''' </summary>
        Private maxFileSizeKbField As Integer

        Private maxFileSizeKbFieldSpecified As Boolean

        ''' <summary>
        ''' Array of menu items. Nothing means the wrapper element is omitted. An empty array still
        ''' writes an empty wrapper, and reading that wrapper back gives a zero-length array instead
        ''' of Nothing.
        ''' </summary>
        Private navigationLinkSetField() As NavigationMenuItem

        ''' <summary>
        ''' Holds one NetworkMemberGroup object, not an array, even though the name is plural. The
        ''' repeated names live inside that object.
        ''' </summary>
        Private networkMemberGroupsField As NetworkMemberGroup

        ''' <summary>
        ''' One NetworkPageOverride object. Its page settings carry their own Specified flags, so an
        ''' assigned but empty object still writes an empty networkPageOverrides element.
        ''' </summary>
        Private networkPageOverridesField As NetworkPageOverride

        Private newSenderAddressField As String

        Private picassoSiteField As String

        ''' <summary>
        ''' The two recommendation arrays and the two reputation arrays follow the same
        ''' Nothing-versus-empty rule as navigationLinkSetField. The order of entries in each array
        ''' is the order they appear in the XML.
        ''' </summary>
        Private recommendationAudienceField() As RecommendationAudienceDetail

        Private recommendationDefinitionField() As RecommendationDefinitionDetail

        Private reputationLevelsField() As ReputationLevel

        Private reputationPointsRulesField() As ReputationPointsRule

        Private selfRegProfileField As String

        Private selfRegistrationField As Boolean

        Private selfRegistrationFieldSpecified As Boolean

        Private sendWelcomeEmailField As Boolean

        Private sendWelcomeEmailFieldSpecified As Boolean

        Private siteField As String

        ''' <summary>
        ''' Enum field with no Specified partner. It is therefore written on every serialization,
        ''' even if nothing ever assigned it, in which case the enum's zero value is what goes out.
        ''' </summary>
        Private statusField As NetworkStatus

        ''' <summary>
        ''' Single nested tab-set object. It is omitted only while Nothing.
        ''' </summary>
        Private tabsField As NetworkTabSet

        Private urlPathPrefixField As String

        Private welcomeTemplateField As String

        ''' <summary>
        ''' Setting this property does not touch allowInternalUserLoginSpecified. For example,
        ''' assigning True alone leaves the flag False, and the element is left out of the XML, so
        ''' assign both.
        ''' </summary>
        Public Property allowInternalUserLogin() As Boolean
            Get
                Return Me.allowInternalUserLoginField
            End Get
            Set
                Me.allowInternalUserLoginField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag itself out of the XML. The serializer finds it by the
        ''' "Specified" name suffix and writes allowInternalUserLogin only when the flag is True. On
        ''' reading, the serializer sets it True when the element is present, so a missing element
        ''' shows up as Specified False with the value False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property allowInternalUserLoginSpecified() As Boolean
            Get
                Return Me.allowInternalUserLoginFieldSpecified
            End Get
            Set
                Me.allowInternalUserLoginFieldSpecified = value
            End Set
        End Property

        Public Property allowMembersToFlag() As Boolean
            Get
                Return Me.allowMembersToFlagField
            End Get
            Set
                Me.allowMembersToFlagField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property allowMembersToFlagSpecified() As Boolean
            Get
                Return Me.allowMembersToFlagFieldSpecified
            End Get
            Set
                Me.allowMembersToFlagFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as one raw string. No splitting or checking of the extension list happens here, so
        ''' whatever text is assigned is written unchanged.
        ''' </summary>
        Public Property allowedExtensions() As String
            Get
                Return Me.allowedExtensionsField
            End Get
            Set
                Me.allowedExtensionsField = value
            End Set
        End Property

        Public Property caseCommentEmailTemplate() As String
            Get
                Return Me.caseCommentEmailTemplateField
            End Get
            Set
                Me.caseCommentEmailTemplateField = value
            End Set
        End Property

        Public Property changePasswordTemplate() As String
            Get
                Return Me.changePasswordTemplateField
            End Get
            Set
                Me.changePasswordTemplateField = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning a CommunityRoles instance whose three strings are all Nothing still writes an
        ''' empty communityRoles element, because only a Nothing reference suppresses it.
        ''' </summary>
        Public Property communityRoles() As CommunityRoles
            Get
                Return Me.communityRolesField
            End Get
            Set
                Me.communityRolesField = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing omits the description element, while an empty string writes an empty one.
        ''' </summary>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' Same pairing rule as every Boolean here: the value is written only when
        ''' disableReputationRecordConversationsSpecified is True.
        ''' </summary>
        Public Property disableReputationRecordConversations() As Boolean
            Get
                Return Me.disableReputationRecordConversationsField
            End Get
            Set
                Me.disableReputationRecordConversationsField = value
            End Set
        End Property

        ''' <summary>
        ''' Reading XML sets this flag True only when the element appears, so code that reads this
        ''' member should check the flag before trusting a False value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property disableReputationRecordConversationsSpecified() As Boolean
            Get
                Return Me.disableReputationRecordConversationsFieldSpecified
            End Get
            Set
                Me.disableReputationRecordConversationsFieldSpecified = value
            End Set
        End Property

        Public Property emailFooterLogo() As String
            Get
                Return Me.emailFooterLogoField
            End Get
            Set
                Me.emailFooterLogoField = value
            End Set
        End Property

        Public Property emailFooterText() As String
            Get
                Return Me.emailFooterTextField
            End Get
            Set
                Me.emailFooterTextField = value
            End Set
        End Property

        ''' <summary>
        ''' The sender address and sender name are independent strings. Nothing in this class keeps
        ''' them consistent with each other or with newSenderAddress.
        ''' </summary>
        Public Property emailSenderAddress() As String
            Get
                Return Me.emailSenderAddressField
            End Get
            Set
                Me.emailSenderAddressField = value
            End Set
        End Property

        Public Property emailSenderName() As String
            Get
                Return Me.emailSenderNameField
            End Get
            Set
                Me.emailSenderNameField = value
            End Set
        End Property

        Public Property enableCustomVFErrorPageOverrides() As Boolean
            Get
                Return Me.enableCustomVFErrorPageOverridesField
            End Get
            Set
                Me.enableCustomVFErrorPageOverridesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableCustomVFErrorPageOverridesSpecified() As Boolean
            Get
                Return Me.enableCustomVFErrorPageOverridesFieldSpecified
            End Get
            Set
                Me.enableCustomVFErrorPageOverridesFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' For example, enableDirectMessages = False with enableDirectMessagesSpecified = True
        ''' writes an explicit false element, whereas leaving the flag False writes nothing at all.
        ''' </summary>
        Public Property enableDirectMessages() As Boolean
            Get
                Return Me.enableDirectMessagesField
            End Get
            Set
                Me.enableDirectMessagesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableDirectMessagesSpecified() As Boolean
            Get
                Return Me.enableDirectMessagesFieldSpecified
            End Get
            Set
                Me.enableDirectMessagesFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Value and flag live in separate fields, so copying only the value property to another
        ''' Network object does not carry the presence state with it.
        ''' </summary>
        Public Property enableGuestChatter() As Boolean
            Get
                Return Me.enableGuestChatterField
            End Get
            Set
                Me.enableGuestChatterField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableGuestChatterSpecified() As Boolean
            Get
                Return Me.enableGuestChatterFieldSpecified
            End Get
            Set
                Me.enableGuestChatterFieldSpecified = value
            End Set
        End Property

        Public Property enableGuestFileAccess() As Boolean
            Get
                Return Me.enableGuestFileAccessField
            End Get
            Set
                Me.enableGuestFileAccessField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableGuestFileAccessSpecified() As Boolean
            Get
                Return Me.enableGuestFileAccessFieldSpecified
            End Get
            Set
                Me.enableGuestFileAccessFieldSpecified = value
            End Set
        End Property

        Public Property enableInvitation() As Boolean
            Get
                Return Me.enableInvitationField
            End Get
            Set
                Me.enableInvitationField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableInvitationSpecified() As Boolean
            Get
                Return Me.enableInvitationFieldSpecified
            End Get
            Set
                Me.enableInvitationFieldSpecified = value
            End Set
        End Property

        Public Property enableKnowledgeable() As Boolean
            Get
                Return Me.enableKnowledgeableField
            End Get
            Set
                Me.enableKnowledgeableField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableKnowledgeableSpecified() As Boolean
            Get
                Return Me.enableKnowledgeableFieldSpecified
            End Get
            Set
                Me.enableKnowledgeableFieldSpecified = value
            End Set
        End Property

        Public Property enableNicknameDisplay() As Boolean
            Get
                Return Me.enableNicknameDisplayField
            End Get
            Set
                Me.enableNicknameDisplayField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableNicknameDisplaySpecified() As Boolean
            Get
                Return Me.enableNicknameDisplayFieldSpecified
            End Get
            Set
                Me.enableNicknameDisplayFieldSpecified = value
            End Set
        End Property

        Public Property enablePrivateMessages() As Boolean
            Get
                Return Me.enablePrivateMessagesField
            End Get
            Set
                Me.enablePrivateMessagesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enablePrivateMessagesSpecified() As Boolean
            Get
                Return Me.enablePrivateMessagesFieldSpecified
            End Get
            Set
                Me.enablePrivateMessagesFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' When a Network is read from XML, enableReputation is False both when the element said
        ''' false and when it was absent. enableReputationSpecified is what separates the two.
        ''' </summary>
        Public Property enableReputation() As Boolean
            Get
                Return Me.enableReputationField
            End Get
            Set
                Me.enableReputationField = value
            End Set
        End Property

        ''' <summary>
        ''' Clearing this flag is enough to drop the element from the next serialization. The stored
        ''' value is kept and reappears if the flag is set again.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableReputationSpecified() As Boolean
            Get
                Return Me.enableReputationFieldSpecified
            End Get
            Set
                Me.enableReputationFieldSpecified = value
            End Set
        End Property

        Public Property enableShowAllNetworkSettings() As Boolean
            Get
                Return Me.enableShowAllNetworkSettingsField
            End Get
            Set
                Me.enableShowAllNetworkSettingsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableShowAllNetworkSettingsSpecified() As Boolean
            Get
                Return Me.enableShowAllNetworkSettingsFieldSpecified
            End Get
            Set
                Me.enableShowAllNetworkSettingsFieldSpecified = value
            End Set
        End Property

        Public Property enableSiteAsContainer() As Boolean
            Get
                Return Me.enableSiteAsContainerField
            End Get
            Set
                Me.enableSiteAsContainerField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableSiteAsContainerSpecified() As Boolean
            Get
                Return Me.enableSiteAsContainerFieldSpecified
            End Get
            Set
                Me.enableSiteAsContainerFieldSpecified = value
            End Set
        End Property

        Public Property enableTalkingAboutStats() As Boolean
            Get
                Return Me.enableTalkingAboutStatsField
            End Get
            Set
                Me.enableTalkingAboutStatsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableTalkingAboutStatsSpecified() As Boolean
            Get
                Return Me.enableTalkingAboutStatsFieldSpecified
            End Get
            Set
                Me.enableTalkingAboutStatsFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Paired with enableTopicAssignmentRulesSpecified below under the same presence rule.
        ''' </summary>
        Public Property enableTopicAssignmentRules() As Boolean
            Get
                Return Me.enableTopicAssignmentRulesField
            End Get
            Set
                Me.enableTopicAssignmentRulesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableTopicAssignmentRulesSpecified() As Boolean
            Get
                Return Me.enableTopicAssignmentRulesFieldSpecified
            End Get
            Set
                Me.enableTopicAssignmentRulesFieldSpecified = value
            End Set
        End Property

        Public Property enableTopicSuggestions() As Boolean
            Get
                Return Me.enableTopicSuggestionsField
            End Get
            Set
                Me.enableTopicSuggestionsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableTopicSuggestionsSpecified() As Boolean
            Get
                Return Me.enableTopicSuggestionsFieldSpecified
            End Get
            Set
                Me.enableTopicSuggestionsFieldSpecified = value
            End Set
        End Property

        Public Property enableUpDownVote() As Boolean
            Get
                Return Me.enableUpDownVoteField
            End Get
            Set
                Me.enableUpDownVoteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableUpDownVoteSpecified() As Boolean
            Get
                Return Me.enableUpDownVoteFieldSpecified
            End Get
            Set
                Me.enableUpDownVoteFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Plain string with no presence flag. Assign Nothing to leave feedChannel out of the XML.
        ''' </summary>
        Public Property feedChannel() As String
            Get
                Return Me.feedChannelField
            End Get
            Set
                Me.feedChannelField = value
            End Set
        End Property

        Public Property forgotPasswordTemplate() As String
            Get
                Return Me.forgotPasswordTemplateField
            End Get
            Set
                Me.forgotPasswordTemplateField = value
            End Set
        End Property

        ''' <summary>
        ''' Paired with gatherCustomerSentimentDataSpecified, following the same rule as the other
        ''' flags.
        ''' </summary>
        Public Property gatherCustomerSentimentData() As Boolean
            Get
                Return Me.gatherCustomerSentimentDataField
            End Get
            Set
                Me.gatherCustomerSentimentDataField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property gatherCustomerSentimentDataSpecified() As Boolean
            Get
                Return Me.gatherCustomerSentimentDataFieldSpecified
            End Get
            Set
                Me.gatherCustomerSentimentDataFieldSpecified = value
            End Set
        End Property

        Public Property lockoutTemplate() As String
            Get
                Return Me.lockoutTemplateField
            End Get
            Set
                Me.lockoutTemplateField = value
            End Set
        End Property

        ''' <summary>
        ''' Stored and written as given. Nothing here checks that it is a well-formed URL.
        ''' </summary>
        Public Property logoutUrl() As String
            Get
                Return Me.logoutUrlField
            End Get
            Set
                Me.logoutUrlField = value
            End Set
        End Property

        ''' <summary>
        ''' For example, maxFileSizeKb = 0 with maxFileSizeKbSpecified = True writes a maxFileSizeKb
        ''' element holding 0. A value of 2048 with the flag False writes nothing. No range check is
        ''' done, so negative numbers are written too.
        ''' </summary>
        Public Property maxFileSizeKb() As Integer
            Get
                Return Me.maxFileSizeKbField
            End Get
            Set
                Me.maxFileSizeKbField = value
            End Set
        End Property

        ''' <summary>
        ''' Set True by the serializer when a maxFileSizeKb element is read. Set it yourself when
        ''' assigning maxFileSizeKb in code.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property maxFileSizeKbSpecified() As Boolean
            Get
                Return Me.maxFileSizeKbFieldSpecified
            End Get
            Set
                Me.maxFileSizeKbFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlArrayItem makes this array serialize as a wrapper element named navigationLinkSet,
        ''' with one navigationMenuItem child per entry. For example, two items give one wrapper
        ''' holding two children. IsNullable:=false means a Nothing entry is skipped instead of
        ''' being written as an xsi:nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("navigationMenuItem", IsNullable:=false)>  _
        Public Property navigationLinkSet() As NavigationMenuItem()
            Get
                Return Me.navigationLinkSetField
            End Get
            Set
                Me.navigationLinkSetField = value
            End Set
        End Property

        ''' <summary>
        ''' Single object despite the plural name. Its permissionSet and profile arrays are written
        ''' as repeated elements inside one networkMemberGroups element.
        ''' </summary>
        Public Property networkMemberGroups() As NetworkMemberGroup
            Get
                Return Me.networkMemberGroupsField
            End Get
            Set
                Me.networkMemberGroupsField = value
            End Set
        End Property

        ''' <summary>
        ''' Single object holding the page override settings. It is written whenever it is not
        ''' Nothing.
        ''' </summary>
        Public Property networkPageOverrides() As NetworkPageOverride
            Get
                Return Me.networkPageOverridesField
            End Get
            Set
                Me.networkPageOverridesField = value
            End Set
        End Property

        Public Property newSenderAddress() As String
            Get
                Return Me.newSenderAddressField
            End Get
            Set
                Me.newSenderAddressField = value
            End Set
        End Property

        ''' <summary>
        ''' Plain string with no presence flag. Nothing omits the element.
        ''' </summary>
        Public Property picassoSite() As String
            Get
                Return Me.picassoSiteField
            End Get
            Set
                Me.picassoSiteField = value
            End Set
        End Property

        ''' <summary>
        ''' Each entry is written as a recommendationAudienceDetails element inside the
        ''' recommendationAudience wrapper, so the item element name is the plural form while the
        ''' wrapper is singular.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("recommendationAudienceDetails", IsNullable:=false)>  _
        Public Property recommendationAudience() As RecommendationAudienceDetail()
            Get
                Return Me.recommendationAudienceField
            End Get
            Set
                Me.recommendationAudienceField = value
            End Set
        End Property

        ''' <summary>
        ''' Each entry becomes a recommendationDefinitionDetails element under a
        ''' recommendationDefinition wrapper. Those entries can carry their own nested scheduled
        ''' recommendations.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("recommendationDefinitionDetails", IsNullable:=false)>  _
        Public Property recommendationDefinition() As RecommendationDefinitionDetail()
            Get
                Return Me.recommendationDefinitionField
            End Get
            Set
                Me.recommendationDefinitionField = value
            End Set
        End Property

        ''' <summary>
        ''' Each entry is written as a level element. No sorting happens, so the levels appear in
        ''' the XML in array order, whatever their lowerThreshold values.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("level", IsNullable:=false)>  _
        Public Property reputationLevels() As ReputationLevel()
            Get
                Return Me.reputationLevelsField
            End Get
            Set
                Me.reputationLevelsField = value
            End Set
        End Property

        ''' <summary>
        ''' Each entry is written as a pointsRule element. Duplicate eventType values are not
        ''' detected here and are written as they are.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("pointsRule", IsNullable:=false)>  _
        Public Property reputationPointsRules() As ReputationPointsRule()
            Get
                Return Me.reputationPointsRulesField
            End Get
            Set
                Me.reputationPointsRulesField = value
            End Set
        End Property

        Public Property selfRegProfile() As String
            Get
                Return Me.selfRegProfileField
            End Get
            Set
                Me.selfRegProfileField = value
            End Set
        End Property

        ''' <summary>
        ''' Paired with selfRegistrationSpecified. selfRegProfile is a separate string that is
        ''' written whenever it is not Nothing, regardless of this flag.
        ''' </summary>
        Public Property selfRegistration() As Boolean
            Get
                Return Me.selfRegistrationField
            End Get
            Set
                Me.selfRegistrationField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property selfRegistrationSpecified() As Boolean
            Get
                Return Me.selfRegistrationFieldSpecified
            End Get
            Set
                Me.selfRegistrationFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Paired with sendWelcomeEmailSpecified under the same rule as the other flags.
        ''' </summary>
        Public Property sendWelcomeEmail() As Boolean
            Get
                Return Me.sendWelcomeEmailField
            End Get
            Set
                Me.sendWelcomeEmailField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sendWelcomeEmailSpecified() As Boolean
            Get
                Return Me.sendWelcomeEmailFieldSpecified
            End Get
            Set
                Me.sendWelcomeEmailFieldSpecified = value
            End Set
        End Property

        Public Property site() As String
            Get
                Return Me.siteField
            End Get
            Set
                Me.siteField = value
            End Set
        End Property

        ''' <summary>
        ''' Always written, because no statusSpecified exists. A Network created in code and
        ''' serialized without assigning status still carries the enum's default value.
        ''' </summary>
        Public Property status() As NetworkStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property

        ''' <summary>
        ''' Nested tab set. It is written only while not Nothing.
        ''' </summary>
        Public Property tabs() As NetworkTabSet
            Get
                Return Me.tabsField
            End Get
            Set
                Me.tabsField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as given. No prefix validation happens in this class.
        ''' </summary>
        Public Property urlPathPrefix() As String
            Get
                Return Me.urlPathPrefixField
            End Get
            Set
                Me.urlPathPrefixField = value
            End Set
        End Property

        Public Property welcomeTemplate() As String
            Get
                Return Me.welcomeTemplateField
            End Get
            Set
                Me.welcomeTemplateField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds three role names as independent strings. Each is written only when not Nothing, so any
    ''' subset of the three can be sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CommunityRoles

        Private customerUserRoleField As String

        Private employeeUserRoleField As String

        Private partnerUserRoleField As String

        Public Property customerUserRole() As String
            Get
                Return Me.customerUserRoleField
            End Get
            Set
                Me.customerUserRoleField = value
            End Set
        End Property

        Public Property employeeUserRole() As String
            Get
                Return Me.employeeUserRoleField
            End Get
            Set
                Me.employeeUserRoleField = value
            End Set
        End Property

        Public Property partnerUserRole() As String
            Get
                Return Me.partnerUserRoleField
            End Get
            Set
                Me.partnerUserRoleField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One entry of a navigation menu. It can contain further entries through subMenu, so menus
    ''' nest to any depth this class is given. Placing an item inside its own subMenu chain makes
    ''' the serializer fail with a circular-reference error instead of nesting forever.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class NavigationMenuItem

        Private defaultListViewIdField As String

        Private labelField As String

        ''' <summary>
        ''' Integer with no presence flag, so position is always written, and a new item goes out
        ''' with position 0 unless it is assigned.
        ''' </summary>
        Private positionField As Integer

        Private publiclyAvailableField As Boolean

        Private publiclyAvailableFieldSpecified As Boolean

        ''' <summary>
        ''' Child items. Nothing omits the subMenu element, and an empty array writes an empty one.
        ''' </summary>
        Private subMenuField() As NavigationMenuItem

        Private targetField As String

        Private targetPreferenceField As String

        Private typeField As String

        Public Property defaultListViewId() As String
            Get
                Return Me.defaultListViewIdField
            End Get
            Set
                Me.defaultListViewIdField = value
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
        ''' Nothing here keeps positions unique or in sequence across sibling items. They are
        ''' written exactly as assigned.
        ''' </summary>
        Public Property position() As Integer
            Get
                Return Me.positionField
            End Get
            Set
                Me.positionField = value
            End Set
        End Property

        ''' <summary>
        ''' Paired with publiclyAvailableSpecified and written only when that flag is True.
        ''' </summary>
        Public Property publiclyAvailable() As Boolean
            Get
                Return Me.publiclyAvailableField
            End Get
            Set
                Me.publiclyAvailableField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property publiclyAvailableSpecified() As Boolean
            Get
                Return Me.publiclyAvailableFieldSpecified
            End Get
            Set
                Me.publiclyAvailableFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as a subMenu wrapper holding navigationMenuItem children, the same item name
        ''' the root navigationLinkSet uses, so nested and top-level entries have the same shape.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("navigationMenuItem", IsNullable:=false)>  _
        Public Property subMenu() As NavigationMenuItem()
            Get
                Return Me.subMenuField
            End Get
            Set
                Me.subMenuField = value
            End Set
        End Property

        Public Property target() As String
            Get
                Return Me.targetField
            End Get
            Set
                Me.targetField = value
            End Set
        End Property

        Public Property targetPreference() As String
            Get
                Return Me.targetPreferenceField
            End Get
            Set
                Me.targetPreferenceField = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets escape the Visual Basic keyword Type. The XML element name is still type.
        ''' </summary>
        Public Property [type]() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Two lists of names for the member group, each written as repeated flat elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class NetworkMemberGroup

        Private permissionSetField() As String

        Private profileField() As String

        ''' <summary>
        ''' XmlElement on an array flattens it. Two names produce two sibling permissionSet elements
        ''' with no wrapper around them, and a Nothing array produces none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("permissionSet")>  _
        Public Property permissionSet() As String()
            Get
                Return Me.permissionSetField
            End Get
            Set
                Me.permissionSetField = value
            End Set
        End Property

        ''' <summary>
        ''' Flattened in the same way as permissionSet. The profile elements follow the permission
        ''' set elements because profile is declared second.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("profile")>  _
        Public Property profile() As String()
            Get
                Return Me.profileField
            End Get
            Set
                Me.profileField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Five page override settings, each an enum paired with its own Specified flag. A setting is
    ''' written only when its flag is True, so an override can be sent for one page and left out for
    ''' the rest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class NetworkPageOverride

        Private changePasswordPageOverrideSettingField As NetworkPageOverrideSetting

        Private changePasswordPageOverrideSettingFieldSpecified As Boolean

        Private forgotPasswordPageOverrideSettingField As NetworkPageOverrideSetting

        Private forgotPasswordPageOverrideSettingFieldSpecified As Boolean

        Private homePageOverrideSettingField As NetworkPageOverrideSetting

        Private homePageOverrideSettingFieldSpecified As Boolean

        Private loginPageOverrideSettingField As NetworkPageOverrideSetting

        Private loginPageOverrideSettingFieldSpecified As Boolean

        Private selfRegProfilePageOverrideSettingField As NetworkPageOverrideSetting

        Private selfRegProfilePageOverrideSettingFieldSpecified As Boolean

        ''' <summary>
        ''' For example, assigning this setting without also setting
        ''' changePasswordPageOverrideSettingSpecified = True leaves the change-password override
        ''' out of the XML entirely.
        ''' </summary>
        Public Property changePasswordPageOverrideSetting() As NetworkPageOverrideSetting
            Get
                Return Me.changePasswordPageOverrideSettingField
            End Get
            Set
                Me.changePasswordPageOverrideSettingField = value
            End Set
        End Property

        ''' <summary>
        ''' Set True on reading only when a changePasswordPageOverrideSetting element was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property changePasswordPageOverrideSettingSpecified() As Boolean
            Get
                Return Me.changePasswordPageOverrideSettingFieldSpecified
            End Get
            Set
                Me.changePasswordPageOverrideSettingFieldSpecified = value
            End Set
        End Property

        Public Property forgotPasswordPageOverrideSetting() As NetworkPageOverrideSetting
            Get
                Return Me.forgotPasswordPageOverrideSettingField
            End Get
            Set
                Me.forgotPasswordPageOverrideSettingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property forgotPasswordPageOverrideSettingSpecified() As Boolean
            Get
                Return Me.forgotPasswordPageOverrideSettingFieldSpecified
            End Get
            Set
                Me.forgotPasswordPageOverrideSettingFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Paired with homePageOverrideSettingSpecified under the same rule.
        ''' </summary>
        Public Property homePageOverrideSetting() As NetworkPageOverrideSetting
            Get
                Return Me.homePageOverrideSettingField
            End Get
            Set
                Me.homePageOverrideSettingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property homePageOverrideSettingSpecified() As Boolean
            Get
                Return Me.homePageOverrideSettingFieldSpecified
            End Get
            Set
                Me.homePageOverrideSettingFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Paired with loginPageOverrideSettingSpecified under the same rule.
        ''' </summary>
        Public Property loginPageOverrideSetting() As NetworkPageOverrideSetting
            Get
                Return Me.loginPageOverrideSettingField
            End Get
            Set
                Me.loginPageOverrideSettingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property loginPageOverrideSettingSpecified() As Boolean
            Get
                Return Me.loginPageOverrideSettingFieldSpecified
            End Get
            Set
                Me.loginPageOverrideSettingFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Paired with selfRegProfilePageOverrideSettingSpecified under the same rule.
        ''' </summary>
        Public Property selfRegProfilePageOverrideSetting() As NetworkPageOverrideSetting
            Get
                Return Me.selfRegProfilePageOverrideSettingField
            End Get
            Set
                Me.selfRegProfilePageOverrideSettingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property selfRegProfilePageOverrideSettingSpecified() As Boolean
            Get
                Return Me.selfRegProfilePageOverrideSettingFieldSpecified
            End Get
            Set
                Me.selfRegProfilePageOverrideSettingFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One audience entry. It pairs a criteria type enum, guarded by a Specified flag, with a
    ''' criteria value string and a setupName string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class RecommendationAudienceDetail

        Private audienceCriteriaTypeField As AudienceCriteriaType

        Private audienceCriteriaTypeFieldSpecified As Boolean

        Private audienceCriteriaValueField As String

        Private setupNameField As String

        ''' <summary>
        ''' Written only when audienceCriteriaTypeSpecified is True, so an entry can be sent with
        ''' just its value and name.
        ''' </summary>
        Public Property audienceCriteriaType() As AudienceCriteriaType
            Get
                Return Me.audienceCriteriaTypeField
            End Get
            Set
                Me.audienceCriteriaTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property audienceCriteriaTypeSpecified() As Boolean
            Get
                Return Me.audienceCriteriaTypeFieldSpecified
            End Get
            Set
                Me.audienceCriteriaTypeFieldSpecified = value
            End Set
        End Property

        Public Property audienceCriteriaValue() As String
            Get
                Return Me.audienceCriteriaValueField
            End Get
            Set
                Me.audienceCriteriaValueField = value
            End Set
        End Property

        ''' <summary>
        ''' Plain string. Nothing here checks uniqueness against other audience entries.
        ''' </summary>
        Public Property setupName() As String
            Get
                Return Me.setupNameField
            End Get
            Set
                Me.setupNameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One recommendation definition. Its text fields are strings, omitted when Nothing, and it
    ''' nests a list of scheduled recommendations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class RecommendationDefinitionDetail

        Private actionUrlField As String

        Private descriptionField As String

        Private linkTextField As String

        Private scheduledRecommendationsField() As ScheduledRecommendationDetail

        Private setupNameField As String

        Private titleField As String

        Public Property actionUrl() As String
            Get
                Return Me.actionUrlField
            End Get
            Set
                Me.actionUrlField = value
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

        Public Property linkText() As String
            Get
                Return Me.linkTextField
            End Get
            Set
                Me.linkTextField = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as a scheduledRecommendations wrapper holding scheduledRecommendationDetails
        ''' children. Nothing omits the wrapper, and IsNullable:=false skips Nothing entries.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("scheduledRecommendationDetails", IsNullable:=false)>  _
        Public Property scheduledRecommendations() As ScheduledRecommendationDetail()
            Get
                Return Me.scheduledRecommendationsField
            End Get
            Set
                Me.scheduledRecommendationsField = value
            End Set
        End Property

        Public Property setupName() As String
            Get
                Return Me.setupNameField
            End Get
            Set
                Me.setupNameField = value
            End Set
        End Property

        Public Property title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One scheduled recommendation. channel, enabled and rank each carry a Specified flag, and the
    ''' audience is referenced by a plain string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ScheduledRecommendationDetail

        Private channelField As RecommendationChannel

        Private channelFieldSpecified As Boolean

        Private enabledField As Boolean

        Private enabledFieldSpecified As Boolean

        Private rankField As Integer

        Private rankFieldSpecified As Boolean

        ''' <summary>
        ''' Kept as a string. No object link to a RecommendationAudienceDetail is held or checked
        ''' here.
        ''' </summary>
        Private recommendationAudienceField As String

        Public Property channel() As RecommendationChannel
            Get
                Return Me.channelField
            End Get
            Set
                Me.channelField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property channelSpecified() As Boolean
            Get
                Return Me.channelFieldSpecified
            End Get
            Set
                Me.channelFieldSpecified = value
            End Set
        End Property

        Public Property enabled() As Boolean
            Get
                Return Me.enabledField
            End Get
            Set
                Me.enabledField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enabledSpecified() As Boolean
            Get
                Return Me.enabledFieldSpecified
            End Get
            Set
                Me.enabledFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' For example, rank = 1 with rankSpecified = True writes a rank element holding 1. With
        ''' the flag False, no rank is sent, even though the field holds 1.
        ''' </summary>
        Public Property rank() As Integer
            Get
                Return Me.rankField
            End Get
            Set
                Me.rankField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rankSpecified() As Boolean
            Get
                Return Me.rankFieldSpecified
            End Get
            Set
                Me.rankFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written whenever it is not Nothing. The value is not compared with any audience
        ''' setupName.
        ''' </summary>
        Public Property recommendationAudience() As String
            Get
                Return Me.recommendationAudienceField
            End Get
            Set
                Me.recommendationAudienceField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One reputation level. The label and branding are omitted when Nothing, while lowerThreshold
    ''' is always written because it has no Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ReputationLevel

        Private brandingField As ReputationBranding

        Private labelField As String

        ''' <summary>
        ''' Double threshold. Because it has no presence flag, a level created without it goes out
        ''' with 0. The serializer formats it culture-invariantly, so 1.5 is written as "1.5" on any
        ''' locale.
        ''' </summary>
        Private lowerThresholdField As Double

        Public Property branding() As ReputationBranding
            Get
                Return Me.brandingField
            End Get
            Set
                Me.brandingField = value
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

        Public Property lowerThreshold() As Double
            Get
                Return Me.lowerThresholdField
            End Get
            Set
                Me.lowerThresholdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Branding for a level, holding only a smallImage string. The branding element is written only
    ''' when the level's branding reference is not Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ReputationBranding

        Private smallImageField As String

        Public Property smallImage() As String
            Get
                Return Me.smallImageField
            End Get
            Set
                Me.smallImageField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One points rule, pairing an event type name with a points value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ReputationPointsRule

        Private eventTypeField As String

        Private pointsField As Integer

        Public Property eventType() As String
            Get
                Return Me.eventTypeField
            End Get
            Set
                Me.eventTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Integer with no presence flag, so points is always written. A rule created without it
        ''' sends 0, and negative values pass through unchanged.
        ''' </summary>
        Public Property points() As Integer
            Get
                Return Me.pointsField
            End Get
            Set
                Me.pointsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Tab settings: two flattened string lists and one default tab name. Nothing here requires
    ''' defaultTab to appear in either list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class NetworkTabSet

        Private customTabField() As String

        Private defaultTabField As String

        Private standardTabField() As String

        ''' <summary>
        ''' Flattened array. Each entry becomes its own customTab element directly inside the tabs
        ''' element, with no wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("customTab")>  _
        Public Property customTab() As String()
            Get
                Return Me.customTabField
            End Get
            Set
                Me.customTabField = value
            End Set
        End Property

        ''' <summary>
        ''' Single string, written between the custom and standard tab elements because of
        ''' declaration order.
        ''' </summary>
        Public Property defaultTab() As String
            Get
                Return Me.defaultTabField
            End Get
            Set
                Me.defaultTabField = value
            End Set
        End Property

        ''' <summary>
        ''' Flattened like customTab. A Nothing array writes no standardTab elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("standardTab")>  _
        Public Property standardTab() As String()
            Get
                Return Me.standardTabField
            End Get
            Set
                Me.standardTabField = value
            End Set
        End Property
    End Class

End Namespace
