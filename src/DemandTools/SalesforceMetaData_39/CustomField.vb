' Maps Salesforce Metadata API records to and from XML through XmlSerializer. CustomField is the
' largest type, and LookupFilter, ValueSet, ValueSetValuesDefinition and ValueSettings hang
' beneath it as child elements. Every property only reads or writes one private backing field, so
' the XML shape comes wholly from attributes and member types. Optional value-type members travel
' in pairs: a value plus an XmlIgnore'd Specified flag, which the serializer checks on write and
' sets on read. Array properties marked XmlElement become repeated sibling elements with no
' wrapper, and reference members left Nothing are omitted.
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
    Partial Public Class CustomField
        Inherits Metadata

        ''' <summary>
        ''' Strings need no Specified partner because XmlSerializer leaves out the element while the
        ''' field is Nothing. Nothing is therefore how a caller says a string setting was not given.
        ''' Reading XML that lacks the element also leaves the field Nothing, so a Nothing check is
        ''' the only presence test needed for string members in this class.
        ''' </summary>
        Private businessOwnerGroupField As String

        Private businessOwnerUserField As String

        Private businessStatusField As String

        ''' <summary>
        ''' Value half of the caseSensitive pair. A Boolean cannot be Nothing, so its default False
        ''' looks the same as an explicit False. Only caseSensitiveFieldSpecified records whether
        ''' the XML actually carried the element, and code that compares fields read from two
        ''' sources has to compare the flags as well as the values.
        ''' </summary>
        Private caseSensitiveField As Boolean

        ''' <summary>
        ''' All Specified flags start False, so a newly constructed CustomField writes none of its
        ''' flagged value elements. For example, setting caseSensitive = True alone still emits
        ''' nothing for it. The element appears only once this flag is also True.
        ''' </summary>
        Private caseSensitiveFieldSpecified As Boolean

        Private customDataTypeField As String

        ''' <summary>
        ''' Held as raw text whatever the field's type, so converting it to or from numbers, dates
        ''' or booleans is left to the code that fills or reads this property.
        ''' </summary>
        Private defaultValueField As String

        ''' <summary>
        ''' Enum-typed value. An unset instance holds the enum's zero value, so only
        ''' deleteConstraintFieldSpecified decides whether a deleteConstraint element appears.
        ''' Without the flag, a chosen value and the untouched default cannot be told apart.
        ''' </summary>
        Private deleteConstraintField As DeleteConstraint

        Private deleteConstraintFieldSpecified As Boolean

        Private deprecatedField As Boolean

        Private deprecatedFieldSpecified As Boolean

        ''' <summary>
        ''' Free text. This class applies no length check, trimming or escaping; XmlSerializer
        ''' handles XML escaping of the characters when it writes the element.
        ''' </summary>
        Private descriptionField As String

        Private displayFormatField As String

        ''' <summary>
        ''' Encrypted-field settings are spread over three independent pairs: this one, maskChar and
        ''' maskType. Nothing here links them, so each needs its own Specified flag set before it is
        ''' written. Setting encrypted does not raise the mask flags or give them values.
        ''' </summary>
        Private encryptedField As Boolean

        Private encryptedFieldSpecified As Boolean

        ''' <summary>
        ''' escapeMarkup and stripMarkup are separate pairs, and nothing stops both being True
        ''' together. Any rule between them has to be kept by the caller before serializing.
        ''' </summary>
        Private escapeMarkupField As Boolean

        Private escapeMarkupFieldSpecified As Boolean

        Private externalDeveloperNameField As String

        ''' <summary>
        ''' externalId, unique and caseSensitive are independent pairs here. Setting externalId does
        ''' not imply, set or flag the other two, so each must be set and flagged on its own.
        ''' </summary>
        Private externalIdField As Boolean

        Private externalIdFieldSpecified As Boolean

        ''' <summary>
        ''' Same pattern as deleteConstraint: the zero enum default is indistinguishable from a
        ''' chosen member unless fieldManageabilityFieldSpecified is consulted.
        ''' </summary>
        Private fieldManageabilityField As FieldManageability

        Private fieldManageabilityFieldSpecified As Boolean

        ''' <summary>
        ''' Formula text is stored verbatim and is not parsed or checked here. Its companion
        ''' formulaTreatBlanksAs is a separate flagged enum.
        ''' </summary>
        Private formulaField As String

        ''' <summary>
        ''' Enum paired with formulaTreatBlanksAsFieldSpecified. It is kept whether or not formula
        ''' is set, so a leftover value still goes out while its flag stays True, even after formula
        ''' is cleared to Nothing.
        ''' </summary>
        Private formulaTreatBlanksAsField As TreatBlanksAs

        Private formulaTreatBlanksAsFieldSpecified As Boolean

        Private inlineHelpTextField As String

        ''' <summary>
        ''' The doubled Field suffix arises because the property itself is named isAIPredictionField
        ''' and every backing field adds Field. isNameFieldField and restrictedAdminFieldField
        ''' follow the same rule.
        ''' </summary>
        Private isAIPredictionFieldField As Boolean

        Private isAIPredictionFieldFieldSpecified As Boolean

        Private isConvertLeadDisabledField As Boolean

        Private isConvertLeadDisabledFieldSpecified As Boolean

        Private isFilteringDisabledField As Boolean

        Private isFilteringDisabledFieldSpecified As Boolean

        Private isNameFieldField As Boolean

        Private isNameFieldFieldSpecified As Boolean

        Private isSortingDisabledField As Boolean

        Private isSortingDisabledFieldSpecified As Boolean

        Private labelField As String

        ''' <summary>
        ''' Worked case for an integer pair. length = 255 with lengthSpecified False writes no
        ''' length element at all. With the flag True, it writes 255. Reading XML that lacks the
        ''' element leaves length at 0 and the flag False, so 0 alone never means the XML said 0.
        ''' </summary>
        Private lengthField As Integer

        Private lengthFieldSpecified As Boolean

        ''' <summary>
        ''' Reference to a nested LookupFilter object, written as a child element when not Nothing
        ''' and omitted otherwise, so it needs no flag. The setter stores the instance as given.
        ''' Changes a caller makes to that object later are therefore seen here when serializing.
        ''' </summary>
        Private lookupFilterField As LookupFilter

        Private maskCharField As EncryptedFieldMaskChar

        Private maskCharFieldSpecified As Boolean

        Private maskTypeField As EncryptedFieldMaskType

        Private maskTypeFieldSpecified As Boolean

        Private metadataRelationshipControllingFieldField As String

        Private populateExistingRowsField As Boolean

        Private populateExistingRowsFieldSpecified As Boolean

        ''' <summary>
        ''' Worked case: precision = 18 and scale = 2 with both flags True write an element for
        ''' each. If precisionSpecified is left False, only scale is written, even though precision
        ''' still holds 18. Neither value is range-checked here, so negative or oversized numbers
        ''' pass straight through to the XML.
        ''' </summary>
        Private precisionField As Integer

        Private precisionFieldSpecified As Boolean

        Private referenceTargetFieldField As String

        ''' <summary>
        ''' A single String, not an array, so this class writes at most one referenceTo element per
        ''' field.
        ''' </summary>
        Private referenceToField As String

        ''' <summary>
        ''' relationshipLabel and relationshipName are plain strings, each omitted when Nothing. The
        ''' class does not check that they are set together with referenceTo or with each other.
        ''' </summary>
        Private relationshipLabelField As String

        Private relationshipNameField As String

        ''' <summary>
        ''' Integer with a flag. Unlike the string relationship members around it, a zero here is
        ''' still written when relationshipOrderFieldSpecified is True, so 0 and absent are separate
        ''' states.
        ''' </summary>
        Private relationshipOrderField As Integer

        Private relationshipOrderFieldSpecified As Boolean

        Private reparentableMasterDetailField As Boolean

        Private reparentableMasterDetailFieldSpecified As Boolean

        Private requiredField As Boolean

        Private requiredFieldSpecified As Boolean

        Private restrictedAdminFieldField As Boolean

        Private restrictedAdminFieldFieldSpecified As Boolean

        Private scaleField As Integer

        Private scaleFieldSpecified As Boolean

        Private securityClassificationField As SecurityClassification

        Private securityClassificationFieldSpecified As Boolean

        Private startingNumberField As Integer

        Private startingNumberFieldSpecified As Boolean

        Private stripMarkupField As Boolean

        Private stripMarkupFieldSpecified As Boolean

        ''' <summary>
        ''' summarizedField, summaryFilterItems, summaryForeignKey and summaryOperation are
        ''' independent members. Nothing in this class makes one require another, so any combination
        ''' of them can be serialized.
        ''' </summary>
        Private summarizedFieldField As String

        ''' <summary>
        ''' The array is kept by reference in both directions. The getter returns the very array the
        ''' setter received, so editing its items after assignment changes what is serialized, and
        ''' no defensive copy is made.
        ''' </summary>
        Private summaryFilterItemsField() As FilterItem

        Private summaryForeignKeyField As String

        Private summaryOperationField As SummaryOperations

        Private summaryOperationFieldSpecified As Boolean

        ''' <summary>
        ''' trackFeedHistory, trackHistory and trackTrending are three independent Boolean pairs.
        ''' Each is written only while its own flag is True, so turning on one kind of tracking
        ''' leaves the others out of the XML.
        ''' </summary>
        Private trackFeedHistoryField As Boolean

        Private trackFeedHistoryFieldSpecified As Boolean

        Private trackHistoryField As Boolean

        Private trackHistoryFieldSpecified As Boolean

        Private trackTrendingField As Boolean

        Private trackTrendingFieldSpecified As Boolean

        ''' <summary>
        ''' Enum holding the kind of field. Like the other flagged enums, it is written only while
        ''' typeFieldSpecified is True. A caller that sets type but forgets the flag produces a
        ''' field element with no type child, and type keeps its zero value on the receiving side.
        ''' </summary>
        Private typeField As FieldType

        Private typeFieldSpecified As Boolean

        Private uniqueField As Boolean

        Private uniqueFieldSpecified As Boolean

        ''' <summary>
        ''' Nested ValueSet written as a child element when not Nothing. It carries its own flagged,
        ''' reference and array members, which follow the same omission rules.
        ''' </summary>
        Private valueSetField As ValueSet

        ''' <summary>
        ''' A visibleLines of 0 with its flag True is written as 0. The flag, not a zero check, is
        ''' what marks the value as unset.
        ''' </summary>
        Private visibleLinesField As Integer

        Private visibleLinesFieldSpecified As Boolean

        Private writeRequiresMasterReadField As Boolean

        ''' <summary>
        ''' The class is Serializable, so field-based formatters copy these Specified flags along
        ''' with the values. A copied object therefore keeps the same write-or-omit choices as its
        ''' source.
        ''' </summary>
        Private writeRequiresMasterReadFieldSpecified As Boolean

        ''' <summary>
        ''' The public properties map one-to-one onto the private fields. XmlSerializer works
        ''' through these public members rather than the fields, so a private field with no public
        ''' property would never reach the XML.
        ''' </summary>
        Public Property businessOwnerGroup() As String
            Get
                ' Each accessor is a bare read or write of its backing field, with no validation,
                ' copying or change notice. The class-level DebuggerStepThrough attribute makes
                ' the debugger step over them rather than into them.
                Return Me.businessOwnerGroupField
            End Get
            Set(ByVal value As String)
                Me.businessOwnerGroupField = value
            End Set
        End Property

        Public Property businessOwnerUser() As String
            Get
                Return Me.businessOwnerUserField
            End Get
            Set(ByVal value As String)
                Me.businessOwnerUserField = value
            End Set
        End Property

        Public Property businessStatus() As String
            Get
                Return Me.businessStatusField
            End Get
            Set(ByVal value As String)
                Me.businessStatusField = value
            End Set
        End Property

        Public Property caseSensitive() As Boolean
            Get
                Return Me.caseSensitiveField
            End Get
            Set(ByVal value As Boolean)
                Me.caseSensitiveField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag from being written as an element of its own. XmlSerializer
        ''' finds it by the naming pattern of member name plus Specified, and checks it when
        ''' deciding whether to write caseSensitive.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property caseSensitiveSpecified() As Boolean
            Get
                Return Me.caseSensitiveFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.caseSensitiveFieldSpecified = value
            End Set
        End Property

        Public Property customDataType() As String
            Get
                Return Me.customDataTypeField
            End Get
            Set(ByVal value As String)
                Me.customDataTypeField = value
            End Set
        End Property

        Public Property defaultValue() As String
            Get
                Return Me.defaultValueField
            End Get
            Set(ByVal value As String)
                Me.defaultValueField = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning a number that is not a declared member of DeleteConstraint is accepted here
        ''' without complaint. XmlSerializer fails only later, when the object is serialized, so the
        ''' error surfaces far from the assignment.
        ''' </summary>
        Public Property deleteConstraint() As DeleteConstraint
            Get
                Return Me.deleteConstraintField
            End Get
            Set(ByVal value As DeleteConstraint)
                Me.deleteConstraintField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property deleteConstraintSpecified() As Boolean
            Get
                Return Me.deleteConstraintFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.deleteConstraintFieldSpecified = value
            End Set
        End Property

        Public Property deprecated() As Boolean
            Get
                Return Me.deprecatedField
            End Get
            Set(ByVal value As Boolean)
                Me.deprecatedField = value
            End Set
        End Property

        ''' <summary>
        ''' When deserializing, XmlSerializer sets this flag True whenever a deprecated element is
        ''' present. Code reading a field should test deprecatedSpecified before treating deprecated
        ''' = False as a stated value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property deprecatedSpecified() As Boolean
            Get
                Return Me.deprecatedFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.deprecatedFieldSpecified = value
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

        Public Property displayFormat() As String
            Get
                Return Me.displayFormatField
            End Get
            Set(ByVal value As String)
                Me.displayFormatField = value
            End Set
        End Property

        Public Property encrypted() As Boolean
            Get
                Return Me.encryptedField
            End Get
            Set(ByVal value As Boolean)
                Me.encryptedField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property encryptedSpecified() As Boolean
            Get
                Return Me.encryptedFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.encryptedFieldSpecified = value
            End Set
        End Property

        Public Property escapeMarkup() As Boolean
            Get
                Return Me.escapeMarkupField
            End Get
            Set(ByVal value As Boolean)
                Me.escapeMarkupField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property escapeMarkupSpecified() As Boolean
            Get
                Return Me.escapeMarkupFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.escapeMarkupFieldSpecified = value
            End Set
        End Property

        Public Property externalDeveloperName() As String
            Get
                Return Me.externalDeveloperNameField
            End Get
            Set(ByVal value As String)
                Me.externalDeveloperNameField = value
            End Set
        End Property

        Public Property externalId() As Boolean
            Get
                Return Me.externalIdField
            End Get
            Set(ByVal value As Boolean)
                Me.externalIdField = value
            End Set
        End Property

        ''' <summary>
        ''' Clearing this flag suppresses the element without resetting externalId. Setting the flag
        ''' True again brings the old value back into the output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property externalIdSpecified() As Boolean
            Get
                Return Me.externalIdFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.externalIdFieldSpecified = value
            End Set
        End Property

        Public Property fieldManageability() As FieldManageability
            Get
                Return Me.fieldManageabilityField
            End Get
            Set(ByVal value As FieldManageability)
                Me.fieldManageabilityField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property fieldManageabilitySpecified() As Boolean
            Get
                Return Me.fieldManageabilityFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.fieldManageabilityFieldSpecified = value
            End Set
        End Property

        Public Property formula() As String
            Get
                Return Me.formulaField
            End Get
            Set(ByVal value As String)
                Me.formulaField = value
            End Set
        End Property

        Public Property formulaTreatBlanksAs() As TreatBlanksAs
            Get
                Return Me.formulaTreatBlanksAsField
            End Get
            Set(ByVal value As TreatBlanksAs)
                Me.formulaTreatBlanksAsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property formulaTreatBlanksAsSpecified() As Boolean
            Get
                Return Me.formulaTreatBlanksAsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.formulaTreatBlanksAsFieldSpecified = value
            End Set
        End Property

        Public Property inlineHelpText() As String
            Get
                Return Me.inlineHelpTextField
            End Get
            Set(ByVal value As String)
                Me.inlineHelpTextField = value
            End Set
        End Property

        Public Property isAIPredictionField() As Boolean
            Get
                Return Me.isAIPredictionFieldField
            End Get
            Set(ByVal value As Boolean)
                Me.isAIPredictionFieldField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property isAIPredictionFieldSpecified() As Boolean
            Get
                Return Me.isAIPredictionFieldFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.isAIPredictionFieldFieldSpecified = value
            End Set
        End Property

        Public Property isConvertLeadDisabled() As Boolean
            Get
                Return Me.isConvertLeadDisabledField
            End Get
            Set(ByVal value As Boolean)
                Me.isConvertLeadDisabledField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property isConvertLeadDisabledSpecified() As Boolean
            Get
                Return Me.isConvertLeadDisabledFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.isConvertLeadDisabledFieldSpecified = value
            End Set
        End Property

        Public Property isFilteringDisabled() As Boolean
            Get
                Return Me.isFilteringDisabledField
            End Get
            Set(ByVal value As Boolean)
                Me.isFilteringDisabledField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property isFilteringDisabledSpecified() As Boolean
            Get
                Return Me.isFilteringDisabledFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.isFilteringDisabledFieldSpecified = value
            End Set
        End Property

        Public Property isNameField() As Boolean
            Get
                Return Me.isNameFieldField
            End Get
            Set(ByVal value As Boolean)
                Me.isNameFieldField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property isNameFieldSpecified() As Boolean
            Get
                Return Me.isNameFieldFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.isNameFieldFieldSpecified = value
            End Set
        End Property

        Public Property isSortingDisabled() As Boolean
            Get
                Return Me.isSortingDisabledField
            End Get
            Set(ByVal value As Boolean)
                Me.isSortingDisabledField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property isSortingDisabledSpecified() As Boolean
            Get
                Return Me.isSortingDisabledFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.isSortingDisabledFieldSpecified = value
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

        Public Property length() As Integer
            Get
                Return Me.lengthField
            End Get
            Set(ByVal value As Integer)
                Me.lengthField = value
            End Set
        End Property

        ''' <summary>
        ''' Setting length does not raise this flag; the two setters are independent. Code that
        ''' builds a field for upload has to set both, and code that clears a length should drop the
        ''' flag rather than write 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property lengthSpecified() As Boolean
            Get
                Return Me.lengthFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.lengthFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning Nothing removes the whole lookupFilter element from the output. An empty
        ''' filter element instead needs a new LookupFilter, and that object still writes active and
        ''' isOptional as false.
        ''' </summary>
        Public Property lookupFilter() As LookupFilter
            Get
                Return Me.lookupFilterField
            End Get
            Set(ByVal value As LookupFilter)
                Me.lookupFilterField = value
            End Set
        End Property

        Public Property maskChar() As EncryptedFieldMaskChar
            Get
                Return Me.maskCharField
            End Get
            Set(ByVal value As EncryptedFieldMaskChar)
                Me.maskCharField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property maskCharSpecified() As Boolean
            Get
                Return Me.maskCharFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.maskCharFieldSpecified = value
            End Set
        End Property

        Public Property maskType() As EncryptedFieldMaskType
            Get
                Return Me.maskTypeField
            End Get
            Set(ByVal value As EncryptedFieldMaskType)
                Me.maskTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property maskTypeSpecified() As Boolean
            Get
                Return Me.maskTypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.maskTypeFieldSpecified = value
            End Set
        End Property

        Public Property metadataRelationshipControllingField() As String
            Get
                Return Me.metadataRelationshipControllingFieldField
            End Get
            Set(ByVal value As String)
                Me.metadataRelationshipControllingFieldField = value
            End Set
        End Property

        Public Property populateExistingRows() As Boolean
            Get
                Return Me.populateExistingRowsField
            End Get
            Set(ByVal value As Boolean)
                Me.populateExistingRowsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property populateExistingRowsSpecified() As Boolean
            Get
                Return Me.populateExistingRowsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.populateExistingRowsFieldSpecified = value
            End Set
        End Property

        Public Property precision() As Integer
            Get
                Return Me.precisionField
            End Get
            Set(ByVal value As Integer)
                Me.precisionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property precisionSpecified() As Boolean
            Get
                Return Me.precisionFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.precisionFieldSpecified = value
            End Set
        End Property

        Public Property referenceTargetField() As String
            Get
                Return Me.referenceTargetFieldField
            End Get
            Set(ByVal value As String)
                Me.referenceTargetFieldField = value
            End Set
        End Property

        Public Property referenceTo() As String
            Get
                Return Me.referenceToField
            End Get
            Set(ByVal value As String)
                Me.referenceToField = value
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

        Public Property relationshipName() As String
            Get
                Return Me.relationshipNameField
            End Get
            Set(ByVal value As String)
                Me.relationshipNameField = value
            End Set
        End Property

        Public Property relationshipOrder() As Integer
            Get
                Return Me.relationshipOrderField
            End Get
            Set(ByVal value As Integer)
                Me.relationshipOrderField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property relationshipOrderSpecified() As Boolean
            Get
                Return Me.relationshipOrderFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.relationshipOrderFieldSpecified = value
            End Set
        End Property

        Public Property reparentableMasterDetail() As Boolean
            Get
                Return Me.reparentableMasterDetailField
            End Get
            Set(ByVal value As Boolean)
                Me.reparentableMasterDetailField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property reparentableMasterDetailSpecified() As Boolean
            Get
                Return Me.reparentableMasterDetailFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.reparentableMasterDetailFieldSpecified = value
            End Set
        End Property

        Public Property required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set(ByVal value As Boolean)
                Me.requiredField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property requiredSpecified() As Boolean
            Get
                Return Me.requiredFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.requiredFieldSpecified = value
            End Set
        End Property

        Public Property restrictedAdminField() As Boolean
            Get
                Return Me.restrictedAdminFieldField
            End Get
            Set(ByVal value As Boolean)
                Me.restrictedAdminFieldField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property restrictedAdminFieldSpecified() As Boolean
            Get
                Return Me.restrictedAdminFieldFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.restrictedAdminFieldFieldSpecified = value
            End Set
        End Property

        Public Property scale() As Integer
            Get
                Return Me.scaleField
            End Get
            Set(ByVal value As Integer)
                Me.scaleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property scaleSpecified() As Boolean
            Get
                Return Me.scaleFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.scaleFieldSpecified = value
            End Set
        End Property

        Public Property securityClassification() As SecurityClassification
            Get
                Return Me.securityClassificationField
            End Get
            Set(ByVal value As SecurityClassification)
                Me.securityClassificationField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property securityClassificationSpecified() As Boolean
            Get
                Return Me.securityClassificationFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.securityClassificationFieldSpecified = value
            End Set
        End Property

        Public Property startingNumber() As Integer
            Get
                Return Me.startingNumberField
            End Get
            Set(ByVal value As Integer)
                Me.startingNumberField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property startingNumberSpecified() As Boolean
            Get
                Return Me.startingNumberFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.startingNumberFieldSpecified = value
            End Set
        End Property

        Public Property stripMarkup() As Boolean
            Get
                Return Me.stripMarkupField
            End Get
            Set(ByVal value As Boolean)
                Me.stripMarkupField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property stripMarkupSpecified() As Boolean
            Get
                Return Me.stripMarkupFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.stripMarkupFieldSpecified = value
            End Set
        End Property

        Public Property summarizedField() As String
            Get
                Return Me.summarizedFieldField
            End Get
            Set(ByVal value As String)
                Me.summarizedFieldField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement with this name flattens the array. Two FilterItem entries become two sibling
        ''' summaryFilterItems elements directly inside the field element, with no wrapping list
        ''' element. A Nothing array and an empty array both write none, so the two cannot be told
        ''' apart after a round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("summaryFilterItems")> _
        Public Property summaryFilterItems() As FilterItem()
            Get
                Return Me.summaryFilterItemsField
            End Get
            Set(ByVal value() As FilterItem)
                Me.summaryFilterItemsField = value
            End Set
        End Property

        Public Property summaryForeignKey() As String
            Get
                Return Me.summaryForeignKeyField
            End Get
            Set(ByVal value As String)
                Me.summaryForeignKeyField = value
            End Set
        End Property

        Public Property summaryOperation() As SummaryOperations
            Get
                Return Me.summaryOperationField
            End Get
            Set(ByVal value As SummaryOperations)
                Me.summaryOperationField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property summaryOperationSpecified() As Boolean
            Get
                Return Me.summaryOperationFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.summaryOperationFieldSpecified = value
            End Set
        End Property

        Public Property trackFeedHistory() As Boolean
            Get
                Return Me.trackFeedHistoryField
            End Get
            Set(ByVal value As Boolean)
                Me.trackFeedHistoryField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property trackFeedHistorySpecified() As Boolean
            Get
                Return Me.trackFeedHistoryFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.trackFeedHistoryFieldSpecified = value
            End Set
        End Property

        Public Property trackHistory() As Boolean
            Get
                Return Me.trackHistoryField
            End Get
            Set(ByVal value As Boolean)
                Me.trackHistoryField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property trackHistorySpecified() As Boolean
            Get
                Return Me.trackHistoryFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.trackHistoryFieldSpecified = value
            End Set
        End Property

        Public Property trackTrending() As Boolean
            Get
                Return Me.trackTrendingField
            End Get
            Set(ByVal value As Boolean)
                Me.trackTrendingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property trackTrendingSpecified() As Boolean
            Get
                Return Me.trackTrendingFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.trackTrendingFieldSpecified = value
            End Set
        End Property

        Public Property type() As FieldType
            Get
                Return Me.typeField
            End Get
            Set(ByVal value As FieldType)
                Me.typeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property typeSpecified() As Boolean
            Get
                Return Me.typeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.typeFieldSpecified = value
            End Set
        End Property

        Public Property unique() As Boolean
            Get
                Return Me.uniqueField
            End Get
            Set(ByVal value As Boolean)
                Me.uniqueField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property uniqueSpecified() As Boolean
            Get
                Return Me.uniqueFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.uniqueFieldSpecified = value
            End Set
        End Property

        Public Property valueSet() As ValueSet
            Get
                Return Me.valueSetField
            End Get
            Set(ByVal value As ValueSet)
                Me.valueSetField = value
            End Set
        End Property

        Public Property visibleLines() As Integer
            Get
                Return Me.visibleLinesField
            End Get
            Set(ByVal value As Integer)
                Me.visibleLinesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property visibleLinesSpecified() As Boolean
            Get
                Return Me.visibleLinesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.visibleLinesFieldSpecified = value
            End Set
        End Property

        Public Property writeRequiresMasterRead() As Boolean
            Get
                Return Me.writeRequiresMasterReadField
            End Get
            Set(ByVal value As Boolean)
                Me.writeRequiresMasterReadField = value
            End Set
        End Property

        ''' <summary>
        ''' Last of the flagged pairs. Any new optional value member added to this class needs the
        ''' same shape: a value property plus an XmlIgnore'd Boolean property named with the
        ''' Specified suffix. Without it, the member's default would be written every time.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property writeRequiresMasterReadSpecified() As Boolean
            Get
                Return Me.writeRequiresMasterReadFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.writeRequiresMasterReadFieldSpecified = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class LookupFilter

        ''' <summary>
        ''' Nested filter attached to a CustomField through its lookupFilter property. active and
        ''' isOptional have no Specified partner, so XmlSerializer always writes both, emitting
        ''' false for an instance where they were never set.
        ''' </summary>
        Private activeField As Boolean

        ''' <summary>
        ''' Kept as an opaque string. Nothing here checks that it refers to entries actually present
        ''' in filterItems.
        ''' </summary>
        Private booleanFilterField As String

        Private descriptionField As String

        Private errorMessageField As String

        Private filterItemsField() As FilterItem

        Private infoMessageField As String

        Private isOptionalField As Boolean

        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set(ByVal value As Boolean)
                Me.activeField = value
            End Set
        End Property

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

        Public Property errorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set(ByVal value As String)
                Me.errorMessageField = value
            End Set
        End Property

        ''' <summary>
        ''' Flattened like summaryFilterItems: each FilterItem becomes its own filterItems element
        ''' inside the lookup filter element, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("filterItems")> _
        Public Property filterItems() As FilterItem()
            Get
                Return Me.filterItemsField
            End Get
            Set(ByVal value() As FilterItem)
                Me.filterItemsField = value
            End Set
        End Property

        Public Property infoMessage() As String
            Get
                Return Me.infoMessageField
            End Get
            Set(ByVal value As String)
                Me.infoMessageField = value
            End Set
        End Property

        Public Property isOptional() As Boolean
            Get
                Return Me.isOptionalField
            End Get
            Set(ByVal value As Boolean)
                Me.isOptionalField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class ValueSet

        ''' <summary>
        ''' Nested under CustomField.valueSet. controllingField names another field only as text.
        ''' The dependency rows themselves live in valueSettings, and nothing here keeps the two
        ''' consistent.
        ''' </summary>
        Private controllingFieldField As String

        Private restrictedField As Boolean

        ''' <summary>
        ''' restricted is the only flagged member in this class. valueSetDefinition and valueSetName
        ''' are reference types, so leaving them Nothing already keeps them out of the XML.
        ''' </summary>
        Private restrictedFieldSpecified As Boolean

        ''' <summary>
        ''' A ValueSet can carry this definition, a valueSetName, both or neither. The class
        ''' enforces no choice between them.
        ''' </summary>
        Private valueSetDefinitionField As ValueSetValuesDefinition

        Private valueSetNameField As String

        ''' <summary>
        ''' Each ValueSettings entry holds one valueName string and an array of
        ''' controllingFieldValue strings.
        ''' </summary>
        Private valueSettingsField() As ValueSettings

        Public Property controllingField() As String
            Get
                Return Me.controllingFieldField
            End Get
            Set(ByVal value As String)
                Me.controllingFieldField = value
            End Set
        End Property

        Public Property restricted() As Boolean
            Get
                Return Me.restrictedField
            End Get
            Set(ByVal value As Boolean)
                Me.restrictedField = value
            End Set
        End Property

        ''' <summary>
        ''' As in CustomField, XmlSerializer sets this True when it reads a restricted element. A
        ''' ValueSet read from XML that omits restricted reports False for both the value and this
        ''' flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property restrictedSpecified() As Boolean
            Get
                Return Me.restrictedFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.restrictedFieldSpecified = value
            End Set
        End Property

        Public Property valueSetDefinition() As ValueSetValuesDefinition
            Get
                Return Me.valueSetDefinitionField
            End Get
            Set(ByVal value As ValueSetValuesDefinition)
                Me.valueSetDefinitionField = value
            End Set
        End Property

        Public Property valueSetName() As String
            Get
                Return Me.valueSetNameField
            End Get
            Set(ByVal value As String)
                Me.valueSetNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Two entries write two sibling valueSettings elements. Each element holds its own
        ''' valueName and its repeated controllingFieldValue children.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("valueSettings")> _
        Public Property valueSettings() As ValueSettings()
            Get
                Return Me.valueSettingsField
            End Get
            Set(ByVal value() As ValueSettings)
                Me.valueSettingsField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class ValueSetValuesDefinition

        ''' <summary>
        ''' sorted has no flag, so it is always written and defaults to false. The value array keeps
        ''' its CustomValue entries in the order they appear in the XML.
        ''' </summary>
        Private sortedField As Boolean

        Private valueField() As CustomValue

        Public Property sorted() As Boolean
            Get
                Return Me.sortedField
            End Get
            Set(ByVal value As Boolean)
                Me.sortedField = value
            End Set
        End Property

        ''' <summary>
        ''' Each CustomValue is written as a value element. Inside the setter, the parameter named
        ''' value shadows this property of the same name, which is why the assignment goes through
        ''' Me.valueField. Renaming either one needs care to keep that binding.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("value")> _
        Public Property value() As CustomValue()
            Get
                Return Me.valueField
            End Get
            Set(ByVal value() As CustomValue)
                Me.valueField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class ValueSettings

        ''' <summary>
        ''' Each array entry becomes its own controllingFieldValue element. An array holding "A" and
        ''' "B" yields two such elements alongside the single valueName.
        ''' </summary>
        Private controllingFieldValueField() As String

        Private valueNameField As String

        <System.Xml.Serialization.XmlElementAttribute("controllingFieldValue")> _
        Public Property controllingFieldValue() As String()
            Get
                Return Me.controllingFieldValueField
            End Get
            Set(ByVal value() As String)
                Me.controllingFieldValueField = value
            End Set
        End Property

        Public Property valueName() As String
            Get
                Return Me.valueNameField
            End Get
            Set(ByVal value As String)
                Me.valueNameField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class HistoryRetentionPolicy

        ''' <summary>
        ''' Both integers lack Specified partners, so they are always written. An instance built
        ''' without setting them sends archiveAfterMonths 0 and archiveRetentionYears 0, and no
        ''' range checks are applied.
        ''' </summary>
        Private archiveAfterMonthsField As Integer

        Private archiveRetentionYearsField As Integer

        Private descriptionField As String

        Public Property archiveAfterMonths() As Integer
            Get
                Return Me.archiveAfterMonthsField
            End Get
            Set(ByVal value As Integer)
                Me.archiveAfterMonthsField = value
            End Set
        End Property

        Public Property archiveRetentionYears() As Integer
            Get
                Return Me.archiveRetentionYearsField
            End Get
            Set(ByVal value As Integer)
                Me.archiveRetentionYearsField = value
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
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class SearchLayouts

        ''' <summary>
        ''' All nine members are string arrays flattened by XmlElement. A layout listing three extra
        ''' tab fields writes three customTabListAdditionalFields elements in a row. Any array left
        ''' Nothing or empty writes nothing for that list.
        ''' </summary>
        Private customTabListAdditionalFieldsField() As String

        Private excludedStandardButtonsField() As String

        Private listViewButtonsField() As String

        Private lookupDialogsAdditionalFieldsField() As String

        Private lookupFilterFieldsField() As String

        Private lookupPhoneDialogsAdditionalFieldsField() As String

        Private searchFilterFieldsField() As String

        Private searchResultsAdditionalFieldsField() As String

        Private searchResultsCustomButtonsField() As String

        <System.Xml.Serialization.XmlElementAttribute("customTabListAdditionalFields")> _
        Public Property customTabListAdditionalFields() As String()
            Get
                Return Me.customTabListAdditionalFieldsField
            End Get
            Set(ByVal value() As String)
                Me.customTabListAdditionalFieldsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("excludedStandardButtons")> _
        Public Property excludedStandardButtons() As String()
            Get
                Return Me.excludedStandardButtonsField
            End Get
            Set(ByVal value() As String)
                Me.excludedStandardButtonsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("listViewButtons")> _
        Public Property listViewButtons() As String()
            Get
                Return Me.listViewButtonsField
            End Get
            Set(ByVal value() As String)
                Me.listViewButtonsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("lookupDialogsAdditionalFields")> _
        Public Property lookupDialogsAdditionalFields() As String()
            Get
                Return Me.lookupDialogsAdditionalFieldsField
            End Get
            Set(ByVal value() As String)
                Me.lookupDialogsAdditionalFieldsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("lookupFilterFields")> _
        Public Property lookupFilterFields() As String()
            Get
                Return Me.lookupFilterFieldsField
            End Get
            Set(ByVal value() As String)
                Me.lookupFilterFieldsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("lookupPhoneDialogsAdditionalFields")> _
        Public Property lookupPhoneDialogsAdditionalFields() As String()
            Get
                Return Me.lookupPhoneDialogsAdditionalFieldsField
            End Get
            Set(ByVal value() As String)
                Me.lookupPhoneDialogsAdditionalFieldsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("searchFilterFields")> _
        Public Property searchFilterFields() As String()
            Get
                Return Me.searchFilterFieldsField
            End Get
            Set(ByVal value() As String)
                Me.searchFilterFieldsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("searchResultsAdditionalFields")> _
        Public Property searchResultsAdditionalFields() As String()
            Get
                Return Me.searchResultsAdditionalFieldsField
            End Get
            Set(ByVal value() As String)
                Me.searchResultsAdditionalFieldsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("searchResultsCustomButtons")> _
        Public Property searchResultsCustomButtons() As String()
            Get
                Return Me.searchResultsCustomButtonsField
            End Get
            Set(ByVal value() As String)
                Me.searchResultsCustomButtonsField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class SharingRecalculation

        ''' <summary>
        ''' Single optional string. Left Nothing, an instance of this type serializes as an empty
        ''' element.
        ''' </summary>
        Private classNameField As String

        Public Property className() As String
            Get
                Return Me.classNameField
            End Get
            Set(ByVal value As String)
                Me.classNameField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class CustomNotificationType
        Inherits Metadata

        ''' <summary>
        ''' Derives from Metadata, so XmlSerializer writes the inherited Metadata members before
        ''' these. desktop, email and mobile have no Specified flags and are always written, each
        ''' defaulting to false.
        ''' </summary>
        Private customNotifTypeNameField As String

        Private descriptionField As String

        Private desktopField As Boolean

        Private emailField As Boolean

        Private masterLabelField As String

        Private mobileField As Boolean

        Public Property customNotifTypeName() As String
            Get
                Return Me.customNotifTypeNameField
            End Get
            Set(ByVal value As String)
                Me.customNotifTypeNameField = value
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

        Public Property desktop() As Boolean
            Get
                Return Me.desktopField
            End Get
            Set(ByVal value As Boolean)
                Me.desktopField = value
            End Set
        End Property

        Public Property email() As Boolean
            Get
                Return Me.emailField
            End Get
            Set(ByVal value As Boolean)
                Me.emailField = value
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

        Public Property mobile() As Boolean
            Get
                Return Me.mobileField
            End Get
            Set(ByVal value As Boolean)
                Me.mobileField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class CustomMetadata
        Inherits Metadata

        Private descriptionField As String

        Private labelField As String

        ''' <summary>
        ''' protected is the only flagged member here. description and label drop out when Nothing,
        ''' and values drops out when Nothing or empty.
        ''' </summary>
        Private protectedField As Boolean

        Private protectedFieldSpecified As Boolean

        Private valuesField() As CustomMetadataValue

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
        ''' Square brackets escape the VB keyword Protected. The property's name, and so its XML
        ''' element name, is plain protected.
        ''' </summary>
        Public Property [protected]() As Boolean
            Get
                Return Me.protectedField
            End Get
            Set(ByVal value As Boolean)
                Me.protectedField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be set True for protected to reach the XML. A CustomMetadata with protected = True
        ''' and this flag False serializes as if protected had never been set.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property protectedSpecified() As Boolean
            Get
                Return Me.protectedFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.protectedFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each CustomMetadataValue becomes a values element, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("values")> _
        Public Property values() As CustomMetadataValue()
            Get
                Return Me.valuesField
            End Get
            Set(ByVal value() As CustomMetadataValue)
                Me.valuesField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class CustomMetadataValue

        ''' <summary>
        ''' One name and value cell: field holds a field name as text and value holds its content. A
        ''' CustomMetadata carries an array of these.
        ''' </summary>
        Private fieldField As String

        ''' <summary>
        ''' Typed Object so one member can carry text, numbers, booleans or dates. XmlSerializer
        ''' writes an xsi:type attribute naming the runtime type it holds, and an xsi:type naming a
        ''' known primitive brings that type back on read. Option Strict Off lets callers use the
        ''' result without explicit casts.
        ''' </summary>
        Private valueField As Object

        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set(ByVal value As String)
                Me.fieldField = value
            End Set
        End Property

        ''' <summary>
        ''' With IsNullable True, a value of Nothing is not dropped. It is written as an empty value
        ''' element carrying xsi:nil="true", so the XML states an explicit null next to the field
        ''' name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> _
        Public Property value() As Object
            Get
                Return Me.valueField
            End Get
            Set(ByVal value As Object)
                Me.valueField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Partial Public Class CustomLabels
        Inherits Metadata

        ''' <summary>
        ''' Container whose only own member is an array of CustomLabel. With three labels, the XML
        ''' holds three sibling labels elements after the inherited Metadata members.
        ''' </summary>
        Private labelsField() As CustomLabel

        <System.Xml.Serialization.XmlElementAttribute("labels")> _
        Public Property labels() As CustomLabel()
            Get
                Return Me.labelsField
            End Get
            Set(ByVal value() As CustomLabel)
                Me.labelsField = value
            End Set
        End Property
    End Class
End Namespace
