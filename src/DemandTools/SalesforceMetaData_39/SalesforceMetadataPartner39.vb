' Defines plain data classes that System.Xml.Serialization maps to and from elements in the
' metadata XML namespace named on each type. Every class only stores values: private backing
' fields sit behind get/set properties with no logic, so state changes only through the setters.
' Nested data travels as arrays: dimensions and measures hold formatting properties, which hold
' bins and predicates; dimensions also hold custom actions, members, record display lookups and
' action entries; a visualization plugin holds resources and types; an application holds folder
' shares. Optional value-type settings are paired with an XmlIgnore'd Specified flag that the
' serializer reads before writing the element and sets after reading one, so callers must set
' both.
Imports System.ComponentModel
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39

    ''' <summary>
    ''' Holds one dimension entry: a string field reference, display and link settings, and four
    ''' nested arrays. Serializable lets runtime serializers copy the private fields.
    ''' DebuggerStepThrough makes the debugger skip these trivial accessors. The XmlType namespace
    ''' places the type's elements in the metadata namespace, so a document that uses a different
    ''' namespace will not bind to it.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class WaveXmdDimension

        ''' <summary>
        ''' Each array field here is exposed through a property marked XmlElement, so its items
        ''' serialize as repeated sibling elements with no wrapper. For example, two formatting
        ''' properties become two consecutive conditionalFormatting elements, and a Nothing array
        ''' writes no element at all.
        ''' </summary>
        Private conditionalFormattingField() As WaveXmdFormattingProperty

        Private customActionsField() As WaveXmdDimensionCustomAction

        ''' <summary>
        ''' customActionsEnabled has a companion flag declared right after it. The serializer writes
        ''' the customActionsEnabled element only when that flag is True, so setting just this value
        ''' to True still leaves it out of the output.
        ''' </summary>
        Private customActionsEnabledField As Boolean

        Private customActionsEnabledFieldSpecified As Boolean

        ''' <summary>
        ''' The string fields in this class have no Specified flag; the serializer leaves out a
        ''' Nothing string, while an empty string is written as an empty element, so Nothing and ""
        ''' serialize differently.
        ''' </summary>
        Private dateFormatField As String

        Private descriptionField As String

        Private fieldField As String

        Private fullyQualifiedNameField As String

        Private imageTemplateField As String

        ''' <summary>
        ''' isDerived has no companion flag, so it is always written. A dimension whose isDerived
        ''' was never set writes false, and reading XML that lacks the element leaves it False.
        ''' </summary>
        Private isDerivedField As Boolean

        Private isMultiValueField As Boolean

        ''' <summary>
        ''' Pairs with isMultiValueField. Both flags default to False, so a new dimension omits
        ''' isMultiValue until the caller sets this flag as well.
        ''' </summary>
        Private isMultiValueFieldSpecified As Boolean

        Private labelField As String

        Private linkTemplateField As String

        Private linkTemplateEnabledField As Boolean

        Private linkTemplateEnabledFieldSpecified As Boolean

        Private linkTooltipField As String

        ''' <summary>
        ''' Backs the members property. Each WaveXmdDimensionMember item becomes its own members
        ''' element in the output.
        ''' </summary>
        Private membersField() As WaveXmdDimensionMember

        Private originField As String

        ''' <summary>
        ''' Backs recordDisplayFields. Each item serializes as a recordDisplayFields element that
        ''' wraps one recordDisplayField child holding the item's string.
        ''' </summary>
        Private recordDisplayFieldsField() As WaveXmdRecordDisplayLookup

        Private recordIdFieldField As String

        Private recordOrganizationIdFieldField As String

        Private salesforceActionsField() As WaveXmdDimensionSalesforceAction

        Private salesforceActionsEnabledField As Boolean

        Private salesforceActionsEnabledFieldSpecified As Boolean

        ''' <summary>
        ''' Integer default is 0, so the flag alone tells "index 0" from "not given". With the value
        ''' 3 and the flag False nothing is written; with the value 0 and the flag True the element
        ''' is written with 0.
        ''' </summary>
        Private showDetailsDefaultFieldIndexField As Integer

        Private showDetailsDefaultFieldIndexFieldSpecified As Boolean

        Private showInExplorerField As Boolean

        Private showInExplorerFieldSpecified As Boolean

        ''' <summary>
        ''' sortIndex has no flag and is always written. Entries never given an index all serialize
        ''' with 0, so ordering by this value cannot tell them apart.
        ''' </summary>
        Private sortIndexField As Integer

        ''' <summary>
        ''' The getter returns the stored array reference itself, not a copy, so changing an element
        ''' of the returned array changes this dimension. Assigning through the setter replaces the
        ''' whole array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("conditionalFormatting")>
        Public Property conditionalFormatting() As WaveXmdFormattingProperty()
            Get
                Return Me.conditionalFormattingField
            End Get
            Set(value As WaveXmdFormattingProperty())
                Me.conditionalFormattingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("customActions")>
        Public Property customActions() As WaveXmdDimensionCustomAction()
            Get
                Return Me.customActionsField
            End Get
            Set(value As WaveXmdDimensionCustomAction())
                Me.customActionsField = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as the XML boolean literal true or false, but only when
        ''' customActionsEnabledSpecified is True.
        ''' </summary>
        Public Property customActionsEnabled() As Boolean
            Get
                Return Me.customActionsEnabledField
            End Get
            Set(value As Boolean)
                Me.customActionsEnabledField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer finds it through the
        ''' member-name-plus-Specified pattern, checks it before writing customActionsEnabled, and
        ''' sets it to True when a customActionsEnabled element is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property customActionsEnabledSpecified() As Boolean
            Get
                Return Me.customActionsEnabledFieldSpecified
            End Get
            Set(value As Boolean)
                Me.customActionsEnabledFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as free text; nothing here parses or checks the format, so any string round-trips
        ''' unchanged.
        ''' </summary>
        Public Property dateFormat() As String
            Get
                Return Me.dateFormatField
            End Get
            Set(value As String)
                Me.dateFormatField = value
            End Set
        End Property

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' Plain string with no validation; a Nothing value makes the serializer omit the field
        ''' element altogether.
        ''' </summary>
        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set(value As String)
                Me.fieldField = value
            End Set
        End Property

        Public Property fullyQualifiedName() As String
            Get
                Return Me.fullyQualifiedNameField
            End Get
            Set(value As String)
                Me.fullyQualifiedNameField = value
            End Set
        End Property

        Public Property imageTemplate() As String
            Get
                Return Me.imageTemplateField
            End Get
            Set(value As String)
                Me.imageTemplateField = value
            End Set
        End Property

        ''' <summary>
        ''' No Specified flag pairs with this property, so its current value is always emitted.
        ''' </summary>
        Public Property isDerived() As Boolean
            Get
                Return Me.isDerivedField
            End Get
            Set(value As Boolean)
                Me.isDerivedField = value
            End Set
        End Property

        ''' <summary>
        ''' Only written when isMultiValueSpecified is True; otherwise the element is omitted
        ''' whatever this value holds.
        ''' </summary>
        Public Property isMultiValue() As Boolean
            Get
                Return Me.isMultiValueField
            End Get
            Set(value As Boolean)
                Me.isMultiValueField = value
            End Set
        End Property

        ''' <summary>
        ''' Set to True by the serializer whenever an isMultiValue element is read, including one
        ''' holding false. Callers building a dimension must set it themselves for isMultiValue to
        ''' appear.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property isMultiValueSpecified() As Boolean
            Get
                Return Me.isMultiValueFieldSpecified
            End Get
            Set(value As Boolean)
                Me.isMultiValueFieldSpecified = value
            End Set
        End Property

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set(value As String)
                Me.labelField = value
            End Set
        End Property

        ''' <summary>
        ''' Free text. Whether it is emitted depends only on whether it is Nothing, not on
        ''' linkTemplateEnabled.
        ''' </summary>
        Public Property linkTemplate() As String
            Get
                Return Me.linkTemplateField
            End Get
            Set(value As String)
                Me.linkTemplateField = value
            End Set
        End Property

        ''' <summary>
        ''' Read together with linkTemplateEnabledSpecified; a value of False with the flag True
        ''' still writes false explicitly, which differs from leaving the element out.
        ''' </summary>
        Public Property linkTemplateEnabled() As Boolean
            Get
                Return Me.linkTemplateEnabledField
            End Get
            Set(value As Boolean)
                Me.linkTemplateEnabledField = value
            End Set
        End Property

        ''' <summary>
        ''' Controls emission of linkTemplateEnabled in the same way the other Specified flags in
        ''' this class control their partners.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property linkTemplateEnabledSpecified() As Boolean
            Get
                Return Me.linkTemplateEnabledFieldSpecified
            End Get
            Set(value As Boolean)
                Me.linkTemplateEnabledFieldSpecified = value
            End Set
        End Property

        Public Property linkTooltip() As String
            Get
                Return Me.linkTooltipField
            End Get
            Set(value As String)
                Me.linkTooltipField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement names each item's element members, so a three-item array yields three members
        ''' elements and an empty or Nothing array yields none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("members")>
        Public Property members() As WaveXmdDimensionMember()
            Get
                Return Me.membersField
            End Get
            Set(value As WaveXmdDimensionMember())
                Me.membersField = value
            End Set
        End Property

        Public Property origin() As String
            Get
                Return Me.originField
            End Get
            Set(value As String)
                Me.originField = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other array properties, this one may be Nothing after reading XML with no
        ''' recordDisplayFields elements, so readers should test for Nothing before looping.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("recordDisplayFields")>
        Public Property recordDisplayFields() As WaveXmdRecordDisplayLookup()
            Get
                Return Me.recordDisplayFieldsField
            End Get
            Set(value As WaveXmdRecordDisplayLookup())
                Me.recordDisplayFieldsField = value
            End Set
        End Property

        Public Property recordIdField() As String
            Get
                Return Me.recordIdFieldField
            End Get
            Set(value As String)
                Me.recordIdFieldField = value
            End Set
        End Property

        Public Property recordOrganizationIdField() As String
            Get
                Return Me.recordOrganizationIdFieldField
            End Get
            Set(value As String)
                Me.recordOrganizationIdFieldField = value
            End Set
        End Property

        ''' <summary>
        ''' Each WaveXmdDimensionSalesforceAction serializes as one salesforceActions element
        ''' carrying its enabled flag, name and sortIndex.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("salesforceActions")>
        Public Property salesforceActions() As WaveXmdDimensionSalesforceAction()
            Get
                Return Me.salesforceActionsField
            End Get
            Set(value As WaveXmdDimensionSalesforceAction())
                Me.salesforceActionsField = value
            End Set
        End Property

        ''' <summary>
        ''' Separate from the per-action enabled values inside salesforceActions; this class keeps
        ''' no link between them.
        ''' </summary>
        Public Property salesforceActionsEnabled() As Boolean
            Get
                Return Me.salesforceActionsEnabledField
            End Get
            Set(value As Boolean)
                Me.salesforceActionsEnabledField = value
            End Set
        End Property

        ''' <summary>
        ''' Governs whether salesforceActionsEnabled is written; it starts False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property salesforceActionsEnabledSpecified() As Boolean
            Get
                Return Me.salesforceActionsEnabledFieldSpecified
            End Get
            Set(value As Boolean)
                Me.salesforceActionsEnabledFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Read only when showDetailsDefaultFieldIndexSpecified is True. The code places no range
        ''' check on the index.
        ''' </summary>
        Public Property showDetailsDefaultFieldIndex() As Integer
            Get
                Return Me.showDetailsDefaultFieldIndexField
            End Get
            Set(value As Integer)
                Me.showDetailsDefaultFieldIndexField = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer sets this True on reading showDetailsDefaultFieldIndex, so a round trip
        ''' keeps an explicit 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showDetailsDefaultFieldIndexSpecified() As Boolean
            Get
                Return Me.showDetailsDefaultFieldIndexFieldSpecified
            End Get
            Set(value As Boolean)
                Me.showDetailsDefaultFieldIndexFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when showInExplorerSpecified is True; otherwise the element is omitted.
        ''' </summary>
        Public Property showInExplorer() As Boolean
            Get
                Return Me.showInExplorerField
            End Get
            Set(value As Boolean)
                Me.showInExplorerField = value
            End Set
        End Property

        ''' <summary>
        ''' Companion flag for showInExplorer; it starts False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showInExplorerSpecified() As Boolean
            Get
                Return Me.showInExplorerFieldSpecified
            End Get
            Set(value As Boolean)
                Me.showInExplorerFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Always serialized, even when never set, in which case it is written as 0.
        ''' </summary>
        Public Property sortIndex() As Integer
            Get
                Return Me.sortIndexField
            End Get
            Set(value As Integer)
                Me.sortIndexField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One conditional formatting rule; both WaveXmdDimension and WaveXmdMeasure hold arrays of it.
    ''' It carries string property, reference and type values, an always-written sortIndex, and two
    ''' arrays of bins and predicates.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class WaveXmdFormattingProperty
        ''' <summary>
        ''' Both array fields back properties marked XmlElement, so bins and predicates appear as
        ''' repeated formattingBins and formattingPredicates elements directly inside the rule.
        ''' </summary>
        Private formattingBinsField() As WaveXmdFormattingBin

        Private formattingPredicatesField() As WaveXmdFormattingPredicate

        Private propertyField As String

        Private referenceFieldField As String

        Private sortIndexField As Integer

        Private typeField As String

        ''' <summary>
        ''' Returns the stored array reference, so changes to its items are visible through this
        ''' rule.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("formattingBins")>
        Public Property formattingBins() As WaveXmdFormattingBin()
            Get
                Return Me.formattingBinsField
            End Get
            Set(value As WaveXmdFormattingBin())
                Me.formattingBinsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("formattingPredicates")>
        Public Property formattingPredicates() As WaveXmdFormattingPredicate()
            Get
                Return Me.formattingPredicatesField
            End Get
            Set(value As WaveXmdFormattingPredicate())
                Me.formattingPredicatesField = value
            End Set
        End Property

        ''' <summary>
        ''' Brackets are needed because Property is a VB keyword. The serializer still uses the
        ''' plain name, so the element is written as property.
        ''' </summary>
        Public Property [property]() As String
            Get
                Return Me.propertyField
            End Get
            Set(value As String)
                Me.propertyField = value
            End Set
        End Property

        Public Property referenceField() As String
            Get
                Return Me.referenceFieldField
            End Get
            Set(value As String)
                Me.referenceFieldField = value
            End Set
        End Property

        ''' <summary>
        ''' No Specified flag exists, so a rule that never had sortIndex set writes 0.
        ''' </summary>
        Public Property sortIndex() As Integer
            Get
                Return Me.sortIndexField
            End Get
            Set(value As Integer)
                Me.sortIndexField = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as an unrestricted string; no value list is enforced here.
        ''' </summary>
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set(value As String)
                Me.typeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One bin inside a formatting rule. Three strings and an always-written sortIndex are its only
    ''' content.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class WaveXmdFormattingBin

        Private binField As String

        Private formatValueField As String

        Private labelField As String

        Private sortIndexField As Integer

        ''' <summary>
        ''' Plain text; nothing here ties the bin value to any numeric range.
        ''' </summary>
        Public Property bin() As String
            Get
                Return Me.binField
            End Get
            Set(value As String)
                Me.binField = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when not Nothing, like every string property in these classes.
        ''' </summary>
        Public Property formatValue() As String
            Get
                Return Me.formatValueField
            End Get
            Set(value As String)
                Me.formatValueField = value
            End Set
        End Property

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set(value As String)
                Me.labelField = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to 0 and has no companion flag, so it always appears in the output.
        ''' </summary>
        Public Property sortIndex() As Integer
            Get
                Return Me.sortIndexField
            End Get
            Set(value As Integer)
                Me.sortIndexField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One comparison inside a formatting rule: an operator string, a comparison value, the format
    ''' to apply and an always-written sortIndex.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class WaveXmdFormattingPredicate

        Private formatValueField As String

        Private operatorField As String

        Private sortIndexField As Integer

        Private valueField As String

        Public Property formatValue() As String
            Get
                Return Me.formatValueField
            End Get
            Set(value As String)
                Me.formatValueField = value
            End Set
        End Property

        ''' <summary>
        ''' Brackets are needed because Operator is a VB keyword. The element name stays operator.
        ''' </summary>
        Public Property [operator]() As String
            Get
                Return Me.operatorField
            End Get
            Set(value As String)
                Me.operatorField = value
            End Set
        End Property

        ''' <summary>
        ''' Always emitted; unset predicates all carry 0.
        ''' </summary>
        Public Property sortIndex() As Integer
            Get
                Return Me.sortIndexField
            End Get
            Set(value As Integer)
                Me.sortIndexField = value
            End Set
        End Property

        ''' <summary>
        ''' The property is itself named value, and the setter below declares no parameter, so VB
        ''' supplies the implicit parameter Value. Since VB names ignore case, value inside the
        ''' setter refers to that incoming parameter and the assignment stores it.
        ''' </summary>
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One custom action attached to a dimension. It holds display and request details as strings
    ''' plus an enabled switch and a sortIndex, and neither of those two has a Specified flag.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class WaveXmdDimensionCustomAction

        Private customActionNameField As String

        ''' <summary>
        ''' Always written, so an action created without setting it serializes as disabled with
        ''' false.
        ''' </summary>
        Private enabledField As Boolean

        Private iconField As String

        ''' <summary>
        ''' Stored as free text; no set of allowed request methods is checked here.
        ''' </summary>
        Private methodField As String

        Private sortIndexField As Integer

        Private targetField As String

        Private tooltipField As String

        ''' <summary>
        ''' Plain string; nothing here checks that it is a well-formed address.
        ''' </summary>
        Private urlField As String

        Public Property customActionName() As String
            Get
                Return Me.customActionNameField
            End Get
            Set(value As String)
                Me.customActionNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted on every serialization, with no way to omit it.
        ''' </summary>
        Public Property enabled() As Boolean
            Get
                Return Me.enabledField
            End Get
            Set(value As Boolean)
                Me.enabledField = value
            End Set
        End Property

        Public Property icon() As String
            Get
                Return Me.iconField
            End Get
            Set(value As String)
                Me.iconField = value
            End Set
        End Property

        Public Property method() As String
            Get
                Return Me.methodField
            End Get
            Set(value As String)
                Me.methodField = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to 0 and is always written.
        ''' </summary>
        Public Property sortIndex() As Integer
            Get
                Return Me.sortIndexField
            End Get
            Set(value As Integer)
                Me.sortIndexField = value
            End Set
        End Property

        Public Property target() As String
            Get
                Return Me.targetField
            End Get
            Set(value As String)
                Me.targetField = value
            End Set
        End Property

        Public Property tooltip() As String
            Get
                Return Me.tooltipField
            End Get
            Set(value As String)
                Me.tooltipField = value
            End Set
        End Property

        Public Property url() As String
            Get
                Return Me.urlField
            End Get
            Set(value As String)
                Me.urlField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One member value of a dimension, with its own label, color text and an always-written
    ''' sortIndex.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class WaveXmdDimensionMember

        ''' <summary>
        ''' Stored as text; no color format is checked.
        ''' </summary>
        Private colorField As String

        Private labelField As String

        Private memberField As String

        Private sortIndexField As Integer

        Public Property color() As String
            Get
                Return Me.colorField
            End Get
            Set(value As String)
                Me.colorField = value
            End Set
        End Property

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set(value As String)
                Me.labelField = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the member value the label and color apply to. As a string, it is omitted when
        ''' Nothing.
        ''' </summary>
        Public Property member() As String
            Get
                Return Me.memberField
            End Get
            Set(value As String)
                Me.memberField = value
            End Set
        End Property

        Public Property sortIndex() As Integer
            Get
                Return Me.sortIndexField
            End Get
            Set(value As Integer)
                Me.sortIndexField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Wraps a single string so that it can sit in WaveXmdDimension's recordDisplayFields array.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class WaveXmdRecordDisplayLookup

        Private recordDisplayFieldField As String

        ''' <summary>
        ''' Serialized as the recordDisplayField child of each recordDisplayFields element.
        ''' </summary>
        Public Property recordDisplayField() As String
            Get
                Return Me.recordDisplayFieldField
            End Get
            Set(value As String)
                Me.recordDisplayFieldField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One action entry in a dimension's salesforceActions array.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class WaveXmdDimensionSalesforceAction

        ''' <summary>
        ''' Always written; a new entry serializes as false until set.
        ''' </summary>
        Private enabledField As Boolean

        Private salesforceActionNameField As String

        Private sortIndexField As Integer

        Public Property enabled() As Boolean
            Get
                Return Me.enabledField
            End Get
            Set(value As Boolean)
                Me.enabledField = value
            End Set
        End Property

        ''' <summary>
        ''' Plain string, omitted when Nothing.
        ''' </summary>
        Public Property salesforceActionName() As String
            Get
                Return Me.salesforceActionNameField
            End Get
            Set(value As String)
                Me.salesforceActionNameField = value
            End Set
        End Property

        ''' <summary>
        ''' No companion flag, so it appears as 0 when never set.
        ''' </summary>
        Public Property sortIndex() As Integer
            Get
                Return Me.sortIndexField
            End Get
            Set(value As Integer)
                Me.sortIndexField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one measure entry. It shares the conditional formatting array and display settings
    ''' with WaveXmdDimension, has no action or member arrays, and adds number-format settings whose
    ''' value-type members each carry a Specified flag.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class WaveXmdMeasure

        ''' <summary>
        ''' Items serialize as repeated conditionalFormatting elements, with the same rule type that
        ''' dimensions use.
        ''' </summary>
        Private conditionalFormattingField() As WaveXmdFormattingProperty

        Private dateFormatField As String

        Private descriptionField As String

        Private fieldField As String

        Private formatCustomFormatField As String

        ''' <summary>
        ''' formatDecimalDigits needs its Specified flag set before it is written. For example, the
        ''' value 2 with the flag True writes 2, and the value 2 with the flag False writes nothing.
        ''' </summary>
        Private formatDecimalDigitsField As Integer

        Private formatDecimalDigitsFieldSpecified As Boolean

        ''' <summary>
        ''' Boolean with a companion flag, so false can be sent explicitly or left out entirely.
        ''' </summary>
        Private formatIsNegativeParensField As Boolean

        Private formatIsNegativeParensFieldSpecified As Boolean

        Private formatPrefixField As String

        Private formatSuffixField As String

        Private formatUnitField As String

        ''' <summary>
        ''' Double with a companion flag. The value 1000 with the flag True writes 1000; with the
        ''' flag False the element is left out even though the field still holds 1000.
        ''' </summary>
        Private formatUnitMultiplierField As Double

        Private formatUnitMultiplierFieldSpecified As Boolean

        Private fullyQualifiedNameField As String

        ''' <summary>
        ''' No flag, so it is always written as true or false.
        ''' </summary>
        Private isDerivedField As Boolean

        Private labelField As String

        Private originField As String

        ''' <summary>
        ''' Pairs with the flag on the next field, following the same pattern as WaveXmdDimension.
        ''' </summary>
        Private showDetailsDefaultFieldIndexField As Integer

        Private showDetailsDefaultFieldIndexFieldSpecified As Boolean

        Private showInExplorerField As Boolean

        Private showInExplorerFieldSpecified As Boolean

        Private sortIndexField As Integer

        <System.Xml.Serialization.XmlElementAttribute("conditionalFormatting")>
        Public Property conditionalFormatting() As WaveXmdFormattingProperty()
            Get
                Return Me.conditionalFormattingField
            End Get
            Set(value As WaveXmdFormattingProperty())
                Me.conditionalFormattingField = value
            End Set
        End Property

        Public Property dateFormat() As String
            Get
                Return Me.dateFormatField
            End Get
            Set(value As String)
                Me.dateFormatField = value
            End Set
        End Property

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set(value As String)
                Me.fieldField = value
            End Set
        End Property

        ''' <summary>
        ''' Free-text format string; nothing here parses it or relates it to formatPrefix or
        ''' formatSuffix.
        ''' </summary>
        Public Property formatCustomFormat() As String
            Get
                Return Me.formatCustomFormatField
            End Get
            Set(value As String)
                Me.formatCustomFormatField = value
            End Set
        End Property

        ''' <summary>
        ''' Ignored by the serializer unless formatDecimalDigitsSpecified is True. No range check is
        ''' applied.
        ''' </summary>
        Public Property formatDecimalDigits() As Integer
            Get
                Return Me.formatDecimalDigitsField
            End Get
            Set(value As Integer)
                Me.formatDecimalDigitsField = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer sets this to True when it reads formatDecimalDigits.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property formatDecimalDigitsSpecified() As Boolean
            Get
                Return Me.formatDecimalDigitsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.formatDecimalDigitsFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when formatIsNegativeParensSpecified is True.
        ''' </summary>
        Public Property formatIsNegativeParens() As Boolean
            Get
                Return Me.formatIsNegativeParensField
            End Get
            Set(value As Boolean)
                Me.formatIsNegativeParensField = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False, so a new measure omits formatIsNegativeParens.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property formatIsNegativeParensSpecified() As Boolean
            Get
                Return Me.formatIsNegativeParensFieldSpecified
            End Get
            Set(value As Boolean)
                Me.formatIsNegativeParensFieldSpecified = value
            End Set
        End Property

        Public Property formatPrefix() As String
            Get
                Return Me.formatPrefixField
            End Get
            Set(value As String)
                Me.formatPrefixField = value
            End Set
        End Property

        Public Property formatSuffix() As String
            Get
                Return Me.formatSuffixField
            End Get
            Set(value As String)
                Me.formatSuffixField = value
            End Set
        End Property

        Public Property formatUnit() As String
            Get
                Return Me.formatUnitField
            End Get
            Set(value As String)
                Me.formatUnitField = value
            End Set
        End Property

        Public Property formatUnitMultiplier() As Double
            Get
                Return Me.formatUnitMultiplierField
            End Get
            Set(value As Double)
                Me.formatUnitMultiplierField = value
            End Set
        End Property

        ''' <summary>
        ''' Companion flag for formatUnitMultiplier; it starts False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property formatUnitMultiplierSpecified() As Boolean
            Get
                Return Me.formatUnitMultiplierFieldSpecified
            End Get
            Set(value As Boolean)
                Me.formatUnitMultiplierFieldSpecified = value
            End Set
        End Property

        Public Property fullyQualifiedName() As String
            Get
                Return Me.fullyQualifiedNameField
            End Get
            Set(value As String)
                Me.fullyQualifiedNameField = value
            End Set
        End Property

        Public Property isDerived() As Boolean
            Get
                Return Me.isDerivedField
            End Get
            Set(value As Boolean)
                Me.isDerivedField = value
            End Set
        End Property

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set(value As String)
                Me.labelField = value
            End Set
        End Property

        Public Property origin() As String
            Get
                Return Me.originField
            End Get
            Set(value As String)
                Me.originField = value
            End Set
        End Property

        ''' <summary>
        ''' Read only when its flag below is True.
        ''' </summary>
        Public Property showDetailsDefaultFieldIndex() As Integer
            Get
                Return Me.showDetailsDefaultFieldIndexField
            End Get
            Set(value As Integer)
                Me.showDetailsDefaultFieldIndexField = value
            End Set
        End Property

        ''' <summary>
        ''' Set by the serializer whenever showDetailsDefaultFieldIndex is present in the input.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showDetailsDefaultFieldIndexSpecified() As Boolean
            Get
                Return Me.showDetailsDefaultFieldIndexFieldSpecified
            End Get
            Set(value As Boolean)
                Me.showDetailsDefaultFieldIndexFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when showInExplorerSpecified is True.
        ''' </summary>
        Public Property showInExplorer() As Boolean
            Get
                Return Me.showInExplorerField
            End Get
            Set(value As Boolean)
                Me.showInExplorerField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showInExplorerSpecified() As Boolean
            Get
                Return Me.showInExplorerFieldSpecified
            End Get
            Set(value As Boolean)
                Me.showInExplorerFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Always serialized; an unset measure writes 0.
        ''' </summary>
        Public Property sortIndex() As Integer
            Get
                Return Me.sortIndexField
            End Get
            Set(value As Integer)
                Me.sortIndexField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Four plain members describing one organization entry, and no class in this namespace has a
    ''' member of this type. Only sortIndex is value-typed, and it is always written.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class WaveXmdOrganization

        Private instanceUrlField As String

        Private labelField As String

        Private organizationIdentifierField As String

        Private sortIndexField As Integer

        ''' <summary>
        ''' Stored as text; nothing here checks it is a well-formed address.
        ''' </summary>
        Public Property instanceUrl() As String
            Get
                Return Me.instanceUrlField
            End Get
            Set(value As String)
                Me.instanceUrlField = value
            End Set
        End Property

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set(value As String)
                Me.labelField = value
            End Set
        End Property

        ''' <summary>
        ''' Plain string, omitted when Nothing.
        ''' </summary>
        Public Property organizationIdentifier() As String
            Get
                Return Me.organizationIdentifierField
            End Get
            Set(value As String)
                Me.organizationIdentifierField = value
            End Set
        End Property

        Public Property sortIndex() As Integer
            Get
                Return Me.sortIndexField
            End Get
            Set(value As Integer)
                Me.sortIndexField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Inherits Metadata, so an instance can be passed wherever a Metadata value is expected. Its
    ''' own members are icon names, descriptive text and an optional Double version.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class WaveTemplateBundle
        Inherits Metadata

        Private assetIconField As String

        ''' <summary>
        ''' Double with a companion flag. With the value 2.5 and the flag False, the version is left
        ''' out.
        ''' </summary>
        Private assetVersionField As Double

        Private assetVersionFieldSpecified As Boolean

        Private descriptionField As String

        Private labelField As String

        Private templateBadgeIconField As String

        Private templateDetailIconField As String

        Private templateTypeField As String

        Public Property assetIcon() As String
            Get
                Return Me.assetIconField
            End Get
            Set(value As String)
                Me.assetIconField = value
            End Set
        End Property

        Public Property assetVersion() As Double
            Get
                Return Me.assetVersionField
            End Get
            Set(value As Double)
                Me.assetVersionField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True for assetVersion to be written. The serializer sets it when it reads an
        ''' assetVersion element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property assetVersionSpecified() As Boolean
            Get
                Return Me.assetVersionFieldSpecified
            End Get
            Set(value As Boolean)
                Me.assetVersionFieldSpecified = value
            End Set
        End Property

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set(value As String)
                Me.labelField = value
            End Set
        End Property

        Public Property templateBadgeIcon() As String
            Get
                Return Me.templateBadgeIconField
            End Get
            Set(value As String)
                Me.templateBadgeIconField = value
            End Set
        End Property

        Public Property templateDetailIcon() As String
            Get
                Return Me.templateDetailIconField
            End Get
            Set(value As String)
                Me.templateDetailIconField = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as an unrestricted string.
        ''' </summary>
        Public Property templateType() As String
            Get
                Return Me.templateTypeField
            End Get
            Set(value As String)
                Me.templateTypeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Inherits Metadata and adds four string members, each left out of the output when Nothing.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class WaveDataset
        Inherits Metadata

        Private applicationField As String

        Private descriptionField As String

        Private masterLabelField As String

        Private templateAssetSourceNameField As String

        ''' <summary>
        ''' The empty public constructor provides the parameterless constructor XmlSerializer needs
        ''' to create instances. It sets nothing, so every field starts as Nothing.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Property application() As String
            Get
                Return Me.applicationField
            End Get
            Set(value As String)
                Me.applicationField = value
            End Set
        End Property

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(value As String)
                Me.masterLabelField = value
            End Set
        End Property

        ''' <summary>
        ''' Plain string with no validation.
        ''' </summary>
        Public Property templateAssetSourceName() As String
            Get
                Return Me.templateAssetSourceNameField
            End Get
            Set(value As String)
                Me.templateAssetSourceNameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Inherits Metadata and adds strings plus an array of FolderShare entries.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class WaveApplication
        Inherits Metadata

        Private assetIconField As String

        Private descriptionField As String

        Private folderField As String

        Private masterLabelField As String

        ''' <summary>
        ''' Backs shares; each FolderShare becomes one shares element.
        ''' </summary>
        Private sharesField() As FolderShare

        Private templateOriginField As String

        Private templateVersionField As String

        ''' <summary>
        ''' Parameterless and empty, so shares starts as Nothing rather than an empty array.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Property assetIcon() As String
            Get
                Return Me.assetIconField
            End Get
            Set(value As String)
                Me.assetIconField = value
            End Set
        End Property

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        Public Property folder() As String
            Get
                Return Me.folderField
            End Get
            Set(value As String)
                Me.folderField = value
            End Set
        End Property

        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(value As String)
                Me.masterLabelField = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the stored array reference; adding a share means assigning a new, larger array
        ''' through the setter.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("shares")>
        Public Property shares() As FolderShare()
            Get
                Return Me.sharesField
            End Get
            Set(value As FolderShare())
                Me.sharesField = value
            End Set
        End Property

        Public Property templateOrigin() As String
            Get
                Return Me.templateOriginField
            End Get
            Set(value As String)
                Me.templateOriginField = value
            End Set
        End Property

        Public Property templateVersion() As String
            Get
                Return Me.templateVersionField
            End Get
            Set(value As String)
                Me.templateVersionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One sharing entry for a WaveApplication: an access level, the target as a string and the
    ''' kind of target.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FolderShare

        ''' <summary>
        ''' No Specified flag exists for accessLevel or sharedToType, so both are written on every
        ''' serialization, using their default values if never set.
        ''' </summary>
        Private accessLevelField As FolderShareAccessLevel

        Private sharedToField As String

        Private sharedToTypeField As FolderSharedToType

        Public Property accessLevel() As FolderShareAccessLevel
            Get
                Return Me.accessLevelField
            End Get
            Set(value As FolderShareAccessLevel)
                Me.accessLevelField = value
            End Set
        End Property

        ''' <summary>
        ''' Plain string, omitted when Nothing.
        ''' </summary>
        Public Property sharedTo() As String
            Get
                Return Me.sharedToField
            End Get
            Set(value As String)
                Me.sharedToField = value
            End Set
        End Property

        Public Property sharedToType() As FolderSharedToType
            Get
                Return Me.sharedToTypeField
            End Get
            Set(value As FolderSharedToType)
                Me.sharedToTypeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Inherits Metadata and holds descriptive strings plus two arrays: the resources and the
    ''' visualization types it provides.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class VisualizationPlugin
        Inherits Metadata

        Private descriptionField As String

        Private developerNameField As String

        Private iconField As String

        Private masterLabelField As String

        ''' <summary>
        ''' Each VisualizationResource item serializes as a visualizationResources element.
        ''' </summary>
        Private visualizationResourcesField() As VisualizationResource

        ''' <summary>
        ''' Each VisualizationType item serializes as a visualizationTypes element.
        ''' </summary>
        Private visualizationTypesField() As VisualizationType

        ''' <summary>
        ''' Empty parameterless constructor, so both arrays start as Nothing.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        Public Property developerName() As String
            Get
                Return Me.developerNameField
            End Get
            Set(value As String)
                Me.developerNameField = value
            End Set
        End Property

        Public Property icon() As String
            Get
                Return Me.iconField
            End Get
            Set(value As String)
                Me.iconField = value
            End Set
        End Property

        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(value As String)
                Me.masterLabelField = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the stored reference, not a copy.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("visualizationResources")>
        Public Property visualizationResources() As VisualizationResource()
            Get
                Return Me.visualizationResourcesField
            End Get
            Set(value As VisualizationResource())
                Me.visualizationResourcesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("visualizationTypes")>
        Public Property visualizationTypes() As VisualizationType()
            Get
                Return Me.visualizationTypesField
            End Get
            Set(value As VisualizationType())
                Me.visualizationTypesField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One resource of a visualization plugin: description, file text, an optional integer rank and
    ''' a type.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class VisualizationResource

        Private descriptionField As String

        Private fileField As String

        ''' <summary>
        ''' rank pairs with rankFieldSpecified. A rank of 0 is only written when that flag is True.
        ''' </summary>
        Private rankField As Integer

        Private rankFieldSpecified As Boolean

        ''' <summary>
        ''' No Specified flag exists for type, so it is always written.
        ''' </summary>
        Private typeField As VisualizationResourceType

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        Public Property file() As String
            Get
                Return Me.fileField
            End Get
            Set(value As String)
                Me.fileField = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted only when rankSpecified is True.
        ''' </summary>
        Public Property rank() As Integer
            Get
                Return Me.rankField
            End Get
            Set(value As Integer)
                Me.rankField = value
            End Set
        End Property

        ''' <summary>
        ''' Set by the serializer when a rank element is read; otherwise it stays False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property rankSpecified() As Boolean
            Get
                Return Me.rankFieldSpecified
            End Get
            Set(value As Boolean)
                Me.rankFieldSpecified = value
            End Set
        End Property

        Public Property type() As VisualizationResourceType
            Get
                Return Me.typeField
            End Get
            Set(value As VisualizationResourceType)
                Me.typeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One visualization type inside a plugin. It has five string members and no value types, so a
    ''' member set to Nothing is simply left out.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class VisualizationType

        Private descriptionField As String

        Private developerNameField As String

        Private iconField As String

        Private masterLabelField As String

        Private scriptBootstrapMethodField As String

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        Public Property developerName() As String
            Get
                Return Me.developerNameField
            End Get
            Set(value As String)
                Me.developerNameField = value
            End Set
        End Property

        Public Property icon() As String
            Get
                Return Me.iconField
            End Get
            Set(value As String)
                Me.iconField = value
            End Set
        End Property

        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(value As String)
                Me.masterLabelField = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text; nothing here checks that the named method exists.
        ''' </summary>
        Public Property scriptBootstrapMethod() As String
            Get
                Return Me.scriptBootstrapMethodField
            End Get
            Set(value As String)
                Me.scriptBootstrapMethodField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Inherits Metadata and describes user criteria: two optional integer ages in seconds, text
    ''' fields, and arrays of profile names and user types.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class UserCriteria
        Inherits Metadata

        ''' <summary>
        ''' creationAgeInSeconds pairs with the flag that follows it. With the value 0 and the flag
        ''' True, the element is written with 0; with the flag False it is omitted, so "no age limit
        ''' given" and "zero seconds" stay distinct.
        ''' </summary>
        Private creationAgeInSecondsField As Integer

        Private creationAgeInSecondsFieldSpecified As Boolean

        Private descriptionField As String

        ''' <summary>
        ''' Follows the same value-and-flag pattern as creationAgeInSeconds. For example, 86400 is
        ''' written only when its flag is True.
        ''' </summary>
        Private lastChatterActivityAgeInSecondsField As Integer

        Private lastChatterActivityAgeInSecondsFieldSpecified As Boolean

        Private masterLabelField As String

        ''' <summary>
        ''' String array behind profiles. Each entry becomes its own element, so {"A", "B"} writes
        ''' two profiles elements.
        ''' </summary>
        Private profilesField() As String

        Private userTypesField() As NetworkUserType

        ''' <summary>
        ''' Parameterless and empty, so both arrays start as Nothing and both integer flags start
        ''' False.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Property creationAgeInSeconds() As Integer
            Get
                Return Me.creationAgeInSecondsField
            End Get
            Set(value As Integer)
                Me.creationAgeInSecondsField = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer sets this to True when it reads creationAgeInSeconds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property creationAgeInSecondsSpecified() As Boolean
            Get
                Return Me.creationAgeInSecondsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.creationAgeInSecondsFieldSpecified = value
            End Set
        End Property

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        Public Property lastChatterActivityAgeInSeconds() As Integer
            Get
                Return Me.lastChatterActivityAgeInSecondsField
            End Get
            Set(value As Integer)
                Me.lastChatterActivityAgeInSecondsField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True for lastChatterActivityAgeInSeconds to be serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property lastChatterActivityAgeInSecondsSpecified() As Boolean
            Get
                Return Me.lastChatterActivityAgeInSecondsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.lastChatterActivityAgeInSecondsFieldSpecified = value
            End Set
        End Property

        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(value As String)
                Me.masterLabelField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement puts each string directly in a repeated profiles element, with no wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("profiles")>
        Public Property profiles() As String()
            Get
                Return Me.profilesField
            End Get
            Set(value As String())
                Me.profilesField = value
            End Set
        End Property

        ''' <summary>
        ''' Each entry serializes as a userTypes element. A Nothing array writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("userTypes")>
        Public Property userTypes() As NetworkUserType()
            Get
                Return Me.userTypesField
            End Get
            Set(value As NetworkUserType())
                Me.userTypesField = value
            End Set
        End Property
    End Class
End Namespace
