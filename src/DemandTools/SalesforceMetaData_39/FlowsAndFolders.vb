' Declares the data classes that stand for elements of the Salesforce metadata SOAP namespace, so
' that XmlSerializer can turn them into XML and back. They cover forecast and quota settings,
' folders, flow definitions and categories, and the pieces a flow is built from. Each class only
' keeps values in private backing fields behind plain get/set properties, with no checks or
' conversions, so whoever fills them decides whether the data is valid. Optional value-type
' members are paired with an XmlIgnore'd ...Specified flag that the serializer reads: the value is
' written only when the flag is True, and reading sets the flag when the element is present.
' Polymorphism is declared with XmlInclude on Folder and FlowBaseElement, so instances of listed
' subclasses can sit in base-typed slots and still round-trip as their own type.
Namespace SalesforceMetaData_39

    ''' <summary>
    ''' None of the three members has a ...Specified partner, so XmlSerializer always writes all
    ''' three. An untouched instance therefore serializes beginning and displaying as 0 and
    ''' periodType as the enum member whose value is zero, instead of leaving them out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ForecastRangeSettings

        Private beginningField As Integer

        Private displayingField As Integer

        Private periodTypeField As PeriodTypes

        ''' <summary>
        ''' There is no range check, so a negative or oversized Integer is stored and written as is;
        ''' limits are left to the receiving service.
        ''' </summary>
        Public Property beginning() As Integer
            Get
                Return Me.beginningField
            End Get
            Set(value As Integer)
                Me.beginningField = value
            End Set
        End Property

        Public Property displaying() As Integer
            Get
                Return Me.displayingField
            End Get
            Set(value As Integer)
                Me.displayingField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer writes this enum as the member's name. When reading, text that matches no
        ''' member of PeriodTypes makes Deserialize throw an InvalidOperationException instead of
        ''' falling back to a default.
        ''' </summary>
        Public Property periodType() As PeriodTypes
            Get
                Return Me.periodTypeField
            End Get
            Set(value As PeriodTypes)
                Me.periodTypeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Pairs a field identifier with a display label as two plain strings. XmlSerializer leaves a
    ''' Nothing string out of the output, because no IsNullable is set, and writes an empty string
    ''' as an empty element, so Nothing and "" give different XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class OpportunityListFieldsLabelMapping

        Private fieldField As String

        Private labelField As String

        ''' <summary>
        ''' The XML element name comes from the property name, so renaming this property also
        ''' renames the element and breaks documents that use the old name.
        ''' </summary>
        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set(value As String)
                Me.fieldField = value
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
    End Class

    ''' <summary>
    ''' showQuotas has no Specified flag, so it is always written. A newly created instance sends an
    ''' explicit false, which the receiver cannot tell apart from a false that was set on purpose.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class QuotasSettings

        Private showQuotasField As Boolean

        Public Property showQuotas() As Boolean
            Get
                Return Me.showQuotasField
            End Get
            Set(value As Boolean)
                Me.showQuotasField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The XmlInclude entries name the four subclasses below, so an instance of one of them placed
    ''' where a Folder is expected is written with an xsi:type giving its own type and read back as
    ''' that subclass. A new subclass that is not listed here makes the serializer throw when it
    ''' meets one. Members of the Metadata base are written before the ones declared here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ReportFolder)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EmailFolder)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DocumentFolder)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DashboardFolder))>  _
    Public Class Folder
        Inherits Metadata

        ''' <summary>
        ''' Paired with accessTypeFieldSpecified; a value stored here reaches the XML only when that
        ''' flag is True.
        ''' </summary>
        Private accessTypeField As FolderAccessTypes

        Private accessTypeFieldSpecified As Boolean

        ''' <summary>
        ''' A Nothing array and an empty array both produce no folderShares elements, so after a
        ''' round trip an empty array comes back as Nothing.
        ''' </summary>
        Private folderSharesField() As FolderShare

        Private nameField As String

        ''' <summary>
        ''' Like accessTypeField, this enum is written only when publicFolderAccessFieldSpecified is
        ''' True; otherwise the element is left out whatever value is stored here.
        ''' </summary>
        Private publicFolderAccessField As PublicFolderAccess

        Private publicFolderAccessFieldSpecified As Boolean

        ''' <summary>
        ''' A reference-typed member with no Specified flag: Nothing leaves the element out, and any
        ''' non-null instance is written with its own members.
        ''' </summary>
        Private sharedToField As SharedTo

        ''' <summary>
        ''' The setter does not touch accessTypeSpecified, so code that assigns a value must also
        ''' set that flag to True for the value to be serialized.
        ''' </summary>
        Public Property accessType() As FolderAccessTypes
            Get
                Return Me.accessTypeField
            End Get
            Set(value As FolderAccessTypes)
                Me.accessTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer links it to accessType
        ''' through the name pattern memberSpecified, so renaming either property breaks the link,
        ''' and the value is then always written or never written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property accessTypeSpecified() As Boolean
            Get
                Return Me.accessTypeFieldSpecified
            End Get
            Set(value As Boolean)
                Me.accessTypeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' With XmlElementAttribute on an array, each FolderShare is written as its own sibling
        ''' folderShares element without a wrapping element. For example, an array of two shares
        ''' gives two consecutive folderShares elements, and reading collects repeated elements into
        ''' a new array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("folderShares")>
        Public Property folderShares() As FolderShare()
            Get
                Return Me.folderSharesField
            End Get
            Set(value As FolderShare())
                Me.folderSharesField = value
            End Set
        End Property

        ''' <summary>
        ''' A Nothing name is left out of the output. Nothing here checks that the name is unique or
        ''' non-empty.
        ''' </summary>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(value As String)
                Me.nameField = value
            End Set
        End Property

        ''' <summary>
        ''' The setter does not raise publicFolderAccessSpecified, so set it as well or the value is
        ''' dropped when writing.
        ''' </summary>
        Public Property publicFolderAccess() As PublicFolderAccess
            Get
                Return Me.publicFolderAccessField
            End Get
            Set(value As PublicFolderAccess)
                Me.publicFolderAccessField = value
            End Set
        End Property

        ''' <summary>
        ''' Set to True by the serializer when a publicFolderAccess element was read. A False after
        ''' reading means the element was absent, not that it held the enum's zero value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property publicFolderAccessSpecified() As Boolean
            Get
                Return Me.publicFolderAccessFieldSpecified
            End Get
            Set(value As Boolean)
                Me.publicFolderAccessFieldSpecified = value
            End Set
        End Property

        Public Property sharedTo() As SharedTo
            Get
                Return Me.sharedToField
            End Get
            Set(value As SharedTo)
                Me.sharedToField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds no members; it exists so that an instance carries its own type name in xsi:type and is
    ''' recognised through the XmlInclude list on Folder. It otherwise behaves exactly like Folder.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ReportFolder
        Inherits Folder

    End Class

    ''' <summary>
    ''' No members of its own; serializes like Folder but is tagged with its own type name when it
    ''' sits in a Folder-typed slot.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class EmailFolder
        Inherits Folder

    End Class

    ''' <summary>
    ''' Same pattern as the other empty Folder subclasses: the only difference from Folder is the
    ''' type name written and matched by the serializer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DocumentFolder
        Inherits Folder

    End Class

    ''' <summary>
    ''' Last of the empty Folder subclasses; removing it from the XmlInclude list on Folder would
    ''' make polymorphic serialization of its instances fail.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DashboardFolder
        Inherits Folder

    End Class

    ''' <summary>
    ''' Carries flow-level settings as metadata separate from the Flow body: an optional active
    ''' version number plus descriptive text. Only activeVersionNumber is a value type, so it is the
    ''' only member that needs a Specified flag to be left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowDefinition
        Inherits Metadata

        Private activeVersionNumberField As Integer

        ''' <summary>
        ''' Lets "no active version" be expressed without relying on the number 0. If the flag is
        ''' False, nothing is written, whatever the Integer holds.
        ''' </summary>
        Private activeVersionNumberFieldSpecified As Boolean

        Private descriptionField As String

        Private masterLabelField As String

        ''' <summary>
        ''' Worked example: setting activeVersionNumber to 3 and leaving
        ''' activeVersionNumberSpecified False writes no element. Setting the flag True writes an
        ''' activeVersionNumber element with text 3.
        ''' </summary>
        Public Property activeVersionNumber() As Integer
            Get
                Return Me.activeVersionNumberField
            End Get
            Set(value As Integer)
                Me.activeVersionNumberField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property activeVersionNumberSpecified() As Boolean
            Get
                Return Me.activeVersionNumberFieldSpecified
            End Get
            Set(value As Boolean)
                Me.activeVersionNumberFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A Nothing description is left out; text is written with XML escaping applied by the
        ''' serializer, so markup characters in the string are safe to store here.
        ''' </summary>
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
    End Class

    ''' <summary>
    ''' Groups flows by listing them in flowCategoryItems, each entry naming a flow by string. The
    ''' category holds only those names, not the Flow objects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowCategory
        Inherits Metadata

        Private descriptionField As String

        ''' <summary>
        ''' Nothing is enforced about duplicates or order; entries are written in array order and
        ''' read back in document order.
        ''' </summary>
        Private flowCategoryItemsField() As FlowCategoryItems

        Private masterLabelField As String

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' Each FlowCategoryItems becomes a separate sibling flowCategoryItems element with no
        ''' wrapper. A category with no items leaves this property Nothing after reading, not an
        ''' empty array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("flowCategoryItems")>
        Public Property flowCategoryItems() As FlowCategoryItems()
            Get
                Return Me.flowCategoryItemsField
            End Get
            Set(value As FlowCategoryItems())
                Me.flowCategoryItemsField = value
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
    End Class

    ''' <summary>
    ''' Holds one flow name as plain text. Nothing here checks that the name matches an existing
    ''' Flow.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowCategoryItems

        Private flowField As String

        Public Property flow() As String
            Get
                Return Me.flowField
            End Get
            Set(value As String)
                Me.flowField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Most members are arrays of flow element types, each tagged with XmlElementAttribute so that
    ''' its items appear as repeated sibling elements. For any array element the document does not
    ''' contain, the property stays Nothing after reading, so code that walks a Flow must null-check
    ''' each array before iterating. Elements point to each other by name strings, such as
    ''' startElementReference and connector targets, not by object references.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Flow
        Inherits Metadata

        Private actionCallsField() As FlowActionCall

        Private apexPluginCallsField() As FlowApexPluginCall

        Private assignmentsField() As FlowAssignment

        Private choicesField() As FlowChoice

        Private constantsField() As FlowConstant

        Private decisionsField() As FlowDecision

        Private descriptionField As String

        Private dynamicChoiceSetsField() As FlowDynamicChoiceSet

        Private formulasField() As FlowFormula

        Private interviewLabelField As String

        Private labelField As String

        Private loopsField() As FlowLoop

        ''' <summary>
        ''' Flow declares its own processMetadataValues because it inherits Metadata, not
        ''' FlowBaseElement, which carries the same member for the node types.
        ''' </summary>
        Private processMetadataValuesField() As FlowMetadataValue

        ''' <summary>
        ''' Written only when processTypeFieldSpecified is True; left alone, the enum's zero value
        ''' is never sent.
        ''' </summary>
        Private processTypeField As FlowProcessType

        Private processTypeFieldSpecified As Boolean

        Private recordCreatesField() As FlowRecordCreate

        Private recordDeletesField() As FlowRecordDelete

        Private recordLookupsField() As FlowRecordLookup

        Private recordUpdatesField() As FlowRecordUpdate

        Private screensField() As FlowScreen

        Private stagesField() As FlowStage

        ''' <summary>
        ''' Names the element where the flow begins. It is a plain string, so renaming an element
        ''' without updating this value leaves a name that matches no element, and nothing here
        ''' detects it.
        ''' </summary>
        Private startElementReferenceField As String

        Private stepsField() As FlowStep

        Private subflowsField() As FlowSubflow

        Private textTemplatesField() As FlowTextTemplate

        Private variablesField() As FlowVariable

        Private waitsField() As FlowWait

        ''' <summary>
        ''' Example: an array of two FlowActionCall objects is written as two consecutive
        ''' actionCalls elements, each holding one call's members. Elements of other kinds are
        ''' written under their own names, such as assignments and decisions.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("actionCalls")>
        Public Property actionCalls() As FlowActionCall()
            Get
                Return Me.actionCallsField
            End Get
            Set(value As FlowActionCall())
                Me.actionCallsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("apexPluginCalls")>
        Public Property apexPluginCalls() As FlowApexPluginCall()
            Get
                Return Me.apexPluginCallsField
            End Get
            Set(value As FlowApexPluginCall())
                Me.apexPluginCallsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("assignments")>
        Public Property assignments() As FlowAssignment()
            Get
                Return Me.assignmentsField
            End Get
            Set(value As FlowAssignment())
                Me.assignmentsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("choices")>
        Public Property choices() As FlowChoice()
            Get
                Return Me.choicesField
            End Get
            Set(value As FlowChoice())
                Me.choicesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("constants")>
        Public Property constants() As FlowConstant()
            Get
                Return Me.constantsField
            End Get
            Set(value As FlowConstant())
                Me.constantsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("decisions")>
        Public Property decisions() As FlowDecision()
            Get
                Return Me.decisionsField
            End Get
            Set(value As FlowDecision())
                Me.decisionsField = value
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

        <System.Xml.Serialization.XmlElementAttribute("dynamicChoiceSets")>
        Public Property dynamicChoiceSets() As FlowDynamicChoiceSet()
            Get
                Return Me.dynamicChoiceSetsField
            End Get
            Set(value As FlowDynamicChoiceSet())
                Me.dynamicChoiceSetsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("formulas")>
        Public Property formulas() As FlowFormula()
            Get
                Return Me.formulasField
            End Get
            Set(value As FlowFormula())
                Me.formulasField = value
            End Set
        End Property

        Public Property interviewLabel() As String
            Get
                Return Me.interviewLabelField
            End Get
            Set(value As String)
                Me.interviewLabelField = value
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

        <System.Xml.Serialization.XmlElementAttribute("loops")>
        Public Property loops() As FlowLoop()
            Get
                Return Me.loopsField
            End Get
            Set(value As FlowLoop())
                Me.loopsField = value
            End Set
        End Property

        ''' <summary>
        ''' Separate from the processMetadataValues inherited by node types; this array belongs to
        ''' the flow as a whole.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("processMetadataValues")>
        Public Property processMetadataValues() As FlowMetadataValue()
            Get
                Return Me.processMetadataValuesField
            End Get
            Set(value As FlowMetadataValue())
                Me.processMetadataValuesField = value
            End Set
        End Property

        Public Property processType() As FlowProcessType
            Get
                Return Me.processTypeField
            End Get
            Set(value As FlowProcessType)
                Me.processTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be set to True along with processType for the type to be serialized; reading sets
        ''' it only if a processType element was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property processTypeSpecified() As Boolean
            Get
                Return Me.processTypeFieldSpecified
            End Get
            Set(value As Boolean)
                Me.processTypeFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("recordCreates")>
        Public Property recordCreates() As FlowRecordCreate()
            Get
                Return Me.recordCreatesField
            End Get
            Set(value As FlowRecordCreate())
                Me.recordCreatesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("recordDeletes")>
        Public Property recordDeletes() As FlowRecordDelete()
            Get
                Return Me.recordDeletesField
            End Get
            Set(value As FlowRecordDelete())
                Me.recordDeletesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("recordLookups")>
        Public Property recordLookups() As FlowRecordLookup()
            Get
                Return Me.recordLookupsField
            End Get
            Set(value As FlowRecordLookup())
                Me.recordLookupsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("recordUpdates")>
        Public Property recordUpdates() As FlowRecordUpdate()
            Get
                Return Me.recordUpdatesField
            End Get
            Set(value As FlowRecordUpdate())
                Me.recordUpdatesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("screens")>
        Public Property screens() As FlowScreen()
            Get
                Return Me.screensField
            End Get
            Set(value As FlowScreen())
                Me.screensField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("stages")>
        Public Property stages() As FlowStage()
            Get
                Return Me.stagesField
            End Get
            Set(value As FlowStage())
                Me.stagesField = value
            End Set
        End Property

        ''' <summary>
        ''' A Nothing value leaves the element out. The serializer does not check that the name
        ''' refers to one of the elements held in the arrays of this class.
        ''' </summary>
        Public Property startElementReference() As String
            Get
                Return Me.startElementReferenceField
            End Get
            Set(value As String)
                Me.startElementReferenceField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("steps")>
        Public Property steps() As FlowStep()
            Get
                Return Me.stepsField
            End Get
            Set(value As FlowStep())
                Me.stepsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("subflows")>
        Public Property subflows() As FlowSubflow()
            Get
                Return Me.subflowsField
            End Get
            Set(value As FlowSubflow())
                Me.subflowsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("textTemplates")>
        Public Property textTemplates() As FlowTextTemplate()
            Get
                Return Me.textTemplatesField
            End Get
            Set(value As FlowTextTemplate())
                Me.textTemplatesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("variables")>
        Public Property variables() As FlowVariable()
            Get
                Return Me.variablesField
            End Get
            Set(value As FlowVariable())
                Me.variablesField = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other arrays, this getter returns the stored array itself, so changing its
        ''' items changes this Flow directly.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("waits")>
        Public Property waits() As FlowWait()
            Get
                Return Me.waitsField
            End Get
            Set(value As FlowWait())
                Me.waitsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one action call in a flow: which action to run, its parameters, and where control
    ''' goes next on success (connector) or on error (faultConnector). It derives from FlowNode, so
    ''' members from that chain are written before these.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowActionCall
        Inherits FlowNode

        Private actionNameField As String

        ''' <summary>
        ''' No Specified flag, so the action type is always written; if it is never set, the enum's
        ''' zero value is sent.
        ''' </summary>
        Private actionTypeField As InvocableActionType

        Private connectorField As FlowConnector

        Private faultConnectorField As FlowConnector

        Private inputParametersField() As FlowActionCallInputParameter

        Private outputParametersField() As FlowActionCallOutputParameter

        Public Property actionName() As String
            Get
                Return Me.actionNameField
            End Get
            Set(value As String)
                Me.actionNameField = value
            End Set
        End Property

        Public Property actionType() As InvocableActionType
            Get
                Return Me.actionTypeField
            End Get
            Set(value As InvocableActionType)
                Me.actionTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' A FlowConnector that names the next element by string; Nothing leaves the element out,
        ''' which gives the call no successor.
        ''' </summary>
        Public Property connector() As FlowConnector
            Get
                Return Me.connectorField
            End Get
            Set(value As FlowConnector)
                Me.connectorField = value
            End Set
        End Property

        ''' <summary>
        ''' Written under its own element name, separate from connector. Both use the same
        ''' FlowConnector type and are told apart only by the property they sit in.
        ''' </summary>
        Public Property faultConnector() As FlowConnector
            Get
                Return Me.faultConnectorField
            End Get
            Set(value As FlowConnector)
                Me.faultConnectorField = value
            End Set
        End Property

        ''' <summary>
        ''' Each input parameter becomes its own inputParameters element; a call with no parameters
        ''' reads back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("inputParameters")>
        Public Property inputParameters() As FlowActionCallInputParameter()
            Get
                Return Me.inputParametersField
            End Get
            Set(value As FlowActionCallInputParameter())
                Me.inputParametersField = value
            End Set
        End Property

        ''' <summary>
        ''' Handled the same way as inputParameters, with repeated outputParameters elements and
        ''' Nothing when none are present.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("outputParameters")>
        Public Property outputParameters() As FlowActionCallOutputParameter()
            Get
                Return Me.outputParametersField
            End Get
            Set(value As FlowActionCallOutputParameter())
                Me.outputParametersField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Links one flow element to another by name through targetReference. Because it derives from
    ''' FlowBaseElement, a connector can also carry processMetadataValues.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowConnector
        Inherits FlowBaseElement

        ''' <summary>
        ''' Plain text that should match the name of another element in the same Flow; nothing here
        ''' resolves or checks it.
        ''' </summary>
        Private targetReferenceField As String

        Public Property targetReference() As String
            Get
                Return Me.targetReferenceField
            End Get
            Set(value As String)
                Me.targetReferenceField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Root of the flow element types. The long XmlInclude list tells XmlSerializer which
    ''' subclasses may appear in a FlowBaseElement-typed slot, including deeper descendants such as
    ''' FlowActionCall, which is reached through FlowNode. A new subclass used polymorphically has
    ''' to be added here, or serialization throws for it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowChoiceUserInput)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowWaitEventOutputParameter)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowWaitEventInputParameter)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowSubflowOutputAssignment)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowSubflowInputAssignment)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowScreenRuleAction)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowScreenRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowScreenFieldOutputParameter)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowScreenFieldInputParameter)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowOutputFieldAssignment)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowRecordFilter)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowInputFieldAssignment)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowCondition)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowAssignmentItem)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowApexPluginCallOutputParameter)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowApexPluginCallInputParameter)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowActionCallOutputParameter)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowActionCallInputParameter)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowConnector)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowElement)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowVariable)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowTextTemplate)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowStage)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowFormula)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowDynamicChoiceSet)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowConstant)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowChoice)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowWaitEvent)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowScreenField)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowNode)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowWait)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowSubflow)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowStep)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowScreen)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowRecordUpdate)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowRecordLookup)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowRecordDelete)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowRecordCreate)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowLoop)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowDecision)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowAssignment)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowApexPluginCall)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowActionCall))>  _
    Public Class FlowBaseElement

        ''' <summary>
        ''' Shared by every subclass, so each flow element can carry its own list of name/value
        ''' metadata in addition to its specific members.
        ''' </summary>
        Private processMetadataValuesField() As FlowMetadataValue

        ''' <summary>
        ''' Written as repeated processMetadataValues elements before the subclass's own members,
        ''' since XmlSerializer writes base-class members first.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("processMetadataValues")>
        Public Property processMetadataValues() As FlowMetadataValue()
            Get
                Return Me.processMetadataValuesField
            End Get
            Set(value As FlowMetadataValue())
                Me.processMetadataValuesField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A name/value pair whose value can be a literal of several kinds or a reference to another
    ''' element, as held by FlowElementReferenceOrValue.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowMetadataValue

        ''' <summary>
        ''' A Nothing name is left out; duplicate names within one array are neither checked nor
        ''' merged.
        ''' </summary>
        Private nameField As String

        Private valueField As FlowElementReferenceOrValue

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(value As String)
                Me.nameField = value
            End Set
        End Property

        Public Property value() As FlowElementReferenceOrValue
            Get
                Return Me.valueField
            End Get
            Set(value As FlowElementReferenceOrValue)
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One container for every value kind used in flows: boolean, date-time, date, number, string,
    ''' or a reference to another element. Nothing here makes sure that only one kind is set, so if
    ''' a caller fills several, all of them are written. Value-type kinds use Specified flags; the
    ''' two strings rely on Nothing to be left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowElementReferenceOrValue

        ''' <summary>
        ''' Nullable plus a Specified flag plus IsNullable gives three outcomes. With the flag False
        ''' the element is left out; with the flag True and Nothing stored it is written with
        ''' xsi:nil="true"; with the flag True and True stored it is written as true.
        ''' </summary>
        Private booleanValueField As Nullable(Of Boolean)

        Private booleanValueFieldSpecified As Boolean

        ''' <summary>
        ''' Written in full xs:dateTime form, time of day included, and only when
        ''' dateTimeValueFieldSpecified is True.
        ''' </summary>
        Private dateTimeValueField As Date

        Private dateTimeValueFieldSpecified As Boolean

        Private dateValueField As Date

        Private dateValueFieldSpecified As Boolean

        Private elementReferenceField As String

        Private numberValueField As Nullable(Of Double)

        Private numberValueFieldSpecified As Boolean

        Private stringValueField As String

        ''' <summary>
        ''' IsNullable makes a Nothing value appear as an explicit nil element rather than
        ''' vanishing, but only when booleanValueSpecified is also True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>
        Public Property booleanValue() As Nullable(Of Boolean)
            Get
                Return Me.booleanValueField
            End Get
            Set(value As Nullable(Of Boolean))
                Me.booleanValueField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True for booleanValue to reach the XML at all, even if booleanValue holds
        ''' Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property booleanValueSpecified() As Boolean
            Get
                Return Me.booleanValueFieldSpecified
            End Get
            Set(value As Boolean)
                Me.booleanValueFieldSpecified = value
            End Set
        End Property

        Public Property dateTimeValue() As Date
            Get
                Return Me.dateTimeValueField
            End Get
            Set(value As Date)
                Me.dateTimeValueField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dateTimeValueSpecified() As Boolean
            Get
                Return Me.dateTimeValueFieldSpecified
            End Get
            Set(value As Boolean)
                Me.dateTimeValueFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' DataType "date" makes the serializer write only the calendar date. A value that carries
        ''' a time of day loses it when written and reads back at midnight, so round-tripping
        ''' through dateValue drops the time.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property dateValue() As Date
            Get
                Return Me.dateValueField
            End Get
            Set(value As Date)
                Me.dateValueField = value
            End Set
        End Property

        ''' <summary>
        ''' Without this flag the default Date value would never be written, so a date-only value is
        ''' sent only when this is set to True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dateValueSpecified() As Boolean
            Get
                Return Me.dateValueFieldSpecified
            End Get
            Set(value As Boolean)
                Me.dateValueFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Names another flow element whose value is used at run time. It is written as plain text
        ''' and not checked against the Flow.
        ''' </summary>
        Public Property elementReference() As String
            Get
                Return Me.elementReferenceField
            End Get
            Set(value As String)
                Me.elementReferenceField = value
            End Set
        End Property

        ''' <summary>
        ''' Same three-way behaviour as booleanValue: left out, nil, or a number, depending on
        ''' numberValueSpecified and whether a value is stored. Double is binary floating point, so
        ''' decimal inputs such as 0.1 are held as the nearest Double.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>
        Public Property numberValue() As Nullable(Of Double)
            Get
                Return Me.numberValueField
            End Get
            Set(value As Nullable(Of Double))
                Me.numberValueField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property numberValueSpecified() As Boolean
            Get
                Return Me.numberValueFieldSpecified
            End Get
            Set(value As Boolean)
                Me.numberValueFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A Nothing string is left out, while an empty string is written as an empty element; the
        ''' two read back differently.
        ''' </summary>
        Public Property stringValue() As String
            Get
                Return Me.stringValueField
            End Get
            Set(value As String)
                Me.stringValueField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Settings for a choice that asks the user for input: whether an answer is required, the
    ''' prompt text, and an optional validation rule.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowChoiceUserInput
        Inherits FlowBaseElement

        Private isRequiredField As Boolean

        ''' <summary>
        ''' isRequired is written only when this flag is True; otherwise the receiver sees no
        ''' isRequired element, even if isRequired holds True.
        ''' </summary>
        Private isRequiredFieldSpecified As Boolean

        Private promptTextField As String

        ''' <summary>
        ''' Nothing leaves the validation rule out; an instance is written with both of its strings.
        ''' </summary>
        Private validationRuleField As FlowInputValidationRule

        Public Property isRequired() As Boolean
            Get
                Return Me.isRequiredField
            End Get
            Set(value As Boolean)
                Me.isRequiredField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property isRequiredSpecified() As Boolean
            Get
                Return Me.isRequiredFieldSpecified
            End Get
            Set(value As Boolean)
                Me.isRequiredFieldSpecified = value
            End Set
        End Property

        Public Property promptText() As String
            Get
                Return Me.promptTextField
            End Get
            Set(value As String)
                Me.promptTextField = value
            End Set
        End Property

        Public Property validationRule() As FlowInputValidationRule
            Get
                Return Me.validationRuleField
            End Get
            Set(value As FlowInputValidationRule)
                Me.validationRuleField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Keeps a formula expression and the message to show when it fails. Both are strings passed
    ''' through verbatim; the formula is not parsed or evaluated here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowInputValidationRule

        Private errorMessageField As String

        Private formulaExpressionField As String

        Public Property errorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set(value As String)
                Me.errorMessageField = value
            End Set
        End Property

        Public Property formulaExpression() As String
            Get
                Return Me.formulaExpressionField
            End Get
            Set(value As String)
                Me.formulaExpressionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Maps a named output of a wait event to the element that receives it, both given as names. It
    ''' is the output-side counterpart of FlowWaitEventInputParameter, which holds a value instead
    ''' of a target.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowWaitEventOutputParameter
        Inherits FlowBaseElement

        ''' <summary>
        ''' Names the flow element that receives the output; it is not resolved or checked here.
        ''' </summary>
        Private assignToReferenceField As String

        Private nameField As String

        Public Property assignToReference() As String
            Get
                Return Me.assignToReferenceField
            End Get
            Set(value As String)
                Me.assignToReferenceField = value
            End Set
        End Property

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(value As String)
                Me.nameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Supplies a named input to a wait event. The value is a FlowElementReferenceOrValue, so it
    ''' can be a literal or a reference, with that class's Specified rules applying to the literal
    ''' kinds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowWaitEventInputParameter
        Inherits FlowBaseElement

        Private nameField As String

        Private valueField As FlowElementReferenceOrValue

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(value As String)
                Me.nameField = value
            End Set
        End Property

        Public Property value() As FlowElementReferenceOrValue
            Get
                Return Me.valueField
            End Get
            Set(value As FlowElementReferenceOrValue)
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same shape as FlowWaitEventOutputParameter: a subflow output name and the element that
    ''' receives it, both plain strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowSubflowOutputAssignment
        Inherits FlowBaseElement

        Private assignToReferenceField As String

        Private nameField As String

        Public Property assignToReference() As String
            Get
                Return Me.assignToReferenceField
            End Get
            Set(value As String)
                Me.assignToReferenceField = value
            End Set
        End Property

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(value As String)
                Me.nameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Passes a named input into a subflow, with the value held as either a literal or a reference
    ''' to another element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowSubflowInputAssignment
        Inherits FlowBaseElement

        Private nameField As String

        Private valueField As FlowElementReferenceOrValue

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(value As String)
                Me.nameField = value
            End Set
        End Property

        Public Property value() As FlowElementReferenceOrValue
            Get
                Return Me.valueField
            End Get
            Set(value As FlowElementReferenceOrValue)
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One action of a screen rule: the field it affects (fieldReference), the attribute to change,
    ''' and the value to apply. All three are optional in the XML, and Nothing leaves the element
    ''' out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowScreenRuleAction
        Inherits FlowBaseElement

        ''' <summary>
        ''' Free text with no check here against the attributes that a screen field supports.
        ''' </summary>
        Private attributeField As String

        Private fieldReferenceField As String

        Private valueField As FlowElementReferenceOrValue

        Public Property attribute() As String
            Get
                Return Me.attributeField
            End Get
            Set(value As String)
                Me.attributeField = value
            End Set
        End Property

        Public Property fieldReference() As String
            Get
                Return Me.fieldReferenceField
            End Get
            Set(value As String)
                Me.fieldReferenceField = value
            End Set
        End Property

        ''' <summary>
        ''' Uses the shared value container, so the same Specified and nil rules govern which value
        ''' kind is actually written.
        ''' </summary>
        Public Property value() As FlowElementReferenceOrValue
            Get
                Return Me.valueField
            End Get
            Set(value As FlowElementReferenceOrValue)
                Me.valueField = value
            End Set
        End Property
    End Class

End Namespace
