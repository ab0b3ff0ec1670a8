' Plain data classes that XmlSerializer turns into and out of XML elements of the metadata
' namespace given in each XmlType attribute, covering report columns, filters, groupings and time
' frames, remote site settings, and recommendation strategies with their node types. Each property
' only reads or writes one private backing field, so the behaviour comes from the serializer
' attributes rather than from logic. Value-typed members that may be absent are paired with an
' XmlIgnore'd Specified flag that decides whether the element is written, and array properties map
' to repeated sibling elements. The strategy node classes form a hierarchy under StrategyNodeBase
' and StrategyNodeUnionBase, whose XmlInclude lists let the derived node types be recognized.
' Callers build or read an object graph and pass it to the serializer; no call order is needed.
Namespace SalesforceMetaData_39

    ''' <summary>
    ''' Holds two numeric breakpoints, an aggregate kind and three color strings. The setters store
    ''' whatever they are given, so nothing here checks that lowBreakpoint is below highBreakpoint
    ''' or that the color strings are well formed. Like every class here, it relies on the implicit
    ''' public parameterless constructor, which XmlSerializer needs to create instances; adding a
    ''' constructor with parameters means also keeping a parameterless one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class ReportColorRange
        Inherits Object

        ''' <summary>
        ''' Enum value, so it can never be Nothing; until it is set it holds the enum's zero-valued
        ''' member, which is why aggregateFieldSpecified is needed to tell an absent element from a
        ''' real one.
        ''' </summary>
        Private aggregateField As ReportSummaryType

        ''' <summary>
        ''' Presence flag for aggregateField, read by the serializer through aggregateSpecified:
        ''' False leaves the aggregate element out when writing, and reading a document that
        ''' contains the element sets it to True.
        ''' </summary>
        Private aggregateFieldSpecified As Boolean

        Private columnNameField As String

        ''' <summary>
        ''' Double defaults to 0, so a breakpoint of 0 and no breakpoint look the same in this
        ''' field; highBreakpointFieldSpecified carries the difference.
        ''' </summary>
        Private highBreakpointField As Double

        Private highBreakpointFieldSpecified As Boolean

        ''' <summary>
        ''' A string can be Nothing, so no flag is needed: while it is Nothing no highColor element
        ''' is written, while an empty string still produces an empty element.
        ''' </summary>
        Private highColorField As String

        Private lowBreakpointField As Double

        Private lowBreakpointFieldSpecified As Boolean

        Private lowColorField As String

        Private midColorField As String

        ''' <summary>
        ''' There is no XmlElement attribute, so the element name comes from the property name;
        ''' renaming the property changes the XML it reads and writes.
        ''' </summary>
        Public Property aggregate() As ReportSummaryType
            Get
                Return Me.aggregateField
            End Get
            Set
                Me.aggregateField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; XmlSerializer recognizes the name
        ''' pattern member-plus-Specified and consults the flag instead. Renaming either aggregate
        ''' or this property breaks that pairing, after which aggregate would be written every time.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property aggregateSpecified() As Boolean
            Get
                Return Me.aggregateFieldSpecified
            End Get
            Set
                Me.aggregateFieldSpecified = value
            End Set
        End Property

        Public Property columnName() As String
            Get
                Return Me.columnNameField
            End Get
            Set
                Me.columnNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Setting highBreakpoint does not touch highBreakpointSpecified. For example, assigning
        ''' 75.5 while the flag stays False writes no highBreakpoint element at all; both 75.5 and
        ''' True must be set for the value to reach the output.
        ''' </summary>
        Public Property highBreakpoint() As Double
            Get
                Return Me.highBreakpointField
            End Get
            Set
                Me.highBreakpointField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property highBreakpointSpecified() As Boolean
            Get
                Return Me.highBreakpointFieldSpecified
            End Get
            Set
                Me.highBreakpointFieldSpecified = value
            End Set
        End Property

        Public Property highColor() As String
            Get
                Return Me.highColorField
            End Get
            Set
                Me.highColorField = value
            End Set
        End Property

        ''' <summary>
        ''' Same pairing as highBreakpoint: written only when lowBreakpointSpecified is True, so an
        ''' object serialized without the flag reads back with lowBreakpoint at 0.
        ''' </summary>
        Public Property lowBreakpoint() As Double
            Get
                Return Me.lowBreakpointField
            End Get
            Set
                Me.lowBreakpointField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property lowBreakpointSpecified() As Boolean
            Get
                Return Me.lowBreakpointFieldSpecified
            End Get
            Set
                Me.lowBreakpointFieldSpecified = value
            End Set
        End Property

        Public Property lowColor() As String
            Get
                Return Me.lowColorField
            End Get
            Set
                Me.lowColorField = value
            End Set
        End Property

        ''' <summary>
        ''' None of the three colors has a flag; each is written only while its string is not
        ''' Nothing, independently of the breakpoints.
        ''' </summary>
        Public Property midColor() As String
            Get
                Return Me.midColorField
            End Get
            Set
                Me.midColorField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Settings for one column, identified only by the field string, with a list of aggregate kinds
    ''' and two optional Boolean options that carry presence flags so an unset option is not written
    ''' as False. The Serializable attribute lets runtime serialization copy the private fields, so
    ''' renaming a backing field affects that format even though the XML names come from the public
    ''' properties; DebuggerStepThrough makes the debugger step over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class ReportColumn
        Inherits Object

        ''' <summary>
        ''' The getter hands out the stored array itself and the setter keeps the caller's array, so
        ''' changing an item through either reference changes this object.
        ''' </summary>
        Private aggregateTypesField() As ReportSummaryType

        Private fieldField As String

        Private reverseColorsField As Boolean

        Private reverseColorsFieldSpecified As Boolean

        Private showChangesField As Boolean

        Private showChangesFieldSpecified As Boolean

        ''' <summary>
        ''' XmlElement with a name on an array property writes each entry as its own aggregateTypes
        ''' element directly inside the column, with no wrapping element. Two entries produce two
        ''' sibling aggregateTypes elements; a Nothing array produces none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("aggregateTypes")> _
        Public Property aggregateTypes() As ReportSummaryType()
            Get
                Return Me.aggregateTypesField
            End Get
            Set
                Me.aggregateTypesField = value
            End Set
        End Property

        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property

        ''' <summary>
        ''' A Boolean cannot be Nothing, so False here could mean an explicit False or never set;
        ''' reverseColorsSpecified decides which one the XML says.
        ''' </summary>
        Public Property reverseColors() As Boolean
            Get
                Return Me.reverseColorsField
            End Get
            Set
                Me.reverseColorsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property reverseColorsSpecified() As Boolean
            Get
                Return Me.reverseColorsFieldSpecified
            End Get
            Set
                Me.reverseColorsFieldSpecified = value
            End Set
        End Property

        Public Property showChanges() As Boolean
            Get
                Return Me.showChangesField
            End Get
            Set
                Me.showChangesField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be set to True alongside showChanges; with the flag False even showChanges = True
        ''' is not written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property showChangesSpecified() As Boolean
            Get
                Return Me.showChangesFieldSpecified
            End Get
            Set
                Me.showChangesFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds three table and column strings, an operation and a list of ReportFilterItem entries.
    ''' ReportFilterItem is also the item type of ReportFilter.criteriaItems, so a change to that
    ''' class alters both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class ReportCrossFilter
        Inherits Object

        ''' <summary>
        ''' Written as repeated criteriaItems elements, one per entry, in array order.
        ''' </summary>
        Private criteriaItemsField() As ReportFilterItem

        ''' <summary>
        ''' operation has no Specified partner, so the serializer writes it every time; an object
        ''' whose operation was never assigned serializes the enum's zero-valued member rather than
        ''' omitting the element.
        ''' </summary>
        Private operationField As ObjectFilterOperator

        Private primaryTableColumnField As String

        Private relatedTableField As String

        Private relatedTableJoinColumnField As String

        <System.Xml.Serialization.XmlElementAttribute("criteriaItems")> _
        Public Property criteriaItems() As ReportFilterItem()
            Get
                Return Me.criteriaItemsField
            End Get
            Set
                Me.criteriaItemsField = value
            End Set
        End Property

        Public Property operation() As ObjectFilterOperator
            Get
                Return Me.operationField
            End Get
            Set
                Me.operationField = value
            End Set
        End Property

        Public Property primaryTableColumn() As String
            Get
                Return Me.primaryTableColumnField
            End Get
            Set
                Me.primaryTableColumnField = value
            End Set
        End Property

        Public Property relatedTable() As String
            Get
                Return Me.relatedTableField
            End Get
            Set
                Me.relatedTableField = value
            End Set
        End Property

        Public Property relatedTableJoinColumn() As String
            Get
                Return Me.relatedTableJoinColumnField
            End Get
            Set
                Me.relatedTableJoinColumnField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One criteria entry: a column, an operator and value strings, plus two optional Boolean
    ''' flags. value and snapshot are plain strings, so any typing or parsing of them is left to
    ''' whoever reads the object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class ReportFilterItem
        Inherits Object

        Private columnField As String

        Private columnToColumnField As Boolean

        Private columnToColumnFieldSpecified As Boolean

        Private isUnlockedField As Boolean

        Private isUnlockedFieldSpecified As Boolean

        ''' <summary>
        ''' Like operation on ReportCrossFilter, this enum has no presence flag and is written every
        ''' time, defaulting to its zero-valued member.
        ''' </summary>
        Private operatorField As FilterOperation

        Private snapshotField As String

        Private valueField As String

        Public Property column() As String
            Get
                Return Me.columnField
            End Get
            Set
                Me.columnField = value
            End Set
        End Property

        Public Property columnToColumn() As Boolean
            Get
                Return Me.columnToColumnField
            End Get
            Set
                Me.columnToColumnField = value
            End Set
        End Property

        ''' <summary>
        ''' columnToColumn and isUnlocked each reach the XML only when their own flag is True,
        ''' independently of one another.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property columnToColumnSpecified() As Boolean
            Get
                Return Me.columnToColumnFieldSpecified
            End Get
            Set
                Me.columnToColumnFieldSpecified = value
            End Set
        End Property

        Public Property isUnlocked() As Boolean
            Get
                Return Me.isUnlockedField
            End Get
            Set
                Me.isUnlockedField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property isUnlockedSpecified() As Boolean
            Get
                Return Me.isUnlockedFieldSpecified
            End Get
            Set
                Me.isUnlockedFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets let the VB keyword serve as a property name; the XML element is still named
        ''' operator.
        ''' </summary>
        Public Property [operator]() As FilterOperation
            Get
                Return Me.operatorField
            End Get
            Set
                Me.operatorField = value
            End Set
        End Property

        Public Property snapshot() As String
            Get
                Return Me.snapshotField
            End Get
            Set
                Me.snapshotField = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text exactly as assigned, so even a number or a date arrives here as a string.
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
    ''' Three members, none with a presence flag: the two strings are omitted while Nothing, while
    ''' the operator enum is written every time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class ReportDataCategoryFilter
        Inherits Object

        Private dataCategoryField As String

        Private dataCategoryGroupField As String

        Private operatorField As DataCategoryFilterOperation

        Public Property dataCategory() As String
            Get
                Return Me.dataCategoryField
            End Get
            Set
                Me.dataCategoryField = value
            End Set
        End Property

        Public Property dataCategoryGroup() As String
            Get
                Return Me.dataCategoryGroupField
            End Get
            Set
                Me.dataCategoryGroupField = value
            End Set
        End Property

        Public Property [operator]() As DataCategoryFilterOperation
            Get
                Return Me.operatorField
            End Get
            Set
                Me.operatorField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Groups criteria items with an optional booleanFilter string and a language. The
    ''' booleanFilter text is stored unparsed, and nothing here checks it against the criteriaItems
    ''' array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class ReportFilter
        Inherits Object

        Private booleanFilterField As String

        Private criteriaItemsField() As ReportFilterItem

        Private languageField As Language

        Private languageFieldSpecified As Boolean

        Public Property booleanFilter() As String
            Get
                Return Me.booleanFilterField
            End Get
            Set
                Me.booleanFilterField = value
            End Set
        End Property

        ''' <summary>
        ''' Each ReportFilterItem becomes a criteriaItems element in array order; a Nothing array
        ''' writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("criteriaItems")> _
        Public Property criteriaItems() As ReportFilterItem()
            Get
                Return Me.criteriaItemsField
            End Get
            Set
                Me.criteriaItemsField = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when languageSpecified is True, so leaving the flag False keeps the element
        ''' out whatever value was assigned.
        ''' </summary>
        Public Property language() As Language
            Get
                Return Me.languageField
            End Get
            Set
                Me.languageField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property languageSpecified() As Boolean
            Get
                Return Me.languageFieldSpecified
            End Get
            Set
                Me.languageFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Grouping settings for one field: three optional enums with presence flags, a sort order
    ''' written every time, and a sortByName string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class ReportGrouping
        Inherits Object

        Private aggregateTypeField As ReportAggrType

        Private aggregateTypeFieldSpecified As Boolean

        Private dateGranularityField As UserDateGranularity

        Private dateGranularityFieldSpecified As Boolean

        Private fieldField As String

        Private sortByNameField As String

        ''' <summary>
        ''' Unlike aggregateType, dateGranularity and sortType, sortOrder has no Specified partner,
        ''' so it is written on every serialization even when never assigned.
        ''' </summary>
        Private sortOrderField As SortOrder

        Private sortTypeField As ReportSortType

        Private sortTypeFieldSpecified As Boolean

        Public Property aggregateType() As ReportAggrType
            Get
                Return Me.aggregateTypeField
            End Get
            Set
                Me.aggregateTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property aggregateTypeSpecified() As Boolean
            Get
                Return Me.aggregateTypeFieldSpecified
            End Get
            Set
                Me.aggregateTypeFieldSpecified = value
            End Set
        End Property

        Public Property dateGranularity() As UserDateGranularity
            Get
                Return Me.dateGranularityField
            End Get
            Set
                Me.dateGranularityField = value
            End Set
        End Property

        ''' <summary>
        ''' Example: with only field set and every flag False, the output holds a field element and
        ''' a sortOrder element and nothing else, since sortByName is Nothing and the three flagged
        ''' enums are skipped.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dateGranularitySpecified() As Boolean
            Get
                Return Me.dateGranularityFieldSpecified
            End Get
            Set
                Me.dateGranularityFieldSpecified = value
            End Set
        End Property

        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property

        Public Property sortByName() As String
            Get
                Return Me.sortByNameField
            End Get
            Set
                Me.sortByNameField = value
            End Set
        End Property

        Public Property sortOrder() As SortOrder
            Get
                Return Me.sortOrderField
            End Get
            Set
                Me.sortOrderField = value
            End Set
        End Property

        Public Property sortType() As ReportSortType
            Get
                Return Me.sortTypeField
            End Get
            Set
                Me.sortTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property sortTypeSpecified() As Boolean
            Get
                Return Me.sortTypeFieldSpecified
            End Get
            Set
                Me.sortTypeFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A name and value pair of strings with no other logic; each element is omitted while its
    ''' string is Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class ReportParam
        Inherits Object

        Private nameField As String

        Private valueField As String

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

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
    ''' A date column with an interval and optional start and end dates. The dates are optional
    ''' through their flags while interval is written every time, and nothing here checks that
    ''' startDate comes before endDate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class ReportTimeFrameFilter
        Inherits Object

        Private dateColumnField As String

        ''' <summary>
        ''' Date is a value type that defaults to Date.MinValue, so endDateFieldSpecified is what
        ''' marks a real end date.
        ''' </summary>
        Private endDateField As Date

        Private endDateFieldSpecified As Boolean

        Private intervalField As UserDateInterval

        Private startDateField As Date

        Private startDateFieldSpecified As Boolean

        Public Property dateColumn() As String
            Get
                Return Me.dateColumnField
            End Get
            Set
                Me.dateColumnField = value
            End Set
        End Property

        ''' <summary>
        ''' DataType date makes the serializer write only the calendar date in year-month-day form;
        ''' any time of day is dropped, so a value at 14:30 on some day reads back as midnight of
        ''' that day.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property endDate() As Date
            Get
                Return Me.endDateField
            End Get
            Set
                Me.endDateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property endDateSpecified() As Boolean
            Get
                Return Me.endDateFieldSpecified
            End Get
            Set
                Me.endDateFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' interval has no presence flag and is written every time, even when the dates are set.
        ''' </summary>
        Public Property interval() As UserDateInterval
            Get
                Return Me.intervalField
            End Get
            Set
                Me.intervalField = value
            End Set
        End Property

        ''' <summary>
        ''' Same rules as endDate: only the date part is kept, and the element appears only when
        ''' startDateSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property startDate() As Date
            Get
                Return Me.startDateField
            End Get
            Set
                Me.startDateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property startDateSpecified() As Boolean
            Get
                Return Me.startDateFieldSpecified
            End Get
            Set
                Me.startDateFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Derives from Metadata, so the serializer writes the members inherited from Metadata before
    ''' description, disableProtocolSecurity, isActive and url. The url is kept as a plain string
    ''' with no format check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class RemoteSiteSetting
        Inherits Metadata

        Private descriptionField As String

        ''' <summary>
        ''' Neither Boolean in this class has a Specified partner, so both are written every time; a
        ''' new object serializes them as False.
        ''' </summary>
        Private disableProtocolSecurityField As Boolean

        Private isActiveField As Boolean

        Private urlField As String

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property

        Public Property disableProtocolSecurity() As Boolean
            Get
                Return Me.disableProtocolSecurityField
            End Get
            Set
                Me.disableProtocolSecurityField = value
            End Set
        End Property

        Public Property isActive() As Boolean
            Get
                Return Me.isActiveField
            End Get
            Set
                Me.isActiveField = value
            End Set
        End Property

        Public Property url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Keeps each strategy node kind in its own array beside the action contexts, label and name.
    ''' Because each kind has a separate array, the serializer writes all filter elements together,
    ''' then all if elements, and so on in declaration order, so the relative order of nodes of
    ''' different kinds in a source document is not kept by this object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class RecommendationStrategy
        Inherits Metadata

        ''' <summary>
        ''' Each array stays Nothing until assigned; a Nothing array writes no elements, so a
        ''' strategy with no nodes of some kind simply lacks those elements.
        ''' </summary>
        Private actionContextField() As StrategyAction

        Private descriptionField As String

        Private filterField() As StrategyNodeFilter

        Private ifField() As StrategyNodeIf

        Private masterLabelField As String

        Private mutuallyExclusiveField() As StrategyNodeExclusive

        Private recommendationLimitField() As StrategyNodeRecommendationLimit

        Private recommendationStrategyNameField As String

        Private recordJoinField() As StrategyNodeRecordJoin

        Private soqlLoadField() As StrategyNodeSoqlLoad

        Private sortField() As StrategyNodeSort

        Private unionField() As StrategyNodeUnion

        ''' <summary>
        ''' Each StrategyAction is written as a separate actionContext element directly under the
        ''' strategy.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("actionContext")> _
        Public Property actionContext() As StrategyAction()
            Get
                Return Me.actionContextField
            End Get
            Set
                Me.actionContextField = value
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

        <System.Xml.Serialization.XmlElementAttribute("filter")> _
        Public Property filter() As StrategyNodeFilter()
            Get
                Return Me.filterField
            End Get
            Set
                Me.filterField = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets escape the VB keyword, and the XmlElement name keeps the element spelled
        ''' if.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("if")> _
        Public Property [if]() As StrategyNodeIf()
            Get
                Return Me.ifField
            End Get
            Set
                Me.ifField = value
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

        <System.Xml.Serialization.XmlElementAttribute("mutuallyExclusive")> _
        Public Property mutuallyExclusive() As StrategyNodeExclusive()
            Get
                Return Me.mutuallyExclusiveField
            End Get
            Set
                Me.mutuallyExclusiveField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("recommendationLimit")> _
        Public Property recommendationLimit() As StrategyNodeRecommendationLimit()
            Get
                Return Me.recommendationLimitField
            End Get
            Set
                Me.recommendationLimitField = value
            End Set
        End Property

        ''' <summary>
        ''' Plain string stored without checks, separate from masterLabel.
        ''' </summary>
        Public Property recommendationStrategyName() As String
            Get
                Return Me.recommendationStrategyNameField
            End Get
            Set
                Me.recommendationStrategyNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("recordJoin")> _
        Public Property recordJoin() As StrategyNodeRecordJoin()
            Get
                Return Me.recordJoinField
            End Get
            Set
                Me.recordJoinField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("soqlLoad")> _
        Public Property soqlLoad() As StrategyNodeSoqlLoad()
            Get
                Return Me.soqlLoadField
            End Get
            Set
                Me.soqlLoadField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("sort")> _
        Public Property sort() As StrategyNodeSort()
            Get
                Return Me.sortField
            End Get
            Set
                Me.sortField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("union")> _
        Public Property union() As StrategyNodeUnion()
            Get
                Return Me.unionField
            End Get
            Set
                Me.unionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One action entry: name and action strings, an optional description, its argument list and a
    ''' type that is written every time because it has no presence flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class StrategyAction
        Inherits Object

        Private actionField As String

        Private argumentField() As StrategyActionArg

        Private descriptionField As String

        Private nameField As String

        Private typeField As InvocableActionType

        Public Property action() As String
            Get
                Return Me.actionField
            End Get
            Set
                Me.actionField = value
            End Set
        End Property

        ''' <summary>
        ''' Each StrategyActionArg becomes an argument element in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("argument")> _
        Public Property argument() As StrategyActionArg()
            Get
                Return Me.argumentField
            End Get
            Set
                Me.argumentField = value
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

        Public Property type() As InvocableActionType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A name and value string pair used as one entry of StrategyAction.argument.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class StrategyActionArg
        Inherits Object

        Private nameField As String

        Private valueField As String

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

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
    ''' Adds one expression string to the shared node members; the expression is stored as text and
    ''' not evaluated here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class StrategyNodeFilter
        Inherits StrategyNodeUnionBase

        Private expressionField As String

        Public Property expression() As String
            Get
                Return Me.expressionField
            End Get
            Set
                Me.expressionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds limit and removeDuplicates to StrategyNodeBase for the node kinds derived from it. The
    ''' XmlInclude list names the types the serializer must recognize when a member declared as
    ''' StrategyNodeUnionBase holds a derived instance, writing them with an xsi:type attribute; a
    ''' new derived node class has to be listed here and on StrategyNodeBase, or the serializer
    ''' rejects it as an unexpected type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeRecommendationLimit)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeExclusive)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeIf)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeSort)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeRecordJoin)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeFilter)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeUnion))> _
    Public Class StrategyNodeUnionBase
        Inherits StrategyNodeBase

        ''' <summary>
        ''' Integer defaulting to 0; limitFieldSpecified tells a limit of 0 from no limit.
        ''' </summary>
        Private limitField As Integer

        Private limitFieldSpecified As Boolean

        Private removeDuplicatesField As Boolean

        Private removeDuplicatesFieldSpecified As Boolean

        ''' <summary>
        ''' Example: a StrategyNodeSort with limit = 5 and limitSpecified = True writes a limit
        ''' element after the inherited base elements; with the flag False the same object writes
        ''' none, and reading that XML back gives a limit of 0.
        ''' </summary>
        Public Property limit() As Integer
            Get
                Return Me.limitField
            End Get
            Set
                Me.limitField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property limitSpecified() As Boolean
            Get
                Return Me.limitFieldSpecified
            End Get
            Set
                Me.limitFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Works like limit: written only when removeDuplicatesSpecified is True.
        ''' </summary>
        Public Property removeDuplicates() As Boolean
            Get
                Return Me.removeDuplicatesField
            End Get
            Set
                Me.removeDuplicatesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property removeDuplicatesSpecified() As Boolean
            Get
                Return Me.removeDuplicatesFieldSpecified
            End Get
            Set
                Me.removeDuplicatesFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Root of the node hierarchy, whose description, name and parentNode strings are shared by
    ''' every node kind. Its XmlInclude list is longer than StrategyNodeUnionBase's because it also
    ''' names StrategyNodeSoqlLoad, which derives from this class directly, and
    ''' StrategyNodeUnionBase itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeRecommendationLimit)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeExclusive)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeIf)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeSort)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeRecordJoin)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeSoqlLoad)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeFilter)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeUnionBase)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StrategyNodeUnion))> _
    Public Class StrategyNodeBase
        Inherits Object

        Private descriptionField As String

        Private nameField As String

        ''' <summary>
        ''' A plain string: nothing here resolves it to another node object or checks it against any
        ''' node's name.
        ''' </summary>
        Private parentNodeField As String

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' Uniqueness of node names across the strategy's separate arrays is not checked here.
        ''' </summary>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

        Public Property parentNode() As String
            Get
                Return Me.parentNodeField
            End Get
            Set
                Me.parentNodeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Derives straight from StrategyNodeBase, so unlike the other node kinds it has no limit or
    ''' removeDuplicates members. It pairs a soql string, stored unparsed, with a list of field name
    ''' remappings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class StrategyNodeSoqlLoad
        Inherits StrategyNodeBase

        ''' <summary>
        ''' Uses StrategyNodeSoqlFieldRemapping, the same entry type as
        ''' StrategyNodeRecordJoin.fieldNameRemapping, so a change there affects both node kinds.
        ''' </summary>
        Private fieldNameRemappingField() As StrategyNodeSoqlFieldRemapping

        Private soqlField As String

        <System.Xml.Serialization.XmlElementAttribute("fieldNameRemapping")> _
        Public Property fieldNameRemapping() As StrategyNodeSoqlFieldRemapping()
            Get
                Return Me.fieldNameRemappingField
            End Get
            Set
                Me.fieldNameRemappingField = value
            End Set
        End Property

        Public Property soql() As String
            Get
                Return Me.soqlField
            End Get
            Set
                Me.soqlField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Pairs a field string with an alias string; used by both StrategyNodeSoqlLoad and
    ''' StrategyNodeRecordJoin.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class StrategyNodeSoqlFieldRemapping
        Inherits Object

        Private aliasField As String

        Private fieldField As String

        ''' <summary>
        ''' The brackets escape the VB keyword Alias; the XML element is named alias.
        ''' </summary>
        Public Property [alias]() As String
            Get
                Return Me.aliasField
            End Get
            Set
                Me.aliasField = value
            End Set
        End Property

        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Declares nothing of its own and carries only the inherited node members; in XML it is told
    ''' apart by its union element name in RecommendationStrategy or by its xsi:type when written
    ''' through a base-typed member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class StrategyNodeUnion
        Inherits StrategyNodeUnionBase
    End Class

    ''' <summary>
    ''' A node with the inherited limit and removeDuplicates plus an ordered list of sort fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class StrategyNodeSort
        Inherits StrategyNodeUnionBase

        Private fieldField() As StrategyNodeSortField

        ''' <summary>
        ''' Each StrategyNodeSortField becomes a field element; the serializer keeps array order, so
        ''' the first entry is written first and read back first.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("field")> _
        Public Property field() As StrategyNodeSortField()
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One sort key: a name plus optional nullsFirst and order settings, each written only when its
    ''' own flag is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class StrategyNodeSortField
        Inherits Object

        Private nameField As String

        Private nullsFirstField As Boolean

        Private nullsFirstFieldSpecified As Boolean

        ''' <summary>
        ''' Unlike ReportGrouping.sortOrder, this SortOrder has a presence flag, so a sort field can
        ''' leave its order out of the XML entirely.
        ''' </summary>
        Private orderField As SortOrder

        Private orderFieldSpecified As Boolean

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

        Public Property nullsFirst() As Boolean
            Get
                Return Me.nullsFirstField
            End Get
            Set
                Me.nullsFirstField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nullsFirstSpecified() As Boolean
            Get
                Return Me.nullsFirstFieldSpecified
            End Get
            Set
                Me.nullsFirstFieldSpecified = value
            End Set
        End Property

        Public Property order() As SortOrder
            Get
                Return Me.orderField
            End Get
            Set
                Me.orderField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property orderSpecified() As Boolean
            Get
                Return Me.orderFieldSpecified
            End Get
            Set
                Me.orderFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds field, filterColumn, filterValue, joinColumn and object strings and a remapping list to
    ''' the shared node members. None is checked here, and filterValue is kept as text whatever the
    ''' type of the column it goes with.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class StrategyNodeRecordJoin
        Inherits StrategyNodeUnionBase

        Private fieldField As String

        Private fieldNameRemappingField() As StrategyNodeSoqlFieldRemapping

        Private filterColumnField As String

        Private filterValueField As String

        Private joinColumnField As String

        Private objectField As String

        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("fieldNameRemapping")> _
        Public Property fieldNameRemapping() As StrategyNodeSoqlFieldRemapping()
            Get
                Return Me.fieldNameRemappingField
            End Get
            Set
                Me.fieldNameRemappingField = value
            End Set
        End Property

        Public Property filterColumn() As String
            Get
                Return Me.filterColumnField
            End Get
            Set
                Me.filterColumnField = value
            End Set
        End Property

        Public Property filterValue() As String
            Get
                Return Me.filterValueField
            End Get
            Set
                Me.filterValueField = value
            End Set
        End Property

        Public Property joinColumn() As String
            Get
                Return Me.joinColumnField
            End Get
            Set
                Me.joinColumnField = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets escape the VB keyword Object; the XML element is named object.
        ''' </summary>
        Public Property [object]() As String
            Get
                Return Me.objectField
            End Get
            Set
                Me.objectField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds a list of filterMode values and two optional integers. lookbackDuration and
    ''' maxRecommendationCount default to 0, so each needs its flag set to True to be written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class StrategyNodeRecommendationLimit
        Inherits StrategyNodeUnionBase

        ''' <summary>
        ''' Array of enums written as repeated filterMode elements, one per entry; duplicate entries
        ''' are written as they are.
        ''' </summary>
        Private filterModeField() As StrategyReactionType

        Private lookbackDurationField As Integer

        Private lookbackDurationFieldSpecified As Boolean

        Private maxRecommendationCountField As Integer

        Private maxRecommendationCountFieldSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute("filterMode")> _
        Public Property filterMode() As StrategyReactionType()
            Get
                Return Me.filterModeField
            End Get
            Set
                Me.filterModeField = value
            End Set
        End Property

        Public Property lookbackDuration() As Integer
            Get
                Return Me.lookbackDurationField
            End Get
            Set
                Me.lookbackDurationField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property lookbackDurationSpecified() As Boolean
            Get
                Return Me.lookbackDurationFieldSpecified
            End Get
            Set
                Me.lookbackDurationFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Example: maxRecommendationCount = 3 with its flag True, and lookbackDuration left at 0
        ''' with its flag False, writes only the maxRecommendationCount element of the two.
        ''' </summary>
        Public Property maxRecommendationCount() As Integer
            Get
                Return Me.maxRecommendationCountField
            End Get
            Set
                Me.maxRecommendationCountField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property maxRecommendationCountSpecified() As Boolean
            Get
                Return Me.maxRecommendationCountFieldSpecified
            End Get
            Set
                Me.maxRecommendationCountFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A node holding a list of IfExpression branches and an optional onlyFirstMatch Boolean, on
    ''' top of the inherited limit and removeDuplicates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class StrategyNodeIf
        Inherits StrategyNodeUnionBase

        Private branchField() As IfExpression

        Private onlyFirstMatchField As Boolean

        Private onlyFirstMatchFieldSpecified As Boolean

        ''' <summary>
        ''' Each IfExpression is written as a branch element in array order; a Nothing array writes
        ''' none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("branch")> _
        Public Property branch() As IfExpression()
            Get
                Return Me.branchField
            End Get
            Set
                Me.branchField = value
            End Set
        End Property

        ''' <summary>
        ''' False and unset are told apart only by onlyFirstMatchSpecified, so setting
        ''' onlyFirstMatch alone leaves the element out.
        ''' </summary>
        Public Property onlyFirstMatch() As Boolean
            Get
                Return Me.onlyFirstMatchField
            End Get
            Set
                Me.onlyFirstMatchField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property onlyFirstMatchSpecified() As Boolean
            Get
                Return Me.onlyFirstMatchFieldSpecified
            End Get
            Set
                Me.onlyFirstMatchFieldSpecified = value
            End Set
        End Property
    End Class

End Namespace
