' Models the knowledge-base settings record and the blocks nested inside it as plain objects,
' which XmlSerializer turns into metadata-namespace elements and back again. KnowledgeSettings is
' a Metadata subtype that owns an answers block, a cases block, a suggested-articles block and an
' array of per-language entries. The suggested-articles block in turn holds three arrays of
' records that carry only a name. Every Boolean in these classes is paired with an XmlIgnore'd
' Specified flag, as are editor, defaultAssigneeType and defaultReviewerType. That flag alone
' decides whether the element is written, because a value type cannot be Nothing. Setters only
' store values, so callers must set each Specified flag themselves.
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
    Public Class KnowledgeSettings
        Inherits Metadata
        
        ''' <summary>
        ''' This field is reference-typed, so it has no Specified flag: leaving it Nothing omits the
        ''' answers element, and reading XML that has no such element leaves it Nothing.
        ''' </summary>
        Private answersField As KnowledgeAnswerSettings
        
        Private casesField As KnowledgeCaseSettings
        
        ''' <summary>
        ''' This is a plain string with no companion flag, so whether its element appears depends
        ''' only on whether the string is Nothing.
        ''' </summary>
        Private defaultLanguageField As String
        
        ''' <summary>
        ''' A Boolean field defaults to False, so on its own it cannot tell a value read as false
        ''' apart from a value that was never set.
        ''' </summary>
        Private enableChatterQuestionKBDeflectionField As Boolean
        
        ''' <summary>
        ''' This companion flag for the value above is what decides whether
        ''' enableChatterQuestionKBDeflection appears in the output at all.
        ''' </summary>
        Private enableChatterQuestionKBDeflectionFieldSpecified As Boolean
        
        Private enableCreateEditOnArticlesTabField As Boolean
        
        Private enableCreateEditOnArticlesTabFieldSpecified As Boolean
        
        Private enableExternalMediaContentField As Boolean
        
        Private enableExternalMediaContentFieldSpecified As Boolean
        
        Private enableKnowledgeField As Boolean
        
        Private enableKnowledgeFieldSpecified As Boolean
        
        Private enableLightningKnowledgeField As Boolean
        
        Private enableLightningKnowledgeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Holds the per-language entries. Each KnowledgeLanguage carries its own active flag and
        ''' its own assignee and reviewer data.
        ''' </summary>
        Private languagesField() As KnowledgeLanguage
        
        Private showArticleSummariesCustomerPortalField As Boolean
        
        Private showArticleSummariesCustomerPortalFieldSpecified As Boolean
        
        Private showArticleSummariesInternalAppField As Boolean
        
        Private showArticleSummariesInternalAppFieldSpecified As Boolean
        
        Private showArticleSummariesPartnerPortalField As Boolean
        
        Private showArticleSummariesPartnerPortalFieldSpecified As Boolean
        
        Private showValidationStatusFieldField As Boolean
        
        Private showValidationStatusFieldFieldSpecified As Boolean
        
        ''' <summary>
        ''' This block is reference-typed like answers and cases, so it is present or absent as a
        ''' whole, with no separate flag.
        ''' </summary>
        Private suggestedArticlesField As KnowledgeSuggestedArticlesSettings
        
        Public Property answers() As KnowledgeAnswerSettings
            Get
                Return Me.answersField
            End Get
            Set
                Me.answersField = value
            End Set
        End Property
        
        Public Property cases() As KnowledgeCaseSettings
            Get
                Return Me.casesField
            End Get
            Set
                Me.casesField = value
            End Set
        End Property
        
        Public Property defaultLanguage() As String
            Get
                Return Me.defaultLanguageField
            End Get
            Set
                Me.defaultLanguageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter stores the value and does not touch the Specified flag, so setting this to
        ''' True by itself still produces no element.
        ''' </summary>
        Public Property enableChatterQuestionKBDeflection() As Boolean
            Get
                Return Me.enableChatterQuestionKBDeflectionField
            End Get
            Set
                Me.enableChatterQuestionKBDeflectionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer finds this flag by its name pattern. When writing, False omits the
        ''' element. When reading, the flag becomes True if the element is present. For example, XML
        ''' containing the element with the text false yields value False and flag True, while XML
        ''' without the element yields False and False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableChatterQuestionKBDeflectionSpecified() As Boolean
            Get
                Return Me.enableChatterQuestionKBDeflectionFieldSpecified
            End Get
            Set
                Me.enableChatterQuestionKBDeflectionFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The value and its flag are independent; copying this setting between objects needs both
        ''' enableCreateEditOnArticlesTab and enableCreateEditOnArticlesTabSpecified, or a value
        ''' read from XML is dropped on the next write.
        ''' </summary>
        Public Property enableCreateEditOnArticlesTab() As Boolean
            Get
                Return Me.enableCreateEditOnArticlesTabField
            End Get
            Set
                Me.enableCreateEditOnArticlesTabField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableCreateEditOnArticlesTabSpecified() As Boolean
            Get
                Return Me.enableCreateEditOnArticlesTabFieldSpecified
            End Get
            Set
                Me.enableCreateEditOnArticlesTabFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Emitting this element takes two assignments, one for the value and one for
        ''' enableExternalMediaContentSpecified. Their order does not matter, because neither setter
        ''' reads the other.
        ''' </summary>
        Public Property enableExternalMediaContent() As Boolean
            Get
                Return Me.enableExternalMediaContentField
            End Get
            Set
                Me.enableExternalMediaContentField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableExternalMediaContentSpecified() As Boolean
            Get
                Return Me.enableExternalMediaContentFieldSpecified
            End Get
            Set
                Me.enableExternalMediaContentFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Worked case: to write an enableKnowledge element with the text true, set enableKnowledge
        ''' = True and enableKnowledgeSpecified = True. With only the first assignment, the
        ''' serialized settings contain no enableKnowledge element.
        ''' </summary>
        Public Property enableKnowledge() As Boolean
            Get
                Return Me.enableKnowledgeField
            End Get
            Set
                Me.enableKnowledgeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' After deserialization, this is True only if the source XML actually contained an
        ''' enableKnowledge element, whatever its value was.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableKnowledgeSpecified() As Boolean
            Get
                Return Me.enableKnowledgeFieldSpecified
            End Get
            Set
                Me.enableKnowledgeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A flag left at False here drops the element even when the value is True, so a round trip
        ''' through XML keeps this setting only if the flag was set on read.
        ''' </summary>
        Public Property enableLightningKnowledge() As Boolean
            Get
                Return Me.enableLightningKnowledgeField
            End Get
            Set
                Me.enableLightningKnowledgeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is ignored as an element of its own; the serializer uses it only as the presence
        ''' switch for enableLightningKnowledge.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableLightningKnowledgeSpecified() As Boolean
            Get
                Return Me.enableLightningKnowledgeFieldSpecified
            End Get
            Set
                Me.enableLightningKnowledgeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The list is written as a languages wrapper element with one language child per entry.
        ''' IsNullable false means an entry is never written as an xsi:nil element. A Nothing array
        ''' omits the wrapper entirely.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("language", IsNullable:=false)>  _
        Public Property languages() As KnowledgeLanguage()
            Get
                Return Me.languagesField
            End Get
            Set
                Me.languagesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The three article-summary flags below, for the customer portal, the internal app and the
        ''' partner portal, are separate pairs, so any one can be written while the others are left
        ''' out.
        ''' </summary>
        Public Property showArticleSummariesCustomerPortal() As Boolean
            Get
                Return Me.showArticleSummariesCustomerPortalField
            End Get
            Set
                Me.showArticleSummariesCustomerPortalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be True for showArticleSummariesCustomerPortal to be written, even when the value
        ''' is False and the intent is to turn the feature off explicitly.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showArticleSummariesCustomerPortalSpecified() As Boolean
            Get
                Return Me.showArticleSummariesCustomerPortalFieldSpecified
            End Get
            Set
                Me.showArticleSummariesCustomerPortalFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same write rule as the customer-portal flag, but through
        ''' showArticleSummariesInternalAppSpecified; the two never affect each other.
        ''' </summary>
        Public Property showArticleSummariesInternalApp() As Boolean
            Get
                Return Me.showArticleSummariesInternalAppField
            End Get
            Set
                Me.showArticleSummariesInternalAppField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showArticleSummariesInternalAppSpecified() As Boolean
            Get
                Return Me.showArticleSummariesInternalAppFieldSpecified
            End Get
            Set
                Me.showArticleSummariesInternalAppFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' To turn this off explicitly in the XML, set it to False and set
        ''' showArticleSummariesPartnerPortalSpecified to True; leaving the flag False sends
        ''' nothing.
        ''' </summary>
        Public Property showArticleSummariesPartnerPortal() As Boolean
            Get
                Return Me.showArticleSummariesPartnerPortalField
            End Get
            Set
                Me.showArticleSummariesPartnerPortalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showArticleSummariesPartnerPortalSpecified() As Boolean
            Get
                Return Me.showArticleSummariesPartnerPortalFieldSpecified
            End Get
            Set
                Me.showArticleSummariesPartnerPortalFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer pairs this property with showValidationStatusFieldSpecified by property
        ''' name; the doubled Field in the backing field names plays no part in that pairing.
        ''' </summary>
        Public Property showValidationStatusField() As Boolean
            Get
                Return Me.showValidationStatusFieldField
            End Get
            Set
                Me.showValidationStatusFieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showValidationStatusFieldSpecified() As Boolean
            Get
                Return Me.showValidationStatusFieldFieldSpecified
            End Get
            Set
                Me.showValidationStatusFieldFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Leaving this Nothing omits the whole suggestedArticles element, and with it all three
        ''' field lists nested inside.
        ''' </summary>
        Public Property suggestedArticles() As KnowledgeSuggestedArticlesSettings
            Get
                Return Me.suggestedArticlesField
            End Get
            Set
                Me.suggestedArticlesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the answer-related options nested under KnowledgeSettings.answers: two strings that
    ''' are written only when they are not Nothing, and one value/flag pair.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class KnowledgeAnswerSettings
        
        ''' <summary>
        ''' Stored and written as text with no check on its content; an unset value leaves out the
        ''' assignTo element.
        ''' </summary>
        Private assignToField As String
        
        Private defaultArticleTypeField As String
        
        Private enableArticleCreationField As Boolean
        
        Private enableArticleCreationFieldSpecified As Boolean
        
        Public Property assignTo() As String
            Get
                Return Me.assignToField
            End Get
            Set
                Me.assignToField = value
            End Set
        End Property
        
        Public Property defaultArticleType() As String
            Get
                Return Me.defaultArticleTypeField
            End Get
            Set
                Me.defaultArticleTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' enableArticleCreation appears both here and in KnowledgeCaseSettings as separate
        ''' members, so setting one has no effect on the other.
        ''' </summary>
        Public Property enableArticleCreation() As Boolean
            Get
                Return Me.enableArticleCreationField
            End Get
            Set
                Me.enableArticleCreationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Controls only whether enableArticleCreation is written inside the answers block.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableArticleCreationSpecified() As Boolean
            Get
                Return Me.enableArticleCreationFieldSpecified
            End Get
            Set
                Me.enableArticleCreationFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the case-related options nested under KnowledgeSettings.cases. It mixes plain strings,
    ''' three wrapped string lists and five value/flag pairs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class KnowledgeCaseSettings
        
        Private articlePDFCreationProfileField As String
        
        ''' <summary>
        ''' The three string arrays below are stored by reference, and each one maps to its own
        ''' wrapper element.
        ''' </summary>
        Private articlePublicSharingCommunitiesField() As String
        
        Private articlePublicSharingSitesField() As String
        
        Private articlePublicSharingSitesChatterAnswersField() As String
        
        Private assignToField As String
        
        Private customizationClassField As String
        
        Private defaultContributionArticleTypeField As String
        
        Private editorField As KnowledgeCaseEditor
        
        Private editorFieldSpecified As Boolean
        
        Private enableArticleCreationField As Boolean
        
        Private enableArticleCreationFieldSpecified As Boolean
        
        Private enableArticlePublicSharingSitesField As Boolean
        
        Private enableArticlePublicSharingSitesFieldSpecified As Boolean
        
        Private enableCaseDataCategoryMappingField As Boolean
        
        Private enableCaseDataCategoryMappingFieldSpecified As Boolean
        
        Private useProfileForPDFCreationField As Boolean
        
        Private useProfileForPDFCreationFieldSpecified As Boolean
        
        Public Property articlePDFCreationProfile() As String
            Get
                Return Me.articlePDFCreationProfileField
            End Get
            Set
                Me.articlePDFCreationProfileField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Wrapped list: the array {"a", "b"} becomes an articlePublicSharingCommunities element
        ''' holding two community children. A Nothing array omits the wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("community", IsNullable:=false)>  _
        Public Property articlePublicSharingCommunities() As String()
            Get
                Return Me.articlePublicSharingCommunitiesField
            End Get
            Set
                Me.articlePublicSharingCommunitiesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Both this list and articlePublicSharingSitesChatterAnswers name their items site. Only
        ''' the different wrapper elements keep the two lists apart when the XML is read back.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("site", IsNullable:=false)>  _
        Public Property articlePublicSharingSites() As String()
            Get
                Return Me.articlePublicSharingSitesField
            End Get
            Set
                Me.articlePublicSharingSitesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Because the item name is shared with articlePublicSharingSites, renaming either wrapper
        ''' element would send items to the wrong array on read.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("site", IsNullable:=false)>  _
        Public Property articlePublicSharingSitesChatterAnswers() As String()
            Get
                Return Me.articlePublicSharingSitesChatterAnswersField
            End Get
            Set
                Me.articlePublicSharingSitesChatterAnswersField = value
            End Set
        End Property
        
        Public Property assignTo() As String
            Get
                Return Me.assignToField
            End Get
            Set
                Me.assignToField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is a plain string, written only when it is not Nothing; nothing here checks that it
        ''' names anything.
        ''' </summary>
        Public Property customizationClass() As String
            Get
                Return Me.customizationClassField
            End Get
            Set
                Me.customizationClassField = value
            End Set
        End Property
        
        Public Property defaultContributionArticleType() As String
            Get
                Return Me.defaultContributionArticleTypeField
            End Get
            Set
                Me.defaultContributionArticleTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when editorSpecified is True, whatever value is stored here.
        ''' </summary>
        Public Property editor() As KnowledgeCaseEditor
            Get
                Return Me.editorField
            End Get
            Set
                Me.editorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reading XML that contains an editor element sets this to True, so re-serializing that
        ''' object keeps the editor element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property editorSpecified() As Boolean
            Get
                Return Me.editorFieldSpecified
            End Get
            Set
                Me.editorFieldSpecified = value
            End Set
        End Property
        
        Public Property enableArticleCreation() As Boolean
            Get
                Return Me.enableArticleCreationField
            End Get
            Set
                Me.enableArticleCreationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableArticleCreationSpecified() As Boolean
            Get
                Return Me.enableArticleCreationFieldSpecified
            End Get
            Set
                Me.enableArticleCreationFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept separately from the articlePublicSharingSites list; nothing here checks that the
        ''' flag and the list agree.
        ''' </summary>
        Public Property enableArticlePublicSharingSites() As Boolean
            Get
                Return Me.enableArticlePublicSharingSitesField
            End Get
            Set
                Me.enableArticlePublicSharingSitesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableArticlePublicSharingSitesSpecified() As Boolean
            Get
                Return Me.enableArticlePublicSharingSitesFieldSpecified
            End Get
            Set
                Me.enableArticlePublicSharingSitesFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Worked case: reading a cases block without this element leaves both
        ''' enableCaseDataCategoryMapping and its flag False, so writing the object back omits the
        ''' element again.
        ''' </summary>
        Public Property enableCaseDataCategoryMapping() As Boolean
            Get
                Return Me.enableCaseDataCategoryMappingField
            End Get
            Set
                Me.enableCaseDataCategoryMappingField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableCaseDataCategoryMappingSpecified() As Boolean
            Get
                Return Me.enableCaseDataCategoryMappingFieldSpecified
            End Get
            Set
                Me.enableCaseDataCategoryMappingFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept separately from articlePDFCreationProfile; the class does not require the profile
        ''' string when this flag is True.
        ''' </summary>
        Public Property useProfileForPDFCreation() As Boolean
            Get
                Return Me.useProfileForPDFCreationField
            End Get
            Set
                Me.useProfileForPDFCreationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set together with useProfileForPDFCreation for the value to reach the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property useProfileForPDFCreationSpecified() As Boolean
            Get
                Return Me.useProfileForPDFCreationFieldSpecified
            End Get
            Set
                Me.useProfileForPDFCreationFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Represents one entry of KnowledgeSettings.languages, written as a language element inside
    ''' the languages wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class KnowledgeLanguage
        
        Private activeField As Boolean
        
        Private activeFieldSpecified As Boolean
        
        Private defaultAssigneeField As String
        
        Private defaultAssigneeTypeField As KnowledgeLanguageLookupValueType
        
        Private defaultAssigneeTypeFieldSpecified As Boolean
        
        Private defaultReviewerField As String
        
        Private defaultReviewerTypeField As KnowledgeLanguageLookupValueType
        
        Private defaultReviewerTypeFieldSpecified As Boolean
        
        Private nameField As String
        
        ''' <summary>
        ''' The active element is written only when activeSpecified is True; otherwise the language
        ''' entry carries no active state.
        ''' </summary>
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property activeSpecified() As Boolean
            Get
                Return Me.activeFieldSpecified
            End Get
            Set
                Me.activeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The string is written whenever it is not Nothing, but its companion defaultAssigneeType
        ''' needs defaultAssigneeTypeSpecified, so the two can appear independently of each other.
        ''' </summary>
        Public Property defaultAssignee() As String
            Get
                Return Me.defaultAssigneeField
            End Get
            Set
                Me.defaultAssigneeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' If the type should accompany the assignee, set defaultAssigneeTypeSpecified to True; the
        ''' setter does not do it.
        ''' </summary>
        Public Property defaultAssigneeType() As KnowledgeLanguageLookupValueType
            Get
                Return Me.defaultAssigneeTypeField
            End Get
            Set
                Me.defaultAssigneeTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property defaultAssigneeTypeSpecified() As Boolean
            Get
                Return Me.defaultAssigneeTypeFieldSpecified
            End Get
            Set
                Me.defaultAssigneeTypeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The reviewer pair follows the same split: this string has no flag, while
        ''' defaultReviewerType below is written only when defaultReviewerTypeSpecified is True.
        ''' </summary>
        Public Property defaultReviewer() As String
            Get
                Return Me.defaultReviewerField
            End Get
            Set
                Me.defaultReviewerField = value
            End Set
        End Property
        
        Public Property defaultReviewerType() As KnowledgeLanguageLookupValueType
            Get
                Return Me.defaultReviewerTypeField
            End Get
            Set
                Me.defaultReviewerTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' After deserialization, this is True only if a defaultReviewerType element was present in
        ''' that language entry.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property defaultReviewerTypeSpecified() As Boolean
            Get
                Return Me.defaultReviewerTypeFieldSpecified
            End Get
            Set
                Me.defaultReviewerTypeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is a plain string with no flag, so Nothing omits the name element. The class does
        ''' not check names for uniqueness across entries.
        ''' </summary>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Groups the case, work order and work order line item field lists, plus one value/flag pair.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class KnowledgeSuggestedArticlesSettings
        
        Private caseFieldsField() As KnowledgeCaseField
        
        Private useSuggestedArticlesForCaseField As Boolean
        
        Private useSuggestedArticlesForCaseFieldSpecified As Boolean
        
        Private workOrderFieldsField() As KnowledgeWorkOrderField
        
        Private workOrderLineItemFieldsField() As KnowledgeWorkOrderLineItemField
        
        ''' <summary>
        ''' All three lists here name their items field. Only the wrapper element, here caseFields,
        ''' tells which array an item belongs to, and so which class is created for it on read.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("field", IsNullable:=false)>  _
        Public Property caseFields() As KnowledgeCaseField()
            Get
                Return Me.caseFieldsField
            End Get
            Set
                Me.caseFieldsField = value
            End Set
        End Property
        
        Public Property useSuggestedArticlesForCase() As Boolean
            Get
                Return Me.useSuggestedArticlesForCaseField
            End Get
            Set
                Me.useSuggestedArticlesForCaseField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Controls only whether useSuggestedArticlesForCase is written; the three lists are
        ''' written or omitted independently of it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property useSuggestedArticlesForCaseSpecified() As Boolean
            Get
                Return Me.useSuggestedArticlesForCaseFieldSpecified
            End Get
            Set
                Me.useSuggestedArticlesForCaseFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The items are read and written as KnowledgeWorkOrderField under a workOrderFields
        ''' wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("field", IsNullable:=false)>  _
        Public Property workOrderFields() As KnowledgeWorkOrderField()
            Get
                Return Me.workOrderFieldsField
            End Get
            Set
                Me.workOrderFieldsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The items are read and written as KnowledgeWorkOrderLineItemField under a
        ''' workOrderLineItemFields wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("field", IsNullable:=false)>  _
        Public Property workOrderLineItemFields() As KnowledgeWorkOrderLineItemField()
            Get
                Return Me.workOrderLineItemFieldsField
            End Get
            Set
                Me.workOrderLineItemFieldsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A record that holds only a name. This class and the two after it have the same shape but are
    ''' distinct types, so an array of one cannot be assigned to another's property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class KnowledgeCaseField
        
        Private nameField As String
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds only a name, used as the item type of workOrderFields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class KnowledgeWorkOrderField
        
        Private nameField As String
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds only a name, used as the item type of workOrderLineItemFields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class KnowledgeWorkOrderLineItemField
        
        Private nameField As String
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
End Namespace
