' Declares data classes that XmlSerializer maps to and from Salesforce Metadata API elements. They
' cover custom labels, feed filters, custom data types, application components and applications,
' with their branding and console settings. Each property reads or writes one private backing
' field with no checks, so any validation falls to the code that fills or reads these objects.
' Top-level types inherit Metadata, and nested types hang off properties, for example
' CustomApplication to ServiceCloudConsoleConfig to KeyboardShortcuts to CustomShortcut. Optional
' value-type members have an XmlIgnore flag ending in Specified, which the serializer checks to
' decide whether that element is written.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39

    ''' <summary>
    ''' Holds one custom label. XmlType puts the type in the metadata namespace, so its child
    ''' elements are read and written qualified by that namespace. Like the other classes here, its
    ''' properties are declared alphabetically, and XmlSerializer writes elements in member
    ''' declaration order. Reordering the properties therefore changes the element order in the
    ''' produced XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomLabel
        Inherits Metadata

        ''' <summary>
        ''' Held as one string, not an array, so it maps to a single categories element. A null
        ''' value leaves the element out on serialization.
        ''' </summary>
        Private categoriesField As String

        Private languageField As String

        ''' <summary>
        ''' Defaults to False. Because no Specified flag pairs with it, the serializer writes it
        ''' every time, even when the caller never assigned it.
        ''' </summary>
        Private protectedField As Boolean

        Private shortDescriptionField As String

        ''' <summary>
        ''' Backs the value element. Like the other string fields, Nothing means the element is
        ''' skipped rather than written empty.
        ''' </summary>
        Private valueField As String

        Public Property categories() As String
            Get
                Return Me.categoriesField
            End Get
            Set
                Me.categoriesField = value
            End Set
        End Property

        Public Property language() As String
            Get
                Return Me.languageField
            End Get
            Set
                Me.languageField = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets escape the Visual Basic keyword Protected. The serializer still uses the
        ''' bare name, so the element is named protected.
        ''' </summary>
        Public Property [protected]() As Boolean
            Get
                Return Me.protectedField
            End Get
            Set
                Me.protectedField = value
            End Set
        End Property

        Public Property shortDescription() As String
            Get
                Return Me.shortDescriptionField
            End Get
            Set
                Me.shortDescriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' Shares its name with the setter's implicit parameter.
        ''' </summary>
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set
                ' Here value resolves to the setter's implicit parameter, which is local and
                ' outranks the member of the same name. The assignment therefore stores the
                ' incoming text rather than reading the property back.
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one feed filter definition, made of a list of criteria plus a label and description.
    ''' Only isProtected carries a presence flag; the strings and the array rely on Nothing to mean
    ''' absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomFeedFilter
        Inherits Metadata

        ''' <summary>
        ''' A Nothing array and a zero-length array both produce no criteria elements. After
        ''' deserialization of input with no criteria, the field stays Nothing, so readers should
        ''' check for Nothing before iterating.
        ''' </summary>
        Private criteriaField() As FeedFilterCriterion

        Private descriptionField As String

        Private isProtectedField As Boolean

        ''' <summary>
        ''' Presence flag for isProtectedField. Boolean cannot be Nothing, so this flag is the only
        ''' way to tell an absent element apart from an explicit False.
        ''' </summary>
        Private isProtectedFieldSpecified As Boolean

        Private labelField As String

        ''' <summary>
        ''' XmlElement on an array makes each item a sibling criteria element with no wrapper. For
        ''' example, an array of three criteria serializes as three consecutive criteria elements
        ''' directly under the filter.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("criteria")>  _
        Public Property criteria() As FeedFilterCriterion()
            Get
                Return Me.criteriaField
            End Get
            Set
                Me.criteriaField = value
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

        Public Property isProtected() As Boolean
            Get
                Return Me.isProtectedField
            End Get
            Set
                Me.isProtectedField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML itself. XmlSerializer reads it by naming
        ''' convention: when False, isProtected is not written even if it is True. For example,
        ''' isProtected = True with isProtectedSpecified = False emits nothing, so callers must set
        ''' both. On deserialization the serializer sets this to True whenever an isProtected
        ''' element is present.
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
    ''' One criterion inside CustomFeedFilter.criteria. It does not inherit Metadata, so it is only
    ''' reached through its parent's array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FeedFilterCriterion

        ''' <summary>
        ''' No Specified flag pairs with this field, so the serializer has nothing to suppress it
        ''' with. It is written on every serialization, using its type's default value if never
        ''' assigned.
        ''' </summary>
        Private feedItemTypeField As FeedItemType

        Private feedItemVisibilityField As FeedItemVisibility

        ''' <summary>
        ''' Controls whether feedItemVisibility is emitted. It stays False until a caller sets it or
        ''' deserialization finds the element.
        ''' </summary>
        Private feedItemVisibilityFieldSpecified As Boolean

        Private relatedSObjectTypeField As String

        Public Property feedItemType() As FeedItemType
            Get
                Return Me.feedItemTypeField
            End Get
            Set
                Me.feedItemTypeField = value
            End Set
        End Property

        Public Property feedItemVisibility() As FeedItemVisibility
            Get
                Return Me.feedItemVisibilityField
            End Get
            Set
                Me.feedItemVisibilityField = value
            End Set
        End Property

        ''' <summary>
        ''' Setting feedItemVisibility alone is not enough to emit it; this flag must also be True.
        ''' For example, feedItemVisibility assigned with this flag left False produces a criterion
        ''' holding only feedItemType and, if non-null, relatedSObjectType.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property feedItemVisibilitySpecified() As Boolean
            Get
                Return Me.feedItemVisibilityFieldSpecified
            End Get
            Set
                Me.feedItemVisibilityFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A plain string with no flag: Nothing omits the element, and any other value, including
        ''' an empty string, is written.
        ''' </summary>
        Public Property relatedSObjectType() As String
            Get
                Return Me.relatedSObjectTypeField
            End Get
            Set
                Me.relatedSObjectTypeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes a custom data type built from an ordered list of component definitions, plus
    ''' display and editing options. Three Boolean options each carry a Specified flag, so a
    ''' document can leave any of them out independently.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomDataType
        Inherits Metadata

        ''' <summary>
        ''' Items keep their array order through serialization and deserialization. Any meaning tied
        ''' to position is preserved as long as callers do not reorder the array.
        ''' </summary>
        Private customDataTypeComponentsField() As CustomDataTypeComponent

        Private descriptionField As String

        Private displayFormulaField As String

        ''' <summary>
        ''' Value of editComponentsOnSeparateLines, written only while
        ''' editComponentsOnSeparateLinesFieldSpecified is True.
        ''' </summary>
        Private editComponentsOnSeparateLinesField As Boolean

        ''' <summary>
        ''' False by default, which keeps a freshly created instance from emitting
        ''' editComponentsOnSeparateLines at all.
        ''' </summary>
        Private editComponentsOnSeparateLinesFieldSpecified As Boolean

        Private labelField As String

        Private rightAlignedField As Boolean

        Private rightAlignedFieldSpecified As Boolean

        Private supportComponentsInReportsField As Boolean

        Private supportComponentsInReportsFieldSpecified As Boolean

        ''' <summary>
        ''' Repeated customDataTypeComponents elements sit directly under the data type with no
        ''' wrapper element. A single component produces one element, not a one-item list wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("customDataTypeComponents")>  _
        Public Property customDataTypeComponents() As CustomDataTypeComponent()
            Get
                Return Me.customDataTypeComponentsField
            End Get
            Set
                Me.customDataTypeComponentsField = value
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

        Public Property displayFormula() As String
            Get
                Return Me.displayFormulaField
            End Get
            Set
                Me.displayFormulaField = value
            End Set
        End Property

        Public Property editComponentsOnSeparateLines() As Boolean
            Get
                Return Me.editComponentsOnSeparateLinesField
            End Get
            Set
                Me.editComponentsOnSeparateLinesField = value
            End Set
        End Property

        ''' <summary>
        ''' Checked by XmlSerializer through the Specified naming convention and hidden from the XML
        ''' by XmlIgnore. Renaming either this property or editComponentsOnSeparateLines breaks the
        ''' pairing, and the value would then always be written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property editComponentsOnSeparateLinesSpecified() As Boolean
            Get
                Return Me.editComponentsOnSeparateLinesFieldSpecified
            End Get
            Set
                Me.editComponentsOnSeparateLinesFieldSpecified = value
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

        Public Property rightAligned() As Boolean
            Get
                Return Me.rightAlignedField
            End Get
            Set
                Me.rightAlignedField = value
            End Set
        End Property

        ''' <summary>
        ''' Governs rightAligned the same way. With rightAligned = False and this flag True, an
        ''' explicit false element is written; with the flag False, nothing is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rightAlignedSpecified() As Boolean
            Get
                Return Me.rightAlignedFieldSpecified
            End Get
            Set
                Me.rightAlignedFieldSpecified = value
            End Set
        End Property

        Public Property supportComponentsInReports() As Boolean
            Get
                Return Me.supportComponentsInReportsField
            End Get
            Set
                Me.supportComponentsInReportsField = value
            End Set
        End Property

        ''' <summary>
        ''' On reading, this turns True only when a supportComponentsInReports element was present.
        ''' After deserialization, False here means the source omitted the value, not that it was
        ''' false.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property supportComponentsInReportsSpecified() As Boolean
            Get
                Return Me.supportComponentsInReportsFieldSpecified
            End Get
            Set
                Me.supportComponentsInReportsFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One component of a custom data type. Five of its value-type members each have a Specified
    ''' flag, while type has none and is therefore always emitted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomDataTypeComponent

        ''' <summary>
        ''' Plain string, so absence is represented by Nothing rather than a flag.
        ''' </summary>
        Private developerSuffixField As String

        Private enforceFieldRequirednessField As Boolean

        Private enforceFieldRequirednessFieldSpecified As Boolean

        Private labelField As String

        ''' <summary>
        ''' Integer defaults to 0. Without lengthFieldSpecified, a 0 left here would be
        ''' indistinguishable from an element written as 0.
        ''' </summary>
        Private lengthField As Integer

        Private lengthFieldSpecified As Boolean

        Private precisionField As Integer

        Private precisionFieldSpecified As Boolean

        Private scaleField As Integer

        Private scaleFieldSpecified As Boolean

        ''' <summary>
        ''' Value of sortOrder, written only when sortOrderFieldSpecified is True.
        ''' </summary>
        Private sortOrderField As SortOrder

        Private sortOrderFieldSpecified As Boolean

        ''' <summary>
        ''' Stored as an Integer with its own presence flag. No range check is applied, so negative
        ''' or very large values pass through unchanged.
        ''' </summary>
        Private sortPriorityField As Integer

        Private sortPriorityFieldSpecified As Boolean

        ''' <summary>
        ''' Has no presence flag, so the serializer always writes it. A component created without
        ''' assigning type still emits one, carrying the type's default value.
        ''' </summary>
        Private typeField As FieldType

        Public Property developerSuffix() As String
            Get
                Return Me.developerSuffixField
            End Get
            Set
                Me.developerSuffixField = value
            End Set
        End Property

        Public Property enforceFieldRequiredness() As Boolean
            Get
                Return Me.enforceFieldRequirednessField
            End Get
            Set
                Me.enforceFieldRequirednessField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enforceFieldRequirednessSpecified() As Boolean
            Get
                Return Me.enforceFieldRequirednessFieldSpecified
            End Get
            Set
                Me.enforceFieldRequirednessFieldSpecified = value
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
        ''' Assigning length does not set lengthSpecified. Callers must set that flag too, or the
        ''' element is omitted.
        ''' </summary>
        Public Property length() As Integer
            Get
                Return Me.lengthField
            End Get
            Set
                Me.lengthField = value
            End Set
        End Property

        ''' <summary>
        ''' Example: length = 255 with lengthSpecified = True writes length 255. Length = 255 with
        ''' the flag False writes nothing. Reading input with length 0 yields length = 0 and
        ''' lengthSpecified = True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lengthSpecified() As Boolean
            Get
                Return Me.lengthFieldSpecified
            End Get
            Set
                Me.lengthFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of scale: each has its own flag, and no code here checks one against the
        ''' other.
        ''' </summary>
        Public Property precision() As Integer
            Get
                Return Me.precisionField
            End Get
            Set
                Me.precisionField = value
            End Set
        End Property

        ''' <summary>
        ''' Controls precision only. For example, precision = 18 with this flag True and
        ''' scaleSpecified False writes precision but no scale element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property precisionSpecified() As Boolean
            Get
                Return Me.precisionFieldSpecified
            End Get
            Set
                Me.precisionFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored without bounds; whatever Integer is assigned is what gets serialized, provided
        ''' scaleSpecified is True.
        ''' </summary>
        Public Property scale() As Integer
            Get
                Return Me.scaleField
            End Get
            Set
                Me.scaleField = value
            End Set
        End Property

        ''' <summary>
        ''' Leaving this False omits scale entirely, which differs from writing scale as 0. Set it
        ''' True explicitly even when the intended value is 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property scaleSpecified() As Boolean
            Get
                Return Me.scaleFieldSpecified
            End Get
            Set
                Me.scaleFieldSpecified = value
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

        ''' <summary>
        ''' Set True by deserialization when a sortOrder element is read. Clear it to drop sortOrder
        ''' from output without resetting the value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sortOrderSpecified() As Boolean
            Get
                Return Me.sortOrderFieldSpecified
            End Get
            Set
                Me.sortOrderFieldSpecified = value
            End Set
        End Property

        Public Property sortPriority() As Integer
            Get
                Return Me.sortPriorityField
            End Get
            Set
                Me.sortPriorityField = value
            End Set
        End Property

        ''' <summary>
        ''' Pairs with sortPriority under the same convention. The priority value is only emitted
        ''' while this is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sortPrioritySpecified() As Boolean
            Get
                Return Me.sortPriorityFieldSpecified
            End Get
            Set
                Me.sortPriorityFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Always written because it has no Specified flag.
        ''' </summary>
        Public Property type() As FieldType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes an application component: button appearance, size and visibility settings, and a
    ''' page reference. Sizes carry Specified flags, while the three Boolean switches do not and so
    ''' always appear in output.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomApplicationComponent
        Inherits Metadata

        Private buttonIconUrlField As String

        Private buttonStyleField As String

        Private buttonTextField As String

        ''' <summary>
        ''' Value of buttonWidth. It only reaches the XML when buttonWidthFieldSpecified is True.
        ''' </summary>
        Private buttonWidthField As Integer

        Private buttonWidthFieldSpecified As Boolean

        Private heightField As Integer

        Private heightFieldSpecified As Boolean

        ''' <summary>
        ''' Unlike the sizes, this has no presence flag, so it serializes as False when never set.
        ''' </summary>
        Private isHeightFixedField As Boolean

        ''' <summary>
        ''' Always written for the same reason. A serialized component always states isHidden even
        ''' if the caller never assigned it.
        ''' </summary>
        Private isHiddenField As Boolean

        Private isWidthFixedField As Boolean

        Private visualforcePageField As String

        Private widthField As Integer

        Private widthFieldSpecified As Boolean

        Public Property buttonIconUrl() As String
            Get
                Return Me.buttonIconUrlField
            End Get
            Set
                Me.buttonIconUrlField = value
            End Set
        End Property

        Public Property buttonStyle() As String
            Get
                Return Me.buttonStyleField
            End Get
            Set
                Me.buttonStyleField = value
            End Set
        End Property

        Public Property buttonText() As String
            Get
                Return Me.buttonTextField
            End Get
            Set
                Me.buttonTextField = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given. No check ties it to buttonText or buttonIconUrl.
        ''' </summary>
        Public Property buttonWidth() As Integer
            Get
                Return Me.buttonWidthField
            End Get
            Set
                Me.buttonWidthField = value
            End Set
        End Property

        ''' <summary>
        ''' Example: buttonWidth = 120 with this flag False omits the element. After reading input
        ''' containing buttonWidth 120, both buttonWidth = 120 and this flag = True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property buttonWidthSpecified() As Boolean
            Get
                Return Me.buttonWidthFieldSpecified
            End Get
            Set
                Me.buttonWidthFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only while heightSpecified is True. isHeightFixed is serialized independently,
        ''' with no check linking it to this value.
        ''' </summary>
        Public Property height() As Integer
            Get
                Return Me.heightField
            End Get
            Set
                Me.heightField = value
            End Set
        End Property

        ''' <summary>
        ''' Hidden from the XML and read by the serializer by naming convention. It stays False
        ''' after deserialization when the input has no height element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property heightSpecified() As Boolean
            Get
                Return Me.heightFieldSpecified
            End Get
            Set
                Me.heightFieldSpecified = value
            End Set
        End Property

        Public Property isHeightFixed() As Boolean
            Get
                Return Me.isHeightFixedField
            End Get
            Set
                Me.isHeightFixedField = value
            End Set
        End Property

        Public Property isHidden() As Boolean
            Get
                Return Me.isHiddenField
            End Get
            Set
                Me.isHiddenField = value
            End Set
        End Property

        Public Property isWidthFixed() As Boolean
            Get
                Return Me.isWidthFixedField
            End Get
            Set
                Me.isWidthFixedField = value
            End Set
        End Property

        Public Property visualforcePage() As String
            Get
                Return Me.visualforcePageField
            End Get
            Set
                Me.visualforcePageField = value
            End Set
        End Property

        ''' <summary>
        ''' Like height, assigning width alone does not make it appear in output.
        ''' </summary>
        Public Property width() As Integer
            Get
                Return Me.widthField
            End Get
            Set
                Me.widthField = value
            End Set
        End Property

        ''' <summary>
        ''' Presence flag for width. It is independent of buttonWidthSpecified, so button size and
        ''' component size can each be present or absent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property widthSpecified() As Boolean
            Get
                Return Me.widthFieldSpecified
            End Get
            Set
                Me.widthFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The largest type here, describing a whole custom application. It references nested
    ''' configuration objects (brand, consoleConfig, preferences), several repeated lists, and four
    ''' optional value-type settings with Specified flags. Object-valued members left as Nothing are
    ''' omitted from output, so a partly filled instance serializes to only the elements it holds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomApplication
        Inherits Metadata

        ''' <summary>
        ''' Serialized as repeated actionOverrides elements with no wrapper, in array order.
        ''' </summary>
        Private actionOverridesField() As AppActionOverride

        ''' <summary>
        ''' Reference type, so Nothing omits the brand element entirely. When set, the nested
        ''' AppBrand applies its own Specified rules to its members.
        ''' </summary>
        Private brandField As AppBrand

        Private consoleConfigField As ServiceCloudConsoleConfig

        Private defaultLandingTabField As String

        Private descriptionField As String

        ''' <summary>
        ''' Each array item becomes its own formFactors element. A duplicate item is written twice;
        ''' nothing here removes duplicates.
        ''' </summary>
        Private formFactorsField() As FormFactor

        Private isNavAutoTempTabsDisabledField As Boolean

        Private isNavAutoTempTabsDisabledFieldSpecified As Boolean

        Private isNavPersonalizationDisabledField As Boolean

        Private isNavPersonalizationDisabledFieldSpecified As Boolean

        Private isServiceCloudConsoleField As Boolean

        Private isServiceCloudConsoleFieldSpecified As Boolean

        Private labelField As String

        Private logoField As String

        ''' <summary>
        ''' Value of navType. It is emitted only when navTypeFieldSpecified is True.
        ''' </summary>
        Private navTypeField As NavType

        Private navTypeFieldSpecified As Boolean

        Private preferencesField As AppPreferences

        Private profileActionOverridesField() As AppProfileActionOverride

        Private setupExperienceField As String

        ''' <summary>
        ''' Kept separate from tabsField. The two lists serialize as distinct repeated elements,
        ''' subscriberTabs and tabs, and are never merged.
        ''' </summary>
        Private subscriberTabsField() As String

        ''' <summary>
        ''' Item order is kept, so the tab order in the array matches the element order in the XML.
        ''' </summary>
        Private tabsField() As String

        Private uiTypeField As UiType

        Private uiTypeFieldSpecified As Boolean

        Private utilityBarField As String

        ''' <summary>
        ''' Unlike the other arrays here, this is wrapped: it serializes as one workspaceConfig
        ''' element containing mappings items.
        ''' </summary>
        Private workspaceConfigField() As WorkspaceMapping

        ''' <summary>
        ''' A Nothing array means no actionOverrides elements. Reading input that has none leaves
        ''' this Nothing rather than an empty array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("actionOverrides")>  _
        Public Property actionOverrides() As AppActionOverride()
            Get
                Return Me.actionOverridesField
            End Get
            Set
                Me.actionOverridesField = value
            End Set
        End Property

        Public Property brand() As AppBrand
            Get
                Return Me.brandField
            End Get
            Set
                Me.brandField = value
            End Set
        End Property

        Public Property consoleConfig() As ServiceCloudConsoleConfig
            Get
                Return Me.consoleConfigField
            End Get
            Set
                Me.consoleConfigField = value
            End Set
        End Property

        Public Property defaultLandingTab() As String
            Get
                Return Me.defaultLandingTabField
            End Get
            Set
                Me.defaultLandingTabField = value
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
        ''' Repeated formFactors elements directly under the application. With two items, two
        ''' sibling formFactors elements are written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("formFactors")>  _
        Public Property formFactors() As FormFactor()
            Get
                Return Me.formFactorsField
            End Get
            Set
                Me.formFactorsField = value
            End Set
        End Property

        Public Property isNavAutoTempTabsDisabled() As Boolean
            Get
                Return Me.isNavAutoTempTabsDisabledField
            End Get
            Set
                Me.isNavAutoTempTabsDisabledField = value
            End Set
        End Property

        ''' <summary>
        ''' Presence flag for isNavAutoTempTabsDisabled. It must be True for even an explicit False
        ''' to be written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isNavAutoTempTabsDisabledSpecified() As Boolean
            Get
                Return Me.isNavAutoTempTabsDisabledFieldSpecified
            End Get
            Set
                Me.isNavAutoTempTabsDisabledFieldSpecified = value
            End Set
        End Property

        Public Property isNavPersonalizationDisabled() As Boolean
            Get
                Return Me.isNavPersonalizationDisabledField
            End Get
            Set
                Me.isNavPersonalizationDisabledField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isNavPersonalizationDisabledSpecified() As Boolean
            Get
                Return Me.isNavPersonalizationDisabledFieldSpecified
            End Get
            Set
                Me.isNavPersonalizationDisabledFieldSpecified = value
            End Set
        End Property

        Public Property isServiceCloudConsole() As Boolean
            Get
                Return Me.isServiceCloudConsoleField
            End Get
            Set
                Me.isServiceCloudConsoleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isServiceCloudConsoleSpecified() As Boolean
            Get
                Return Me.isServiceCloudConsoleFieldSpecified
            End Get
            Set
                Me.isServiceCloudConsoleFieldSpecified = value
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

        Public Property logo() As String
            Get
                Return Me.logoField
            End Get
            Set
                Me.logoField = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given. It only reaches the output when navTypeSpecified is True.
        ''' </summary>
        Public Property navType() As NavType
            Get
                Return Me.navTypeField
            End Get
            Set
                Me.navTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Read by XmlSerializer via the Specified convention. After deserialization it is True
        ''' only if the input contained navType.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property navTypeSpecified() As Boolean
            Get
                Return Me.navTypeFieldSpecified
            End Get
            Set
                Me.navTypeFieldSpecified = value
            End Set
        End Property

        Public Property preferences() As AppPreferences
            Get
                Return Me.preferencesField
            End Get
            Set
                Me.preferencesField = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as flat repeated profileActionOverrides elements, in the same manner as
        ''' actionOverrides but kept as a separate list.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("profileActionOverrides")>  _
        Public Property profileActionOverrides() As AppProfileActionOverride()
            Get
                Return Me.profileActionOverridesField
            End Get
            Set
                Me.profileActionOverridesField = value
            End Set
        End Property

        Public Property setupExperience() As String
            Get
                Return Me.setupExperienceField
            End Get
            Set
                Me.setupExperienceField = value
            End Set
        End Property

        ''' <summary>
        ''' Each string becomes one subscriberTabs element. A Nothing item inside the array is
        ''' skipped by the serializer rather than written as an empty element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("subscriberTabs")>  _
        Public Property subscriberTabs() As String()
            Get
                Return Me.subscriberTabsField
            End Get
            Set
                Me.subscriberTabsField = value
            End Set
        End Property

        ''' <summary>
        ''' Each array string becomes one tabs element in array order. For example, an array of two
        ''' tab names produces two tabs elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("tabs")>  _
        Public Property tabs() As String()
            Get
                Return Me.tabsField
            End Get
            Set
                Me.tabsField = value
            End Set
        End Property

        Public Property uiType() As UiType
            Get
                Return Me.uiTypeField
            End Get
            Set
                Me.uiTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Presence flag for uiType. Leaving it False keeps uiType out of the XML whatever value
        ''' uiType holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property uiTypeSpecified() As Boolean
            Get
                Return Me.uiTypeFieldSpecified
            End Get
            Set
                Me.uiTypeFieldSpecified = value
            End Set
        End Property

        Public Property utilityBar() As String
            Get
                Return Me.utilityBarField
            End Get
            Set
                Me.utilityBarField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlArrayItem with no XmlElement produces a workspaceConfig wrapper holding one mappings
        ''' element per item. Because IsNullable is false, Nothing items are not written as nil
        ''' elements. A Nothing array omits the wrapper entirely.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("mappings", IsNullable:=false)>  _
        Public Property workspaceConfig() As WorkspaceMapping()
            Get
                Return Me.workspaceConfigField
            End Get
            Set
                Me.workspaceConfigField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Branding settings nested under CustomApplication.brand. Colors and logo are optional
    ''' strings; logoVersion and shouldOverrideOrgTheme use Specified flags to mark presence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AppBrand

        Private footerColorField As String

        Private headerColorField As String

        Private logoField As String

        ''' <summary>
        ''' Integer value of logoVersion, written only while logoVersionFieldSpecified is True.
        ''' </summary>
        Private logoVersionField As Integer

        Private logoVersionFieldSpecified As Boolean

        Private shouldOverrideOrgThemeField As Boolean

        Private shouldOverrideOrgThemeFieldSpecified As Boolean

        Public Property footerColor() As String
            Get
                Return Me.footerColorField
            End Get
            Set
                Me.footerColorField = value
            End Set
        End Property

        Public Property headerColor() As String
            Get
                Return Me.headerColorField
            End Get
            Set
                Me.headerColorField = value
            End Set
        End Property

        Public Property logo() As String
            Get
                Return Me.logoField
            End Get
            Set
                Me.logoField = value
            End Set
        End Property

        Public Property logoVersion() As Integer
            Get
                Return Me.logoVersionField
            End Get
            Set
                Me.logoVersionField = value
            End Set
        End Property

        ''' <summary>
        ''' For example, logoVersion = 2 with this flag True writes logoVersion 2. Leaving the flag
        ''' False omits the element even though logoVersion holds 2.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property logoVersionSpecified() As Boolean
            Get
                Return Me.logoVersionFieldSpecified
            End Get
            Set
                Me.logoVersionFieldSpecified = value
            End Set
        End Property

        Public Property shouldOverrideOrgTheme() As Boolean
            Get
                Return Me.shouldOverrideOrgThemeField
            End Get
            Set
                Me.shouldOverrideOrgThemeField = value
            End Set
        End Property

        ''' <summary>
        ''' Without this flag set, shouldOverrideOrgTheme is never written. A document cannot
        ''' express an explicit False unless this is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property shouldOverrideOrgThemeSpecified() As Boolean
            Get
                Return Me.shouldOverrideOrgThemeFieldSpecified
            End Get
            Set
                Me.shouldOverrideOrgThemeFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Console settings nested under CustomApplication.consoleConfig. It groups further nested
    ''' objects (component list, keyboard shortcuts, list placement, live agent, tab limit) with
    ''' color strings and repeated lists. It has no value-type members of its own, so presence is
    ''' expressed entirely through Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ServiceCloudConsoleConfig

        ''' <summary>
        ''' Nothing omits componentList. When set, its alignment and components follow
        ''' AppComponentList's rules.
        ''' </summary>
        Private componentListField As AppComponentList

        Private detailPageRefreshMethodField As String

        Private footerColorField As String

        Private headerColorField As String

        ''' <summary>
        ''' Nested object whose two shortcut lists are serialized independently of each other.
        ''' </summary>
        Private keyboardShortcutsField As KeyboardShortcuts

        Private listPlacementField As ListPlacement

        Private listRefreshMethodField As String

        Private liveAgentConfigField As LiveAgentConfig

        Private primaryTabColorField As String

        ''' <summary>
        ''' Each item becomes a pushNotifications element carrying its own objectName and
        ''' fieldNames.
        ''' </summary>
        Private pushNotificationsField() As PushNotification

        Private tabLimitConfigField As TabLimitConfig

        ''' <summary>
        ''' Flat list of strings serialized as repeated whitelistedDomains elements. No validation
        ''' or de-duplication is applied to the entries.
        ''' </summary>
        Private whitelistedDomainsField() As String

        Public Property componentList() As AppComponentList
            Get
                Return Me.componentListField
            End Get
            Set
                Me.componentListField = value
            End Set
        End Property

        Public Property detailPageRefreshMethod() As String
            Get
                Return Me.detailPageRefreshMethodField
            End Get
            Set
                Me.detailPageRefreshMethodField = value
            End Set
        End Property

        Public Property footerColor() As String
            Get
                Return Me.footerColorField
            End Get
            Set
                Me.footerColorField = value
            End Set
        End Property

        Public Property headerColor() As String
            Get
                Return Me.headerColorField
            End Get
            Set
                Me.headerColorField = value
            End Set
        End Property

        Public Property keyboardShortcuts() As KeyboardShortcuts
            Get
                Return Me.keyboardShortcutsField
            End Get
            Set
                Me.keyboardShortcutsField = value
            End Set
        End Property

        Public Property listPlacement() As ListPlacement
            Get
                Return Me.listPlacementField
            End Get
            Set
                Me.listPlacementField = value
            End Set
        End Property

        Public Property listRefreshMethod() As String
            Get
                Return Me.listRefreshMethodField
            End Get
            Set
                Me.listRefreshMethodField = value
            End Set
        End Property

        Public Property liveAgentConfig() As LiveAgentConfig
            Get
                Return Me.liveAgentConfigField
            End Get
            Set
                Me.liveAgentConfigField = value
            End Set
        End Property

        Public Property primaryTabColor() As String
            Get
                Return Me.primaryTabColorField
            End Get
            Set
                Me.primaryTabColorField = value
            End Set
        End Property

        ''' <summary>
        ''' Repeated pushNotifications elements without a wrapper. A zero-length array and Nothing
        ''' both produce no elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("pushNotifications")>  _
        Public Property pushNotifications() As PushNotification()
            Get
                Return Me.pushNotificationsField
            End Get
            Set
                Me.pushNotificationsField = value
            End Set
        End Property

        Public Property tabLimitConfig() As TabLimitConfig
            Get
                Return Me.tabLimitConfigField
            End Get
            Set
                Me.tabLimitConfigField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement makes each string a sibling whitelistedDomains element. Three entries produce
        ''' three elements in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("whitelistedDomains")>  _
        Public Property whitelistedDomains() As String()
            Get
                Return Me.whitelistedDomainsField
            End Get
            Set
                Me.whitelistedDomainsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A list of component names plus one alignment string, nested under
    ''' ServiceCloudConsoleConfig.componentList.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AppComponentList

        Private alignmentField As String

        Private componentsField() As String

        Public Property alignment() As String
            Get
                Return Me.alignmentField
            End Get
            Set
                Me.alignmentField = value
            End Set
        End Property

        ''' <summary>
        ''' Each name in the array becomes one components element, preserving order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("components")>  _
        Public Property components() As String()
            Get
                Return Me.componentsField
            End Get
            Set
                Me.componentsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Container for two shortcut lists. Custom and default shortcuts are stored in separate arrays
    ''' and never merged here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class KeyboardShortcuts

        Private customShortcutsField() As CustomShortcut

        Private defaultShortcutsField() As DefaultShortcut

        ''' <summary>
        ''' Declared as CustomShortcut, so every item carries description and eventName along with
        ''' the inherited action, active and keyCommand.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("customShortcuts")>  _
        Public Property customShortcuts() As CustomShortcut()
            Get
                Return Me.customShortcutsField
            End Get
            Set
                Me.customShortcutsField = value
            End Set
        End Property

        ''' <summary>
        ''' Declared as DefaultShortcut. A CustomShortcut placed here is written with an xsi:type
        ''' attribute, which the XmlInclude on DefaultShortcut permits.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("defaultShortcuts")>  _
        Public Property defaultShortcuts() As DefaultShortcut()
            Get
                Return Me.defaultShortcutsField
            End Get
            Set
                Me.defaultShortcutsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Extends DefaultShortcut with description and eventName. Inherited members are serialized
    ''' too, with the base class members written before the derived ones.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomShortcut
        Inherits DefaultShortcut

        ''' <summary>
        ''' Plain string. Nothing omits the description element for this shortcut.
        ''' </summary>
        Private descriptionField As String

        Private eventNameField As String

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property

        Public Property eventName() As String
            Get
                Return Me.eventNameField
            End Get
            Set
                Me.eventNameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Base shortcut with action, active state and key command. XmlInclude registers CustomShortcut
    ''' so the serializer accepts that subtype wherever DefaultShortcut is declared; without it,
    ''' serializing such an instance would raise InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomShortcut))>  _
    Public Class DefaultShortcut

        Private actionField As String

        ''' <summary>
        ''' Has no Specified flag, so active is always written, as False unless set. This also
        ''' applies to CustomShortcut through inheritance.
        ''' </summary>
        Private activeField As Boolean

        Private keyCommandField As String

        Public Property action() As String
            Get
                Return Me.actionField
            End Get
            Set
                Me.actionField = value
            End Set
        End Property

        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property

        Public Property keyCommand() As String
            Get
                Return Me.keyCommandField
            End Get
            Set
                Me.keyCommandField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Placement of the console list: location, units, and optional height and width. Only the two
    ''' sizes carry presence flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ListPlacement

        Private heightField As Integer

        ''' <summary>
        ''' Presence flag for height. A ListPlacement with only location and units set never emits a
        ''' height element.
        ''' </summary>
        Private heightFieldSpecified As Boolean

        Private locationField As String

        Private unitsField As String

        Private widthField As Integer

        Private widthFieldSpecified As Boolean

        Public Property height() As Integer
            Get
                Return Me.heightField
            End Get
            Set
                Me.heightField = value
            End Set
        End Property

        ''' <summary>
        ''' Example: height = 200 with this flag True and widthSpecified False writes height but not
        ''' width. No check here requires both sizes together.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property heightSpecified() As Boolean
            Get
                Return Me.heightFieldSpecified
            End Get
            Set
                Me.heightFieldSpecified = value
            End Set
        End Property

        Public Property location() As String
            Get
                Return Me.locationField
            End Get
            Set
                Me.locationField = value
            End Set
        End Property

        Public Property units() As String
            Get
                Return Me.unitsField
            End Get
            Set
                Me.unitsField = value
            End Set
        End Property

        Public Property width() As Integer
            Get
                Return Me.widthField
            End Get
            Set
                Me.widthField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True for width to appear. It is set by deserialization whenever a width element
        ''' is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property widthSpecified() As Boolean
            Get
                Return Me.widthFieldSpecified
            End Get
            Set
                Me.widthFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Live agent options for the console, nested under ServiceCloudConsoleConfig. Every Boolean
    ''' option here has its own Specified flag, so each can be absent, explicitly True or explicitly
    ''' False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LiveAgentConfig

        Private enableLiveChatField As Boolean

        ''' <summary>
        ''' Presence flag for enableLiveChat. Each open-subtab option below follows the same
        ''' value-plus-flag pairing.
        ''' </summary>
        Private enableLiveChatFieldSpecified As Boolean

        Private openNewAccountSubtabField As Boolean

        Private openNewAccountSubtabFieldSpecified As Boolean

        Private openNewCaseSubtabField As Boolean

        Private openNewCaseSubtabFieldSpecified As Boolean

        Private openNewContactSubtabField As Boolean

        Private openNewContactSubtabFieldSpecified As Boolean

        Private openNewLeadSubtabField As Boolean

        Private openNewLeadSubtabFieldSpecified As Boolean

        Private openNewVFPageSubtabField As Boolean

        Private openNewVFPageSubtabFieldSpecified As Boolean

        ''' <summary>
        ''' The only reference-typed member besides the flags. Nothing omits every pageNamesToOpen
        ''' element.
        ''' </summary>
        Private pageNamesToOpenField() As String

        Private showKnowledgeArticlesField As Boolean

        Private showKnowledgeArticlesFieldSpecified As Boolean

        Public Property enableLiveChat() As Boolean
            Get
                Return Me.enableLiveChatField
            End Get
            Set
                Me.enableLiveChatField = value
            End Set
        End Property

        ''' <summary>
        ''' While False, enableLiveChat is left out even if set to True. Set both enableLiveChat and
        ''' this flag to emit the option.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableLiveChatSpecified() As Boolean
            Get
                Return Me.enableLiveChatFieldSpecified
            End Get
            Set
                Me.enableLiveChatFieldSpecified = value
            End Set
        End Property

        Public Property openNewAccountSubtab() As Boolean
            Get
                Return Me.openNewAccountSubtabField
            End Get
            Set
                Me.openNewAccountSubtabField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property openNewAccountSubtabSpecified() As Boolean
            Get
                Return Me.openNewAccountSubtabFieldSpecified
            End Get
            Set
                Me.openNewAccountSubtabFieldSpecified = value
            End Set
        End Property

        Public Property openNewCaseSubtab() As Boolean
            Get
                Return Me.openNewCaseSubtabField
            End Get
            Set
                Me.openNewCaseSubtabField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property openNewCaseSubtabSpecified() As Boolean
            Get
                Return Me.openNewCaseSubtabFieldSpecified
            End Get
            Set
                Me.openNewCaseSubtabFieldSpecified = value
            End Set
        End Property

        Public Property openNewContactSubtab() As Boolean
            Get
                Return Me.openNewContactSubtabField
            End Get
            Set
                Me.openNewContactSubtabField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property openNewContactSubtabSpecified() As Boolean
            Get
                Return Me.openNewContactSubtabFieldSpecified
            End Get
            Set
                Me.openNewContactSubtabFieldSpecified = value
            End Set
        End Property

        Public Property openNewLeadSubtab() As Boolean
            Get
                Return Me.openNewLeadSubtabField
            End Get
            Set
                Me.openNewLeadSubtabField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property openNewLeadSubtabSpecified() As Boolean
            Get
                Return Me.openNewLeadSubtabFieldSpecified
            End Get
            Set
                Me.openNewLeadSubtabFieldSpecified = value
            End Set
        End Property

        Public Property openNewVFPageSubtab() As Boolean
            Get
                Return Me.openNewVFPageSubtabField
            End Get
            Set
                Me.openNewVFPageSubtabField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property openNewVFPageSubtabSpecified() As Boolean
            Get
                Return Me.openNewVFPageSubtabFieldSpecified
            End Get
            Set
                Me.openNewVFPageSubtabFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each string is written as its own pageNamesToOpen element, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("pageNamesToOpen")>  _
        Public Property pageNamesToOpen() As String()
            Get
                Return Me.pageNamesToOpenField
            End Get
            Set
                Me.pageNamesToOpenField = value
            End Set
        End Property

        Public Property showKnowledgeArticles() As Boolean
            Get
                Return Me.showKnowledgeArticlesField
            End Get
            Set
                Me.showKnowledgeArticlesField = value
            End Set
        End Property

        ''' <summary>
        ''' Pairs with showKnowledgeArticles. After reading input without that element, this stays
        ''' False and showKnowledgeArticles stays False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showKnowledgeArticlesSpecified() As Boolean
            Get
                Return Me.showKnowledgeArticlesFieldSpecified
            End Get
            Set
                Me.showKnowledgeArticlesFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Ties one object name to a list of field names, serialized as one entry of
    ''' ServiceCloudConsoleConfig.pushNotifications.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PushNotification

        Private fieldNamesField() As String

        Private objectNameField As String

        ''' <summary>
        ''' Repeated fieldNames elements with no wrapper. An empty or Nothing array writes no
        ''' fieldNames at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fieldNames")>  _
        Public Property fieldNames() As String()
            Get
                Return Me.fieldNamesField
            End Get
            Set
                Me.fieldNamesField = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing omits objectName, leaving a pushNotifications entry that holds only fieldNames.
        ''' </summary>
        Public Property objectName() As String
            Get
                Return Me.objectNameField
            End Get
            Set
                Me.objectNameField = value
            End Set
        End Property
    End Class

End Namespace
