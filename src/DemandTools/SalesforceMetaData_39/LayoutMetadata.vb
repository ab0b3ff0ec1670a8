Imports System.Xml.Serialization


Namespace SalesforceMetaData_39

''' <summary>
''' Root of the layout tree and a subclass of Metadata, so XmlSerializer writes any members
''' inherited from Metadata before the ones declared here, then these in declaration order. The
''' properties appear alphabetically, and reordering them changes the element order in the produced
''' XML. DebuggerStepThrough makes the debugger step over these accessors, so breakpoints belong in
''' calling code. Serializable lets field-based serializers copy the private fields directly, while
''' XmlSerializer only ever goes through the public properties.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class Layout
    Inherits Metadata
    
    ''' <summary>
    ''' Backing store for customButtons. Null and an empty array both lead to no customButtons
    ''' elements being written, because the property uses flat XmlElement mapping.
    ''' </summary>
    Private customButtonsField() As String

    Private customConsoleComponentsField As CustomConsoleComponents

    ''' <summary>
    ''' Holds the value only. Whether it reaches the XML is decided by emailDefaultFieldSpecified,
    ''' so a True stored here with the flag False is silently dropped on write.
    ''' </summary>
    Private emailDefaultField As Boolean

    ''' <summary>
    ''' Presence flag paired with emailDefaultField. A Boolean field defaults to False, so a new
    ''' Layout emits no emailDefault element until a caller sets this.
    ''' </summary>
    Private emailDefaultFieldSpecified As Boolean

    Private excludeButtonsField() As String

    Private feedLayoutField As FeedLayout

    Private headersField() As LayoutHeader

    Private layoutSectionsField() As LayoutSection

    Private miniLayoutField As MiniLayout

    Private multilineLayoutFieldsField() As String

    Private platformActionListField As PlatformActionList

    Private quickActionListField() As QuickActionListItem

    Private relatedContentField() As RelatedContentItem

    Private relatedListsField() As RelatedListItem

    Private relatedObjectsField() As String

    Private runAssignmentRulesDefaultField As Boolean

    Private runAssignmentRulesDefaultFieldSpecified As Boolean

    Private showEmailCheckboxField As Boolean

    Private showEmailCheckboxFieldSpecified As Boolean

    Private showHighlightsPanelField As Boolean

    Private showHighlightsPanelFieldSpecified As Boolean

    Private showInteractionLogPanelField As Boolean

    Private showInteractionLogPanelFieldSpecified As Boolean

    Private showKnowledgeComponentField As Boolean

    Private showKnowledgeComponentFieldSpecified As Boolean

    Private showRunAssignmentRulesCheckboxField As Boolean

    Private showRunAssignmentRulesCheckboxFieldSpecified As Boolean

    Private showSolutionSectionField As Boolean

    Private showSolutionSectionFieldSpecified As Boolean

    Private showSubmitAndAttachButtonField As Boolean

    Private showSubmitAndAttachButtonFieldSpecified As Boolean

    Private summaryLayoutField As SummaryLayout

    ''' <summary>
    ''' XmlElement maps the array as repeated sibling elements with no wrapper. For example,
    ''' {"Edit","Delete"} is written as
    ''' &lt;customButtons&gt;Edit&lt;/customButtons&gt;&lt;customButtons&gt;Delete&lt;/customButtons&gt;.
    ''' When reading, every customButtons element found directly under the layout is gathered into
    ''' this array in document order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("customButtons")>  _
    Public Property customButtons() As String()
        Get
            Return Me.customButtonsField
        End Get
        Set
            Me.customButtonsField = value
        End Set
    End Property

    ''' <summary>
    ''' With no attribute, the element name is the property name. A Nothing value produces no
    ''' element, and an instance produces a customConsoleComponents element whose children come from
    ''' that class's own mapping.
    ''' </summary>
    Public Property customConsoleComponents() As CustomConsoleComponents
        Get
            Return Me.customConsoleComponentsField
        End Get
        Set
            Me.customConsoleComponentsField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer pairs this with emailDefaultSpecified by the name pattern
    ''' "&lt;member&gt;Specified". It writes emailDefault only when that flag is True, and when
    ''' reading it sets the flag to True whenever the element appears.
    ''' </summary>
    Public Property emailDefault() As Boolean
        Get
            Return Me.emailDefaultField
        End Get
        Set
            Me.emailDefaultField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML; it only gates emailDefault. Worked case: set
    ''' emailDefault=False and emailDefaultSpecified=True, and the output contains
    ''' &lt;emailDefault&gt;false&lt;/emailDefault&gt;. Leave the flag False, and no element is
    ''' written. After reading, a False flag therefore means "absent" while a True flag with a False
    ''' value means "explicitly false".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property emailDefaultSpecified() As Boolean
        Get
            Return Me.emailDefaultFieldSpecified
        End Get
        Set
            Me.emailDefaultFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Flat repeated elements, as with customButtons. Deserialization accepts the entries even if
    ''' they are interleaved with other elements, and order among them is kept.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("excludeButtons")>  _
    Public Property excludeButtons() As String()
        Get
            Return Me.excludeButtonsField
        End Get
        Set
            Me.excludeButtonsField = value
        End Set
    End Property

    ''' <summary>
    ''' Nested complex element. Nothing omits it, and on reading it stays Nothing unless a
    ''' feedLayout element is present, so callers must null-check before walking into feed filters
    ''' or components.
    ''' </summary>
    Public Property feedLayout() As FeedLayout
        Get
            Return Me.feedLayoutField
        End Get
        Set
            Me.feedLayoutField = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated LayoutHeader values written without a wrapper element, each named headers.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("headers")>  _
    Public Property headers() As LayoutHeader()
        Get
            Return Me.headersField
        End Get
        Set
            Me.headersField = value
        End Set
    End Property

    ''' <summary>
    ''' Entry point to the main body of the layout. Each LayoutSection written here becomes a
    ''' separate layoutSections element in array order, and that order is preserved on a
    ''' read-modify-write cycle.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("layoutSections")>  _
    Public Property layoutSections() As LayoutSection()
        Get
            Return Me.layoutSectionsField
        End Get
        Set
            Me.layoutSectionsField = value
        End Set
    End Property

    ''' <summary>
    ''' Single optional child element, omitted when Nothing.
    ''' </summary>
    Public Property miniLayout() As MiniLayout
        Get
            Return Me.miniLayoutField
        End Get
        Set
            Me.miniLayoutField = value
        End Set
    End Property

    ''' <summary>
    ''' Flat string list, each entry written as its own multilineLayoutFields element. No check for
    ''' duplicates or empty strings is made here.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("multilineLayoutFields")>  _
    Public Property multilineLayoutFields() As String()
        Get
            Return Me.multilineLayoutFieldsField
        End Get
        Set
            Me.multilineLayoutFieldsField = value
        End Set
    End Property

    ''' <summary>
    ''' Single optional complex element. Its contents are defined by the PlatformActionList type.
    ''' </summary>
    Public Property platformActionList() As PlatformActionList
        Get
            Return Me.platformActionListField
        End Get
        Set
            Me.platformActionListField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlArrayItem gives this array a wrapper: a quickActionList element containing one
    ''' quickActionListItems child per entry. For a two-item array this is
    ''' &lt;quickActionList&gt;&lt;quickActionListItems&gt;…&lt;/quickActionListItems&gt;&lt;quickActionListItems&gt;…&lt;/quickActionListItems&gt;&lt;/quickActionList&gt;.
    ''' IsNullable:=False means Nothing entries are skipped rather than written as xsi:nil. A
    ''' Nothing array emits no wrapper, while an empty array emits an empty wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("quickActionListItems", IsNullable:=false)>  _
    Public Property quickActionList() As QuickActionListItem()
        Get
            Return Me.quickActionListField
        End Get
        Set
            Me.quickActionListField = value
        End Set
    End Property

    ''' <summary>
    ''' Same wrapper-plus-items mapping as quickActionList: a relatedContent element holding
    ''' relatedContentItems children, with Nothing entries skipped on write.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("relatedContentItems", IsNullable:=false)>  _
    Public Property relatedContent() As RelatedContentItem()
        Get
            Return Me.relatedContentField
        End Get
        Set
            Me.relatedContentField = value
        End Set
    End Property

    ''' <summary>
    ''' Flat list of RelatedListItem. The same element name relatedLists is mapped to a different
    ''' type in SidebarComponent, and the serializer picks the type from the parent class, so the
    ''' two never collide.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("relatedLists")>  _
    Public Property relatedLists() As RelatedListItem()
        Get
            Return Me.relatedListsField
        End Get
        Set
            Me.relatedListsField = value
        End Set
    End Property

    ''' <summary>
    ''' Flat string list, mapped exactly like customButtons.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("relatedObjects")>  _
    Public Property relatedObjects() As String()
        Get
            Return Me.relatedObjectsField
        End Get
        Set
            Me.relatedObjectsField = value
        End Set
    End Property

    ''' <summary>
    ''' Written only when runAssignmentRulesDefaultSpecified is True; the stored value alone has no
    ''' effect on output.
    ''' </summary>
    Public Property runAssignmentRulesDefault() As Boolean
        Get
            Return Me.runAssignmentRulesDefaultField
        End Get
        Set
            Me.runAssignmentRulesDefaultField = value
        End Set
    End Property

    ''' <summary>
    ''' Gate for runAssignmentRulesDefault, following the same Specified convention as
    ''' emailDefaultSpecified. Clearing it suppresses the element while the stored value is kept in
    ''' memory.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property runAssignmentRulesDefaultSpecified() As Boolean
        Get
            Return Me.runAssignmentRulesDefaultFieldSpecified
        End Get
        Set
            Me.runAssignmentRulesDefaultFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Value half of a Specified pair. Assigning this does not set showEmailCheckboxSpecified, so
    ''' both must be set together to emit the element.
    ''' </summary>
    Public Property showEmailCheckbox() As Boolean
        Get
            Return Me.showEmailCheckboxField
        End Get
        Set
            Me.showEmailCheckboxField = value
        End Set
    End Property

    ''' <summary>
    ''' Set to True by the deserializer only when showEmailCheckbox appears in the input. That makes
    ''' a round trip reproduce presence or absence exactly.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property showEmailCheckboxSpecified() As Boolean
        Get
            Return Me.showEmailCheckboxFieldSpecified
        End Get
        Set
            Me.showEmailCheckboxFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element, emitted only alongside showHighlightsPanelSpecified.
    ''' </summary>
    Public Property showHighlightsPanel() As Boolean
        Get
            Return Me.showHighlightsPanelField
        End Get
        Set
            Me.showHighlightsPanelField = value
        End Set
    End Property

    ''' <summary>
    ''' Presence flag for showHighlightsPanel. It is excluded from XML by XmlIgnore.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property showHighlightsPanelSpecified() As Boolean
        Get
            Return Me.showHighlightsPanelFieldSpecified
        End Get
        Set
            Me.showHighlightsPanelFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by showInteractionLogPanelSpecified.
    ''' </summary>
    Public Property showInteractionLogPanel() As Boolean
        Get
            Return Me.showInteractionLogPanelField
        End Get
        Set
            Me.showInteractionLogPanelField = value
        End Set
    End Property

    ''' <summary>
    ''' Presence flag for showInteractionLogPanel. Its default of False leaves the element out.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property showInteractionLogPanelSpecified() As Boolean
        Get
            Return Me.showInteractionLogPanelFieldSpecified
        End Get
        Set
            Me.showInteractionLogPanelFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by showKnowledgeComponentSpecified.
    ''' </summary>
    Public Property showKnowledgeComponent() As Boolean
        Get
            Return Me.showKnowledgeComponentField
        End Get
        Set
            Me.showKnowledgeComponentField = value
        End Set
    End Property

    ''' <summary>
    ''' Presence flag for showKnowledgeComponent.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property showKnowledgeComponentSpecified() As Boolean
        Get
            Return Me.showKnowledgeComponentFieldSpecified
        End Get
        Set
            Me.showKnowledgeComponentFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by showRunAssignmentRulesCheckboxSpecified.
    ''' </summary>
    Public Property showRunAssignmentRulesCheckbox() As Boolean
        Get
            Return Me.showRunAssignmentRulesCheckboxField
        End Get
        Set
            Me.showRunAssignmentRulesCheckboxField = value
        End Set
    End Property

    ''' <summary>
    ''' Presence flag for showRunAssignmentRulesCheckbox.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property showRunAssignmentRulesCheckboxSpecified() As Boolean
        Get
            Return Me.showRunAssignmentRulesCheckboxFieldSpecified
        End Get
        Set
            Me.showRunAssignmentRulesCheckboxFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by showSolutionSectionSpecified.
    ''' </summary>
    Public Property showSolutionSection() As Boolean
        Get
            Return Me.showSolutionSectionField
        End Get
        Set
            Me.showSolutionSectionField = value
        End Set
    End Property

    ''' <summary>
    ''' Presence flag for showSolutionSection.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property showSolutionSectionSpecified() As Boolean
        Get
            Return Me.showSolutionSectionFieldSpecified
        End Get
        Set
            Me.showSolutionSectionFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by showSubmitAndAttachButtonSpecified.
    ''' </summary>
    Public Property showSubmitAndAttachButton() As Boolean
        Get
            Return Me.showSubmitAndAttachButtonField
        End Get
        Set
            Me.showSubmitAndAttachButtonField = value
        End Set
    End Property

    ''' <summary>
    ''' Presence flag for showSubmitAndAttachButton.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property showSubmitAndAttachButtonSpecified() As Boolean
        Get
            Return Me.showSubmitAndAttachButtonFieldSpecified
        End Get
        Set
            Me.showSubmitAndAttachButtonFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Last member declared, so when set it is the final element written for a Layout. It is
    ''' omitted when Nothing.
    ''' </summary>
    Public Property summaryLayout() As SummaryLayout
        Get
            Return Me.summaryLayoutField
        End Get
        Set
            Me.summaryLayoutField = value
        End Set
    End Property
End Class

''' <summary>
''' Two lists of Container, one for primary tabs and one for subtabs. Both use the same item element
''' name, and they are told apart only by their wrapper element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class CustomConsoleComponents

    Private primaryTabComponentsField() As Container

    Private subtabComponentsField() As Container

    ''' <summary>
    ''' Wrapped array: a primaryTabComponents element containing containers children. A Nothing
    ''' array writes nothing, an empty array writes an empty wrapper, and Nothing items are skipped.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("containers", IsNullable:=false)>  _
    Public Property primaryTabComponents() As Container()
        Get
            Return Me.primaryTabComponentsField
        End Get
        Set
            Me.primaryTabComponentsField = value
        End Set
    End Property

    ''' <summary>
    ''' Same mapping as primaryTabComponents but under a subtabComponents wrapper. Moving a
    ''' Container between the two arrays changes which wrapper it is written under.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("containers", IsNullable:=false)>  _
    Public Property subtabComponents() As Container()
        Get
            Return Me.subtabComponentsField
        End Get
        Set
            Me.subtabComponentsField = value
        End Set
    End Property
End Class

''' <summary>
''' One console container region, holding size settings and a flat list of SidebarComponent. height
''' and width are Integer values gated by Specified flags, whereas isContainerAutoSizeEnabled has no
''' flag and is always written.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class Container

    ''' <summary>
    ''' Stored without range checks, so zero or negative values are kept and serialized as given
    ''' when heightFieldSpecified is True.
    ''' </summary>
    Private heightField As Integer

    Private heightFieldSpecified As Boolean

    Private isContainerAutoSizeEnabledField As Boolean

    Private regionField As String

    Private sidebarComponentsField() As SidebarComponent

    Private styleField As String

    Private unitField As String

    Private widthField As Integer

    Private widthFieldSpecified As Boolean

    ''' <summary>
    ''' Integer element written as decimal text, e.g. 300 becomes &lt;height&gt;300&lt;/height&gt;,
    ''' but only when heightSpecified is True.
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
    ''' Gate for height. Without it, an Integer could not distinguish "not set" from 0, since both
    ''' read back as 0.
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

    ''' <summary>
    ''' Has no Specified partner, so it is written on every serialization. A Container that never
    ''' set it still emits
    ''' &lt;isContainerAutoSizeEnabled&gt;false&lt;/isContainerAutoSizeEnabled&gt;.
    ''' </summary>
    Public Property isContainerAutoSizeEnabled() As Boolean
        Get
            Return Me.isContainerAutoSizeEnabledField
        End Get
        Set
            Me.isContainerAutoSizeEnabledField = value
        End Set
    End Property

    ''' <summary>
    ''' Plain string element, omitted when Nothing. An empty string is still written, as an empty
    ''' element.
    ''' </summary>
    Public Property region() As String
        Get
            Return Me.regionField
        End Get
        Set
            Me.regionField = value
        End Set
    End Property

    ''' <summary>
    ''' Flat repeated SidebarComponent elements directly inside the container, with no wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("sidebarComponents")>  _
    Public Property sidebarComponents() As SidebarComponent()
        Get
            Return Me.sidebarComponentsField
        End Get
        Set
            Me.sidebarComponentsField = value
        End Set
    End Property

    ''' <summary>
    ''' Free-form string. LayoutSection.style, by contrast, is an enum and is restricted to that
    ''' enum's members.
    ''' </summary>
    Public Property style() As String
        Get
            Return Me.styleField
        End Get
        Set
            Me.styleField = value
        End Set
    End Property

    ''' <summary>
    ''' String element omitted when Nothing. It is stored independently of height and width, with no
    ''' cross-check between them.
    ''' </summary>
    Public Property unit() As String
        Get
            Return Me.unitField
        End Get
        Set
            Me.unitField = value
        End Set
    End Property

    ''' <summary>
    ''' Integer width written only when widthSpecified is True.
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
    ''' Presence flag for width, mirroring heightSpecified.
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
''' One component in a console container. Most settings are strings omitted when Nothing.
''' enableLinking, height and width are value types gated by Specified flags, and relatedLists is a
''' flat list of RelatedList.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class SidebarComponent

    Private componentTypeField As String

    Private createActionField As String

    Private enableLinkingField As Boolean

    Private enableLinkingFieldSpecified As Boolean

    Private heightField As Integer

    Private heightFieldSpecified As Boolean

    Private labelField As String

    Private lookupField As String

    Private pageField As String

    ''' <summary>
    ''' Backing array for relatedLists. Its element type is RelatedList, not the RelatedListItem
    ''' used by Layout.
    ''' </summary>
    Private relatedListsField() As RelatedList

    Private unitField As String

    Private updateActionField As String

    Private widthField As Integer

    Private widthFieldSpecified As Boolean

    ''' <summary>
    ''' String, so any text is accepted here. FeedLayoutComponent.componentType, by contrast, is an
    ''' enum and rejects names outside that enum when reading.
    ''' </summary>
    Public Property componentType() As String
        Get
            Return Me.componentTypeField
        End Get
        Set
            Me.componentTypeField = value
        End Set
    End Property

    Public Property createAction() As String
        Get
            Return Me.createActionField
        End Get
        Set
            Me.createActionField = value
        End Set
    End Property

    ''' <summary>
    ''' Written only with enableLinkingSpecified True.
    ''' </summary>
    Public Property enableLinking() As Boolean
        Get
            Return Me.enableLinkingField
        End Get
        Set
            Me.enableLinkingField = value
        End Set
    End Property

    ''' <summary>
    ''' Presence flag for enableLinking.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property enableLinkingSpecified() As Boolean
        Get
            Return Me.enableLinkingFieldSpecified
        End Get
        Set
            Me.enableLinkingFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Integer height, gated by heightSpecified.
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
    ''' Presence flag for height.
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

    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set
            Me.labelField = value
        End Set
    End Property

    Public Property lookup() As String
        Get
            Return Me.lookupField
        End Get
        Set
            Me.lookupField = value
        End Set
    End Property

    Public Property page() As String
        Get
            Return Me.pageField
        End Get
        Set
            Me.pageField = value
        End Set
    End Property

    ''' <summary>
    ''' Flat repeated relatedLists elements of type RelatedList. They share their element name with
    ''' Layout.relatedLists but map to a different class.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("relatedLists")>  _
    Public Property relatedLists() As RelatedList()
        Get
            Return Me.relatedListsField
        End Get
        Set
            Me.relatedListsField = value
        End Set
    End Property

    Public Property unit() As String
        Get
            Return Me.unitField
        End Get
        Set
            Me.unitField = value
        End Set
    End Property

    Public Property updateAction() As String
        Get
            Return Me.updateActionField
        End Get
        Set
            Me.updateActionField = value
        End Set
    End Property

    ''' <summary>
    ''' Integer width, gated by widthSpecified.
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
    ''' Presence flag for width.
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
''' Minimal pair of a name and a visibility Boolean, used inside SidebarComponent.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class RelatedList

    Private hideOnDetailField As Boolean

    Private nameField As String

    ''' <summary>
    ''' No Specified partner, so it is always emitted. A RelatedList built only with a name still
    ''' writes &lt;hideOnDetail&gt;false&lt;/hideOnDetail&gt;.
    ''' </summary>
    Public Property hideOnDetail() As Boolean
        Get
            Return Me.hideOnDetailField
        End Get
        Set
            Me.hideOnDetailField = value
        End Set
    End Property

    ''' <summary>
    ''' String element, omitted when Nothing.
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
''' Feed settings for a layout. Every Boolean and the feedFilterPosition enum use Specified flags,
''' so a fresh FeedLayout serializes with no children except any non-Nothing arrays.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class FeedLayout

    Private autocollapsePublisherField As Boolean

    Private autocollapsePublisherFieldSpecified As Boolean

    Private compactFeedField As Boolean

    Private compactFeedFieldSpecified As Boolean

    ''' <summary>
    ''' Enum value. Its default is the enum's first member, which is why
    ''' feedFilterPositionFieldSpecified is needed to tell an unset value from a chosen one.
    ''' </summary>
    Private feedFilterPositionField As FeedLayoutFilterPosition

    Private feedFilterPositionFieldSpecified As Boolean

    Private feedFiltersField() As FeedLayoutFilter

    Private fullWidthFeedField As Boolean

    Private fullWidthFeedFieldSpecified As Boolean

    Private hideSidebarField As Boolean

    Private hideSidebarFieldSpecified As Boolean

    Private highlightExternalFeedItemsField As Boolean

    Private highlightExternalFeedItemsFieldSpecified As Boolean

    Private leftComponentsField() As FeedLayoutComponent

    Private rightComponentsField() As FeedLayoutComponent

    Private useInlineFiltersInConsoleField As Boolean

    Private useInlineFiltersInConsoleFieldSpecified As Boolean

    ''' <summary>
    ''' Optional Boolean element gated by autocollapsePublisherSpecified.
    ''' </summary>
    Public Property autocollapsePublisher() As Boolean
        Get
            Return Me.autocollapsePublisherField
        End Get
        Set
            Me.autocollapsePublisherField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property autocollapsePublisherSpecified() As Boolean
        Get
            Return Me.autocollapsePublisherFieldSpecified
        End Get
        Set
            Me.autocollapsePublisherFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by compactFeedSpecified.
    ''' </summary>
    Public Property compactFeed() As Boolean
        Get
            Return Me.compactFeedField
        End Get
        Set
            Me.compactFeedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property compactFeedSpecified() As Boolean
        Get
            Return Me.compactFeedFieldSpecified
        End Get
        Set
            Me.compactFeedFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Written as the enum member name when feedFilterPositionSpecified is True. Reading a name the
    ''' enum does not define throws during deserialization.
    ''' </summary>
    Public Property feedFilterPosition() As FeedLayoutFilterPosition
        Get
            Return Me.feedFilterPositionField
        End Get
        Set
            Me.feedFilterPositionField = value
        End Set
    End Property

    ''' <summary>
    ''' Presence flag for feedFilterPosition, set by the reader whenever the element is present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property feedFilterPositionSpecified() As Boolean
        Get
            Return Me.feedFilterPositionFieldSpecified
        End Get
        Set
            Me.feedFilterPositionFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Flat list of FeedLayoutFilter, each written as a feedFilters element in array order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("feedFilters")>  _
    Public Property feedFilters() As FeedLayoutFilter()
        Get
            Return Me.feedFiltersField
        End Get
        Set
            Me.feedFiltersField = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by fullWidthFeedSpecified.
    ''' </summary>
    Public Property fullWidthFeed() As Boolean
        Get
            Return Me.fullWidthFeedField
        End Get
        Set
            Me.fullWidthFeedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fullWidthFeedSpecified() As Boolean
        Get
            Return Me.fullWidthFeedFieldSpecified
        End Get
        Set
            Me.fullWidthFeedFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by hideSidebarSpecified.
    ''' </summary>
    Public Property hideSidebar() As Boolean
        Get
            Return Me.hideSidebarField
        End Get
        Set
            Me.hideSidebarField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property hideSidebarSpecified() As Boolean
        Get
            Return Me.hideSidebarFieldSpecified
        End Get
        Set
            Me.hideSidebarFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by highlightExternalFeedItemsSpecified.
    ''' </summary>
    Public Property highlightExternalFeedItems() As Boolean
        Get
            Return Me.highlightExternalFeedItemsField
        End Get
        Set
            Me.highlightExternalFeedItemsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property highlightExternalFeedItemsSpecified() As Boolean
        Get
            Return Me.highlightExternalFeedItemsFieldSpecified
        End Get
        Set
            Me.highlightExternalFeedItemsFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Flat list. leftComponents and rightComponents share the FeedLayoutComponent type and differ
    ''' only by element name, which decides the side a component is read into.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("leftComponents")>  _
    Public Property leftComponents() As FeedLayoutComponent()
        Get
            Return Me.leftComponentsField
        End Get
        Set
            Me.leftComponentsField = value
        End Set
    End Property

    ''' <summary>
    ''' Flat list of FeedLayoutComponent written as rightComponents elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("rightComponents")>  _
    Public Property rightComponents() As FeedLayoutComponent()
        Get
            Return Me.rightComponentsField
        End Get
        Set
            Me.rightComponentsField = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by useInlineFiltersInConsoleSpecified.
    ''' </summary>
    Public Property useInlineFiltersInConsole() As Boolean
        Get
            Return Me.useInlineFiltersInConsoleField
        End Get
        Set
            Me.useInlineFiltersInConsoleField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property useInlineFiltersInConsoleSpecified() As Boolean
        Get
            Return Me.useInlineFiltersInConsoleFieldSpecified
        End Get
        Set
            Me.useInlineFiltersInConsoleFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One feed filter entry. feedFilterType is always written, feedItemType only when flagged, and
''' feedFilterName only when not Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class FeedLayoutFilter

    Private feedFilterNameField As String

    Private feedFilterTypeField As FeedLayoutFilterType

    Private feedItemTypeField As FeedItemType

    Private feedItemTypeFieldSpecified As Boolean

    Public Property feedFilterName() As String
        Get
            Return Me.feedFilterNameField
        End Get
        Set
            Me.feedFilterNameField = value
        End Set
    End Property

    ''' <summary>
    ''' Enum with no Specified partner. A new FeedLayoutFilter therefore always emits
    ''' feedFilterType, holding the enum's first member unless it is assigned.
    ''' </summary>
    Public Property feedFilterType() As FeedLayoutFilterType
        Get
            Return Me.feedFilterTypeField
        End Get
        Set
            Me.feedFilterTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' Enum value written only when feedItemTypeSpecified is True.
    ''' </summary>
    Public Property feedItemType() As FeedItemType
        Get
            Return Me.feedItemTypeField
        End Get
        Set
            Me.feedItemTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' Presence flag for feedItemType.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property feedItemTypeSpecified() As Boolean
        Get
            Return Me.feedItemTypeFieldSpecified
        End Get
        Set
            Me.feedItemTypeFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One feed-area component. componentType is always emitted, height is optional via its flag, and
''' page is emitted only when not Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class FeedLayoutComponent

    Private componentTypeField As FeedLayoutComponentType

    Private heightField As Integer

    Private heightFieldSpecified As Boolean

    Private pageField As String

    ''' <summary>
    ''' Enum with no Specified flag, so it is always written, defaulting to the enum's first member
    ''' on a new instance.
    ''' </summary>
    Public Property componentType() As FeedLayoutComponentType
        Get
            Return Me.componentTypeField
        End Get
        Set
            Me.componentTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' Integer height, gated by heightSpecified.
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
    ''' Presence flag for height.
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

    Public Property page() As String
        Get
            Return Me.pageField
        End Get
        Set
            Me.pageField = value
        End Set
    End Property
End Class

''' <summary>
''' A labelled block of the layout body holding a flat list of LayoutColumn. Three Booleans carry
''' Specified flags, while style is an enum without one.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class LayoutSection

    Private customLabelField As Boolean

    Private customLabelFieldSpecified As Boolean

    Private detailHeadingField As Boolean

    Private detailHeadingFieldSpecified As Boolean

    Private editHeadingField As Boolean

    Private editHeadingFieldSpecified As Boolean

    Private labelField As String

    Private layoutColumnsField() As LayoutColumn

    ''' <summary>
    ''' Enum with no presence flag. Every serialized section therefore includes a style element,
    ''' defaulting to the enum's first member.
    ''' </summary>
    Private styleField As LayoutSectionStyle

    ''' <summary>
    ''' Optional Boolean element gated by customLabelSpecified.
    ''' </summary>
    Public Property customLabel() As Boolean
        Get
            Return Me.customLabelField
        End Get
        Set
            Me.customLabelField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property customLabelSpecified() As Boolean
        Get
            Return Me.customLabelFieldSpecified
        End Get
        Set
            Me.customLabelFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by detailHeadingSpecified.
    ''' </summary>
    Public Property detailHeading() As Boolean
        Get
            Return Me.detailHeadingField
        End Get
        Set
            Me.detailHeadingField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property detailHeadingSpecified() As Boolean
        Get
            Return Me.detailHeadingFieldSpecified
        End Get
        Set
            Me.detailHeadingFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by editHeadingSpecified.
    ''' </summary>
    Public Property editHeading() As Boolean
        Get
            Return Me.editHeadingField
        End Get
        Set
            Me.editHeadingField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property editHeadingSpecified() As Boolean
        Get
            Return Me.editHeadingFieldSpecified
        End Get
        Set
            Me.editHeadingFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' String element, omitted when Nothing.
    ''' </summary>
    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set
            Me.labelField = value
        End Set
    End Property

    ''' <summary>
    ''' Flat repeated layoutColumns elements. Array order is the column order kept through a round
    ''' trip.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("layoutColumns")>  _
    Public Property layoutColumns() As LayoutColumn()
        Get
            Return Me.layoutColumnsField
        End Get
        Set
            Me.layoutColumnsField = value
        End Set
    End Property

    ''' <summary>
    ''' Always serialized as the enum member name. A value outside the enum's defined members cannot
    ''' be written and causes serialization to throw.
    ''' </summary>
    Public Property style() As LayoutSectionStyle
        Get
            Return Me.styleField
        End Get
        Set
            Me.styleField = value
        End Set
    End Property
End Class

''' <summary>
''' A column holding a flat list of LayoutItem plus a reserved string. Nothing here limits how many
''' items a column may hold.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class LayoutColumn

    Private layoutItemsField() As LayoutItem

    Private reservedField As String

    ''' <summary>
    ''' Each LayoutItem becomes a layoutItems element, in array order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("layoutItems")>  _
    Public Property layoutItems() As LayoutItem()
        Get
            Return Me.layoutItemsField
        End Get
        Set
            Me.layoutItemsField = value
        End Set
    End Property

    ''' <summary>
    ''' String element written only when not Nothing.
    ''' </summary>
    Public Property reserved() As String
        Get
            Return Me.reservedField
        End Get
        Set
            Me.reservedField = value
        End Set
    End Property
End Class

''' <summary>
''' One cell of a column. Several alternative content members (analyticsCloudComponent, canvas,
''' component, customLink, emptySpace, field, page, reportChartComponent, scontrol) sit side by
''' side. Nothing in the class stops more than one from being set, and each non-Nothing or flagged
''' member is written.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class LayoutItem

    Private analyticsCloudComponentField As AnalyticsCloudComponentLayoutItem

    ''' <summary>
    ''' Backing store for behavior. Its default, the enum's first member, is only written when
    ''' behaviorFieldSpecified is True.
    ''' </summary>
    Private behaviorField As UiBehavior

    Private behaviorFieldSpecified As Boolean

    Private canvasField As String

    Private componentField As String

    Private customLinkField As String

    ''' <summary>
    ''' Backing store for emptySpace. It is written only when emptySpaceFieldSpecified is True.
    ''' </summary>
    Private emptySpaceField As Boolean

    Private emptySpaceFieldSpecified As Boolean

    Private fieldField As String

    Private heightField As Integer

    Private heightFieldSpecified As Boolean

    Private pageField As String

    Private reportChartComponentField As ReportChartComponentLayoutItem

    Private scontrolField As String

    Private showLabelField As Boolean

    Private showLabelFieldSpecified As Boolean

    Private showScrollbarsField As Boolean

    Private showScrollbarsFieldSpecified As Boolean

    ''' <summary>
    ''' String, unlike the Integer height beside it, so the width text is passed through unparsed in
    ''' either direction.
    ''' </summary>
    Private widthField As String

    ''' <summary>
    ''' Nested complex element, omitted when Nothing.
    ''' </summary>
    Public Property analyticsCloudComponent() As AnalyticsCloudComponentLayoutItem
        Get
            Return Me.analyticsCloudComponentField
        End Get
        Set
            Me.analyticsCloudComponentField = value
        End Set
    End Property

    ''' <summary>
    ''' Enum written by member name only when behaviorSpecified is True.
    ''' </summary>
    Public Property behavior() As UiBehavior
        Get
            Return Me.behaviorField
        End Get
        Set
            Me.behaviorField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property behaviorSpecified() As Boolean
        Get
            Return Me.behaviorFieldSpecified
        End Get
        Set
            Me.behaviorFieldSpecified = value
        End Set
    End Property

    Public Property canvas() As String
        Get
            Return Me.canvasField
        End Get
        Set
            Me.canvasField = value
        End Set
    End Property

    Public Property component() As String
        Get
            Return Me.componentField
        End Get
        Set
            Me.componentField = value
        End Set
    End Property

    Public Property customLink() As String
        Get
            Return Me.customLinkField
        End Get
        Set
            Me.customLinkField = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by emptySpaceSpecified.
    ''' </summary>
    Public Property emptySpace() As Boolean
        Get
            Return Me.emptySpaceField
        End Get
        Set
            Me.emptySpaceField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property emptySpaceSpecified() As Boolean
        Get
            Return Me.emptySpaceFieldSpecified
        End Get
        Set
            Me.emptySpaceFieldSpecified = value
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
    ''' Integer height, gated by heightSpecified.
    ''' </summary>
    Public Property height() As Integer
        Get
            Return Me.heightField
        End Get
        Set
            Me.heightField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property heightSpecified() As Boolean
        Get
            Return Me.heightFieldSpecified
        End Get
        Set
            Me.heightFieldSpecified = value
        End Set
    End Property

    Public Property page() As String
        Get
            Return Me.pageField
        End Get
        Set
            Me.pageField = value
        End Set
    End Property

    ''' <summary>
    ''' Nested complex element of type ReportChartComponentLayoutItem, omitted when Nothing.
    ''' </summary>
    Public Property reportChartComponent() As ReportChartComponentLayoutItem
        Get
            Return Me.reportChartComponentField
        End Get
        Set
            Me.reportChartComponentField = value
        End Set
    End Property

    Public Property scontrol() As String
        Get
            Return Me.scontrolField
        End Get
        Set
            Me.scontrolField = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by showLabelSpecified.
    ''' </summary>
    Public Property showLabel() As Boolean
        Get
            Return Me.showLabelField
        End Get
        Set
            Me.showLabelField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property showLabelSpecified() As Boolean
        Get
            Return Me.showLabelFieldSpecified
        End Get
        Set
            Me.showLabelFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by showScrollbarsSpecified.
    ''' </summary>
    Public Property showScrollbars() As Boolean
        Get
            Return Me.showScrollbarsField
        End Get
        Set
            Me.showScrollbarsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property showScrollbarsSpecified() As Boolean
        Get
            Return Me.showScrollbarsFieldSpecified
        End Get
        Set
            Me.showScrollbarsFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' String width with no Specified flag. Nothing omits it, while an empty string writes an empty
    ''' element.
    ''' </summary>
    Public Property width() As String
        Get
            Return Me.widthField
        End Get
        Set
            Me.widthField = value
        End Set
    End Property
End Class

''' <summary>
''' Settings for an embedded analytics asset inside a LayoutItem. Strings are omitted when Nothing,
''' height and four Booleans are gated by Specified flags, and width is plain text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class AnalyticsCloudComponentLayoutItem

    Private assetTypeField As String

    Private devNameField As String

    Private errorField As String

    Private filterField As String

    Private heightField As Integer

    Private heightFieldSpecified As Boolean

    Private hideOnErrorField As Boolean

    Private hideOnErrorFieldSpecified As Boolean

    Private showHeaderField As Boolean

    Private showHeaderFieldSpecified As Boolean

    Private showSharingField As Boolean

    Private showSharingFieldSpecified As Boolean

    Private showTitleField As Boolean

    Private showTitleFieldSpecified As Boolean

    Private widthField As String

    Public Property assetType() As String
        Get
            Return Me.assetTypeField
        End Get
        Set
            Me.assetTypeField = value
        End Set
    End Property

    Public Property devName() As String
        Get
            Return Me.devNameField
        End Get
        Set
            Me.devNameField = value
        End Set
    End Property

    ''' <summary>
    ''' Brackets escape the VB keyword Error. The XML element name is still error, since the
    ''' serializer uses the identifier without the brackets.
    ''' </summary>
    Public Property [error]() As String
        Get
            Return Me.errorField
        End Get
        Set
            Me.errorField = value
        End Set
    End Property

    Public Property filter() As String
        Get
            Return Me.filterField
        End Get
        Set
            Me.filterField = value
        End Set
    End Property

    ''' <summary>
    ''' Integer height, gated by heightSpecified. Its type differs from width, which is a String in
    ''' this class.
    ''' </summary>
    Public Property height() As Integer
        Get
            Return Me.heightField
        End Get
        Set
            Me.heightField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property heightSpecified() As Boolean
        Get
            Return Me.heightFieldSpecified
        End Get
        Set
            Me.heightFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by hideOnErrorSpecified.
    ''' </summary>
    Public Property hideOnError() As Boolean
        Get
            Return Me.hideOnErrorField
        End Get
        Set
            Me.hideOnErrorField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property hideOnErrorSpecified() As Boolean
        Get
            Return Me.hideOnErrorFieldSpecified
        End Get
        Set
            Me.hideOnErrorFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by showHeaderSpecified.
    ''' </summary>
    Public Property showHeader() As Boolean
        Get
            Return Me.showHeaderField
        End Get
        Set
            Me.showHeaderField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property showHeaderSpecified() As Boolean
        Get
            Return Me.showHeaderFieldSpecified
        End Get
        Set
            Me.showHeaderFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by showSharingSpecified.
    ''' </summary>
    Public Property showSharing() As Boolean
        Get
            Return Me.showSharingField
        End Get
        Set
            Me.showSharingField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property showSharingSpecified() As Boolean
        Get
            Return Me.showSharingFieldSpecified
        End Get
        Set
            Me.showSharingFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Boolean element gated by showTitleSpecified.
    ''' </summary>
    Public Property showTitle() As Boolean
        Get
            Return Me.showTitleField
        End Get
        Set
            Me.showTitleField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property showTitleSpecified() As Boolean
        Get
            Return Me.showTitleFieldSpecified
        End Get
        Set
            Me.showTitleFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' String width, written only when not Nothing. It is the last member, so it is the final
    ''' element of this type's output.
    ''' </summary>
    Public Property width() As String
        Get
            Return Me.widthField
        End Get
        Set
            Me.widthField = value
        End Set
    End Property
End Class

End Namespace
