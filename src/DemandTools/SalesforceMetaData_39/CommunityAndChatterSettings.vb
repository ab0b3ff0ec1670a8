' Defines data classes that System.Xml.Serialization maps to and from elements in the Salesforce
' metadata XML namespace: community templates, communities and their reputation levels,
' data-cleaning services with their rule and field-mapping trees, Chatter extensions, Chatter
' Answers settings, channel layouts and case subject particles. Every class holds only private
' fields behind pass-through properties, with no validation and no logic, so whatever a caller
' assigns is exactly what the serializer writes. The top-level types derive from Metadata and
' reach the smaller types through single references or arrays, which together form the tree the
' serializer walks. Optional Boolean and similar members come paired with an XmlIgnore'd Specified
' flag, and the value is written only while that flag is True.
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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class CommunityTemplateDefinition
        Inherits Metadata
        
        ''' <summary>
        ''' Written as a baseTemplate element only while baseTemplateFieldSpecified is True. The
        ''' serializer finds that flag through the baseTemplateSpecified property by naming
        ''' convention, so assigning baseTemplate alone leaves it out of the XML.
        ''' </summary>
        Private baseTemplateField As CommunityBaseTemplate
        
        ''' <summary>
        ''' Backing flag for baseTemplateSpecified. When a document containing a baseTemplate
        ''' element is read, this is set to True, which is how a caller tells a value that was
        ''' really sent from the type's default.
        ''' </summary>
        Private baseTemplateFieldSpecified As Boolean
        
        ''' <summary>
        ''' Flattened by the XmlElement attribute on bundlesInfo, so each entry becomes its own
        ''' bundlesInfo element directly under the template, with no wrapper. A Nothing array and an
        ''' empty array therefore produce the same output: no bundlesInfo elements at all.
        ''' </summary>
        Private bundlesInfoField() As CommunityTemplateBundleInfo
        
        ''' <summary>
        ''' Unlike baseTemplate, category has no Specified companion, so no flag can switch its
        ''' output off; only its own value decides what is written.
        ''' </summary>
        Private categoryField As CommunityTemplateCategory
        
        ''' <summary>
        ''' Plain string reference. When it is left as Nothing, the serializer omits the
        ''' defaultBrandingSet element entirely rather than writing an empty one. The same rule
        ''' applies to every String member in this file.
        ''' </summary>
        Private defaultBrandingSetField As String
        
        Private defaultThemeDefinitionField As String
        
        Private descriptionField As String
        
        ''' <summary>
        ''' Gated by enableExtendedCleanUpOnDeleteFieldSpecified. That flag keeps an explicit False
        ''' distinguishable from "not set": with the flag True, False is written as an element; with
        ''' the flag False, nothing is written.
        ''' </summary>
        Private enableExtendedCleanUpOnDeleteField As Boolean
        
        Private enableExtendedCleanUpOnDeleteFieldSpecified As Boolean
        
        Private masterLabelField As String
        
        ''' <summary>
        ''' Unlike the flattened arrays in this class, this one is wrapped. The XmlArrayItem
        ''' attribute on navigationLinkSet makes the serializer write a single navigationLinkSet
        ''' element that holds one navigationMenuItem child per entry.
        ''' </summary>
        Private navigationLinkSetField() As NavigationMenuItem
        
        ''' <summary>
        ''' Flattened like bundlesInfo. Each CommunityTemplatePageSetting is written as a
        ''' pageSetting element directly under the template.
        ''' </summary>
        Private pageSettingField() As CommunityTemplatePageSetting
        
        '<remarks/>
        Public Property baseTemplate() As CommunityBaseTemplate
            Get
                ' Getters in these classes return the stored reference itself, and setters keep
                ' the caller's reference, so nothing is copied on the way in or out. The
                ' serializer reads and writes through these same public accessors.
                Return Me.baseTemplateField
            End Get
            Set
                ' The setter accepts any value, including Nothing, with no check. A value the
                ' metadata schema would reject is still stored and serialized as given.
                Me.baseTemplateField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property baseTemplateSpecified() As Boolean
            Get
                ' The XmlIgnore attribute keeps this flag from appearing as an element of its own.
                ' It only decides whether baseTemplate is emitted.
                Return Me.baseTemplateFieldSpecified
            End Get
            Set
                ' After a document is read, clearing this flag drops baseTemplate from the next
                ' write even though the value stays in baseTemplateField.
                Me.baseTemplateFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("bundlesInfo")>  _
        Public Property bundlesInfo() As CommunityTemplateBundleInfo()
            Get
                ' Returns the live array. Changing an element through this reference changes what
                ' the next serialization writes, without ever passing through the setter.
                Return Me.bundlesInfoField
            End Get
            Set
                Me.bundlesInfoField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property category() As CommunityTemplateCategory
            Get
                ' Read with no fallback. If no category element was present in the document read,
                ' this returns whatever the field was initialised to.
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property defaultBrandingSet() As String
            Get
                Return Me.defaultBrandingSetField
            End Get
            Set
                Me.defaultBrandingSetField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property defaultThemeDefinition() As String
            Get
                Return Me.defaultThemeDefinitionField
            End Get
            Set
                Me.defaultThemeDefinitionField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property enableExtendedCleanUpOnDelete() As Boolean
            Get
                Return Me.enableExtendedCleanUpOnDeleteField
            End Get
            Set
                ' Setting True here has no effect on the output until
                ' enableExtendedCleanUpOnDeleteSpecified is also True. Setting False with the flag
                ' True writes an explicit false element.
                Me.enableExtendedCleanUpOnDeleteField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableExtendedCleanUpOnDeleteSpecified() As Boolean
            Get
                Return Me.enableExtendedCleanUpOnDeleteFieldSpecified
            End Get
            Set
                Me.enableExtendedCleanUpOnDeleteFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("navigationMenuItem", GetType(NavigationMenuItem), IsNullable:=false)>  _
        Public Property navigationLinkSet() As NavigationMenuItem()
            Get
                ' Because IsNullable is False on the item attribute, a Nothing entry is never
                ' written as a nil navigationMenuItem. A Nothing array omits the wrapper entirely,
                ' while an empty array still produces an empty navigationLinkSet element.
                Return Me.navigationLinkSetField
            End Get
            Set
                Me.navigationLinkSetField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("pageSetting")>  _
        Public Property pageSetting() As CommunityTemplatePageSetting()
            Get
                ' Page settings come back in document order. Nothing here deduplicates entries
                ' that name the same page.
                Return Me.pageSettingField
            End Get
            Set
                Me.pageSettingField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class CommunityTemplateBundleInfo
        
        Private descriptionField As String
        
        Private imageField As String
        
        ''' <summary>
        ''' order is an Integer with no Specified companion, so it is always written, as 0 when
        ''' never assigned. After reading, an absent order element also shows up as 0.
        ''' </summary>
        Private orderField As Integer
        
        Private titleField As String
        
        ''' <summary>
        ''' With no XmlElement attribute to rename it, this member is written under the element name
        ''' type, taken straight from the property name.
        ''' </summary>
        Private typeField As CommunityTemplateBundleInfoType
        
        '<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property image() As String
            Get
                Return Me.imageField
            End Get
            Set
                Me.imageField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property order() As Integer
            Get
                Return Me.orderField
            End Get
            Set
                ' No range check is made here: negative or duplicate order values across the
                ' bundlesInfo array are stored as given. Nothing in this class sorts the bundles
                ' by this value.
                Me.orderField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property type() As CommunityTemplateBundleInfoType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class CommunityTemplatePageSetting
        
        ''' <summary>
        ''' page and themeLayout are independent strings. Nothing here ties a page to a layout, and
        ''' either one may be Nothing, which drops only its own element.
        ''' </summary>
        Private pageField As String
        
        Private themeLayoutField As String
        
        '<remarks/>
        Public Property page() As String
            Get
                Return Me.pageField
            End Get
            Set
                Me.pageField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property themeLayout() As String
            Get
                Return Me.themeLayoutField
            End Get
            Set
                Me.themeLayoutField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class Community
        Inherits Metadata
        
        ''' <summary>
        ''' active, enableChatterAnswers, enablePrivateQuestions and showInPortal each pair with a
        ''' Specified flag. Every other member here is a String or a ReputationLevels reference,
        ''' which is omitted when Nothing, so a freshly built Community writes no child elements of
        ''' its own.
        ''' </summary>
        Private activeField As Boolean
        
        ''' <summary>
        ''' Reading a document that contains active sets this flag to True. To drop active from
        ''' later output, clear this flag; setting active to False instead would still write active
        ''' as false.
        ''' </summary>
        Private activeFieldSpecified As Boolean
        
        Private chatterAnswersFacebookSsoUrlField As String
        
        Private communityFeedPageField As String
        
        Private dataCategoryNameField As String
        
        Private descriptionField As String
        
        Private emailFooterDocumentField As String
        
        Private emailHeaderDocumentField As String
        
        Private emailNotificationUrlField As String
        
        Private enableChatterAnswersField As Boolean
        
        Private enableChatterAnswersFieldSpecified As Boolean
        
        Private enablePrivateQuestionsField As Boolean
        
        Private enablePrivateQuestionsFieldSpecified As Boolean
        
        Private expertsGroupField As String
        
        Private portalField As String
        
        ''' <summary>
        ''' A nested object. When it is Nothing, the whole reputationLevels element is left out. An
        ''' instance whose two arrays are both Nothing still writes an empty reputationLevels
        ''' element.
        ''' </summary>
        Private reputationLevelsField As ReputationLevels
        
        Private showInPortalField As Boolean
        
        Private showInPortalFieldSpecified As Boolean
        
        Private siteField As String
        
        '<remarks/>
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property activeSpecified() As Boolean
            Get
                Return Me.activeFieldSpecified
            End Get
            Set
                ' This flag and activeField are independent. Setting the flag without assigning
                ' active writes active as false, the Boolean default.
                Me.activeFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property chatterAnswersFacebookSsoUrl() As String
            Get
                Return Me.chatterAnswersFacebookSsoUrlField
            End Get
            Set
                Me.chatterAnswersFacebookSsoUrlField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property communityFeedPage() As String
            Get
                Return Me.communityFeedPageField
            End Get
            Set
                Me.communityFeedPageField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property dataCategoryName() As String
            Get
                Return Me.dataCategoryNameField
            End Get
            Set
                Me.dataCategoryNameField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property emailFooterDocument() As String
            Get
                Return Me.emailFooterDocumentField
            End Get
            Set
                Me.emailFooterDocumentField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property emailHeaderDocument() As String
            Get
                Return Me.emailHeaderDocumentField
            End Get
            Set
                Me.emailHeaderDocumentField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property emailNotificationUrl() As String
            Get
                Return Me.emailNotificationUrlField
            End Get
            Set
                Me.emailNotificationUrlField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property enableChatterAnswers() As Boolean
            Get
                ' Here enableChatterAnswers has a Specified companion, so it can be omitted. The
                ' member of the same name in ChatterAnswersSettings has no such flag and is always
                ' written.
                Return Me.enableChatterAnswersField
            End Get
            Set
                Me.enableChatterAnswersField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableChatterAnswersSpecified() As Boolean
            Get
                Return Me.enableChatterAnswersFieldSpecified
            End Get
            Set
                Me.enableChatterAnswersFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property enablePrivateQuestions() As Boolean
            Get
                Return Me.enablePrivateQuestionsField
            End Get
            Set
                Me.enablePrivateQuestionsField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enablePrivateQuestionsSpecified() As Boolean
            Get
                ' Paired with enablePrivateQuestionsField in the same way as active. It must be
                ' True for either True or False to reach the XML.
                Return Me.enablePrivateQuestionsFieldSpecified
            End Get
            Set
                Me.enablePrivateQuestionsFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property expertsGroup() As String
            Get
                Return Me.expertsGroupField
            End Get
            Set
                Me.expertsGroupField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property portal() As String
            Get
                Return Me.portalField
            End Get
            Set
                Me.portalField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property reputationLevels() As ReputationLevels
            Get
                ' Returns the nested object by reference, so a caller can fill its arrays in place
                ' after assigning it.
                Return Me.reputationLevelsField
            End Get
            Set
                Me.reputationLevelsField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property showInPortal() As Boolean
            Get
                Return Me.showInPortalField
            End Get
            Set
                Me.showInPortalField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showInPortalSpecified() As Boolean
            Get
                ' Same pattern as activeSpecified. Clearing it hides showInPortal from output
                ' without discarding the stored Boolean.
                Return Me.showInPortalFieldSpecified
            End Get
            Set
                Me.showInPortalFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property site() As String
            Get
                Return Me.siteField
            End Get
            Set
                Me.siteField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class ReputationLevels
        
        ''' <summary>
        ''' Both arrays are flattened, so entries repeat under their own element names,
        ''' chatterAnswersReputationLevels and ideaReputationLevels. The serializer writes members
        ''' in property order, so every chatter entry comes before any idea entry.
        ''' </summary>
        Private chatterAnswersReputationLevelsField() As ChatterAnswersReputationLevel
        
        Private ideaReputationLevelsField() As IdeaReputationLevel
        
        '<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("chatterAnswersReputationLevels")>  _
        Public Property chatterAnswersReputationLevels() As ChatterAnswersReputationLevel()
            Get
                Return Me.chatterAnswersReputationLevelsField
            End Get
            Set
                ' The array is stored as given. Nothing here checks that names are unique or that
                ' values rise across the levels.
                Me.chatterAnswersReputationLevelsField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ideaReputationLevels")>  _
        Public Property ideaReputationLevels() As IdeaReputationLevel()
            Get
                Return Me.ideaReputationLevelsField
            End Get
            Set
                Me.ideaReputationLevelsField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class ChatterAnswersReputationLevel
        
        ''' <summary>
        ''' A name and value pair. The name is omitted when Nothing, but value is an Integer with no
        ''' Specified flag, so it is always written, as 0 when unset.
        ''' </summary>
        Private nameField As String
        
        Private valueField As Integer
        
        '<remarks/>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property value() As Integer
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside this setter, value is the implicit setter parameter. It shadows the
                ' property of the same name, so this line stores the incoming number rather than
                ' reading the property back.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class IdeaReputationLevel
        
        ''' <summary>
        ''' Same shape as ChatterAnswersReputationLevel but a separate type. The
        ''' ideaReputationLevels array in ReputationLevels therefore serializes under its own XML
        ''' type.
        ''' </summary>
        Private nameField As String
        
        Private valueField As Integer
        
        '<remarks/>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property value() As Integer
            Get
                Return Me.valueField
            End Get
            Set
                ' As in ChatterAnswersReputationLevel, value here is the setter's implicit
                ' parameter, which shadows the property named value.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class CleanDataService
        Inherits Metadata
        
        ''' <summary>
        ''' Root of a nested chain: CleanDataService holds CleanRule entries, each CleanRule holds
        ''' FieldMapping entries, each FieldMapping holds FieldMappingRow entries, and each
        ''' FieldMappingRow holds FieldMappingField entries. Every link is a flattened array, so
        ''' each level repeats its elements directly under its parent.
        ''' </summary>
        Private cleanRulesField() As CleanRule
        
        Private descriptionField As String
        
        Private masterLabelField As String
        
        ''' <summary>
        ''' A plain string. Nothing here relates it to the matchRule strings on the rules below.
        ''' </summary>
        Private matchEngineField As String
        
        '<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("cleanRules")>  _
        Public Property cleanRules() As CleanRule()
            Get
                ' A rule added to the returned array, by element replacement, is serialized
                ' without calling the setter. Growing the list needs a new array passed through
                ' the setter.
                Return Me.cleanRulesField
            End Get
            Set
                Me.cleanRulesField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property matchEngine() As String
            Get
                Return Me.matchEngineField
            End Get
            Set
                Me.matchEngineField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class CleanRule
        
        ''' <summary>
        ''' bulkEnabled, bypassTriggers and bypassWorkflow have no Specified companions, so all
        ''' three are written on every serialization, as false when never assigned. A rule read from
        ''' XML that lacked them reads back with them False.
        ''' </summary>
        Private bulkEnabledField As Boolean
        
        Private bypassTriggersField As Boolean
        
        Private bypassWorkflowField As Boolean
        
        Private descriptionField As String
        
        Private developerNameField As String
        
        ''' <summary>
        ''' Flattened under the rule as repeated fieldMappings elements. A Nothing array writes
        ''' none.
        ''' </summary>
        Private fieldMappingsField() As FieldMapping
        
        Private masterLabelField As String
        
        Private matchRuleField As String
        
        ''' <summary>
        ''' sourceSobjectType and targetSobjectType are separate free strings. Nothing here checks
        ''' whether they match or name real types.
        ''' </summary>
        Private sourceSobjectTypeField As String
        
        ''' <summary>
        ''' status has no Specified companion, so it cannot be withheld by a flag the way the
        ''' optional Booleans elsewhere in this file can.
        ''' </summary>
        Private statusField As CleanRuleStatus
        
        Private targetSobjectTypeField As String
        
        '<remarks/>
        Public Property bulkEnabled() As Boolean
            Get
                Return Me.bulkEnabledField
            End Get
            Set
                Me.bulkEnabledField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property bypassTriggers() As Boolean
            Get
                Return Me.bypassTriggersField
            End Get
            Set
                ' Stores the Boolean as is. Because there is no flag, False and "never set"
                ' produce the same XML.
                Me.bypassTriggersField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property bypassWorkflow() As Boolean
            Get
                Return Me.bypassWorkflowField
            End Get
            Set
                Me.bypassWorkflowField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property developerName() As String
            Get
                Return Me.developerNameField
            End Get
            Set
                Me.developerNameField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("fieldMappings")>  _
        Public Property fieldMappings() As FieldMapping()
            Get
                Return Me.fieldMappingsField
            End Get
            Set
                Me.fieldMappingsField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property matchRule() As String
            Get
                Return Me.matchRuleField
            End Get
            Set
                Me.matchRuleField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property sourceSobjectType() As String
            Get
                Return Me.sourceSobjectTypeField
            End Get
            Set
                Me.sourceSobjectTypeField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property status() As CleanRuleStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property targetSobjectType() As String
            Get
                Return Me.targetSobjectTypeField
            End Get
            Set
                Me.targetSobjectTypeField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class FieldMapping
        
        ''' <summary>
        ''' Backs the SObjectType property. The property's capital S becomes the XML element name
        ''' because no XmlElement attribute renames it; the field's lower-case spelling has no
        ''' effect on the output.
        ''' </summary>
        Private sObjectTypeField As String
        
        Private developerNameField As String
        
        ''' <summary>
        ''' Flattened: each row is written as a fieldMappingRows element directly under the
        ''' fieldMappings element of its parent rule.
        ''' </summary>
        Private fieldMappingRowsField() As FieldMappingRow
        
        Private masterLabelField As String
        
        '<remarks/>
        Public Property SObjectType() As String
            Get
                Return Me.sObjectTypeField
            End Get
            Set
                ' Renaming the SObjectType property would change the element name in the XML,
                ' since the name is taken from the property.
                Me.sObjectTypeField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property developerName() As String
            Get
                Return Me.developerNameField
            End Get
            Set
                Me.developerNameField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("fieldMappingRows")>  _
        Public Property fieldMappingRows() As FieldMappingRow()
            Get
                Return Me.fieldMappingRowsField
            End Get
            Set
                Me.fieldMappingRowsField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class FieldMappingRow
        
        ''' <summary>
        ''' Like FieldMapping, the element name here comes from the SObjectType property, with a
        ''' capital S.
        ''' </summary>
        Private sObjectTypeField As String
        
        ''' <summary>
        ''' Flattened list of the data-service fields feeding this row, each written as a
        ''' fieldMappingFields element.
        ''' </summary>
        Private fieldMappingFieldsField() As FieldMappingField
        
        Private fieldNameField As String
        
        ''' <summary>
        ''' mappingOperation has no Specified companion, so it is always passed to the serializer
        ''' with whatever value it holds.
        ''' </summary>
        Private mappingOperationField As MappingOperation
        
        '<remarks/>
        Public Property SObjectType() As String
            Get
                Return Me.sObjectTypeField
            End Get
            Set
                Me.sObjectTypeField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("fieldMappingFields")>  _
        Public Property fieldMappingFields() As FieldMappingField()
            Get
                Return Me.fieldMappingFieldsField
            End Get
            Set
                Me.fieldMappingFieldsField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property fieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set
                Me.fieldNameField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property mappingOperation() As MappingOperation
            Get
                Return Me.mappingOperationField
            End Get
            Set
                Me.mappingOperationField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class FieldMappingField
        
        Private dataServiceFieldField As String
        
        Private dataServiceObjectNameField As String
        
        ''' <summary>
        ''' priority is an Integer without a Specified flag, so it is always written, as 0 when
        ''' unset. Nothing here sorts fieldMappingFields by it or rejects duplicates, so two entries
        ''' with priority 1 are both written as given.
        ''' </summary>
        Private priorityField As Integer
        
        '<remarks/>
        Public Property dataServiceField() As String
            Get
                Return Me.dataServiceFieldField
            End Get
            Set
                Me.dataServiceFieldField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property dataServiceObjectName() As String
            Get
                Return Me.dataServiceObjectNameField
            End Get
            Set
                Me.dataServiceObjectNameField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property priority() As Integer
            Get
                Return Me.priorityField
            End Get
            Set
                ' No range check is made: negative priorities are stored and serialized unchanged.
                Me.priorityField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class ChatterExtension
        Inherits Metadata
        
        ''' <summary>
        ''' Apart from type, isProtected is the only value-type member here, and it alone has a
        ''' Specified flag. Every other member is a String, omitted when Nothing.
        ''' </summary>
        Private compositionComponentField As String
        
        Private descriptionField As String
        
        Private extensionNameField As String
        
        Private headerTextField As String
        
        Private hoverTextField As String
        
        Private iconField As String
        
        Private isProtectedField As Boolean
        
        ''' <summary>
        ''' Must be True for isProtected to be written at all. Setting isProtected to True while
        ''' this flag stays False produces no isProtected element.
        ''' </summary>
        Private isProtectedFieldSpecified As Boolean
        
        Private masterLabelField As String
        
        Private renderComponentField As String
        
        ''' <summary>
        ''' type has no Specified companion, so no flag can withhold it from the XML.
        ''' </summary>
        Private typeField As ChatterExtensionType
        
        '<remarks/>
        Public Property compositionComponent() As String
            Get
                Return Me.compositionComponentField
            End Get
            Set
                Me.compositionComponentField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property extensionName() As String
            Get
                Return Me.extensionNameField
            End Get
            Set
                Me.extensionNameField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property headerText() As String
            Get
                Return Me.headerTextField
            End Get
            Set
                Me.headerTextField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property hoverText() As String
            Get
                Return Me.hoverTextField
            End Get
            Set
                Me.hoverTextField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property icon() As String
            Get
                Return Me.iconField
            End Get
            Set
                Me.iconField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property isProtected() As Boolean
            Get
                Return Me.isProtectedField
            End Get
            Set
                Me.isProtectedField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isProtectedSpecified() As Boolean
            Get
                Return Me.isProtectedFieldSpecified
            End Get
            Set
                ' Set to True on read when isProtected was present, which lets a caller tell an
                ' explicit false from an absent element.
                Me.isProtectedFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property renderComponent() As String
            Get
                Return Me.renderComponentField
            End Get
            Set
                Me.renderComponentField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property type() As ChatterExtensionType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class ChatterAnswersSettings
        Inherits Metadata
        
        ''' <summary>
        ''' Of the eleven Boolean settings in this class, ten carry a Specified flag. Only the
        ''' flagged ones the caller has marked are written, so an instance can describe a partial
        ''' change to the settings.
        ''' </summary>
        Private emailFollowersOnBestAnswerField As Boolean
        
        Private emailFollowersOnBestAnswerFieldSpecified As Boolean
        
        Private emailFollowersOnReplyField As Boolean
        
        Private emailFollowersOnReplyFieldSpecified As Boolean
        
        Private emailOwnerOnPrivateReplyField As Boolean
        
        Private emailOwnerOnPrivateReplyFieldSpecified As Boolean
        
        Private emailOwnerOnReplyField As Boolean
        
        Private emailOwnerOnReplyFieldSpecified As Boolean
        
        Private enableAnswerViaEmailField As Boolean
        
        Private enableAnswerViaEmailFieldSpecified As Boolean
        
        ''' <summary>
        ''' enableChatterAnswers is the one Boolean here with no Specified flag. It is written on
        ''' every serialization, so an object built to change one other option still carries
        ''' enableChatterAnswers as false unless it is set.
        ''' </summary>
        Private enableChatterAnswersField As Boolean
        
        Private enableFacebookSSOField As Boolean
        
        Private enableFacebookSSOFieldSpecified As Boolean
        
        Private enableInlinePublisherField As Boolean
        
        Private enableInlinePublisherFieldSpecified As Boolean
        
        Private enableReputationField As Boolean
        
        Private enableReputationFieldSpecified As Boolean
        
        Private enableRichTextEditorField As Boolean
        
        Private enableRichTextEditorFieldSpecified As Boolean
        
        ''' <summary>
        ''' A free string, independent of enableFacebookSSO. Nothing here requires one when the
        ''' other is set.
        ''' </summary>
        Private facebookAuthProviderField As String
        
        Private showInPortalsField As Boolean
        
        Private showInPortalsFieldSpecified As Boolean
        
        '<remarks/>
        Public Property emailFollowersOnBestAnswer() As Boolean
            Get
                Return Me.emailFollowersOnBestAnswerField
            End Get
            Set
                Me.emailFollowersOnBestAnswerField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emailFollowersOnBestAnswerSpecified() As Boolean
            Get
                Return Me.emailFollowersOnBestAnswerFieldSpecified
            End Get
            Set
                ' Each Specified setter in this class only flips its flag. The paired Boolean
                ' keeps its own value, which becomes visible in the XML once the flag is True.
                Me.emailFollowersOnBestAnswerFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property emailFollowersOnReply() As Boolean
            Get
                Return Me.emailFollowersOnReplyField
            End Get
            Set
                Me.emailFollowersOnReplyField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emailFollowersOnReplySpecified() As Boolean
            Get
                Return Me.emailFollowersOnReplyFieldSpecified
            End Get
            Set
                Me.emailFollowersOnReplyFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property emailOwnerOnPrivateReply() As Boolean
            Get
                Return Me.emailOwnerOnPrivateReplyField
            End Get
            Set
                Me.emailOwnerOnPrivateReplyField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emailOwnerOnPrivateReplySpecified() As Boolean
            Get
                Return Me.emailOwnerOnPrivateReplyFieldSpecified
            End Get
            Set
                Me.emailOwnerOnPrivateReplyFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property emailOwnerOnReply() As Boolean
            Get
                Return Me.emailOwnerOnReplyField
            End Get
            Set
                Me.emailOwnerOnReplyField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emailOwnerOnReplySpecified() As Boolean
            Get
                Return Me.emailOwnerOnReplyFieldSpecified
            End Get
            Set
                Me.emailOwnerOnReplyFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property enableAnswerViaEmail() As Boolean
            Get
                Return Me.enableAnswerViaEmailField
            End Get
            Set
                Me.enableAnswerViaEmailField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableAnswerViaEmailSpecified() As Boolean
            Get
                Return Me.enableAnswerViaEmailFieldSpecified
            End Get
            Set
                Me.enableAnswerViaEmailFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property enableChatterAnswers() As Boolean
            Get
                Return Me.enableChatterAnswersField
            End Get
            Set
                ' There is no companion flag to clear, so assigning False here still emits an
                ' explicit false element.
                Me.enableChatterAnswersField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property enableFacebookSSO() As Boolean
            Get
                Return Me.enableFacebookSSOField
            End Get
            Set
                Me.enableFacebookSSOField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableFacebookSSOSpecified() As Boolean
            Get
                Return Me.enableFacebookSSOFieldSpecified
            End Get
            Set
                Me.enableFacebookSSOFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property enableInlinePublisher() As Boolean
            Get
                Return Me.enableInlinePublisherField
            End Get
            Set
                Me.enableInlinePublisherField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableInlinePublisherSpecified() As Boolean
            Get
                Return Me.enableInlinePublisherFieldSpecified
            End Get
            Set
                Me.enableInlinePublisherFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property enableReputation() As Boolean
            Get
                Return Me.enableReputationField
            End Get
            Set
                Me.enableReputationField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableReputationSpecified() As Boolean
            Get
                Return Me.enableReputationFieldSpecified
            End Get
            Set
                Me.enableReputationFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property enableRichTextEditor() As Boolean
            Get
                Return Me.enableRichTextEditorField
            End Get
            Set
                Me.enableRichTextEditorField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableRichTextEditorSpecified() As Boolean
            Get
                Return Me.enableRichTextEditorFieldSpecified
            End Get
            Set
                Me.enableRichTextEditorFieldSpecified = value
            End Set
        End Property
        
        '<remarks/>
        Public Property facebookAuthProvider() As String
            Get
                Return Me.facebookAuthProviderField
            End Get
            Set
                Me.facebookAuthProviderField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property showInPortals() As Boolean
            Get
                Return Me.showInPortalsField
            End Get
            Set
                Me.showInPortalsField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showInPortalsSpecified() As Boolean
            Get
                Return Me.showInPortalsFieldSpecified
            End Get
            Set
                ' Clearing this removes showInPortals from output while keeping the stored value
                ' for later.
                Me.showInPortalsFieldSpecified = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class ChannelLayout
        Inherits Metadata
        
        ''' <summary>
        ''' Flattened string array: each string becomes its own enabledChannels element. A Nothing
        ''' array and an empty array write the same thing, namely nothing.
        ''' </summary>
        Private enabledChannelsField() As String
        
        Private labelField As String
        
        ''' <summary>
        ''' Flattened array of ChannelLayoutItem objects, written as repeated layoutItems elements.
        ''' The array order is the order in which the items appear in the XML.
        ''' </summary>
        Private layoutItemsField() As ChannelLayoutItem
        
        Private recordTypeField As String
        
        '<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("enabledChannels")>  _
        Public Property enabledChannels() As String()
            Get
                Return Me.enabledChannelsField
            End Get
            Set
                Me.enabledChannelsField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        '<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("layoutItems")>  _
        Public Property layoutItems() As ChannelLayoutItem()
            Get
                Return Me.layoutItemsField
            End Get
            Set
                Me.layoutItemsField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property recordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class ChannelLayoutItem
        
        ''' <summary>
        ''' The only member of ChannelLayoutItem. An item whose field is Nothing still writes an
        ''' empty layoutItems element, because the item object itself is not Nothing.
        ''' </summary>
        Private fieldField As String
        
        '<remarks/>
        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class CaseSubjectParticle
        Inherits Metadata
        
        ''' <summary>
        ''' index is an Integer with no Specified flag, so it is always written, as 0 when unset.
        ''' Nothing here checks that particles use distinct indexes.
        ''' </summary>
        Private indexField As Integer
        
        ''' <summary>
        ''' Backs the property named textField, so the XML element is textField. The extra Field
        ''' suffix belongs only to the private field name.
        ''' </summary>
        Private textFieldField As String
        
        ''' <summary>
        ''' type has no Specified companion and is written under the element name type on every
        ''' serialization.
        ''' </summary>
        Private typeField As CaseSubjectParticleType
        
        '<remarks/>
        Public Property index() As Integer
            Get
                Return Me.indexField
            End Get
            Set
                Me.indexField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property textField() As String
            Get
                Return Me.textFieldField
            End Get
            Set
                Me.textFieldField = value
            End Set
        End Property
        
        '<remarks/>
        Public Property type() As CaseSubjectParticleType
            Get
                Return Me.typeField
            End Get
            Set
                ' The setter stores the value unchanged. As everywhere in this file, no check is
                ' made against the allowed particle types.
                Me.typeField = value
            End Set
        End Property
    End Class
    
End Namespace
