' Plain data classes that XmlSerializer turns into and out of elements of the metadata SOAP
' namespace set on each class, covering matching rules, marketing items, managed topics, and live
' chat and messaging configuration. Every class keeps its values in private fields behind
' pass-through properties that neither validate nor copy, so what a caller sets is exactly what
' gets written. Optional value-type members are paired with an XmlIgnore'd Boolean ending in
' Specified, which the serializer reads to decide whether the element is emitted and sets to True
' when it reads one. Container classes hold arrays of item classes, which nest further, as in
' MatchingRules to MatchingRule to MatchingRuleItem.
Namespace SalesforceMetaData_39

    ''' <summary>
    ''' MatchingRules adds one member to what Metadata carries: the list of rules, written as
    ''' repeated elements rather than a wrapped list, so in the XML it is the inherited content plus
    ''' a run of matchingRules elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class MatchingRules
        Inherits Metadata

        ''' <summary>
        ''' Starts as Nothing, and a Nothing or empty array produces no matchingRules elements, so
        ''' code that reads this property must allow for Nothing before indexing or looping.
        ''' </summary>
        Private matchingRulesField() As MatchingRule

        ''' <summary>
        ''' XmlElement flattens the array: with two rules the parent gets two sibling matchingRules
        ''' elements and no enclosing list element, and when reading, each such element becomes one
        ''' entry in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("matchingRules")> _
        Public Property matchingRules() As MatchingRule()
            Get
                ' Hands back the stored array itself, not a copy, so replacing an item through the
                ' returned array changes this object's content directly.
                Return Me.matchingRulesField
            End Get
            Set(ByVal value As MatchingRule())
                Me.matchingRulesField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One matching rule: label and description text, an optional boolean filter, a status, and the
    ''' field comparisons in matchingRuleItems; the class stores these side by side and checks
    ''' nothing about how they relate. Serializable also lets binary serialization copy its private
    ''' fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class MatchingRule
        Inherits Metadata

        ''' <summary>
        ''' Free text held as given; nothing here parses it or confirms that it refers only to items
        ''' present in matchingRuleItems, and a Nothing value is simply left out of the XML.
        ''' </summary>
        Private booleanFilterField As String

        Private descriptionField As String

        Private labelField As String

        ''' <summary>
        ''' Ordered list of field comparisons; the array order is the order in which elements are
        ''' written, and also the order in which they are read back.
        ''' </summary>
        Private matchingRuleItemsField() As MatchingRuleItem

        Private ruleStatusField As MatchingRuleStatus

        Public Property booleanFilter() As String
            Get
                Return Me.booleanFilterField
            End Get
            Set(ByVal value As String)
                Me.booleanFilterField = value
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
        ''' Uses the same flat XmlElement mapping as MatchingRules: a rule holding three items
        ''' writes three sibling matchingRuleItems elements inside the rule element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("matchingRuleItems")> _
        Public Property matchingRuleItems() As MatchingRuleItem()
            Get
                Return Me.matchingRuleItemsField
            End Get
            Set(ByVal value As MatchingRuleItem())
                Me.matchingRuleItemsField = value
            End Set
        End Property

        ''' <summary>
        ''' ruleStatus has no Specified partner, so it is written on every serialization; a rule
        ''' never given a status still emits the enum's default value rather than omitting the
        ''' element.
        ''' </summary>
        Public Property ruleStatus() As MatchingRuleStatus
            Get
                Return Me.ruleStatusField
            End Get
            Set(ByVal value As MatchingRuleStatus)
                Me.ruleStatusField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A single field comparison inside a MatchingRule; unlike the other classes here it has no
    ''' Inherits clause, so it carries only the members declared below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class MatchingRuleItem

        Private blankValueBehaviorField As BlankValueBehavior

        ''' <summary>
        ''' XmlSerializer reads this flag through the blankValueBehaviorSpecified property; while it
        ''' is False, the blankValueBehavior element is left out no matter what the enum field
        ''' holds.
        ''' </summary>
        Private blankValueBehaviorFieldSpecified As Boolean

        Private fieldNameField As String

        Private matchingMethodField As MatchingMethod

        Public Property blankValueBehavior() As BlankValueBehavior
            Get
                Return Me.blankValueBehaviorField
            End Get
            Set(ByVal value As BlankValueBehavior)
                ' Setting the enum does not set its flag; to emit a chosen behavior, a caller must
                ' also set blankValueBehaviorSpecified to True.
                Me.blankValueBehaviorField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag from becoming an element of its own; the serializer still pairs
        ''' it with blankValueBehavior by the Specified suffix, checks it before writing and sets it
        ''' to True after reading that element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property blankValueBehaviorSpecified() As Boolean
            Get
                Return Me.blankValueBehaviorFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.blankValueBehaviorFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A plain string with no check against any object's fields; Nothing omits the element.
        ''' </summary>
        Public Property fieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set(ByVal value As String)
                Me.fieldNameField = value
            End Set
        End Property

        ''' <summary>
        ''' matchingMethod has no Specified partner, so unlike blankValueBehavior it is written
        ''' every time, with the enum's default value if it was never assigned.
        ''' </summary>
        Public Property matchingMethod() As MatchingMethod
            Get
                Return Me.matchingMethodField
            End Get
            Set(ByVal value As MatchingMethod)
                Me.matchingMethodField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A marketing resource type described only by four strings; each one that is Nothing is
    ''' omitted from the output and an empty string writes an empty element, so only assigned values
    ''' appear.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class MarketingResourceType
        Inherits Metadata

        Private descriptionField As String

        Private masterLabelField As String

        Private objectField As String

        Private providerField As String

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(ByVal value As String)
                Me.descriptionField = value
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

        ''' <summary>
        ''' The brackets escape the Visual Basic keyword Object so the property can be named object;
        ''' XmlSerializer uses the name without brackets, so the XML element is object.
        ''' </summary>
        Public Property [object]() As String
            Get
                Return Me.objectField
            End Get
            Set(ByVal value As String)
                Me.objectField = value
            End Set
        End Property

        Public Property provider() As String
            Get
                Return Me.providerField
            End Get
            Set(ByVal value As String)
                Me.providerField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Holds a single Boolean with no Specified partner, so even a newly created instance
    ''' serializes with enableMarketingAction written as false; MacroSettings below takes the
    ''' opposite approach, where the Boolean can be left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class MarketingActionSettings
        Inherits Metadata

        Private enableMarketingActionField As Boolean

        Public Property enableMarketingAction() As Boolean
            Get
                Return Me.enableMarketingActionField
            End Get
            Set(ByVal value As Boolean)
                Me.enableMarketingActionField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Container for topic entries; its only member of its own is the flat managedTopic array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class ManagedTopics
        Inherits Metadata

        Private managedTopicField() As ManagedTopic

        ''' <summary>
        ''' Each ManagedTopic in the array becomes one sibling managedTopic element with no wrapper,
        ''' and a Nothing array writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("managedTopic")> _
        Public Property managedTopic() As ManagedTopic()
            Get
                Return Me.managedTopicField
            End Get
            Set(ByVal value As ManagedTopic())
                Me.managedTopicField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One managed topic entry; parentName and position are stored as given, and nothing here
    ''' checks that parentName names another entry or that positions are unique.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class ManagedTopic
        Inherits Metadata

        Private managedTopicTypeField As String

        Private nameField As String

        Private parentNameField As String

        ''' <summary>
        ''' position has no Specified partner, so an unset topic serializes as position 0 and reads
        ''' back the same as a topic deliberately placed at 0.
        ''' </summary>
        Private positionField As Integer

        Private topicDescriptionField As String

        ''' <summary>
        ''' A plain string rather than an enum, so any value passes through unchecked.
        ''' </summary>
        Public Property managedTopicType() As String
            Get
                Return Me.managedTopicTypeField
            End Get
            Set(ByVal value As String)
                Me.managedTopicTypeField = value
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

        Public Property parentName() As String
            Get
                Return Me.parentNameField
            End Get
            Set(ByVal value As String)
                Me.parentNameField = value
            End Set
        End Property

        Public Property position() As Integer
            Get
                Return Me.positionField
            End Get
            Set(ByVal value As Integer)
                Me.positionField = value
            End Set
        End Property

        Public Property topicDescription() As String
            Get
                Return Me.topicDescriptionField
            End Get
            Set(ByVal value As String)
                Me.topicDescriptionField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Settings object with one optional Boolean; because of its Specified partner, a fresh
    ''' instance serializes with no enableAdvancedSearch element at all.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class MacroSettings
        Inherits Metadata

        Private enableAdvancedSearchField As Boolean

        ''' <summary>
        ''' Starts False. For example, setting enableAdvancedSearch = True while leaving this False
        ''' still omits the element; both must be True for a true value to be written.
        ''' </summary>
        Private enableAdvancedSearchFieldSpecified As Boolean

        Public Property enableAdvancedSearch() As Boolean
            Get
                Return Me.enableAdvancedSearchField
            End Get
            Set(ByVal value As Boolean)
                Me.enableAdvancedSearchField = value
            End Set
        End Property

        ''' <summary>
        ''' Kept out of the XML by XmlIgnore; the serializer uses it only to decide whether
        ''' enableAdvancedSearch is written, and sets it when reading that element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property enableAdvancedSearchSpecified() As Boolean
            Get
                Return Me.enableAdvancedSearchFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableAdvancedSearchFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Same single-optional-Boolean layout as MacroSettings, here for enableLiveMessage.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class LiveMessageSettings
        Inherits Metadata

        Private enableLiveMessageField As Boolean

        ''' <summary>
        ''' Both this flag and enableLiveMessage start False, so writing an explicit false requires
        ''' setting this flag to True; otherwise the element is absent rather than false.
        ''' </summary>
        Private enableLiveMessageFieldSpecified As Boolean

        Public Property enableLiveMessage() As Boolean
            Get
                Return Me.enableLiveMessageField
            End Get
            Set(ByVal value As Boolean)
                Me.enableLiveMessageField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property enableLiveMessageSpecified() As Boolean
            Get
                Return Me.enableLiveMessageFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableLiveMessageFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A sensitive-data rule made of a pattern, a replacement, an action type and an enforcement
    ''' value; none of its members has a Specified partner, so every value-type member is written on
    ''' each save.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class LiveChatSensitiveDataRule
        Inherits Metadata

        Private actionTypeField As SensitiveDataActionType

        Private descriptionField As String

        ''' <summary>
        ''' Raw Integer passed through unchanged; no range or allowed-value check happens here, and
        ''' an unset rule writes 0.
        ''' </summary>
        Private enforceOnField As Integer

        Private isEnabledField As Boolean

        ''' <summary>
        ''' Stored verbatim; nothing here compiles or tests the pattern, so this class does not
        ''' reject a malformed value.
        ''' </summary>
        Private patternField As String

        ''' <summary>
        ''' Kept separately from pattern; Nothing omits the element even when a pattern is set.
        ''' </summary>
        Private replacementField As String

        Public Property actionType() As SensitiveDataActionType
            Get
                Return Me.actionTypeField
            End Get
            Set(ByVal value As SensitiveDataActionType)
                Me.actionTypeField = value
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

        Public Property enforceOn() As Integer
            Get
                Return Me.enforceOnField
            End Get
            Set(ByVal value As Integer)
                Me.enforceOnField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as false when never assigned, so a new rule serializes as disabled rather than
        ''' without the element.
        ''' </summary>
        Public Property isEnabled() As Boolean
            Get
                Return Me.isEnabledField
            End Get
            Set(ByVal value As Boolean)
                Me.isEnabledField = value
            End Set
        End Property

        Public Property pattern() As String
            Get
                Return Me.patternField
            End Get
            Set(ByVal value As String)
                Me.patternField = value
            End Set
        End Property

        Public Property replacement() As String
            Get
                Return Me.replacementField
            End Get
            Set(ByVal value As String)
                Me.replacementField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Deployment settings: strings, a wrapped domain list, and several optional values that each
    ''' have a Specified partner.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class LiveChatDeployment
        Inherits Metadata

        Private brandingImageField As String

        ''' <summary>
        ''' For example, connectionTimeoutDuration = 30 with its Specified flag False writes
        ''' nothing; after connectionTimeoutDurationSpecified is set to True, the output contains
        ''' connectionTimeoutDuration with 30.
        ''' </summary>
        Private connectionTimeoutDurationField As Integer

        Private connectionTimeoutDurationFieldSpecified As Boolean

        ''' <summary>
        ''' Stored apart from connectionTimeoutDuration; nothing here requires the warning duration
        ''' to be shorter than the timeout, or either one to be positive.
        ''' </summary>
        Private connectionWarningDurationField As Integer

        Private connectionWarningDurationFieldSpecified As Boolean

        Private displayQueuePositionField As Boolean

        Private displayQueuePositionFieldSpecified As Boolean

        ''' <summary>
        ''' Unlike the flat arrays earlier in this file, this one is wrapped: the XmlArrayItem
        ''' mapping on its property nests the entries inside a domainWhiteList element.
        ''' </summary>
        Private domainWhiteListField() As String

        Private enablePrechatApiField As Boolean

        Private enablePrechatApiFieldSpecified As Boolean

        Private enableTranscriptSaveField As Boolean

        Private enableTranscriptSaveFieldSpecified As Boolean

        Private labelField As String

        Private mobileBrandingImageField As String

        Private siteField As String

        Private windowTitleField As String

        Public Property brandingImage() As String
            Get
                Return Me.brandingImageField
            End Get
            Set(ByVal value As String)
                Me.brandingImageField = value
            End Set
        End Property

        Public Property connectionTimeoutDuration() As Integer
            Get
                Return Me.connectionTimeoutDurationField
            End Get
            Set(ByVal value As Integer)
                Me.connectionTimeoutDurationField = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same Specified pattern as the other flags: XmlIgnore hides it, and
        ''' XmlSerializer writes connectionTimeoutDuration only while it is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property connectionTimeoutDurationSpecified() As Boolean
            Get
                Return Me.connectionTimeoutDurationFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.connectionTimeoutDurationFieldSpecified = value
            End Set
        End Property

        Public Property connectionWarningDuration() As Integer
            Get
                Return Me.connectionWarningDurationField
            End Get
            Set(ByVal value As Integer)
                Me.connectionWarningDurationField = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of the timeout flag, so either duration can be written without the other.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property connectionWarningDurationSpecified() As Boolean
            Get
                Return Me.connectionWarningDurationFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.connectionWarningDurationFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted only when displayQueuePositionSpecified is True, so an explicit false needs both
        ''' properties set.
        ''' </summary>
        Public Property displayQueuePosition() As Boolean
            Get
                Return Me.displayQueuePositionField
            End Get
            Set(ByVal value As Boolean)
                Me.displayQueuePositionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property displayQueuePositionSpecified() As Boolean
            Get
                Return Me.displayQueuePositionFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.displayQueuePositionFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' With two strings the output is one domainWhiteList element holding two domain children.
        ''' An empty array writes an empty domainWhiteList element and Nothing writes none. With
        ''' IsNullable False, a Nothing entry inside the array is skipped rather than written as a
        ''' nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("domain", IsNullable:=False)> _
        Public Property domainWhiteList() As String()
            Get
                Return Me.domainWhiteListField
            End Get
            Set(ByVal value As String())
                Me.domainWhiteListField = value
            End Set
        End Property

        ''' <summary>
        ''' Reading XML that contains enablePrechatApi sets both this value and
        ''' enablePrechatApiSpecified; reading XML without it leaves both False.
        ''' </summary>
        Public Property enablePrechatApi() As Boolean
            Get
                Return Me.enablePrechatApiField
            End Get
            Set(ByVal value As Boolean)
                Me.enablePrechatApiField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property enablePrechatApiSpecified() As Boolean
            Get
                Return Me.enablePrechatApiFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enablePrechatApiFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same pairing as enablePrechatApi; saving without setting enableTranscriptSaveSpecified
        ''' drops the element even when the value is True.
        ''' </summary>
        Public Property enableTranscriptSave() As Boolean
            Get
                Return Me.enableTranscriptSaveField
            End Get
            Set(ByVal value As Boolean)
                Me.enableTranscriptSaveField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property enableTranscriptSaveSpecified() As Boolean
            Get
                Return Me.enableTranscriptSaveFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableTranscriptSaveFieldSpecified = value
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
        ''' mobileBrandingImage and brandingImage are separate strings; setting one does not fill in
        ''' the other.
        ''' </summary>
        Public Property mobileBrandingImage() As String
            Get
                Return Me.mobileBrandingImageField
            End Get
            Set(ByVal value As String)
                Me.mobileBrandingImageField = value
            End Set
        End Property

        Public Property site() As String
            Get
                Return Me.siteField
            End Get
            Set(ByVal value As String)
                Me.siteField = value
            End Set
        End Property

        ''' <summary>
        ''' As with the other strings, Nothing omits the element and an empty string writes an empty
        ''' one.
        ''' </summary>
        Public Property windowTitle() As String
            Get
                Return Me.windowTitleField
            End Get
            Set(ByVal value As String)
                Me.windowTitleField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Chat button configuration with many optional values. Most value-type members have a
    ''' Specified partner, but optionsHasChasitorIdleTimeout, routingType and type do not, so those
    ''' three are written on every save, using defaults when unset.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class LiveChatButton
        Inherits Metadata

        Private animationField As LiveChatButtonPresentation

        ''' <summary>
        ''' While this is False, the animation element is left out and the enum held in
        ''' animationField is ignored when writing.
        ''' </summary>
        Private animationFieldSpecified As Boolean

        Private autoGreetingField As String

        ''' <summary>
        ''' Optional idle timeout, written only when chasitorIdleTimeoutSpecified is True.
        ''' optionsHasChasitorIdleTimeout has no flag and is always written, and nothing here keeps
        ''' the two consistent.
        ''' </summary>
        Private chasitorIdleTimeoutField As Integer

        Private chasitorIdleTimeoutFieldSpecified As Boolean

        ''' <summary>
        ''' Independent of chasitorIdleTimeout; no check ties the warning to the timeout value.
        ''' </summary>
        Private chasitorIdleTimeoutWarningField As Integer

        Private chasitorIdleTimeoutWarningFieldSpecified As Boolean

        Private chatPageField As String

        Private customAgentNameField As String

        ''' <summary>
        ''' Wrapped list: its entries are written as deployment children of a single deployments
        ''' element.
        ''' </summary>
        Private deploymentsField() As String

        Private enableQueueField As Boolean

        Private enableQueueFieldSpecified As Boolean

        ''' <summary>
        ''' The invite start and end positions each have their own Specified flag, so one can be
        ''' written without the other.
        ''' </summary>
        Private inviteEndPositionField As LiveChatButtonInviteEndPosition

        Private inviteEndPositionFieldSpecified As Boolean

        Private inviteImageField As String

        Private inviteStartPositionField As LiveChatButtonInviteStartPosition

        Private inviteStartPositionFieldSpecified As Boolean

        Private isActiveField As Boolean

        Private isActiveFieldSpecified As Boolean

        Private labelField As String

        ''' <summary>
        ''' This is how an explicit zero is told apart from unset: 0 with Specified True writes
        ''' numberOfReroutingAttempts as 0, while 0 with Specified False writes nothing.
        ''' </summary>
        Private numberOfReroutingAttemptsField As Integer

        Private numberOfReroutingAttemptsFieldSpecified As Boolean

        Private offlineImageField As String

        Private onlineImageField As String

        Private optionsCustomRoutingIsEnabledField As Boolean

        Private optionsCustomRoutingIsEnabledFieldSpecified As Boolean

        ''' <summary>
        ''' Has no Specified partner, so this Boolean is always part of the output, as false when
        ''' never assigned.
        ''' </summary>
        Private optionsHasChasitorIdleTimeoutField As Boolean

        Private optionsHasInviteAfterAcceptField As Boolean

        Private optionsHasInviteAfterAcceptFieldSpecified As Boolean

        Private optionsHasInviteAfterRejectField As Boolean

        Private optionsHasInviteAfterRejectFieldSpecified As Boolean

        Private optionsHasRerouteDeclinedRequestField As Boolean

        Private optionsHasRerouteDeclinedRequestFieldSpecified As Boolean

        Private optionsIsAutoAcceptField As Boolean

        Private optionsIsAutoAcceptFieldSpecified As Boolean

        Private optionsIsInviteAutoRemoveField As Boolean

        Private optionsIsInviteAutoRemoveFieldSpecified As Boolean

        ''' <summary>
        ''' overallQueueLength and perAgentQueueLength are optional independently, and nothing here
        ''' checks one against the other.
        ''' </summary>
        Private overallQueueLengthField As Integer

        Private overallQueueLengthFieldSpecified As Boolean

        Private perAgentQueueLengthField As Integer

        Private perAgentQueueLengthFieldSpecified As Boolean

        ''' <summary>
        ''' postChatPage and postChatUrl, like preChatFormPage and preChatFormUrl, are stored as
        ''' separate strings; the class does not require that only one of each pair be set.
        ''' </summary>
        Private postChatPageField As String

        Private postChatUrlField As String

        Private preChatFormPageField As String

        Private preChatFormUrlField As String

        ''' <summary>
        ''' Optional through its flag; the value is kept as a raw Integer with no unit conversion or
        ''' range check.
        ''' </summary>
        Private pushTimeOutField As Integer

        Private pushTimeOutFieldSpecified As Boolean

        ''' <summary>
        ''' Has no Specified partner, so a button with no routing type chosen still writes the
        ''' enum's default value.
        ''' </summary>
        Private routingTypeField As LiveChatButtonRoutingType

        Private siteField As String

        ''' <summary>
        ''' Wrapped list of skill names, nested as skill elements inside skills; Nothing omits the
        ''' wrapper.
        ''' </summary>
        Private skillsField() As String

        Private timeToRemoveInviteField As Integer

        Private timeToRemoveInviteFieldSpecified As Boolean

        ''' <summary>
        ''' Like routingType, type is always written.
        ''' </summary>
        Private typeField As LiveChatButtonType

        ''' <summary>
        ''' Optional language; unless windowLanguageSpecified is True, no windowLanguage element is
        ''' written even if a language was assigned.
        ''' </summary>
        Private windowLanguageField As Language

        Private windowLanguageFieldSpecified As Boolean

        Public Property animation() As LiveChatButtonPresentation
            Get
                Return Me.animationField
            End Get
            Set(ByVal value As LiveChatButtonPresentation)
                Me.animationField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property animationSpecified() As Boolean
            Get
                Return Me.animationFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.animationFieldSpecified = value
            End Set
        End Property

        Public Property autoGreeting() As String
            Get
                Return Me.autoGreetingField
            End Get
            Set(ByVal value As String)
                Me.autoGreetingField = value
            End Set
        End Property

        Public Property chasitorIdleTimeout() As Integer
            Get
                Return Me.chasitorIdleTimeoutField
            End Get
            Set(ByVal value As Integer)
                Me.chasitorIdleTimeoutField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property chasitorIdleTimeoutSpecified() As Boolean
            Get
                Return Me.chasitorIdleTimeoutFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.chasitorIdleTimeoutFieldSpecified = value
            End Set
        End Property

        Public Property chasitorIdleTimeoutWarning() As Integer
            Get
                Return Me.chasitorIdleTimeoutWarningField
            End Get
            Set(ByVal value As Integer)
                Me.chasitorIdleTimeoutWarningField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property chasitorIdleTimeoutWarningSpecified() As Boolean
            Get
                Return Me.chasitorIdleTimeoutWarningFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.chasitorIdleTimeoutWarningFieldSpecified = value
            End Set
        End Property

        Public Property chatPage() As String
            Get
                Return Me.chatPageField
            End Get
            Set(ByVal value As String)
                Me.chatPageField = value
            End Set
        End Property

        Public Property customAgentName() As String
            Get
                Return Me.customAgentNameField
            End Get
            Set(ByVal value As String)
                Me.customAgentNameField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlArrayItem names each child deployment, and with IsNullable False a Nothing entry is
        ''' skipped rather than written as a nil element; an array of two ids yields one deployments
        ''' element with two deployment children.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("deployment", IsNullable:=False)> _
        Public Property deployments() As String()
            Get
                Return Me.deploymentsField
            End Get
            Set(ByVal value As String())
                Me.deploymentsField = value
            End Set
        End Property

        Public Property enableQueue() As Boolean
            Get
                Return Me.enableQueueField
            End Get
            Set(ByVal value As Boolean)
                Me.enableQueueField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property enableQueueSpecified() As Boolean
            Get
                Return Me.enableQueueFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableQueueFieldSpecified = value
            End Set
        End Property

        Public Property inviteEndPosition() As LiveChatButtonInviteEndPosition
            Get
                Return Me.inviteEndPositionField
            End Get
            Set(ByVal value As LiveChatButtonInviteEndPosition)
                Me.inviteEndPositionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property inviteEndPositionSpecified() As Boolean
            Get
                Return Me.inviteEndPositionFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.inviteEndPositionFieldSpecified = value
            End Set
        End Property

        Public Property inviteImage() As String
            Get
                Return Me.inviteImageField
            End Get
            Set(ByVal value As String)
                Me.inviteImageField = value
            End Set
        End Property

        Public Property inviteStartPosition() As LiveChatButtonInviteStartPosition
            Get
                Return Me.inviteStartPositionField
            End Get
            Set(ByVal value As LiveChatButtonInviteStartPosition)
                Me.inviteStartPositionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property inviteStartPositionSpecified() As Boolean
            Get
                Return Me.inviteStartPositionFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.inviteStartPositionFieldSpecified = value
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

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property isActiveSpecified() As Boolean
            Get
                Return Me.isActiveFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.isActiveFieldSpecified = value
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

        Public Property numberOfReroutingAttempts() As Integer
            Get
                Return Me.numberOfReroutingAttemptsField
            End Get
            Set(ByVal value As Integer)
                Me.numberOfReroutingAttemptsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property numberOfReroutingAttemptsSpecified() As Boolean
            Get
                Return Me.numberOfReroutingAttemptsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.numberOfReroutingAttemptsFieldSpecified = value
            End Set
        End Property

        Public Property offlineImage() As String
            Get
                Return Me.offlineImageField
            End Get
            Set(ByVal value As String)
                Me.offlineImageField = value
            End Set
        End Property

        Public Property onlineImage() As String
            Get
                Return Me.onlineImageField
            End Get
            Set(ByVal value As String)
                Me.onlineImageField = value
            End Set
        End Property

        Public Property optionsCustomRoutingIsEnabled() As Boolean
            Get
                Return Me.optionsCustomRoutingIsEnabledField
            End Get
            Set(ByVal value As Boolean)
                Me.optionsCustomRoutingIsEnabledField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property optionsCustomRoutingIsEnabledSpecified() As Boolean
            Get
                Return Me.optionsCustomRoutingIsEnabledFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.optionsCustomRoutingIsEnabledFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The only options Boolean in this class without a Specified partner; compare
        ''' optionsIsAutoAccept below.
        ''' </summary>
        Public Property optionsHasChasitorIdleTimeout() As Boolean
            Get
                Return Me.optionsHasChasitorIdleTimeoutField
            End Get
            Set(ByVal value As Boolean)
                Me.optionsHasChasitorIdleTimeoutField = value
            End Set
        End Property

        Public Property optionsHasInviteAfterAccept() As Boolean
            Get
                Return Me.optionsHasInviteAfterAcceptField
            End Get
            Set(ByVal value As Boolean)
                Me.optionsHasInviteAfterAcceptField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property optionsHasInviteAfterAcceptSpecified() As Boolean
            Get
                Return Me.optionsHasInviteAfterAcceptFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.optionsHasInviteAfterAcceptFieldSpecified = value
            End Set
        End Property

        Public Property optionsHasInviteAfterReject() As Boolean
            Get
                Return Me.optionsHasInviteAfterRejectField
            End Get
            Set(ByVal value As Boolean)
                Me.optionsHasInviteAfterRejectField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property optionsHasInviteAfterRejectSpecified() As Boolean
            Get
                Return Me.optionsHasInviteAfterRejectFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.optionsHasInviteAfterRejectFieldSpecified = value
            End Set
        End Property

        Public Property optionsHasRerouteDeclinedRequest() As Boolean
            Get
                Return Me.optionsHasRerouteDeclinedRequestField
            End Get
            Set(ByVal value As Boolean)
                Me.optionsHasRerouteDeclinedRequestField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property optionsHasRerouteDeclinedRequestSpecified() As Boolean
            Get
                Return Me.optionsHasRerouteDeclinedRequestFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.optionsHasRerouteDeclinedRequestFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' For example, optionsIsAutoAccept = True with optionsIsAutoAcceptSpecified left False
        ''' produces no optionsIsAutoAccept element.
        ''' </summary>
        Public Property optionsIsAutoAccept() As Boolean
            Get
                Return Me.optionsIsAutoAcceptField
            End Get
            Set(ByVal value As Boolean)
                Me.optionsIsAutoAcceptField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property optionsIsAutoAcceptSpecified() As Boolean
            Get
                Return Me.optionsIsAutoAcceptFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.optionsIsAutoAcceptFieldSpecified = value
            End Set
        End Property

        Public Property optionsIsInviteAutoRemove() As Boolean
            Get
                Return Me.optionsIsInviteAutoRemoveField
            End Get
            Set(ByVal value As Boolean)
                Me.optionsIsInviteAutoRemoveField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property optionsIsInviteAutoRemoveSpecified() As Boolean
            Get
                Return Me.optionsIsInviteAutoRemoveFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.optionsIsInviteAutoRemoveFieldSpecified = value
            End Set
        End Property

        Public Property overallQueueLength() As Integer
            Get
                Return Me.overallQueueLengthField
            End Get
            Set(ByVal value As Integer)
                Me.overallQueueLengthField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property overallQueueLengthSpecified() As Boolean
            Get
                Return Me.overallQueueLengthFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.overallQueueLengthFieldSpecified = value
            End Set
        End Property

        Public Property perAgentQueueLength() As Integer
            Get
                Return Me.perAgentQueueLengthField
            End Get
            Set(ByVal value As Integer)
                Me.perAgentQueueLengthField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property perAgentQueueLengthSpecified() As Boolean
            Get
                Return Me.perAgentQueueLengthFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.perAgentQueueLengthFieldSpecified = value
            End Set
        End Property

        Public Property postChatPage() As String
            Get
                Return Me.postChatPageField
            End Get
            Set(ByVal value As String)
                Me.postChatPageField = value
            End Set
        End Property

        Public Property postChatUrl() As String
            Get
                Return Me.postChatUrlField
            End Get
            Set(ByVal value As String)
                Me.postChatUrlField = value
            End Set
        End Property

        Public Property preChatFormPage() As String
            Get
                Return Me.preChatFormPageField
            End Get
            Set(ByVal value As String)
                Me.preChatFormPageField = value
            End Set
        End Property

        Public Property preChatFormUrl() As String
            Get
                Return Me.preChatFormUrlField
            End Get
            Set(ByVal value As String)
                Me.preChatFormUrlField = value
            End Set
        End Property

        Public Property pushTimeOut() As Integer
            Get
                Return Me.pushTimeOutField
            End Get
            Set(ByVal value As Integer)
                Me.pushTimeOutField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pushTimeOutSpecified() As Boolean
            Get
                Return Me.pushTimeOutFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.pushTimeOutFieldSpecified = value
            End Set
        End Property

        Public Property routingType() As LiveChatButtonRoutingType
            Get
                Return Me.routingTypeField
            End Get
            Set(ByVal value As LiveChatButtonRoutingType)
                Me.routingTypeField = value
            End Set
        End Property

        Public Property site() As String
            Get
                Return Me.siteField
            End Get
            Set(ByVal value As String)
                Me.siteField = value
            End Set
        End Property

        ''' <summary>
        ''' Same wrapped mapping as deployments: each string becomes a skill child of the single
        ''' skills element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("skill", IsNullable:=False)> _
        Public Property skills() As String()
            Get
                Return Me.skillsField
            End Get
            Set(ByVal value As String())
                Me.skillsField = value
            End Set
        End Property

        ''' <summary>
        ''' Optional through timeToRemoveInviteSpecified, independently of optionsIsInviteAutoRemove
        ''' and that property's own flag.
        ''' </summary>
        Public Property timeToRemoveInvite() As Integer
            Get
                Return Me.timeToRemoveInviteField
            End Get
            Set(ByVal value As Integer)
                Me.timeToRemoveInviteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property timeToRemoveInviteSpecified() As Boolean
            Get
                Return Me.timeToRemoveInviteFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.timeToRemoveInviteFieldSpecified = value
            End Set
        End Property

        Public Property type() As LiveChatButtonType
            Get
                Return Me.typeField
            End Get
            Set(ByVal value As LiveChatButtonType)
                Me.typeField = value
            End Set
        End Property

        Public Property windowLanguage() As Language
            Get
                Return Me.windowLanguageField
            End Get
            Set(ByVal value As Language)
                Me.windowLanguageField = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other flags, the serializer sets this one to True when it reads a
        ''' windowLanguage element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property windowLanguageSpecified() As Boolean
            Get
                Return Me.windowLanguageFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.windowLanguageFieldSpecified = value
            End Set
        End Property

    End Class

End Namespace
