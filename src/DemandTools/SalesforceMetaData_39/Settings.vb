' Plain data classes that XmlSerializer maps to and from elements in the metadata namespace named
' on each type's XmlType attribute: territories, synonym dictionaries, standard value sets and
' their translations, skills, sharing sets, sharing rules and security settings. Every class keeps
' one private field per member and exposes it through a property whose getter returns that field
' and whose setter stores the given value, so no member validates, copies or derives anything.
' Fifteen of the classes derive from Metadata, directly or through CustomValue or SharingBaseRule.
' The other eight are helper types held inside them, such as SharedTo inside the sharing rules or
' IpRange inside SecuritySettings. Boolean XxxSpecified properties hidden from XML decide whether
' an optional value-type member is written, and record whether it was present when read.
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Serialization
Namespace SalesforceMetaData_39


''' <summary>
''' Holds one territory's settings on top of the Metadata base members, which XmlSerializer writes
''' before the members declared here. The access-level members are plain strings, so any text is
''' accepted and written unchanged. A null string produces no element at all, while an empty string
''' still produces an empty element. DebuggerStepThrough makes the debugger step over these trivial
''' accessors instead of entering them.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class Territory2
    Inherits Metadata
    
    ''' <summary>
    ''' Like the other access-level strings below, this is not checked against any list of allowed
    ''' values anywhere in this class.
    ''' </summary>
    Private accountAccessLevelField As String
    
    Private caseAccessLevelField As String
    
    Private contactAccessLevelField As String
    
    ''' <summary>
    ''' Null and a zero-length array both serialize as no customFields elements at all, so a reader
    ''' of the XML cannot tell which of the two was written.
    ''' </summary>
    Private customFieldsField() As FieldValue
    
    Private descriptionField As String
    
    Private nameField As String
    
    Private opportunityAccessLevelField As String
    
    ''' <summary>
    ''' Kept as plain text; nothing in this class checks that the value matches the name of another
    ''' Territory2 object or that parent links form no cycle.
    ''' </summary>
    Private parentTerritoryField As String
    
    ''' <summary>
    ''' Entries are written in array order, one element per entry. A null entry inside the array has
    ''' no data to write.
    ''' </summary>
    Private ruleAssociationsField() As Territory2RuleAssociation
    
    Private territory2TypeField As String
    
    Public Property accountAccessLevel() As String
        Get
            Return Me.accountAccessLevelField
        End Get
        Set
            Me.accountAccessLevelField = value
        End Set
    End Property
    
    Public Property caseAccessLevel() As String
        Get
            Return Me.caseAccessLevelField
        End Get
        Set
            Me.caseAccessLevelField = value
        End Set
    End Property
    
    Public Property contactAccessLevel() As String
        Get
            Return Me.contactAccessLevelField
        End Get
        Set
            Me.contactAccessLevelField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlElement on an array property removes the wrapper element: each FieldValue becomes its own
    ''' sibling element named customFields. For example, a two-item array writes two consecutive
    ''' customFields elements directly inside the territory element, with no enclosing list element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("customFields")>  _
    Public Property customFields() As FieldValue()
        Get
            Return Me.customFieldsField
        End Get
        Set
            ' The setter stores the caller's array reference itself, so later changes made to that
            ' array through any other reference show up here and in whatever is serialized
            ' afterwards.
            Me.customFieldsField = value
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
    
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    Public Property opportunityAccessLevel() As String
        Get
            Return Me.opportunityAccessLevelField
        End Get
        Set
            Me.opportunityAccessLevelField = value
        End Set
    End Property
    
    Public Property parentTerritory() As String
        Get
            Return Me.parentTerritoryField
        End Get
        Set
            Me.parentTerritoryField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same flattened layout as customFields: every Territory2RuleAssociation becomes its own
    ''' ruleAssociations element, and reading collects all such sibling elements back into one
    ''' array.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ruleAssociations")>  _
    Public Property ruleAssociations() As Territory2RuleAssociation()
        Get
            Return Me.ruleAssociationsField
        End Get
        Set
            Me.ruleAssociationsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Like parentTerritory, this is a free string that nothing in this class ties to any other
    ''' object.
    ''' </summary>
    Public Property territory2Type() As String
        Get
            Return Me.territory2TypeField
        End Get
        Set
            Me.territory2TypeField = value
        End Set
    End Property
End Class

''' <summary>
''' One entry of Territory2.ruleAssociations, pairing a rule name with an inherited flag.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class Territory2RuleAssociation
    
    ''' <summary>
    ''' A Boolean with no companion Specified flag, so XmlSerializer always writes it. An
    ''' association built without setting it serializes inherited as false, and reading XML that
    ''' lacks the element leaves it false as well.
    ''' </summary>
    Private inheritedField As Boolean
    
    ''' <summary>
    ''' Null leaves out the ruleName element; nothing here requires a name to be present.
    ''' </summary>
    Private ruleNameField As String
    
    Public Property inherited() As Boolean
        Get
            Return Me.inheritedField
        End Get
        Set
            Me.inheritedField = value
        End Set
    End Property
    
    Public Property ruleName() As String
        Get
            Return Me.ruleNameField
        End Get
        Set
            Me.ruleNameField = value
        End Set
    End Property
End Class

''' <summary>
''' A dictionary of synonym groups plus a label. Only isProtected is optional in the value-type
''' sense and therefore carries a Specified flag.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class SynonymDictionary
    Inherits Metadata
    
    ''' <summary>
    ''' Written as repeated groups elements with no wrapper, in array order.
    ''' </summary>
    Private groupsField() As SynonymGroup
    
    ''' <summary>
    ''' Paired with isProtectedFieldSpecified below. The stored value matters to the XML only while
    ''' that flag is True.
    ''' </summary>
    Private isProtectedField As Boolean
    
    ''' <summary>
    ''' Set by XmlSerializer when an isProtected element is read, and checked by it before writing
    ''' one; nothing else in the class reads it.
    ''' </summary>
    Private isProtectedFieldSpecified As Boolean
    
    Private labelField As String
    
    <System.Xml.Serialization.XmlElementAttribute("groups")>  _
    Public Property groups() As SynonymGroup()
        Get
            Return Me.groupsField
        End Get
        Set
            Me.groupsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Setting isProtected alone does not put it in the output. For example, isProtected = True
    ''' with isProtectedSpecified still False serializes no isProtected element at all, and the True
    ''' value is silently dropped.
    ''' </summary>
    Public Property isProtected() As Boolean
        Get
            Return Me.isProtectedField
        End Get
        Set
            Me.isProtectedField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps this flag itself out of the XML. XmlSerializer recognises the name made of
    ''' the member name plus Specified and uses it only to decide whether isProtected is emitted,
    ''' and sets it when isProtected is read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property isProtectedSpecified() As Boolean
        Get
            Return Me.isProtectedFieldSpecified
        End Get
        Set
            Me.isProtectedFieldSpecified = value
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
End Class

''' <summary>
''' One group of equivalent terms with the languages it applies to. Both arrays are written as
''' repeated sibling elements without a wrapper.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class SynonymGroup
    
    ''' <summary>
    ''' Each array entry becomes its own languages element, in array order.
    ''' </summary>
    Private languagesField() As Language
    
    ''' <summary>
    ''' Each string becomes its own terms element, so the order of the array is the order of the
    ''' terms in the XML.
    ''' </summary>
    Private termsField() As String
    
    <System.Xml.Serialization.XmlElementAttribute("languages")>  _
    Public Property languages() As Language()
        Get
            Return Me.languagesField
        End Get
        Set
            Me.languagesField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("terms")>  _
    Public Property terms() As String()
        Get
            Return Me.termsField
        End Get
        Set
            Me.termsField = value
        End Set
    End Property
End Class

''' <summary>
''' Adds only a flat list of ValueTranslation entries to the Metadata base members.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class StandardValueSetTranslation
    Inherits Metadata
    
    ''' <summary>
    ''' Null and an empty array both yield no valueTranslation elements.
    ''' </summary>
    Private valueTranslationField() As ValueTranslation
    
    <System.Xml.Serialization.XmlElementAttribute("valueTranslation")>  _
    Public Property valueTranslation() As ValueTranslation()
        Get
            Return Me.valueTranslationField
        End Get
        Set
            Me.valueTranslationField = value
        End Set
    End Property
End Class

''' <summary>
''' Couples a master label with its translated text. No code here ties masterLabel to the label of
''' any StandardValue.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class ValueTranslation
    
    Private masterLabelField As String
    
    Private translationField As String
    
    Public Property masterLabel() As String
        Get
            Return Me.masterLabelField
        End Get
        Set
            Me.masterLabelField = value
        End Set
    End Property
    
    Public Property translation() As String
        Get
            Return Me.translationField
        End Get
        Set
            Me.translationField = value
        End Set
    End Property
End Class

''' <summary>
''' A named set of standard picklist-style values: one grouping string, a sorted flag and the list
''' of StandardValue entries.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class StandardValueSet
    Inherits Metadata
    
    Private groupingStringEnumField As String
    
    ''' <summary>
    ''' No Specified companion exists for sorted, so it is always written, as false when never set.
    ''' </summary>
    Private sortedField As Boolean
    
    ''' <summary>
    ''' Entries are StandardValue, not CustomValue, so each element carries StandardValue's extra
    ''' members after the inherited CustomValue ones.
    ''' </summary>
    Private standardValueField() As StandardValue
    
    Public Property groupingStringEnum() As String
        Get
            Return Me.groupingStringEnumField
        End Get
        Set
            Me.groupingStringEnumField = value
        End Set
    End Property
    
    Public Property sorted() As Boolean
        Get
            Return Me.sortedField
        End Get
        Set
            Me.sortedField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flattened into repeated standardValue elements. The array order is kept as the element order
    ''' on both writing and reading.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("standardValue")>  _
    Public Property standardValue() As StandardValue()
        Get
            Return Me.standardValueField
        End Get
        Set
            Me.standardValueField = value
        End Set
    End Property
End Class

''' <summary>
''' Extends CustomValue with options that apply to particular kinds of values. Every member here
''' except the two strings, groupingString and reverseRole, has its own Specified flag, so each is
''' written only when that flag is True. On output, XmlSerializer writes the CustomValue members
''' first, then these in declaration order.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class StandardValue
    Inherits CustomValue
    
    ''' <summary>
    ''' Each value and Specified pair below works the same way: the Boolean holds the value, and the
    ''' matching Specified field gates whether it appears in the XML.
    ''' </summary>
    Private allowEmailField As Boolean
    
    Private allowEmailFieldSpecified As Boolean
    
    Private closedField As Boolean
    
    Private closedFieldSpecified As Boolean
    
    Private convertedField As Boolean
    
    Private convertedFieldSpecified As Boolean
    
    Private cssExposedField As Boolean
    
    Private cssExposedFieldSpecified As Boolean
    
    ''' <summary>
    ''' Paired with a Specified flag like the Booleans. The field's default value is therefore never
    ''' written unless forecastCategorySpecified is set.
    ''' </summary>
    Private forecastCategoryField As ForecastCategories
    
    Private forecastCategoryFieldSpecified As Boolean
    
    ''' <summary>
    ''' A string, so there is no Specified companion; null simply omits the element.
    ''' </summary>
    Private groupingStringField As String
    
    Private highPriorityField As Boolean
    
    Private highPriorityFieldSpecified As Boolean
    
    ''' <summary>
    ''' Any Integer is accepted; nothing here limits the range.
    ''' </summary>
    Private probabilityField As Integer
    
    ''' <summary>
    ''' Needed because 0 is both the default and a possible real value. Without the flag, an unset
    ''' probability could not be told apart from an explicit 0.
    ''' </summary>
    Private probabilityFieldSpecified As Boolean
    
    Private reverseRoleField As String
    
    Private reviewedField As Boolean
    
    Private reviewedFieldSpecified As Boolean
    
    Private wonField As Boolean
    
    Private wonFieldSpecified As Boolean
    
    ''' <summary>
    ''' As with every flagged member in this class, assigning a value does not set its Specified
    ''' flag; callers must set both.
    ''' </summary>
    Public Property allowEmail() As Boolean
        Get
            Return Me.allowEmailField
        End Get
        Set
            Me.allowEmailField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property allowEmailSpecified() As Boolean
        Get
            Return Me.allowEmailFieldSpecified
        End Get
        Set
            Me.allowEmailFieldSpecified = value
        End Set
    End Property
    
    Public Property closed() As Boolean
        Get
            Return Me.closedField
        End Get
        Set
            Me.closedField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property closedSpecified() As Boolean
        Get
            Return Me.closedFieldSpecified
        End Get
        Set
            Me.closedFieldSpecified = value
        End Set
    End Property
    
    Public Property converted() As Boolean
        Get
            Return Me.convertedField
        End Get
        Set
            Me.convertedField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property convertedSpecified() As Boolean
        Get
            Return Me.convertedFieldSpecified
        End Get
        Set
            Me.convertedFieldSpecified = value
        End Set
    End Property
    
    Public Property cssExposed() As Boolean
        Get
            Return Me.cssExposedField
        End Get
        Set
            Me.cssExposedField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cssExposedSpecified() As Boolean
        Get
            Return Me.cssExposedFieldSpecified
        End Get
        Set
            Me.cssExposedFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Reading XML that contains forecastCategory sets forecastCategorySpecified to True; when the
    ''' element is absent, both the value and the flag keep their defaults.
    ''' </summary>
    Public Property forecastCategory() As ForecastCategories
        Get
            Return Me.forecastCategoryField
        End Get
        Set
            Me.forecastCategoryField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property forecastCategorySpecified() As Boolean
        Get
            Return Me.forecastCategoryFieldSpecified
        End Get
        Set
            Me.forecastCategoryFieldSpecified = value
        End Set
    End Property
    
    Public Property groupingString() As String
        Get
            Return Me.groupingStringField
        End Get
        Set
            Me.groupingStringField = value
        End Set
    End Property
    
    Public Property highPriority() As Boolean
        Get
            Return Me.highPriorityField
        End Get
        Set
            Me.highPriorityField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property highPrioritySpecified() As Boolean
        Get
            Return Me.highPriorityFieldSpecified
        End Get
        Set
            Me.highPriorityFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Worked case: probability = 0 with probabilitySpecified False writes no probability element,
    ''' while the same 0 with the flag True writes an element holding 0.
    ''' </summary>
    Public Property probability() As Integer
        Get
            Return Me.probabilityField
        End Get
        Set
            Me.probabilityField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property probabilitySpecified() As Boolean
        Get
            Return Me.probabilityFieldSpecified
        End Get
        Set
            Me.probabilityFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Stored and written as given; null leaves out the element.
    ''' </summary>
    Public Property reverseRole() As String
        Get
            Return Me.reverseRoleField
        End Get
        Set
            Me.reverseRoleField = value
        End Set
    End Property
    
    Public Property reviewed() As Boolean
        Get
            Return Me.reviewedField
        End Get
        Set
            Me.reviewedField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property reviewedSpecified() As Boolean
        Get
            Return Me.reviewedFieldSpecified
        End Get
        Set
            Me.reviewedFieldSpecified = value
        End Set
    End Property
    
    Public Property won() As Boolean
        Get
            Return Me.wonField
        End Get
        Set
            Me.wonField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wonSpecified() As Boolean
        Get
            Return Me.wonFieldSpecified
        End Get
        Set
            Me.wonFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Base for StandardValue and a Metadata type in its own right. XmlInclude lets XmlSerializer
''' accept and emit a StandardValue wherever a CustomValue is declared, marking it with xsi:type.
''' Without it, serializing a derived instance through a CustomValue-typed member would fail.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(StandardValue)),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class CustomValue
    Inherits Metadata
    
    ''' <summary>
    ''' Free text; nothing here checks its format.
    ''' </summary>
    Private colorField As String
    
    ''' <summary>
    ''' Backing store for the bracketed default property; having no Specified flag, it is always
    ''' written.
    ''' </summary>
    Private defaultField As Boolean
    
    Private descriptionField As String
    
    ''' <summary>
    ''' Paired with isActiveFieldSpecified. Unlike default, an unset isActive can be left out of the
    ''' XML entirely.
    ''' </summary>
    Private isActiveField As Boolean
    
    Private isActiveFieldSpecified As Boolean
    
    Private labelField As String
    
    Public Property color() As String
        Get
            Return Me.colorField
        End Get
        Set
            Me.colorField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The brackets only escape the Visual Basic keyword; the XML element name is still default.
    ''' </summary>
    Public Property [default]() As Boolean
        Get
            Return Me.defaultField
        End Get
        Set
            Me.defaultField = value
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
    ''' Only reaches the output when isActiveSpecified is also True. StandardValue inherits this
    ''' behaviour along with the member.
    ''' </summary>
    Public Property isActive() As Boolean
        Get
            Return Me.isActiveField
        End Get
        Set
            Me.isActiveField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property isActiveSpecified() As Boolean
        Get
            Return Me.isActiveFieldSpecified
        End Get
        Set
            Me.isActiveFieldSpecified = value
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
End Class

''' <summary>
''' Carries a single caseSubjectOption member on top of the Metadata base. It has no Specified
''' companion, unlike the optional values in StandardValue.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class SocialCustomerServiceSettings
    Inherits Metadata
    
    Private caseSubjectOptionField As CaseSubjectOption
    
    Public Property caseSubjectOption() As CaseSubjectOption
        Get
            Return Me.caseSubjectOptionField
        End Get
        Set
            Me.caseSubjectOptionField = value
        End Set
    End Property
End Class

''' <summary>
''' A skill with a label, a description and one SkillAssignments object. A null assignments object
''' leaves out the assignments element altogether.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class Skill
    Inherits Metadata
    
    ''' <summary>
    ''' A single nested object rather than an array, so its profiles and users lists are serialized
    ''' inside one assignments element.
    ''' </summary>
    Private assignmentsField As SkillAssignments
    
    Private descriptionField As String
    
    Private labelField As String
    
    Public Property assignments() As SkillAssignments
        Get
            Return Me.assignmentsField
        End Get
        Set
            Me.assignmentsField = value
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
    
    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set
            Me.labelField = value
        End Set
    End Property
End Class

''' <summary>
''' Lists the profiles and users a Skill is assigned to. Unlike the flattened arrays elsewhere, both
''' lists here use a wrapper element holding one child per item.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class SkillAssignments
    
    Private profilesField() As String
    
    Private usersField() As String
    
    ''' <summary>
    ''' XmlArrayItem keeps the profiles wrapper and names each child profile. For example, two
    ''' entries serialize as one profiles element containing two profile elements. With IsNullable
    ''' false, null entries get no xsi:nil placeholder. A null array omits the wrapper entirely,
    ''' while an empty array still writes an empty profiles element.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("profile", IsNullable:=false)>  _
    Public Property profiles() As String()
        Get
            Return Me.profilesField
        End Get
        Set
            Me.profilesField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same wrapped layout as profiles, with each child element named user.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("user", IsNullable:=false)>  _
    Public Property users() As String()
        Get
            Return Me.usersField
        End Get
        Set
            Me.usersField = value
        End Set
    End Property
End Class

''' <summary>
''' A sharing set with access mappings and profiles. Here profiles is flattened into repeated
''' profiles elements, unlike SkillAssignments, which wraps its profiles in a list element. Moving
''' an attribute between the two forms changes the XML shape.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class SharingSet
    Inherits Metadata
    
    ''' <summary>
    ''' Written as repeated accessMappings elements in array order.
    ''' </summary>
    Private accessMappingsField() As AccessMapping
    
    Private descriptionField As String
    
    Private nameField As String
    
    Private profilesField() As String
    
    <System.Xml.Serialization.XmlElementAttribute("accessMappings")>  _
    Public Property accessMappings() As AccessMapping()
        Get
            Return Me.accessMappingsField
        End Get
        Set
            Me.accessMappingsField = value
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
    
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("profiles")>  _
    Public Property profiles() As String()
        Get
            Return Me.profilesField
        End Get
        Set
            Me.profilesField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps an access level between an object field and a user field.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class AccessMapping
    
    Private accessLevelField As String
    
    ''' <summary>
    ''' Backs the bracketed object property. It is named objectField1 because Visual Basic names are
    ''' case-insensitive and objectField is already the name of a separate property below.
    ''' </summary>
    Private objectField1 As String
    
    Private objectFieldField As String
    
    Private userFieldField As String
    
    Public Property accessLevel() As String
        Get
            Return Me.accessLevelField
        End Get
        Set
            Me.accessLevelField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Brackets escape the keyword; the element name stays object. The value lives in objectField1,
    ''' not in objectFieldField.
    ''' </summary>
    Public Property [object]() As String
        Get
            Return Me.objectField1
        End Get
        Set
            Me.objectField1 = value
        End Set
    End Property
    
    ''' <summary>
    ''' A separate member from object, with its own backing field objectFieldField and its own
    ''' objectField element.
    ''' </summary>
    Public Property objectField() As String
        Get
            Return Me.objectFieldField
        End Get
        Set
            Me.objectFieldField = value
        End Set
    End Property
    
    Public Property userField() As String
        Get
            Return Me.userFieldField
        End Get
        Set
            Me.userFieldField = value
        End Set
    End Property
End Class

''' <summary>
''' Groups all sharing rules as three flattened arrays. XmlSerializer writes every criteria rule
''' first, then every owner rule, then every territory rule, because each array is one member
''' written in declaration order.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class SharingRules
    Inherits Metadata
    
    Private sharingCriteriaRulesField() As SharingCriteriaRule
    
    ''' <summary>
    ''' Declared as SharingOwnerRule; the XmlInclude on that class also allows SharingTerritoryRule
    ''' instances here, tagged with xsi:type.
    ''' </summary>
    Private sharingOwnerRulesField() As SharingOwnerRule
    
    Private sharingTerritoryRulesField() As SharingTerritoryRule
    
    <System.Xml.Serialization.XmlElementAttribute("sharingCriteriaRules")>  _
    Public Property sharingCriteriaRules() As SharingCriteriaRule()
        Get
            Return Me.sharingCriteriaRulesField
        End Get
        Set
            Me.sharingCriteriaRulesField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("sharingOwnerRules")>  _
    Public Property sharingOwnerRules() As SharingOwnerRule()
        Get
            Return Me.sharingOwnerRulesField
        End Get
        Set
            Me.sharingOwnerRulesField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("sharingTerritoryRules")>  _
    Public Property sharingTerritoryRules() As SharingTerritoryRule()
        Get
            Return Me.sharingTerritoryRulesField
        End Get
        Set
            Me.sharingTerritoryRulesField = value
        End Set
    End Property
End Class

''' <summary>
''' A rule whose targets are chosen by filter items. It adds booleanFilter and criteriaItems after
''' the SharingBaseRule members.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class SharingCriteriaRule
    Inherits SharingBaseRule
    
    ''' <summary>
    ''' Free text; nothing here checks it against the number or order of criteriaItems.
    ''' </summary>
    Private booleanFilterField As String
    
    Private criteriaItemsField() As FilterItem
    
    Public Property booleanFilter() As String
        Get
            Return Me.booleanFilterField
        End Get
        Set
            Me.booleanFilterField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each FilterItem becomes its own criteriaItems element, in array order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("criteriaItems")>  _
    Public Property criteriaItems() As FilterItem()
        Get
            Return Me.criteriaItemsField
        End Get
        Set
            Me.criteriaItemsField = value
        End Set
    End Property
End Class

''' <summary>
''' Shared members of every sharing rule kind. Listing the three derived types in XmlInclude lets a
''' serializer built for SharingBaseRule read and write any of them. SharingOwnerRule repeats the
''' include for SharingTerritoryRule, the one type derived from it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SharingOwnerRule)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SharingTerritoryRule)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SharingCriteriaRule)),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class SharingBaseRule
    Inherits Metadata
    
    Private accessLevelField As String
    
    ''' <summary>
    ''' A null object leaves out the accountSettings element. When present, its three access levels
    ''' are written inside it.
    ''' </summary>
    Private accountSettingsField As AccountSharingRuleSettings
    
    Private descriptionField As String
    
    Private labelField As String
    
    ''' <summary>
    ''' Reference to a SharedTo object, whose many lists describe the recipients. Null writes no
    ''' sharedTo element.
    ''' </summary>
    Private sharedToField As SharedTo
    
    Public Property accessLevel() As String
        Get
            Return Me.accessLevelField
        End Get
        Set
            Me.accessLevelField = value
        End Set
    End Property
    
    Public Property accountSettings() As AccountSharingRuleSettings
        Get
            Return Me.accountSettingsField
        End Get
        Set
            Me.accountSettingsField = value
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
    
    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set
            Me.labelField = value
        End Set
    End Property
    
    Public Property sharedTo() As SharedTo
        Get
            Return Me.sharedToField
        End Get
        Set
            Me.sharedToField = value
        End Set
    End Property
End Class

''' <summary>
''' Three access-level strings nested under a rule's accountSettings. Each one is omitted when null.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class AccountSharingRuleSettings
    
    Private caseAccessLevelField As String
    
    Private contactAccessLevelField As String
    
    Private opportunityAccessLevelField As String
    
    Public Property caseAccessLevel() As String
        Get
            Return Me.caseAccessLevelField
        End Get
        Set
            Me.caseAccessLevelField = value
        End Set
    End Property
    
    Public Property contactAccessLevel() As String
        Get
            Return Me.contactAccessLevelField
        End Get
        Set
            Me.contactAccessLevelField = value
        End Set
    End Property
    
    Public Property opportunityAccessLevel() As String
        Get
            Return Me.opportunityAccessLevelField
        End Get
        Set
            Me.opportunityAccessLevelField = value
        End Set
    End Property
End Class

''' <summary>
''' Describes a set of recipients. Three members are single strings, and every other member is an
''' array flattened into repeated elements of its own name. Several names come in singular and
''' plural pairs, such as group and groups, role and roles, or territory and territories. Each of
''' these is a separate member with its own element, so a value placed in one is never seen through
''' the other.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class SharedTo
    
    ''' <summary>
    ''' The three allXxx members are strings rather than flags, so they are written as element text
    ''' whenever they are non-null, even when empty.
    ''' </summary>
    Private allCustomerPortalUsersField As String
    
    Private allInternalUsersField As String
    
    Private allPartnerUsersField As String
    
    ''' <summary>
    ''' Every array field from here on is written as one element per entry, in array order, and null
    ''' and empty arrays both produce nothing.
    ''' </summary>
    Private channelProgramGroupField() As String
    
    Private channelProgramGroupsField() As String
    
    Private groupField() As String
    
    Private groupsField() As String
    
    Private managerSubordinatesField() As String
    
    Private managersField() As String
    
    Private portalRoleField() As String
    
    Private portalRoleAndSubordinatesField() As String
    
    Private queueField() As String
    
    Private roleField() As String
    
    Private roleAndSubordinatesField() As String
    
    Private roleAndSubordinatesInternalField() As String
    
    Private rolesField() As String
    
    Private rolesAndSubordinatesField() As String
    
    Private territoriesField() As String
    
    Private territoriesAndSubordinatesField() As String
    
    Private territoryField() As String
    
    Private territoryAndSubordinatesField() As String
    
    Public Property allCustomerPortalUsers() As String
        Get
            Return Me.allCustomerPortalUsersField
        End Get
        Set
            Me.allCustomerPortalUsersField = value
        End Set
    End Property
    
    Public Property allInternalUsers() As String
        Get
            Return Me.allInternalUsersField
        End Get
        Set
            Me.allInternalUsersField = value
        End Set
    End Property
    
    Public Property allPartnerUsers() As String
        Get
            Return Me.allPartnerUsersField
        End Get
        Set
            Me.allPartnerUsersField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("channelProgramGroup")>  _
    Public Property channelProgramGroup() As String()
        Get
            Return Me.channelProgramGroupField
        End Get
        Set
            Me.channelProgramGroupField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("channelProgramGroups")>  _
    Public Property channelProgramGroups() As String()
        Get
            Return Me.channelProgramGroupsField
        End Get
        Set
            Me.channelProgramGroupsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The element is named group, singular. Entries in groups below go to differently named
    ''' elements and are read back into that other array.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("group")>  _
    Public Property group() As String()
        Get
            Return Me.groupField
        End Get
        Set
            Me.groupField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("groups")>  _
    Public Property groups() As String()
        Get
            Return Me.groupsField
        End Get
        Set
            Me.groupsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("managerSubordinates")>  _
    Public Property managerSubordinates() As String()
        Get
            Return Me.managerSubordinatesField
        End Get
        Set
            Me.managerSubordinatesField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("managers")>  _
    Public Property managers() As String()
        Get
            Return Me.managersField
        End Get
        Set
            Me.managersField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("portalRole")>  _
    Public Property portalRole() As String()
        Get
            Return Me.portalRoleField
        End Get
        Set
            Me.portalRoleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("portalRoleAndSubordinates")>  _
    Public Property portalRoleAndSubordinates() As String()
        Get
            Return Me.portalRoleAndSubordinatesField
        End Get
        Set
            Me.portalRoleAndSubordinatesField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("queue")>  _
    Public Property queue() As String()
        Get
            Return Me.queueField
        End Get
        Set
            Me.queueField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("role")>  _
    Public Property role() As String()
        Get
            Return Me.roleField
        End Get
        Set
            Me.roleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("roleAndSubordinates")>  _
    Public Property roleAndSubordinates() As String()
        Get
            Return Me.roleAndSubordinatesField
        End Get
        Set
            Me.roleAndSubordinatesField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The element name matches the property exactly; nothing merges these entries with
    ''' roleAndSubordinates.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("roleAndSubordinatesInternal")>  _
    Public Property roleAndSubordinatesInternal() As String()
        Get
            Return Me.roleAndSubordinatesInternalField
        End Get
        Set
            Me.roleAndSubordinatesInternalField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("roles")>  _
    Public Property roles() As String()
        Get
            Return Me.rolesField
        End Get
        Set
            Me.rolesField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("rolesAndSubordinates")>  _
    Public Property rolesAndSubordinates() As String()
        Get
            Return Me.rolesAndSubordinatesField
        End Get
        Set
            Me.rolesAndSubordinatesField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("territories")>  _
    Public Property territories() As String()
        Get
            Return Me.territoriesField
        End Get
        Set
            Me.territoriesField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("territoriesAndSubordinates")>  _
    Public Property territoriesAndSubordinates() As String()
        Get
            Return Me.territoriesAndSubordinatesField
        End Get
        Set
            Me.territoriesAndSubordinatesField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("territory")>  _
    Public Property territory() As String()
        Get
            Return Me.territoryField
        End Get
        Set
            Me.territoryField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("territoryAndSubordinates")>  _
    Public Property territoryAndSubordinates() As String()
        Get
            Return Me.territoryAndSubordinatesField
        End Get
        Set
            Me.territoryAndSubordinatesField = value
        End Set
    End Property
End Class

''' <summary>
''' Adds a sharedFrom recipient set to the base rule. It reuses the SharedTo type, so both sides of
''' the rule use the same list layout. The XmlInclude lets SharingTerritoryRule objects pass through
''' members declared as SharingOwnerRule.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SharingTerritoryRule)),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class SharingOwnerRule
    Inherits SharingBaseRule
    
    ''' <summary>
    ''' Null omits sharedFrom; nothing here requires it alongside sharedTo.
    ''' </summary>
    Private sharedFromField As SharedTo
    
    Public Property sharedFrom() As SharedTo
        Get
            Return Me.sharedFromField
        End Get
        Set
            Me.sharedFromField = value
        End Set
    End Property
End Class

''' <summary>
''' Declares no members of its own. Its content is exactly that of SharingOwnerRule, and only the
''' type name, seen in xsi:type when stored through a base-typed member, tells the two apart.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class SharingTerritoryRule
    Inherits SharingOwnerRule
    
End Class

''' <summary>
''' Groups network access ranges, password policies and session settings. Each nested object is
''' omitted when null.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class SecuritySettings
    Inherits Metadata
    
    Private networkAccessField() As IpRange
    
    Private passwordPoliciesField As PasswordPolicies
    
    Private sessionSettingsField As SessionSettings
    
    ''' <summary>
    ''' Wrapped list: the networkAccess element holds one ipRanges child per IpRange. For example,
    ''' two ranges give one networkAccess element with two ipRanges children. A null array writes no
    ''' networkAccess element, while an empty array writes an empty one.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("ipRanges", IsNullable:=false)>  _
    Public Property networkAccess() As IpRange()
        Get
            Return Me.networkAccessField
        End Get
        Set
            Me.networkAccessField = value
        End Set
    End Property
    
    Public Property passwordPolicies() As PasswordPolicies
        Get
            Return Me.passwordPoliciesField
        End Get
        Set
            Me.passwordPoliciesField = value
        End Set
    End Property
    
    Public Property sessionSettings() As SessionSettings
        Get
            Return Me.sessionSettingsField
        End Get
        Set
            Me.sessionSettingsField = value
        End Set
    End Property
End Class

''' <summary>
''' One address range with an optional description. All three members are plain strings.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class IpRange
    
    Private descriptionField As String
    
    ''' <summary>
    ''' Stored as text; nothing here parses the address or checks that start comes before end.
    ''' </summary>
    Private endField As String
    
    Private startField As String
    
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Brackets escape the Visual Basic keyword; the element is still named end.
    ''' </summary>
    Public Property [end]() As String
        Get
            Return Me.endField
        End Get
        Set
            Me.endField = value
        End Set
    End Property
    
    Public Property start() As String
        Get
            Return Me.startField
        End Get
        Set
            Me.startField = value
        End Set
    End Property
End Class
End Namespace
