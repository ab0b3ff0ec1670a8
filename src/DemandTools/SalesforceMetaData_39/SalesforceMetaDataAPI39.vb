' Holds the data classes that an XmlSerializer maps to and from elements in the metadata SOAP
' namespace. They cover translation bundles, transaction security policies, topic settings and
' territory configuration. Every property reads or writes one private backing field with no
' checks, so the attributes decide the shape of the XML. Top-level records inherit Metadata and
' reach nested types through class-typed or array-typed properties, for example Translations to
' FlowDefinitionTranslation to FlowTranslation to FlowScreenTranslation to
' FlowScreenFieldTranslation. A value-type member either pairs with an XmlIgnore'd Specified flag
' that decides whether it is written, or is always written with its current value. Instances share
' no state, and no call order is required.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39

    ''' <summary>
    ''' Collects translation entries for several kinds of components, one array per kind. Each array
    ''' property carries an XmlElement name, so its items are written as repeated sibling elements
    ''' directly under the record, with no wrapping list element, and are read back from such runs.
    ''' The class attributes put each element in the metadata namespace, allow runtime serialization
    ''' of the private fields, and make the debugger step over the accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Translations
        Inherits Metadata

        ''' <summary>
        ''' Each backing array starts as Nothing. While it is Nothing the serializer writes nothing
        ''' for that kind. After reading a document without matching elements the array may still be
        ''' Nothing, so loops over any of these properties need a Nothing check first.
        ''' </summary>
        Private customApplicationsField() As CustomApplicationTranslation

        Private customDataTypeTranslationsField() As CustomDataTypeTranslation

        Private customLabelsField() As CustomLabelTranslation

        Private customPageWebLinksField() As CustomPageWebLinkTranslation

        Private customTabsField() As CustomTabTranslation

        Private flowDefinitionsField() As FlowDefinitionTranslation

        Private quickActionsField() As GlobalQuickActionTranslation

        Private reportTypesField() As ReportTypeTranslation

        Private scontrolsField() As ScontrolTranslation

        ''' <summary>
        ''' Items are emitted in array order, each as a customApplications element. A zero-length
        ''' array also produces no elements, so in the XML it looks the same as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("customApplications")>  _
        Public Property customApplications() As CustomApplicationTranslation()
            Get
                ' Hands back the stored array itself, not a copy, so writing into the returned
                ' array changes this record.
                Return Me.customApplicationsField
            End Get
            Set
                ' Stores the caller's array reference without checks, so later edits the caller
                ' makes to that array show up here. Assigning Nothing removes this kind from the
                ' output.
                Me.customApplicationsField = value
            End Set
        End Property

        ''' <summary>
        ''' The attribute text, not the property name, sets the element name. Renaming the property
        ''' alone therefore leaves the XML unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("customDataTypeTranslations")>  _
        Public Property customDataTypeTranslations() As CustomDataTypeTranslation()
            Get
                Return Me.customDataTypeTranslationsField
            End Get
            Set
                Me.customDataTypeTranslationsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("customLabels")>  _
        Public Property customLabels() As CustomLabelTranslation()
            Get
                Return Me.customLabelsField
            End Get
            Set
                Me.customLabelsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("customPageWebLinks")>  _
        Public Property customPageWebLinks() As CustomPageWebLinkTranslation()
            Get
                Return Me.customPageWebLinksField
            End Get
            Set
                Me.customPageWebLinksField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("customTabs")>  _
        Public Property customTabs() As CustomTabTranslation()
            Get
                Return Me.customTabsField
            End Get
            Set
                Me.customTabsField = value
            End Set
        End Property

        ''' <summary>
        ''' Each FlowDefinitionTranslation item opens the deepest branch of the tree: definition,
        ''' then flows, then choices, screens and stages, then screen fields and validation rules.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("flowDefinitions")>  _
        Public Property flowDefinitions() As FlowDefinitionTranslation()
            Get
                ' Returns the live array, so code that walks flow translations edits this record
                ' in place.
                Return Me.flowDefinitionsField
            End Get
            Set
                Me.flowDefinitionsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("quickActions")>  _
        Public Property quickActions() As GlobalQuickActionTranslation()
            Get
                Return Me.quickActionsField
            End Get
            Set
                Me.quickActionsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("reportTypes")>  _
        Public Property reportTypes() As ReportTypeTranslation()
            Get
                Return Me.reportTypesField
            End Get
            Set
                Me.reportTypesField = value
            End Set
        End Property

        ''' <summary>
        ''' No attribute in the class gives an Order. The written sequence therefore follows the
        ''' member order the serializer obtains by reflection, which here lists the kinds
        ''' alphabetically.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("scontrols")>  _
        Public Property scontrols() As ScontrolTranslation()
            Get
                Return Me.scontrolsField
            End Get
            Set
                Me.scontrolsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Pairs a component name with its translated label. Both are plain strings with no attribute,
    ''' so each is written as an element named after the property and skipped entirely when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomApplicationTranslation

        Private labelField As String

        ''' <summary>
        ''' No uniqueness is enforced, so duplicate names across Translations.customApplications are
        ''' serialized exactly as given.
        ''' </summary>
        Private nameField As String

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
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

    ''' <summary>
    ''' Translation record for a custom data type. The type is identified by customDataTypeName and
    ''' carries a translated description and label, plus one entry per component in the components
    ''' array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomDataTypeTranslation

        ''' <summary>
        ''' The only array member of this class. It stays Nothing until assigned, and while it is
        ''' Nothing serialization omits every components element.
        ''' </summary>
        Private componentsField() As CustomDataTypeComponentTranslation

        Private customDataTypeNameField As String

        Private descriptionField As String

        Private labelField As String

        <System.Xml.Serialization.XmlElementAttribute("components")>  _
        Public Property components() As CustomDataTypeComponentTranslation()
            Get
                ' Returns the same array instance that was last assigned, or Nothing.
                Return Me.componentsField
            End Get
            Set
                Me.componentsField = value
            End Set
        End Property

        Public Property customDataTypeName() As String
            Get
                Return Me.customDataTypeNameField
            End Get
            Set
                Me.customDataTypeNameField = value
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
    ''' Entry inside CustomDataTypeTranslation.components. It holds no reference to its parent, so
    ''' the containing array is the only link between a suffix and its data type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomDataTypeComponentTranslation

        ''' <summary>
        ''' Stored and written verbatim, with no trimming or format check on the suffix.
        ''' </summary>
        Private developerSuffixField As String

        Private labelField As String

        Public Property developerSuffix() As String
            Get
                Return Me.developerSuffixField
            End Get
            Set
                Me.developerSuffixField = value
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
    ''' Same name-and-label shape as CustomApplicationTranslation, but kept as a separate class, so
    ''' its XML type takes this class's name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomLabelTranslation

        Private labelField As String

        Private nameField As String

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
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

    ''' <summary>
    ''' Name-and-label pair for entries of Translations.customPageWebLinks. The setters accept any
    ''' string, including Nothing, which drops the element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomPageWebLinkTranslation

        Private labelField As String

        Private nameField As String

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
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

    ''' <summary>
    ''' Name-and-label pair listed under Translations.customTabs, serialized the same way as the
    ''' other pairs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomTabTranslation

        Private labelField As String

        Private nameField As String

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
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

    ''' <summary>
    ''' Translation of a flow definition: fullName and label identify and relabel it, and flows
    ''' holds the per-flow entries. The class does not inherit Metadata, so fullName is declared
    ''' here directly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowDefinitionTranslation

        ''' <summary>
        ''' Holds FlowTranslation items, each serialized as a flows element inside this definition's
        ''' element.
        ''' </summary>
        Private flowsField() As FlowTranslation

        Private fullNameField As String

        Private labelField As String

        <System.Xml.Serialization.XmlElementAttribute("flows")>  _
        Public Property flows() As FlowTranslation()
            Get
                Return Me.flowsField
            End Get
            Set
                Me.flowsField = value
            End Set
        End Property

        Public Property fullName() As String
            Get
                Return Me.fullNameField
            End Get
            Set
                Me.fullNameField = value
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
    ''' Translation of one flow, keyed by fullName, with three independent arrays for choices,
    ''' screens and stages. Any array may be Nothing or empty without affecting the others, and the
    ''' serializer writes whatever items are present.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowTranslation

        Private choicesField() As FlowChoiceTranslation

        Private fullNameField As String

        Private labelField As String

        Private screensField() As FlowScreenTranslation

        Private stagesField() As FlowStageTranslation

        <System.Xml.Serialization.XmlElementAttribute("choices")>  _
        Public Property choices() As FlowChoiceTranslation()
            Get
                Return Me.choicesField
            End Get
            Set
                Me.choicesField = value
            End Set
        End Property

        Public Property fullName() As String
            Get
                ' Plain string key, stored and returned as given with no normalisation.
                Return Me.fullNameField
            End Get
            Set
                Me.fullNameField = value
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

        <System.Xml.Serialization.XmlElementAttribute("screens")>  _
        Public Property screens() As FlowScreenTranslation()
            Get
                Return Me.screensField
            End Get
            Set
                Me.screensField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("stages")>  _
        Public Property stages() As FlowStageTranslation()
            Get
                Return Me.stagesField
            End Get
            Set
                Me.stagesField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One translated choice. The name identifies it, choiceText carries the displayed text, and
    ''' userInput adds prompt and validation text when the choice takes input.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowChoiceTranslation

        Private choiceTextField As String

        Private nameField As String

        ''' <summary>
        ''' A single nested object rather than an array. If it is left as Nothing, no userInput
        ''' element is written.
        ''' </summary>
        Private userInputField As FlowChoiceUserInputTranslation

        Public Property choiceText() As String
            Get
                Return Me.choiceTextField
            End Get
            Set
                Me.choiceTextField = value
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

        Public Property userInput() As FlowChoiceUserInputTranslation
            Get
                Return Me.userInputField
            End Get
            Set
                Me.userInputField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Input part of a choice: promptText plus an optional validation rule.
    ''' FlowInputValidationRuleTranslation is also used by FlowScreenFieldTranslation, so a change
    ''' to that class alters both places in the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowChoiceUserInputTranslation

        Private promptTextField As String

        ''' <summary>
        ''' Nothing here omits the validationRule element. An assigned rule whose errorMessage is
        ''' Nothing still writes an empty validationRule element.
        ''' </summary>
        Private validationRuleField As FlowInputValidationRuleTranslation

        Public Property promptText() As String
            Get
                Return Me.promptTextField
            End Get
            Set
                Me.promptTextField = value
            End Set
        End Property

        Public Property validationRule() As FlowInputValidationRuleTranslation
            Get
                Return Me.validationRuleField
            End Get
            Set
                Me.validationRuleField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds only the translated error text of a validation rule; no other part of the rule appears
    ''' in this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowInputValidationRuleTranslation

        Private errorMessageField As String

        Public Property errorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Translation of one screen. The name identifies it, helpText and pausedText hold translated
    ''' texts, and fields holds one entry per screen field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowScreenTranslation

        ''' <summary>
        ''' Array of screen-field entries, written as repeated fields elements; it stays Nothing
        ''' until set.
        ''' </summary>
        Private fieldsField() As FlowScreenFieldTranslation

        Private helpTextField As String

        Private nameField As String

        Private pausedTextField As String

        <System.Xml.Serialization.XmlElementAttribute("fields")>  _
        Public Property fields() As FlowScreenFieldTranslation()
            Get
                ' Returns the stored array directly; callers that need an independent list must
                ' copy it themselves.
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property

        Public Property helpText() As String
            Get
                Return Me.helpTextField
            End Get
            Set
                Me.helpTextField = value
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

        Public Property pausedText() As String
            Get
                Return Me.pausedTextField
            End Get
            Set
                Me.pausedTextField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Translated texts for one screen field, keyed by name: fieldText, helpText and an optional
    ''' nested validation rule.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowScreenFieldTranslation

        Private fieldTextField As String

        Private helpTextField As String

        Private nameField As String

        ''' <summary>
        ''' The serializer keeps no object identity. If one rule instance is assigned here and to a
        ''' choice's user input, it is written out twice, and reading the XML back yields two
        ''' separate objects.
        ''' </summary>
        Private validationRuleField As FlowInputValidationRuleTranslation

        Public Property fieldText() As String
            Get
                Return Me.fieldTextField
            End Get
            Set
                Me.fieldTextField = value
            End Set
        End Property

        Public Property helpText() As String
            Get
                Return Me.helpTextField
            End Get
            Set
                Me.helpTextField = value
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

        Public Property validationRule() As FlowInputValidationRuleTranslation
            Get
                Return Me.validationRuleField
            End Get
            Set
                Me.validationRuleField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Name-and-label pair for a stage entry inside FlowTranslation.stages.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FlowStageTranslation

        Private labelField As String

        Private nameField As String

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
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

    ''' <summary>
    ''' Name-and-label pair for entries of Translations.quickActions. Its XML type name follows this
    ''' class name, not the property name quickActions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class GlobalQuickActionTranslation

        Private labelField As String

        Private nameField As String

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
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

    ''' <summary>
    ''' Translation of a report type: name, label and description, plus sections, each of which
    ''' lists its columns.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ReportTypeTranslation

        Private descriptionField As String

        Private labelField As String

        Private nameField As String

        ''' <summary>
        ''' Nesting goes two levels down, from report type to section to column, and each level is
        ''' written as repeated elements inside its parent.
        ''' </summary>
        Private sectionsField() As ReportTypeSectionTranslation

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

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("sections")>  _
        Public Property sections() As ReportTypeSectionTranslation()
            Get
                Return Me.sectionsField
            End Get
            Set
                Me.sectionsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One section of a report type, with its own name, label and columns array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ReportTypeSectionTranslation

        Private columnsField() As ReportTypeColumnTranslation

        Private labelField As String

        Private nameField As String

        <System.Xml.Serialization.XmlElementAttribute("columns")>  _
        Public Property columns() As ReportTypeColumnTranslation()
            Get
                Return Me.columnsField
            End Get
            Set
                Me.columnsField = value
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
    ''' Leaf of the report-type branch: a column name and its translated label.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ReportTypeColumnTranslation

        Private labelField As String

        Private nameField As String

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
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

    ''' <summary>
    ''' Name-and-label pair for entries of Translations.scontrols, the last array member of
    ''' Translations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ScontrolTranslation

        Private labelField As String

        Private nameField As String

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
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

    ''' <summary>
    ''' Transaction security policy record. Reference-type members are skipped when Nothing, and
    ''' Boolean active is always written. The enum members eventName, eventType and type are each
    ''' written only when the matching Specified flag is True, because an enum has no Nothing state
    ''' to mark it absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class TransactionSecurityPolicy
        Inherits Metadata

        ''' <summary>
        ''' Nested action settings. If this is left as Nothing, no action element is written.
        ''' </summary>
        Private actionField As TransactionSecurityAction

        ''' <summary>
        ''' Always serialized, so a new policy is written with active set to false unless the caller
        ''' sets it.
        ''' </summary>
        Private activeField As Boolean

        Private apexClassField As String

        Private descriptionField As String

        Private developerNameField As String

        ''' <summary>
        ''' Holds the enum's zero value until set. That default is never sent unless
        ''' eventNameSpecified is also set to True.
        ''' </summary>
        Private eventNameField As TransactionSecurityEventName

        ''' <summary>
        ''' Backing flag for eventNameSpecified. The serializer reads it before writing eventName
        ''' and sets it when it reads an eventName element.
        ''' </summary>
        Private eventNameFieldSpecified As Boolean

        Private eventTypeField As MonitoredEvents

        Private eventTypeFieldSpecified As Boolean

        Private executionUserField As String

        Private flowField As String

        Private masterLabelField As String

        Private resourceNameField As String

        ''' <summary>
        ''' Same pairing as eventName: typeField goes out only while typeFieldSpecified is True.
        ''' </summary>
        Private typeField As TxnSecurityPolicyType

        Private typeFieldSpecified As Boolean

        Public Property action() As TransactionSecurityAction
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

        Public Property apexClass() As String
            Get
                Return Me.apexClassField
            End Get
            Set
                Me.apexClassField = value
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

        Public Property developerName() As String
            Get
                Return Me.developerNameField
            End Get
            Set
                Me.developerNameField = value
            End Set
        End Property

        ''' <summary>
        ''' For example, set eventName to a member and leave eventNameSpecified False, and the
        ''' element is still missing from the output; set both and it appears.
        ''' </summary>
        Public Property eventName() As TransactionSecurityEventName
            Get
                Return Me.eventNameField
            End Get
            Set
                Me.eventNameField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer finds the flag by the
        ''' property name plus the Specified suffix, so renaming either property breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eventNameSpecified() As Boolean
            Get
                Return Me.eventNameFieldSpecified
            End Get
            Set
                Me.eventNameFieldSpecified = value
            End Set
        End Property

        Public Property eventType() As MonitoredEvents
            Get
                Return Me.eventTypeField
            End Get
            Set
                Me.eventTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Controls eventType the same way. After deserialization it is True only if an eventType
        ''' element was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eventTypeSpecified() As Boolean
            Get
                Return Me.eventTypeFieldSpecified
            End Get
            Set
                Me.eventTypeFieldSpecified = value
            End Set
        End Property

        Public Property executionUser() As String
            Get
                Return Me.executionUserField
            End Get
            Set
                Me.executionUserField = value
            End Set
        End Property

        Public Property flow() As String
            Get
                Return Me.flowField
            End Get
            Set
                Me.flowField = value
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

        Public Property resourceName() As String
            Get
                Return Me.resourceNameField
            End Get
            Set
                Me.resourceNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Enum value that reaches the XML only together with typeSpecified set to True.
        ''' </summary>
        Public Property type() As TxnSecurityPolicyType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property

        ''' <summary>
        ''' Pairs with type; both must be set for a policy type to be sent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property typeSpecified() As Boolean
            Get
                Return Me.typeFieldSpecified
            End Get
            Set
                Me.typeFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Action settings for a policy: four Boolean switches that are always written, even when
    ''' false, and an optional notifications array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class TransactionSecurityAction

        ''' <summary>
        ''' Boolean fields default to false, so a fresh instance serializes as an action with every
        ''' switch off rather than as an absent element.
        ''' </summary>
        Private blockField As Boolean

        Private endSessionField As Boolean

        Private freezeUserField As Boolean

        ''' <summary>
        ''' Array of notification entries, written as repeated notifications elements and omitted
        ''' when Nothing or empty.
        ''' </summary>
        Private notificationsField() As TransactionSecurityNotification

        Private twoFactorAuthenticationField As Boolean

        Public Property block() As Boolean
            Get
                Return Me.blockField
            End Get
            Set
                Me.blockField = value
            End Set
        End Property

        Public Property endSession() As Boolean
            Get
                Return Me.endSessionField
            End Get
            Set
                Me.endSessionField = value
            End Set
        End Property

        Public Property freezeUser() As Boolean
            Get
                Return Me.freezeUserField
            End Get
            Set
                Me.freezeUserField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("notifications")>  _
        Public Property notifications() As TransactionSecurityNotification()
            Get
                ' Returns the live array, so replacing or editing items through it changes what
                ' the next serialization writes.
                Return Me.notificationsField
            End Get
            Set
                Me.notificationsField = value
            End Set
        End Property

        Public Property twoFactorAuthentication() As Boolean
            Get
                Return Me.twoFactorAuthenticationField
            End Get
            Set
                Me.twoFactorAuthenticationField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One notification target. inApp and sendEmail are always written, while user is omitted when
    ''' Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class TransactionSecurityNotification

        Private inAppField As Boolean

        Private sendEmailField As Boolean

        ''' <summary>
        ''' Plain string with no format check; whatever the caller stores is sent as is.
        ''' </summary>
        Private userField As String

        Public Property inApp() As Boolean
            Get
                Return Me.inAppField
            End Get
            Set
                Me.inAppField = value
            End Set
        End Property

        Public Property sendEmail() As Boolean
            Get
                Return Me.sendEmailField
            End Get
            Set
                Me.sendEmailField = value
            End Set
        End Property

        Public Property user() As String
            Get
                Return Me.userField
            End Get
            Set
                Me.userField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Topic setting for one entity named by entityApiName. enableTopics is always written and
    ''' defaults to false.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class TopicsForObjects
        Inherits Metadata

        Private enableTopicsField As Boolean

        Private entityApiNameField As String

        Public Property enableTopics() As Boolean
            Get
                Return Me.enableTopicsField
            End Get
            Set
                Me.enableTopicsField = value
            End Set
        End Property

        Public Property entityApiName() As String
            Get
                Return Me.entityApiNameField
            End Get
            Set
                Me.entityApiNameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Territory type record with a description, a name and an Integer priority.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Territory2Type
        Inherits Metadata

        Private descriptionField As String

        Private nameField As String

        ''' <summary>
        ''' An Integer without a Specified flag, so it is always written. An unset priority goes out
        ''' as 0, and negative values pass through unchanged.
        ''' </summary>
        Private priorityField As Integer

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

        Public Property priority() As Integer
            Get
                Return Me.priorityField
            End Get
            Set
                Me.priorityField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Default access levels stored as free strings, plus an optional opportunity filter object.
    ''' The setters accept any text, so only the receiving side decides whether a level is valid.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Territory2Settings
        Inherits Metadata

        Private defaultAccountAccessLevelField As String

        Private defaultCaseAccessLevelField As String

        Private defaultContactAccessLevelField As String

        Private defaultOpportunityAccessLevelField As String

        ''' <summary>
        ''' Nothing here omits the whole opportunityFilterSettings element.
        ''' </summary>
        Private opportunityFilterSettingsField As Territory2SettingsOpportunityFilter

        Public Property defaultAccountAccessLevel() As String
            Get
                Return Me.defaultAccountAccessLevelField
            End Get
            Set
                Me.defaultAccountAccessLevelField = value
            End Set
        End Property

        Public Property defaultCaseAccessLevel() As String
            Get
                Return Me.defaultCaseAccessLevelField
            End Get
            Set
                Me.defaultCaseAccessLevelField = value
            End Set
        End Property

        Public Property defaultContactAccessLevel() As String
            Get
                Return Me.defaultContactAccessLevelField
            End Get
            Set
                Me.defaultContactAccessLevelField = value
            End Set
        End Property

        Public Property defaultOpportunityAccessLevel() As String
            Get
                Return Me.defaultOpportunityAccessLevelField
            End Get
            Set
                Me.defaultOpportunityAccessLevelField = value
            End Set
        End Property

        Public Property opportunityFilterSettings() As Territory2SettingsOpportunityFilter
            Get
                ' Returns the nested object itself, so setting its Booleans through this getter
                ' changes the settings record.
                Return Me.opportunityFilterSettingsField
            End Get
            Set
                Me.opportunityFilterSettingsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Opportunity filter options: a class name in apexClassName plus two Booleans that are always
    ''' written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Territory2SettingsOpportunityFilter

        Private apexClassNameField As String

        Private enableFilterField As Boolean

        Private runOnCreateField As Boolean

        ''' <summary>
        ''' IsNullable changes how Nothing is written. Instead of omitting the element, the
        ''' serializer writes an empty apexClassName element marked xsi:nil="true", and reading such
        ''' an element yields Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>  _
        Public Property apexClassName() As String
            Get
                Return Me.apexClassNameField
            End Get
            Set
                Me.apexClassNameField = value
            End Set
        End Property

        Public Property enableFilter() As Boolean
            Get
                Return Me.enableFilterField
            End Get
            Set
                Me.enableFilterField = value
            End Set
        End Property

        Public Property runOnCreate() As Boolean
            Get
                Return Me.runOnCreateField
            End Get
            Set
                Me.runOnCreateField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Territory assignment rule: an active flag, a name, the objectType it applies to, a
    ''' booleanFilter string and the list of ruleItems.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Territory2Rule
        Inherits Metadata

        Private activeField As Boolean

        ''' <summary>
        ''' Kept as opaque text; this class never parses or inspects it.
        ''' </summary>
        Private booleanFilterField As String

        Private nameField As String

        Private objectTypeField As String

        ''' <summary>
        ''' Rule items are serialized in array order as repeated ruleItems elements and come back in
        ''' document order when read.
        ''' </summary>
        Private ruleItemsField() As Territory2RuleItem

        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property

        Public Property booleanFilter() As String
            Get
                Return Me.booleanFilterField
            End Get
            Set
                Me.booleanFilterField = value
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

        Public Property objectType() As String
            Get
                Return Me.objectTypeField
            End Get
            Set
                Me.objectTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("ruleItems")>  _
        Public Property ruleItems() As Territory2RuleItem()
            Get
                Return Me.ruleItemsField
            End Get
            Set
                Me.ruleItemsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One condition of a rule: a field name, an operation and a value string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Territory2RuleItem

        Private fieldField As String

        ''' <summary>
        ''' An enum without a Specified flag, so it is always written. An item whose operation was
        ''' never set goes out with the enum's zero value.
        ''' </summary>
        Private operationField As FilterOperation

        Private valueField As String

        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property

        Public Property operation() As FilterOperation
            Get
                Return Me.operationField
            End Get
            Set
                Me.operationField = value
            End Set
        End Property

        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside this setter the implicit parameter is also called value and shadows the
                ' property. The field therefore receives the incoming argument rather than the
                ' property's current value.
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Territory model record: a name, a description and a customFields array of name-and-value
    ''' pairs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Territory2Model
        Inherits Metadata

        ''' <summary>
        ''' Each FieldValue item becomes a customFields element, and the element name is the same
        ''' whatever the runtime type of its value.
        ''' </summary>
        Private customFieldsField() As FieldValue

        Private descriptionField As String

        Private nameField As String

        <System.Xml.Serialization.XmlElementAttribute("customFields")>  _
        Public Property customFields() As FieldValue()
            Get
                ' Hands out the stored array, so edits to its items change this model directly.
                Return Me.customFieldsField
            End Get
            Set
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
    End Class

    ''' <summary>
    ''' Name-and-value pair in which the value is loosely typed; used by
    ''' Territory2Model.customFields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FieldValue

        Private nameField As String

        ''' <summary>
        ''' Typed as Object, so any value can be stored, but only values whose runtime type the
        ''' serializer can map will serialize.
        ''' </summary>
        Private valueField As Object

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

        ''' <summary>
        ''' For an Object property the serializer tags the element with xsi:type from the runtime
        ''' type. Storing 5 writes xsi:type="xsd:int", storing "abc" writes xsd:string, and reading
        ''' returns a boxed Integer or String to match. IsNullable makes Nothing come out as
        ''' xsi:nil="true" rather than a missing element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>  _
        Public Property value() As Object
            Get
                Return Me.valueField
            End Get
            Set
                ' The parameter named value shadows the property here too, so this line assigns
                ' the argument, not a read of the property.
                Me.valueField = value
            End Set
        End Property
    End Class

End Namespace
