' Defines the XML-serializable model of case settings. CaseSettings, a Metadata subtype, holds
' strings, Booleans with Specified flags, an array of FeedItemSettings, and one
' EmailToCaseSettings and one WebToCaseSettings object; EmailToCaseSettings in turn holds an array
' of EmailToCaseRoutingAddress. Every property only reads or writes its private field, so the
' classes carry no logic and share no state, and an XmlSerializer walks from CaseSettings down
' into each child object and array entry. The rule callers must keep is the Specified pattern: a
' value-type property reaches the XML only when its Specified companion is True, so each such
' value must be assigned together with its flag.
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
    Partial Public Class CaseSettings
        Inherits Metadata
        
        ''' <summary>
        ''' String settings have no Specified partner because Nothing already means absent. A
        ''' Nothing string writes no element, while String.Empty writes an empty element, so
        ''' clearing a value to Nothing and clearing it to String.Empty give different output.
        ''' </summary>
        Private caseAssignNotificationTemplateField As String
        
        Private caseCloseNotificationTemplateField As String
        
        Private caseCommentNotificationTemplateField As String
        
        Private caseCreateNotificationTemplateField As String
        
        ''' <summary>
        ''' This array backs the unwrapped caseFeedItemSettings elements, and its entries are
        ''' written in the order they hold in the array.
        ''' </summary>
        Private caseFeedItemSettingsField() As FeedItemSettings
        
        Private closeCaseThroughStatusChangeField As Boolean
        
        ''' <summary>
        ''' Each Boolean field in this class comes with a FieldSpecified twin. Because a Boolean
        ''' defaults to False, the serializer could not otherwise tell an unset setting from one
        ''' that was explicitly turned off.
        ''' </summary>
        Private closeCaseThroughStatusChangeFieldSpecified As Boolean
        
        Private defaultCaseOwnerField As String
        
        Private defaultCaseOwnerTypeField As String
        
        Private defaultCaseUserField As String
        
        Private emailActionDefaultsHandlerClassField As String
        
        ''' <summary>
        ''' This is a nested settings object. Left as Nothing, it produces no emailToCase element at
        ''' all; when set, its own members are serialized inside that element by the same rules.
        ''' </summary>
        Private emailToCaseField As EmailToCaseSettings
        
        Private enableCaseFeedField As Boolean
        
        Private enableCaseFeedFieldSpecified As Boolean
        
        Private enableDraftEmailsField As Boolean
        
        Private enableDraftEmailsFieldSpecified As Boolean
        
        Private enableEarlyEscalationRuleTriggersField As Boolean
        
        Private enableEarlyEscalationRuleTriggersFieldSpecified As Boolean
        
        Private enableEmailActionDefaultsHandlerField As Boolean
        
        Private enableEmailActionDefaultsHandlerFieldSpecified As Boolean
        
        Private enableSuggestedArticlesApplicationField As Boolean
        
        Private enableSuggestedArticlesApplicationFieldSpecified As Boolean
        
        Private enableSuggestedArticlesCustomerPortalField As Boolean
        
        Private enableSuggestedArticlesCustomerPortalFieldSpecified As Boolean
        
        Private enableSuggestedArticlesPartnerPortalField As Boolean
        
        Private enableSuggestedArticlesPartnerPortalFieldSpecified As Boolean
        
        Private enableSuggestedSolutionsField As Boolean
        
        Private enableSuggestedSolutionsFieldSpecified As Boolean
        
        Private keepRecordTypeOnAssignmentRuleField As Boolean
        
        Private keepRecordTypeOnAssignmentRuleFieldSpecified As Boolean
        
        Private notifyContactOnCaseCommentField As Boolean
        
        Private notifyContactOnCaseCommentFieldSpecified As Boolean
        
        Private notifyDefaultCaseOwnerField As Boolean
        
        Private notifyDefaultCaseOwnerFieldSpecified As Boolean
        
        Private notifyOwnerOnCaseCommentField As Boolean
        
        Private notifyOwnerOnCaseCommentFieldSpecified As Boolean
        
        Private notifyOwnerOnCaseOwnerChangeField As Boolean
        
        Private notifyOwnerOnCaseOwnerChangeFieldSpecified As Boolean
        
        Private showEmailAttachmentsInCaseAttachmentsRLField As Boolean
        
        Private showEmailAttachmentsInCaseAttachmentsRLFieldSpecified As Boolean
        
        Private showFewerCloseActionsField As Boolean
        
        Private showFewerCloseActionsFieldSpecified As Boolean
        
        Private systemUserEmailField As String
        
        Private useSystemEmailAddressField As Boolean
        
        Private useSystemEmailAddressFieldSpecified As Boolean
        
        Private useSystemUserAsDefaultCaseUserField As Boolean
        
        Private useSystemUserAsDefaultCaseUserFieldSpecified As Boolean
        
        ''' <summary>
        ''' This field holds a reference to a separate WebToCaseSettings object. Two CaseSettings
        ''' can therefore share one instance, and a change made through either is seen by both.
        ''' </summary>
        Private webToCaseField As WebToCaseSettings
        
        Public Property caseAssignNotificationTemplate() As String
            Get
                Return Me.caseAssignNotificationTemplateField
            End Get
            Set
                Me.caseAssignNotificationTemplateField = value
            End Set
        End Property
        
        Public Property caseCloseNotificationTemplate() As String
            Get
                Return Me.caseCloseNotificationTemplateField
            End Get
            Set
                Me.caseCloseNotificationTemplateField = value
            End Set
        End Property
        
        Public Property caseCommentNotificationTemplate() As String
            Get
                Return Me.caseCommentNotificationTemplateField
            End Get
            Set
                Me.caseCommentNotificationTemplateField = value
            End Set
        End Property
        
        Public Property caseCreateNotificationTemplate() As String
            Get
                Return Me.caseCreateNotificationTemplateField
            End Get
            Set
                Me.caseCreateNotificationTemplateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each FeedItemSettings in the array becomes a sibling caseFeedItemSettings element: an
        ''' array of two entries gives two such elements, and Nothing gives none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("caseFeedItemSettings")>  _
        Public Property caseFeedItemSettings() As FeedItemSettings()
            Get
                Return Me.caseFeedItemSettingsField
            End Get
            Set
                Me.caseFeedItemSettingsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Pair this setter with closeCaseThroughStatusChangeSpecified = True; setting the value
        ''' alone changes nothing in the serialized output.
        ''' </summary>
        Public Property closeCaseThroughStatusChange() As Boolean
            Get
                Return Me.closeCaseThroughStatusChangeField
            End Get
            Set
                Me.closeCaseThroughStatusChangeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' After deserializing a document that has closeCaseThroughStatusChange false, this flag
        ''' returns True and the value returns False. For a document without that element, both
        ''' return False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property closeCaseThroughStatusChangeSpecified() As Boolean
            Get
                Return Me.closeCaseThroughStatusChangeFieldSpecified
            End Get
            Set
                Me.closeCaseThroughStatusChangeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' defaultCaseOwner and defaultCaseOwnerType are separate strings with no check tying them
        ''' together, so setting one leaves the other as it was.
        ''' </summary>
        Public Property defaultCaseOwner() As String
            Get
                Return Me.defaultCaseOwnerField
            End Get
            Set
                Me.defaultCaseOwnerField = value
            End Set
        End Property
        
        Public Property defaultCaseOwnerType() As String
            Get
                Return Me.defaultCaseOwnerTypeField
            End Get
            Set
                Me.defaultCaseOwnerTypeField = value
            End Set
        End Property
        
        Public Property defaultCaseUser() As String
            Get
                Return Me.defaultCaseUserField
            End Get
            Set
                Me.defaultCaseUserField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is a plain string. Nothing here checks it against enableEmailActionDefaultsHandler,
        ''' and each of the two is serialized independently.
        ''' </summary>
        Public Property emailActionDefaultsHandlerClass() As String
            Get
                Return Me.emailActionDefaultsHandlerClassField
            End Get
            Set
                Me.emailActionDefaultsHandlerClassField = value
            End Set
        End Property
        
        Public Property emailToCase() As EmailToCaseSettings
            Get
                Return Me.emailToCaseField
            End Get
            Set
                Me.emailToCaseField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting enableCaseFeed = True while enableCaseFeedSpecified is still False serializes no
        ''' enableCaseFeed element, so the True is silently dropped from the output.
        ''' </summary>
        Public Property enableCaseFeed() As Boolean
            Get
                Return Me.enableCaseFeedField
            End Get
            Set
                Me.enableCaseFeedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML itself. The serializer reads the flag when
        ''' writing, and assigns it when an enableCaseFeed element is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableCaseFeedSpecified() As Boolean
            Get
                Return Me.enableCaseFeedFieldSpecified
            End Get
            Set
                Me.enableCaseFeedFieldSpecified = value
            End Set
        End Property
        
        Public Property enableDraftEmails() As Boolean
            Get
                Return Me.enableDraftEmailsField
            End Get
            Set
                Me.enableDraftEmailsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting this to False removes enableDraftEmails from the output while keeping the stored
        ''' Boolean. A caller can thus send a subset of settings without resetting any values.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableDraftEmailsSpecified() As Boolean
            Get
                Return Me.enableDraftEmailsFieldSpecified
            End Get
            Set
                Me.enableDraftEmailsFieldSpecified = value
            End Set
        End Property
        
        Public Property enableEarlyEscalationRuleTriggers() As Boolean
            Get
                Return Me.enableEarlyEscalationRuleTriggersField
            End Get
            Set
                Me.enableEarlyEscalationRuleTriggersField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Specified flags are independent of one another; turning this one on affects only
        ''' enableEarlyEscalationRuleTriggers.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableEarlyEscalationRuleTriggersSpecified() As Boolean
            Get
                Return Me.enableEarlyEscalationRuleTriggersFieldSpecified
            End Get
            Set
                Me.enableEarlyEscalationRuleTriggersFieldSpecified = value
            End Set
        End Property
        
        Public Property enableEmailActionDefaultsHandler() As Boolean
            Get
                Return Me.enableEmailActionDefaultsHandlerField
            End Get
            Set
                Me.enableEmailActionDefaultsHandlerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This flag controls whether enableEmailActionDefaultsHandler is written. The
        ''' emailActionDefaultsHandlerClass string is emitted whenever it is not Nothing, regardless
        ''' of this flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableEmailActionDefaultsHandlerSpecified() As Boolean
            Get
                Return Me.enableEmailActionDefaultsHandlerFieldSpecified
            End Get
            Set
                Me.enableEmailActionDefaultsHandlerFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter stores only the value. Output also needs
        ''' enableSuggestedArticlesApplicationSpecified = True; otherwise a True set here never
        ''' appears in the serialized XML.
        ''' </summary>
        Public Property enableSuggestedArticlesApplication() As Boolean
            Get
                Return Me.enableSuggestedArticlesApplicationField
            End Get
            Set
                Me.enableSuggestedArticlesApplicationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The three enableSuggestedArticles settings each keep their own value and flag. Sending
        ''' all three as True means setting all three values and all three Specified properties.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableSuggestedArticlesApplicationSpecified() As Boolean
            Get
                Return Me.enableSuggestedArticlesApplicationFieldSpecified
            End Get
            Set
                Me.enableSuggestedArticlesApplicationFieldSpecified = value
            End Set
        End Property
        
        Public Property enableSuggestedArticlesCustomerPortal() As Boolean
            Get
                Return Me.enableSuggestedArticlesCustomerPortalField
            End Get
            Set
                Me.enableSuggestedArticlesCustomerPortalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableSuggestedArticlesCustomerPortalSpecified() As Boolean
            Get
                Return Me.enableSuggestedArticlesCustomerPortalFieldSpecified
            End Get
            Set
                Me.enableSuggestedArticlesCustomerPortalFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter returns the last stored value even when its flag is False. Code reading the
        ''' object in memory sees the value, while serialized copies do not.
        ''' </summary>
        Public Property enableSuggestedArticlesPartnerPortal() As Boolean
            Get
                Return Me.enableSuggestedArticlesPartnerPortalField
            End Get
            Set
                Me.enableSuggestedArticlesPartnerPortalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableSuggestedArticlesPartnerPortalSpecified() As Boolean
            Get
                Return Me.enableSuggestedArticlesPartnerPortalFieldSpecified
            End Get
            Set
                Me.enableSuggestedArticlesPartnerPortalFieldSpecified = value
            End Set
        End Property
        
        Public Property enableSuggestedSolutions() As Boolean
            Get
                Return Me.enableSuggestedSolutionsField
            End Get
            Set
                Me.enableSuggestedSolutionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Every Specified flag starts as False. A freshly created CaseSettings serialized as is
        ''' therefore writes none of the Boolean settings declared in this class.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableSuggestedSolutionsSpecified() As Boolean
            Get
                Return Me.enableSuggestedSolutionsFieldSpecified
            End Get
            Set
                Me.enableSuggestedSolutionsFieldSpecified = value
            End Set
        End Property
        
        Public Property keepRecordTypeOnAssignmentRule() As Boolean
            Get
                Return Me.keepRecordTypeOnAssignmentRuleField
            End Get
            Set
                Me.keepRecordTypeOnAssignmentRuleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' After reading a document, this flag tells whether keepRecordTypeOnAssignmentRule was
        ''' present in it. Code that merges settings can use it to skip values the source never
        ''' held.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property keepRecordTypeOnAssignmentRuleSpecified() As Boolean
            Get
                Return Me.keepRecordTypeOnAssignmentRuleFieldSpecified
            End Get
            Set
                Me.keepRecordTypeOnAssignmentRuleFieldSpecified = value
            End Set
        End Property
        
        Public Property notifyContactOnCaseComment() As Boolean
            Get
                Return Me.notifyContactOnCaseCommentField
            End Get
            Set
                Me.notifyContactOnCaseCommentField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like every flag here, this one has a public getter and setter, so callers, not the
        ''' class, keep it consistent with notifyContactOnCaseComment.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property notifyContactOnCaseCommentSpecified() As Boolean
            Get
                Return Me.notifyContactOnCaseCommentFieldSpecified
            End Get
            Set
                Me.notifyContactOnCaseCommentFieldSpecified = value
            End Set
        End Property
        
        Public Property notifyDefaultCaseOwner() As Boolean
            Get
                Return Me.notifyDefaultCaseOwnerField
            End Get
            Set
                Me.notifyDefaultCaseOwnerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No rule links notifyDefaultCaseOwner to defaultCaseOwner. The Boolean may be written
        ''' while the owner string is Nothing, and the reverse is also possible.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property notifyDefaultCaseOwnerSpecified() As Boolean
            Get
                Return Me.notifyDefaultCaseOwnerFieldSpecified
            End Get
            Set
                Me.notifyDefaultCaseOwnerFieldSpecified = value
            End Set
        End Property
        
        Public Property notifyOwnerOnCaseComment() As Boolean
            Get
                Return Me.notifyOwnerOnCaseCommentField
            End Get
            Set
                Me.notifyOwnerOnCaseCommentField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With notifyOwnerOnCaseComment = True and this flag True, the output has a
        ''' notifyOwnerOnCaseComment element set to true. Flipping only this flag to False drops
        ''' that element but leaves the True in memory.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property notifyOwnerOnCaseCommentSpecified() As Boolean
            Get
                Return Me.notifyOwnerOnCaseCommentFieldSpecified
            End Get
            Set
                Me.notifyOwnerOnCaseCommentFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' This setting is independent of notifyOwnerOnCaseComment; both Specified flags must be
        ''' set if both settings are to be sent.
        ''' </summary>
        Public Property notifyOwnerOnCaseOwnerChange() As Boolean
            Get
                Return Me.notifyOwnerOnCaseOwnerChangeField
            End Get
            Set
                Me.notifyOwnerOnCaseOwnerChangeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property notifyOwnerOnCaseOwnerChangeSpecified() As Boolean
            Get
                Return Me.notifyOwnerOnCaseOwnerChangeFieldSpecified
            End Get
            Set
                Me.notifyOwnerOnCaseOwnerChangeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property name itself is the XML element name. Renaming this property would change
        ''' the element name unless an XmlElement name were added.
        ''' </summary>
        Public Property showEmailAttachmentsInCaseAttachmentsRL() As Boolean
            Get
                Return Me.showEmailAttachmentsInCaseAttachmentsRLField
            End Get
            Set
                Me.showEmailAttachmentsInCaseAttachmentsRLField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showEmailAttachmentsInCaseAttachmentsRLSpecified() As Boolean
            Get
                Return Me.showEmailAttachmentsInCaseAttachmentsRLFieldSpecified
            End Get
            Set
                Me.showEmailAttachmentsInCaseAttachmentsRLFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' With its flag False, a serialized copy has no showFewerCloseActions element. Reading
        ''' that copy back gives False for both the value and the flag.
        ''' </summary>
        Public Property showFewerCloseActions() As Boolean
            Get
                Return Me.showFewerCloseActionsField
            End Get
            Set
                Me.showFewerCloseActionsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showFewerCloseActionsSpecified() As Boolean
            Get
                Return Me.showFewerCloseActionsFieldSpecified
            End Get
            Set
                Me.showFewerCloseActionsFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' systemUserEmail is a free-form string and no format is checked here. Any text set is
        ''' written as is, with XML special characters escaped by the serializer.
        ''' </summary>
        Public Property systemUserEmail() As String
            Get
                Return Me.systemUserEmailField
            End Get
            Set
                Me.systemUserEmailField = value
            End Set
        End Property
        
        ''' <summary>
        ''' useSystemEmailAddress and systemUserEmail are independent; nothing here requires the
        ''' string to be set when the Boolean is True.
        ''' </summary>
        Public Property useSystemEmailAddress() As Boolean
            Get
                Return Me.useSystemEmailAddressField
            End Get
            Set
                Me.useSystemEmailAddressField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property useSystemEmailAddressSpecified() As Boolean
            Get
                Return Me.useSystemEmailAddressFieldSpecified
            End Get
            Set
                Me.useSystemEmailAddressFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' useSystemUserAsDefaultCaseUser and defaultCaseUser are kept independently, and nothing
        ''' here makes one take precedence over the other.
        ''' </summary>
        Public Property useSystemUserAsDefaultCaseUser() As Boolean
            Get
                Return Me.useSystemUserAsDefaultCaseUserField
            End Get
            Set
                Me.useSystemUserAsDefaultCaseUserField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is the last Boolean and flag pair in CaseSettings. A round trip through
        ''' XmlSerializer preserves each flag, because on read the flag is set from whether its
        ''' element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property useSystemUserAsDefaultCaseUserSpecified() As Boolean
            Get
                Return Me.useSystemUserAsDefaultCaseUserFieldSpecified
            End Get
            Set
                Me.useSystemUserAsDefaultCaseUserFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter returns the stored reference itself. Changes made through the returned object
        ''' therefore alter this CaseSettings without any call to the setter.
        ''' </summary>
        Public Property webToCase() As WebToCaseSettings
            Get
                Return Me.webToCaseField
            End Get
            Set
                Me.webToCaseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class FeedItemSettings
        
        ''' <summary>
        ''' FeedItemSettings is one entry of CaseSettings.caseFeedItemSettings. It has no base class
        ''' and holds one Integer, one Boolean and two enum settings.
        ''' </summary>
        Private characterLimitField As Integer
        
        ''' <summary>
        ''' An Integer defaults to 0, so this flag is what separates a limit of 0 that was set from
        ''' no limit at all. characterLimit = 0 with the flag True writes 0; with the flag False, it
        ''' writes nothing.
        ''' </summary>
        Private characterLimitFieldSpecified As Boolean
        
        Private collapseThreadField As Boolean
        
        Private collapseThreadFieldSpecified As Boolean
        
        ''' <summary>
        ''' This enum setting is written as its enum member's XML name. Reading text that matches no
        ''' member makes deserialization fail.
        ''' </summary>
        Private displayFormatField As FeedItemDisplayFormat
        
        Private displayFormatFieldSpecified As Boolean
        
        ''' <summary>
        ''' feedItemType has no Specified partner, so it is always serialized. An entry created
        ''' without setting it carries whatever value the enum has by default.
        ''' </summary>
        Private feedItemTypeField As FeedItemType
        
        Public Property characterLimit() As Integer
            Get
                Return Me.characterLimitField
            End Get
            Set
                Me.characterLimitField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting characterLimit = 500 while characterLimitSpecified stays False drops the value
        ''' from the output; setting the flag True sends 500.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property characterLimitSpecified() As Boolean
            Get
                Return Me.characterLimitFieldSpecified
            End Get
            Set
                Me.characterLimitFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' An explicit false and an omitted collapseThread look the same in memory, since both are
        ''' False, unless collapseThreadSpecified is checked.
        ''' </summary>
        Public Property collapseThread() As Boolean
            Get
                Return Me.collapseThreadField
            End Get
            Set
                Me.collapseThreadField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property collapseThreadSpecified() As Boolean
            Get
                Return Me.collapseThreadFieldSpecified
            End Get
            Set
                Me.collapseThreadFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning displayFormat does not set displayFormatSpecified; both must be assigned for
        ''' the value to reach the XML.
        ''' </summary>
        Public Property displayFormat() As FeedItemDisplayFormat
            Get
                Return Me.displayFormatField
            End Get
            Set
                Me.displayFormatField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With this flag False, an unset displayFormat is simply left out instead of being sent
        ''' with its default enum value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property displayFormatSpecified() As Boolean
            Get
                Return Me.displayFormatFieldSpecified
            End Get
            Set
                Me.displayFormatFieldSpecified = value
            End Set
        End Property
        
        Public Property feedItemType() As FeedItemType
            Get
                Return Me.feedItemTypeField
            End Get
            Set
                Me.feedItemTypeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class EmailToCaseSettings
        
        ''' <summary>
        ''' EmailToCaseSettings is reached through CaseSettings.emailToCase. It holds Boolean and
        ''' enum settings, each with a Specified flag, plus an array of routing addresses.
        ''' </summary>
        Private enableE2CSourceTrackingField As Boolean
        
        Private enableE2CSourceTrackingFieldSpecified As Boolean
        
        Private enableEmailToCaseField As Boolean
        
        Private enableEmailToCaseFieldSpecified As Boolean
        
        Private enableHtmlEmailField As Boolean
        
        Private enableHtmlEmailFieldSpecified As Boolean
        
        Private enableOnDemandEmailToCaseField As Boolean
        
        Private enableOnDemandEmailToCaseFieldSpecified As Boolean
        
        Private enableThreadIDInBodyField As Boolean
        
        Private enableThreadIDInBodyFieldSpecified As Boolean
        
        Private enableThreadIDInSubjectField As Boolean
        
        Private enableThreadIDInSubjectFieldSpecified As Boolean
        
        Private notifyOwnerOnNewCaseEmailField As Boolean
        
        Private notifyOwnerOnNewCaseEmailFieldSpecified As Boolean
        
        ''' <summary>
        ''' overEmailLimitAction and unauthorizedSenderAction share the
        ''' EmailToCaseOnFailureActionType enum but are stored and flagged separately, so either can
        ''' be sent without the other.
        ''' </summary>
        Private overEmailLimitActionField As EmailToCaseOnFailureActionType
        
        Private overEmailLimitActionFieldSpecified As Boolean
        
        Private preQuoteSignatureField As Boolean
        
        Private preQuoteSignatureFieldSpecified As Boolean
        
        ''' <summary>
        ''' routingAddresses is the only member of this class without a Specified flag; being a
        ''' reference array, it is omitted while it is Nothing.
        ''' </summary>
        Private routingAddressesField() As EmailToCaseRoutingAddress
        
        Private unauthorizedSenderActionField As EmailToCaseOnFailureActionType
        
        Private unauthorizedSenderActionFieldSpecified As Boolean
        
        Public Property enableE2CSourceTracking() As Boolean
            Get
                Return Me.enableE2CSourceTrackingField
            End Get
            Set
                Me.enableE2CSourceTrackingField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A document listing only enableEmailToCase as true deserializes to enableEmailToCase True
        ''' with its flag True. This flag and every other flag in the object stay False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableE2CSourceTrackingSpecified() As Boolean
            Get
                Return Me.enableE2CSourceTrackingFieldSpecified
            End Get
            Set
                Me.enableE2CSourceTrackingFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' With enableEmailToCase = True and its flag True, the emailToCase element gets an
        ''' enableEmailToCase child set to true. The enclosing element exists only when
        ''' CaseSettings.emailToCase is not Nothing.
        ''' </summary>
        Public Property enableEmailToCase() As Boolean
            Get
                Return Me.enableEmailToCaseField
            End Get
            Set
                Me.enableEmailToCaseField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableEmailToCaseSpecified() As Boolean
            Get
                Return Me.enableEmailToCaseFieldSpecified
            End Get
            Set
                Me.enableEmailToCaseFieldSpecified = value
            End Set
        End Property
        
        Public Property enableHtmlEmail() As Boolean
            Get
                Return Me.enableHtmlEmailField
            End Get
            Set
                Me.enableHtmlEmailField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableHtmlEmailSpecified() As Boolean
            Get
                Return Me.enableHtmlEmailFieldSpecified
            End Get
            Set
                Me.enableHtmlEmailFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' enableOnDemandEmailToCase and enableEmailToCase are separate pairs, and nothing here
        ''' makes one depend on the other.
        ''' </summary>
        Public Property enableOnDemandEmailToCase() As Boolean
            Get
                Return Me.enableOnDemandEmailToCaseField
            End Get
            Set
                Me.enableOnDemandEmailToCaseField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableOnDemandEmailToCaseSpecified() As Boolean
            Get
                Return Me.enableOnDemandEmailToCaseFieldSpecified
            End Get
            Set
                Me.enableOnDemandEmailToCaseFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' enableThreadIDInBody and enableThreadIDInSubject are independent pairs. Both may be True
        ''' at once, and nothing here requires either of them to be set.
        ''' </summary>
        Public Property enableThreadIDInBody() As Boolean
            Get
                Return Me.enableThreadIDInBodyField
            End Get
            Set
                Me.enableThreadIDInBodyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableThreadIDInBodySpecified() As Boolean
            Get
                Return Me.enableThreadIDInBodyFieldSpecified
            End Get
            Set
                Me.enableThreadIDInBodyFieldSpecified = value
            End Set
        End Property
        
        Public Property enableThreadIDInSubject() As Boolean
            Get
                Return Me.enableThreadIDInSubjectField
            End Get
            Set
                Me.enableThreadIDInSubjectField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableThreadIDInSubjectSpecified() As Boolean
            Get
                Return Me.enableThreadIDInSubjectFieldSpecified
            End Get
            Set
                Me.enableThreadIDInSubjectFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' notifyOwnerOnNewCaseEmail belongs to this nested object and is stored apart from the
        ''' notify settings held directly on CaseSettings.
        ''' </summary>
        Public Property notifyOwnerOnNewCaseEmail() As Boolean
            Get
                Return Me.notifyOwnerOnNewCaseEmailField
            End Get
            Set
                Me.notifyOwnerOnNewCaseEmailField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property notifyOwnerOnNewCaseEmailSpecified() As Boolean
            Get
                Return Me.notifyOwnerOnNewCaseEmailFieldSpecified
            End Get
            Set
                Me.notifyOwnerOnNewCaseEmailFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' When overEmailLimitActionSpecified is True, the enum is written as its member's XML
        ''' name. When the flag is False, the stored value stays in memory but is not sent.
        ''' </summary>
        Public Property overEmailLimitAction() As EmailToCaseOnFailureActionType
            Get
                Return Me.overEmailLimitActionField
            End Get
            Set
                Me.overEmailLimitActionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property overEmailLimitActionSpecified() As Boolean
            Get
                Return Me.overEmailLimitActionFieldSpecified
            End Get
            Set
                Me.overEmailLimitActionFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' preQuoteSignature uses the usual pair. An unset pair serializes as nothing, and
        ''' deserializing from nothing gives False for both the value and the flag.
        ''' </summary>
        Public Property preQuoteSignature() As Boolean
            Get
                Return Me.preQuoteSignatureField
            End Get
            Set
                Me.preQuoteSignatureField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property preQuoteSignatureSpecified() As Boolean
            Get
                Return Me.preQuoteSignatureFieldSpecified
            End Get
            Set
                Me.preQuoteSignatureFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each routing address becomes its own routingAddresses element inside the emailToCase
        ''' element, so three addresses produce three sibling elements in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("routingAddresses")>  _
        Public Property routingAddresses() As EmailToCaseRoutingAddress()
            Get
                Return Me.routingAddressesField
            End Get
            Set
                Me.routingAddressesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This setting is separate from overEmailLimitAction. Copying one value into the other
        ''' requires copying the Specified flag too, or the copied value is not sent.
        ''' </summary>
        Public Property unauthorizedSenderAction() As EmailToCaseOnFailureActionType
            Get
                Return Me.unauthorizedSenderActionField
            End Get
            Set
                Me.unauthorizedSenderActionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property unauthorizedSenderActionSpecified() As Boolean
            Get
                Return Me.unauthorizedSenderActionFieldSpecified
            End Get
            Set
                Me.unauthorizedSenderActionFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class EmailToCaseRoutingAddress
        
        ''' <summary>
        ''' EmailToCaseRoutingAddress describes one entry of EmailToCaseSettings.routingAddresses.
        ''' Its enum and Boolean members need their Specified flags set, while its strings are sent
        ''' whenever they are not Nothing.
        ''' </summary>
        Private addressTypeField As EmailToCaseRoutingAddressType
        
        Private addressTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' authorizedSenders is a single string, not an array. Whatever text the caller puts in is
        ''' kept and written as is, with no splitting done here.
        ''' </summary>
        Private authorizedSendersField As String
        
        Private caseOriginField As String
        
        Private caseOwnerField As String
        
        Private caseOwnerTypeField As String
        
        Private casePriorityField As String
        
        Private createTaskField As Boolean
        
        Private createTaskFieldSpecified As Boolean
        
        Private emailAddressField As String
        
        Private emailServicesAddressField As String
        
        ''' <summary>
        ''' isVerified is stored like any other flag. Reading a document copies whatever value it
        ''' held, and the object does not compute this value.
        ''' </summary>
        Private isVerifiedField As Boolean
        
        Private isVerifiedFieldSpecified As Boolean
        
        Private routingNameField As String
        
        Private saveEmailHeadersField As Boolean
        
        Private saveEmailHeadersFieldSpecified As Boolean
        
        ''' <summary>
        ''' createTask and taskStatus are stored separately. taskStatus is written whenever it is
        ''' not Nothing, even if createTask is False or not specified.
        ''' </summary>
        Private taskStatusField As String
        
        Public Property addressType() As EmailToCaseRoutingAddressType
            Get
                Return Me.addressTypeField
            End Get
            Set
                Me.addressTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' If addressType is assigned but addressTypeSpecified stays False, the address is
        ''' serialized with no addressType element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property addressTypeSpecified() As Boolean
            Get
                Return Me.addressTypeFieldSpecified
            End Get
            Set
                Me.addressTypeFieldSpecified = value
            End Set
        End Property
        
        Public Property authorizedSenders() As String
            Get
                Return Me.authorizedSendersField
            End Get
            Set
                Me.authorizedSendersField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each array entry carries its own caseOrigin, so two routing addresses may hold different
        ''' values.
        ''' </summary>
        Public Property caseOrigin() As String
            Get
                Return Me.caseOriginField
            End Get
            Set
                Me.caseOriginField = value
            End Set
        End Property
        
        ''' <summary>
        ''' caseOwner and caseOwnerType are separate strings. Either may be Nothing, in which case
        ''' only that element is left out.
        ''' </summary>
        Public Property caseOwner() As String
            Get
                Return Me.caseOwnerField
            End Get
            Set
                Me.caseOwnerField = value
            End Set
        End Property
        
        Public Property caseOwnerType() As String
            Get
                Return Me.caseOwnerTypeField
            End Get
            Set
                Me.caseOwnerTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' casePriority is a string, not an enum, so any text is accepted here and written as is.
        ''' </summary>
        Public Property casePriority() As String
            Get
                Return Me.casePriorityField
            End Get
            Set
                Me.casePriorityField = value
            End Set
        End Property
        
        Public Property createTask() As Boolean
            Get
                Return Me.createTaskField
            End Get
            Set
                Me.createTaskField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property createTaskSpecified() As Boolean
            Get
                Return Me.createTaskFieldSpecified
            End Get
            Set
                Me.createTaskFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' emailAddress and emailServicesAddress are two separate strings, and nothing here derives
        ''' one from the other.
        ''' </summary>
        Public Property emailAddress() As String
            Get
                Return Me.emailAddressField
            End Get
            Set
                Me.emailAddressField = value
            End Set
        End Property
        
        Public Property emailServicesAddress() As String
            Get
                Return Me.emailServicesAddressField
            End Get
            Set
                Me.emailServicesAddressField = value
            End Set
        End Property
        
        Public Property isVerified() As Boolean
            Get
                Return Me.isVerifiedField
            End Get
            Set
                Me.isVerifiedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isVerifiedSpecified() As Boolean
            Get
                Return Me.isVerifiedFieldSpecified
            End Get
            Set
                Me.isVerifiedFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing here checks that routingName is unique across the routingAddresses array, so
        ''' duplicates are kept and serialized.
        ''' </summary>
        Public Property routingName() As String
            Get
                Return Me.routingNameField
            End Get
            Set
                Me.routingNameField = value
            End Set
        End Property
        
        Public Property saveEmailHeaders() As Boolean
            Get
                Return Me.saveEmailHeadersField
            End Get
            Set
                Me.saveEmailHeadersField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property saveEmailHeadersSpecified() As Boolean
            Get
                Return Me.saveEmailHeadersFieldSpecified
            End Get
            Set
                Me.saveEmailHeadersFieldSpecified = value
            End Set
        End Property
        
        Public Property taskStatus() As String
            Get
                Return Me.taskStatusField
            End Get
            Set
                Me.taskStatusField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class WebToCaseSettings
        
        ''' <summary>
        ''' WebToCaseSettings is reached through CaseSettings.webToCase. Its caseOrigin is a
        ''' different field from EmailToCaseRoutingAddress.caseOrigin, so the two may hold different
        ''' values.
        ''' </summary>
        Private caseOriginField As String
        
        Private defaultResponseTemplateField As String
        
        Private enableWebToCaseField As Boolean
        
        Private enableWebToCaseFieldSpecified As Boolean
        
        Public Property caseOrigin() As String
            Get
                Return Me.caseOriginField
            End Get
            Set
                Me.caseOriginField = value
            End Set
        End Property
        
        ''' <summary>
        ''' defaultResponseTemplate is independent of enableWebToCase and is written whenever it is
        ''' not Nothing.
        ''' </summary>
        Public Property defaultResponseTemplate() As String
            Get
                Return Me.defaultResponseTemplateField
            End Get
            Set
                Me.defaultResponseTemplateField = value
            End Set
        End Property
        
        Public Property enableWebToCase() As Boolean
            Get
                Return Me.enableWebToCaseField
            End Get
            Set
                Me.enableWebToCaseField = value
            End Set
        End Property
        
        ''' <summary>
        ''' enableWebToCase needs this flag set to True to appear in the output. Both start False,
        ''' so a new WebToCaseSettings serializes with only its strings that are not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableWebToCaseSpecified() As Boolean
            Get
                Return Me.enableWebToCaseFieldSpecified
            End Get
            Set
                Me.enableWebToCaseFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
