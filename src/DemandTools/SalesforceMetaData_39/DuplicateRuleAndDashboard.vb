' Defines plain data holders that XmlSerializer writes to, and rebuilds from, XML in the metadata
' namespace set by each class's XmlType attribute. DuplicateRule, DelegateGroup, DataCategoryGroup
' and Dashboard inherit Metadata and sit at the top of their own trees. DuplicateRule nests a
' DuplicateRuleFilter and DuplicateRuleMatchRule items, DataCategoryGroup nests a recursive
' DataCategory tree, and Dashboard nests DashboardFilter, DashboardFilterOption,
' DashboardGridLayout and DashboardGridComponent objects. Every property only reads or writes its
' own private backing field, so there is no validation and no state shared between instances. The
' one ordering rule is that an optional value-type member needs its Specified flag set to True
' before serializing, or it is left out.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace SalesforceMetaData_39

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Partial Public Class DuplicateRule
    Inherits Metadata
    
    ''' <summary>
    ''' Enum-typed with no actionOnInsertSpecified partner, so XmlSerializer writes it on every
    ''' serialization; an instance whose value was never assigned sends the enum's zero value rather
    ''' than leaving the element out.
    ''' </summary>
    Private actionOnInsertField As DupeActionType
    
    ''' <summary>
    ''' Same rule as actionOnInsertField: always written, and carries the enum's zero value when
    ''' never set.
    ''' </summary>
    Private actionOnUpdateField As DupeActionType
    
    ''' <summary>
    ''' Backing store for alertText; its nil handling comes from the attribute on the property, not
    ''' from anything here.
    ''' </summary>
    Private alertTextField As String
    
    Private descriptionField As String
    
    Private duplicateRuleFilterField As DuplicateRuleFilter
    
    ''' <summary>
    ''' Kept as a plain array, so adding a match rule means building a new, larger array and
    ''' assigning it; nothing here resizes it.
    ''' </summary>
    Private duplicateRuleMatchRulesField() As DuplicateRuleMatchRule
    
    ''' <summary>
    ''' Boolean with no Specified flag, so it is always serialized and reads as False on any rule
    ''' where it was never assigned.
    ''' </summary>
    Private isActiveField As Boolean
    
    Private masterLabelField As String
    
    ''' <summary>
    ''' Operation names are held as raw strings; nothing in this class checks them against a list of
    ''' allowed values.
    ''' </summary>
    Private operationsOnInsertField() As String
    
    Private operationsOnUpdateField() As String
    
    ''' <summary>
    ''' Enum without a Specified flag, so it is always emitted and defaults to the enum's zero
    ''' value.
    ''' </summary>
    Private securityOptionField As DupeSecurityOptionType
    
    ''' <summary>
    ''' Always serialized, as 0 when never assigned; no range or uniqueness check is made here.
    ''' </summary>
    Private sortOrderField As Integer
    
    Public Property actionOnInsert() As DupeActionType
        Get
            Return Me.actionOnInsertField
        End Get
        Set
            Me.actionOnInsertField = value
        End Set
    End Property
    
    Public Property actionOnUpdate() As DupeActionType
        Get
            Return Me.actionOnUpdateField
        End Get
        Set
            Me.actionOnUpdateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' IsNullable makes a Nothing value serialize as an empty alertText element marked
    ''' xsi:nil="true" instead of being omitted, and such an element reads back as Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property alertText() As String
        Get
            Return Me.alertTextField
        End Get
        Set
            Me.alertTextField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same nil handling as alertText: Nothing produces a nil element rather than no element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
    
    ''' <summary>
    ''' A Nothing filter is still written, as a nil duplicateRuleFilter element, and reading one
    ''' back gives Nothing, so code walking duplicateRuleFilterItems must check this property for
    ''' Nothing first.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property duplicateRuleFilter() As DuplicateRuleFilter
        Get
            Return Me.duplicateRuleFilterField
        End Get
        Set
            Me.duplicateRuleFilterField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlElement with an array type flattens the list: each entry becomes its own
    ''' duplicateRuleMatchRules element directly under the rule, with no wrapping list element, and
    ''' IsNullable lets a Nothing entry appear as a nil element instead of being dropped.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("duplicateRuleMatchRules", IsNullable:=true)>  _
    Public Property duplicateRuleMatchRules() As DuplicateRuleMatchRule()
        Get
            Return Me.duplicateRuleMatchRulesField
        End Get
        Set
            Me.duplicateRuleMatchRulesField = value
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
    
    ''' <summary>
    ''' Has no IsNullable setting, so a Nothing label is simply omitted from the output rather than
    ''' written as nil.
    ''' </summary>
    Public Property masterLabel() As String
        Get
            Return Me.masterLabelField
        End Get
        Set
            Me.masterLabelField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flattened array: each string becomes a separate operationsOnInsert element in array order,
    ''' and on read the elements are gathered back into the array in document order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("operationsOnInsert")>  _
    Public Property operationsOnInsert() As String()
        Get
            Return Me.operationsOnInsertField
        End Get
        Set
            Me.operationsOnInsertField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same flattened layout as operationsOnInsert, using operationsOnUpdate as the repeated
    ''' element name.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("operationsOnUpdate")>  _
    Public Property operationsOnUpdate() As String()
        Get
            Return Me.operationsOnUpdateField
        End Get
        Set
            Me.operationsOnUpdateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Always written because no securityOptionSpecified flag exists; unset instances send the
    ''' enum's zero value.
    ''' </summary>
    Public Property securityOption() As DupeSecurityOptionType
        Get
            Return Me.securityOptionField
        End Get
        Set
            Me.securityOptionField = value
        End Set
    End Property
    
    Public Property sortOrder() As Integer
        Get
            Return Me.sortOrderField
        End Get
        Set
            Me.sortOrderField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Partial Public Class DuplicateRuleFilter
    
    ''' <summary>
    ''' Raw expression text kept exactly as given; nothing in this class parses it or checks that it
    ''' refers to existing filter items.
    ''' </summary>
    Private booleanFilterField As String
    
    Private duplicateRuleFilterItemsField() As DuplicateRuleFilterItem
    
    ''' <summary>
    ''' Nothing serializes as a nil booleanFilter element, so an absent expression still leaves a
    ''' marker in the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property booleanFilter() As String
        Get
            Return Me.booleanFilterField
        End Get
        Set
            Me.booleanFilterField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flattened: every filter item is written as a sibling duplicateRuleFilterItems element inside
    ''' the filter, keeping array order, which is the order any expression in booleanFilter would
    ''' see them in.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("duplicateRuleFilterItems")>  _
    Public Property duplicateRuleFilterItems() As DuplicateRuleFilterItem()
        Get
            Return Me.duplicateRuleFilterItemsField
        End Get
        Set
            Me.duplicateRuleFilterItemsField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Partial Public Class DuplicateRuleMatchRule
    
    ''' <summary>
    ''' Plain string with no IsNullable, so it is left out of the XML when Nothing.
    ''' </summary>
    Private matchRuleSObjectTypeField As String
    
    ''' <summary>
    ''' Also omitted when Nothing; the class does not check that it pairs with matchRuleSObjectType.
    ''' </summary>
    Private matchingRuleField As String
    
    Private objectMappingField As ObjectMapping
    
    Public Property matchRuleSObjectType() As String
        Get
            Return Me.matchRuleSObjectTypeField
        End Get
        Set
            Me.matchRuleSObjectTypeField = value
        End Set
    End Property
    
    Public Property matchingRule() As String
        Get
            Return Me.matchingRuleField
        End Get
        Set
            Me.matchingRuleField = value
        End Set
    End Property
    
    ''' <summary>
    ''' IsNullable means a missing mapping is written as a nil objectMapping element, and a nil
    ''' element reads back as Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property objectMapping() As ObjectMapping
        Get
            Return Me.objectMappingField
        End Get
        Set
            Me.objectMappingField = value
        End Set
    End Property
End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Partial Public Class DelegateGroup
        Inherits Metadata
        
        ''' <summary>
        ''' Name lists are held as arrays of strings; none of these members is checked against
        ''' existing objects, groups or roles.
        ''' </summary>
        Private customObjectsField() As String
        
        Private groupsField() As String
        
        Private labelField As String
        
        ''' <summary>
        ''' Boolean with no Specified flag, so loginAccess is always serialized and is False unless
        ''' set.
        ''' </summary>
        Private loginAccessField As Boolean
        
        Private permissionSetsField() As String
        
        Private profilesField() As String
        
        Private rolesField() As String
        
        ''' <summary>
        ''' customObjects, groups, permissionSets, profiles and roles all use the flattened form:
        ''' one element per entry named after the property, no wrapper element, and Nothing entries
        ''' skipped.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("customObjects")>
        Public Property customObjects() As String()
            Get
                Return Me.customObjectsField
            End Get
            Set
                Me.customObjectsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flattened like customObjects; an empty or Nothing array writes no groups elements at
        ''' all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("groups")>
        Public Property groups() As String()
            Get
                Return Me.groupsField
            End Get
            Set
                Me.groupsField = value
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
        ''' Always present in the output because there is no loginAccessSpecified flag.
        ''' </summary>
        Public Property loginAccess() As Boolean
            Get
                Return Me.loginAccessField
            End Get
            Set
                Me.loginAccessField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flattened string list, one permissionSets element per entry.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("permissionSets")>
        Public Property permissionSets() As String()
            Get
                Return Me.permissionSetsField
            End Get
            Set
                Me.permissionSetsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flattened string list, one profiles element per entry.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("profiles")>
        Public Property profiles() As String()
            Get
                Return Me.profilesField
            End Get
            Set
                Me.profilesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flattened string list, one roles element per entry.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("roles")>
        Public Property roles() As String()
            Get
                Return Me.rolesField
            End Get
            Set
                Me.rolesField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Partial Public Class DataCategoryGroup
        Inherits Metadata
        
        ''' <summary>
        ''' Boolean with no Specified flag, so active is always written and defaults to False.
        ''' </summary>
        Private activeField As Boolean
        
        ''' <summary>
        ''' Holds the single root node of the category tree; child categories hang off
        ''' DataCategory.dataCategory, so the tree depth has no fixed limit.
        ''' </summary>
        Private dataCategoryField As DataCategory
        
        Private descriptionField As String
        
        Private labelField As String
        
        Private objectUsageField() As String
        
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        Public Property dataCategory() As DataCategory
            Get
                Return Me.dataCategoryField
            End Get
            Set
                Me.dataCategoryField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike DuplicateRule.description this has no IsNullable, so Nothing leaves the element
        ''' out rather than writing a nil one.
        ''' </summary>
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
        
        ''' <summary>
        ''' XmlArrayItem without XmlElement yields a wrapper objectUsage element holding one object
        ''' element per entry, and IsNullable:=false drops Nothing entries instead of writing nil
        ''' ones; for example {"Account", "Case"} becomes objectUsage with two object children.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("object", IsNullable:=false)>
        Public Property objectUsage() As String()
            Get
                Return Me.objectUsageField
            End Get
            Set
                Me.objectUsageField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Partial Public Class DataCategory
        
        ''' <summary>
        ''' Children are of the same type, making the tree recursive; the serializer walks it depth
        ''' first, and an instance placed among its own descendants forms a cycle that makes
        ''' serialization throw.
        ''' </summary>
        Private dataCategoryField() As DataCategory
        
        Private labelField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' Flattened: children appear as repeated dataCategory elements directly inside the
        ''' parent's dataCategory element, so code walking the tree must treat a Nothing array as a
        ''' leaf with no children.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("dataCategory")>
        Public Property dataCategory() As DataCategory()
            Get
                Return Me.dataCategoryField
            End Get
            Set
                Me.dataCategoryField = value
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
        ''' The name is kept as given; nothing here enforces uniqueness among siblings or across the
        ''' tree.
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Partial Public Class Dashboard
        Inherits Metadata
        
        ''' <summary>
        ''' Colors are stored as free text; no format or range check happens on read or write.
        ''' </summary>
        Private backgroundEndColorField As String
        
        ''' <summary>
        ''' Enum without a Specified flag, so it is always written, as the enum's zero value when
        ''' unset.
        ''' </summary>
        Private backgroundFadeDirectionField As ChartBackgroundDirection
        
        Private backgroundStartColorField As String
        
        ''' <summary>
        ''' Serialized only while chartThemeFieldSpecified is True.
        ''' </summary>
        Private chartThemeField As ChartTheme
        
        Private chartThemeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Serialized only while colorPaletteFieldSpecified is True.
        ''' </summary>
        Private colorPaletteField As ChartColorPalettes
        
        Private colorPaletteFieldSpecified As Boolean
        
        ''' <summary>
        ''' dashboardChartTheme and dashboardColorPalette use the Specified pattern independently of
        ''' chartTheme and colorPalette; nothing copies one pair into the other.
        ''' </summary>
        Private dashboardChartThemeField As ChartTheme
        
        Private dashboardChartThemeFieldSpecified As Boolean
        
        Private dashboardColorPaletteField As ChartColorPalettes
        
        Private dashboardColorPaletteFieldSpecified As Boolean
        
        ''' <summary>
        ''' Filters are held as a plain array, replaced whole when assigned.
        ''' </summary>
        Private dashboardFiltersField() As DashboardFilter
        
        Private dashboardGridLayoutField As DashboardGridLayout
        
        ''' <summary>
        ''' Kept as a string, so no date parsing or culture conversion happens; the text passes
        ''' through serialization unchanged.
        ''' </summary>
        Private dashboardResultRefreshedDateField As String
        
        Private dashboardResultRunningUserField As String
        
        ''' <summary>
        ''' Serialized only while dashboardTypeFieldSpecified is True.
        ''' </summary>
        Private dashboardTypeField As DashboardType
        
        Private dashboardTypeFieldSpecified As Boolean
        
        Private descriptionField As String
        
        Private folderNameField As String
        
        ''' <summary>
        ''' Serialized only while isGridLayoutFieldSpecified is True.
        ''' </summary>
        Private isGridLayoutField As Boolean
        
        Private isGridLayoutFieldSpecified As Boolean
        
        ''' <summary>
        ''' The three section fields are reference types, so each is omitted from the XML when
        ''' Nothing.
        ''' </summary>
        Private leftSectionField As DashboardComponentSection
        
        Private middleSectionField As DashboardComponentSection
        
        ''' <summary>
        ''' Serialized only while numSubscriptionsFieldSpecified is True.
        ''' </summary>
        Private numSubscriptionsField As Integer
        
        Private numSubscriptionsFieldSpecified As Boolean
        
        Private rightSectionField As DashboardComponentSection
        
        Private runningUserField As String
        
        Private textColorField As String
        
        Private titleField As String
        
        Private titleColorField As String
        
        ''' <summary>
        ''' No Specified flag, so unlike numSubscriptions it is always written, as 0 when never
        ''' assigned.
        ''' </summary>
        Private titleSizeField As Integer
        
        Public Property backgroundEndColor() As String
            Get
                Return Me.backgroundEndColorField
            End Get
            Set
                Me.backgroundEndColorField = value
            End Set
        End Property
        
        Public Property backgroundFadeDirection() As ChartBackgroundDirection
            Get
                Return Me.backgroundFadeDirectionField
            End Get
            Set
                Me.backgroundFadeDirectionField = value
            End Set
        End Property
        
        Public Property backgroundStartColor() As String
            Get
                Return Me.backgroundStartColorField
            End Get
            Set
                Me.backgroundStartColorField = value
            End Set
        End Property
        
        Public Property chartTheme() As ChartTheme
            Get
                Return Me.chartThemeField
            End Get
            Set
                Me.chartThemeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML, while the serializer still uses the Specified
        ''' suffix to decide on chartTheme: write it only when True, and set it True when chartTheme
        ''' is read; assigning chartTheme alone therefore emits nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property chartThemeSpecified() As Boolean
            Get
                Return Me.chartThemeFieldSpecified
            End Get
            Set
                Me.chartThemeFieldSpecified = value
            End Set
        End Property
        
        Public Property colorPalette() As ChartColorPalettes
            Get
                Return Me.colorPaletteField
            End Get
            Set
                Me.colorPaletteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same Specified rule, controlling whether colorPalette is written and recording whether
        ''' it was present on read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property colorPaletteSpecified() As Boolean
            Get
                Return Me.colorPaletteFieldSpecified
            End Get
            Set
                Me.colorPaletteFieldSpecified = value
            End Set
        End Property
        
        Public Property dashboardChartTheme() As ChartTheme
            Get
                Return Me.dashboardChartThemeField
            End Get
            Set
                Me.dashboardChartThemeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gates dashboardChartTheme the same way; it is not tied to chartThemeSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dashboardChartThemeSpecified() As Boolean
            Get
                Return Me.dashboardChartThemeFieldSpecified
            End Get
            Set
                Me.dashboardChartThemeFieldSpecified = value
            End Set
        End Property
        
        Public Property dashboardColorPalette() As ChartColorPalettes
            Get
                Return Me.dashboardColorPaletteField
            End Get
            Set
                Me.dashboardColorPaletteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gates dashboardColorPalette the same way; it is not tied to colorPaletteSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dashboardColorPaletteSpecified() As Boolean
            Get
                Return Me.dashboardColorPaletteFieldSpecified
            End Get
            Set
                Me.dashboardColorPaletteFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flattened array: each filter becomes its own dashboardFilters element inside the
        ''' dashboard, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("dashboardFilters")>
        Public Property dashboardFilters() As DashboardFilter()
            Get
                Return Me.dashboardFiltersField
            End Get
            Set
                Me.dashboardFiltersField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Omitted when Nothing, since it has no IsNullable setting.
        ''' </summary>
        Public Property dashboardGridLayout() As DashboardGridLayout
            Get
                Return Me.dashboardGridLayoutField
            End Get
            Set
                Me.dashboardGridLayoutField = value
            End Set
        End Property
        
        Public Property dashboardResultRefreshedDate() As String
            Get
                Return Me.dashboardResultRefreshedDateField
            End Get
            Set
                Me.dashboardResultRefreshedDateField = value
            End Set
        End Property
        
        Public Property dashboardResultRunningUser() As String
            Get
                Return Me.dashboardResultRunningUserField
            End Get
            Set
                Me.dashboardResultRunningUserField = value
            End Set
        End Property
        
        Public Property dashboardType() As DashboardType
            Get
                Return Me.dashboardTypeField
            End Get
            Set
                Me.dashboardTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gates dashboardType; leave it False to omit the element even when dashboardType holds a
        ''' value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dashboardTypeSpecified() As Boolean
            Get
                Return Me.dashboardTypeFieldSpecified
            End Get
            Set
                Me.dashboardTypeFieldSpecified = value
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
        
        Public Property folderName() As String
            Get
                Return Me.folderNameField
            End Get
            Set
                Me.folderNameField = value
            End Set
        End Property
        
        Public Property isGridLayout() As Boolean
            Get
                Return Me.isGridLayoutField
            End Get
            Set
                Me.isGridLayoutField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reading isGridLayout while this flag is False returns False, which cannot be told apart
        ''' from an explicit False without checking the flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property isGridLayoutSpecified() As Boolean
            Get
                Return Me.isGridLayoutFieldSpecified
            End Get
            Set
                Me.isGridLayoutFieldSpecified = value
            End Set
        End Property
        
        Public Property leftSection() As DashboardComponentSection
            Get
                Return Me.leftSectionField
            End Get
            Set
                Me.leftSectionField = value
            End Set
        End Property
        
        Public Property middleSection() As DashboardComponentSection
            Get
                Return Me.middleSectionField
            End Get
            Set
                Me.middleSectionField = value
            End Set
        End Property
        
        Public Property numSubscriptions() As Integer
            Get
                Return Me.numSubscriptionsField
            End Get
            Set
                Me.numSubscriptionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gates numSubscriptions; on read it turns True only if a numSubscriptions element was
        ''' present, so 0 with this flag False means "not supplied".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property numSubscriptionsSpecified() As Boolean
            Get
                Return Me.numSubscriptionsFieldSpecified
            End Get
            Set
                Me.numSubscriptionsFieldSpecified = value
            End Set
        End Property
        
        Public Property rightSection() As DashboardComponentSection
            Get
                Return Me.rightSectionField
            End Get
            Set
                Me.rightSectionField = value
            End Set
        End Property
        
        Public Property runningUser() As String
            Get
                Return Me.runningUserField
            End Get
            Set
                Me.runningUserField = value
            End Set
        End Property
        
        Public Property textColor() As String
            Get
                Return Me.textColorField
            End Get
            Set
                Me.textColorField = value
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
        
        Public Property titleColor() As String
            Get
                Return Me.titleColorField
            End Get
            Set
                Me.titleColorField = value
            End Set
        End Property
        
        Public Property titleSize() As Integer
            Get
                Return Me.titleSizeField
            End Get
            Set
                Me.titleSizeField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Partial Public Class DashboardFilter
        
        ''' <summary>
        ''' Options are held as a plain array, replaced whole when assigned.
        ''' </summary>
        Private dashboardFilterOptionsField() As DashboardFilterOption
        
        Private nameField As String
        
        ''' <summary>
        ''' Flattened array: one dashboardFilterOptions element per option, directly under the
        ''' filter.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("dashboardFilterOptions")>
        Public Property dashboardFilterOptions() As DashboardFilterOption()
            Get
                Return Me.dashboardFilterOptionsField
            End Get
            Set
                Me.dashboardFilterOptionsField = value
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
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Partial Public Class DashboardFilterOption
        
        ''' <summary>
        ''' Enum with no Specified flag, so an operator element is always written, as the enum's
        ''' zero value when unset.
        ''' </summary>
        Private operatorField As DashboardFilterOperation
        
        Private valuesField() As String
        
        ''' <summary>
        ''' Brackets escape the Visual Basic keyword Operator; the XML element name is still
        ''' operator.
        ''' </summary>
        Public Property [operator]() As DashboardFilterOperation
            Get
                Return Me.operatorField
            End Get
            Set
                Me.operatorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flattened list of values, one values element per entry, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("values")>
        Public Property values() As String()
            Get
                Return Me.valuesField
            End Get
            Set
                Me.valuesField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Partial Public Class DashboardGridLayout
        
        ''' <summary>
        ''' Grid components are held as a plain array; its length is not tied to numberOfColumns or
        ''' rowHeight.
        ''' </summary>
        Private dashboardGridComponentsField() As DashboardGridComponent
        
        ''' <summary>
        ''' Always serialized, as 0 when unset; nothing checks that components fit within this
        ''' column count.
        ''' </summary>
        Private numberOfColumnsField As Integer
        
        ''' <summary>
        ''' Always serialized, as 0 when unset; no range check applies.
        ''' </summary>
        Private rowHeightField As Integer
        
        ''' <summary>
        ''' Flattened array: one dashboardGridComponents element per component, directly inside the
        ''' layout.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("dashboardGridComponents")>
        Public Property dashboardGridComponents() As DashboardGridComponent()
            Get
                Return Me.dashboardGridComponentsField
            End Get
            Set
                Me.dashboardGridComponentsField = value
            End Set
        End Property
        
        Public Property numberOfColumns() As Integer
            Get
                Return Me.numberOfColumnsField
            End Get
            Set
                Me.numberOfColumnsField = value
            End Set
        End Property
        
        Public Property rowHeight() As Integer
            Get
                Return Me.rowHeightField
            End Get
            Set
                Me.rowHeightField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Partial Public Class DashboardGridComponent
        
        ''' <summary>
        ''' The four placement integers have no Specified flags, so all are always written; nothing
        ''' here checks that columnIndex plus colSpan fits the owning layout, so numberOfColumns 12
        ''' with columnIndex 10 and colSpan 4 passes through unchanged.
        ''' </summary>
        Private colSpanField As Integer
        
        Private columnIndexField As Integer
        
        ''' <summary>
        ''' Omitted from the XML when Nothing, since there is no IsNullable setting.
        ''' </summary>
        Private dashboardComponentField As DashboardComponent
        
        ''' <summary>
        ''' Always written, as 0 when unset; no check against other components occupying the same
        ''' row.
        ''' </summary>
        Private rowIndexField As Integer
        
        ''' <summary>
        ''' Always written, as 0 when unset; a span of 0 is not rejected here.
        ''' </summary>
        Private rowSpanField As Integer
        
        Public Property colSpan() As Integer
            Get
                Return Me.colSpanField
            End Get
            Set
                Me.colSpanField = value
            End Set
        End Property
        
        Public Property columnIndex() As Integer
            Get
                Return Me.columnIndexField
            End Get
            Set
                Me.columnIndexField = value
            End Set
        End Property
        
        Public Property dashboardComponent() As DashboardComponent
            Get
                Return Me.dashboardComponentField
            End Get
            Set
                Me.dashboardComponentField = value
            End Set
        End Property
        
        Public Property rowIndex() As Integer
            Get
                Return Me.rowIndexField
            End Get
            Set
                Me.rowIndexField = value
            End Set
        End Property
        
        Public Property rowSpan() As Integer
            Get
                Return Me.rowSpanField
            End Get
            Set
                Me.rowSpanField = value
            End Set
        End Property
    End Class

End Namespace
