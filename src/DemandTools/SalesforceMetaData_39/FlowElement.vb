' Maps flow elements to and from flow metadata XML through XmlSerializer. Every class is placed in
' the metadata namespace given by its XmlTypeAttribute. FlowElement extends FlowBaseElement with a
' description and a name, and every other class here derives from it; FlowNode adds one more layer
' with a label and two integer coordinates for the node subclasses. The classes hold no logic:
' each property reads or writes one private backing field, so an object graph built in code is
' written exactly as it stands. Value-typed members that may be absent from the XML are paired
' with an XmlIgnore'd Specified flag, and array members are written as repeated sibling elements
' with no wrapper.
Namespace SalesforceMetaData_39
''' <summary>
''' XmlInclude names each subclass the serializer must accept when a member declared as FlowElement
''' holds a more specific instance. That instance is written with an xsi:type attribute naming its
''' concrete class, and reading maps the attribute back to that class. Serializing a subclass that
''' is not listed through a FlowElement-typed member raises InvalidOperationException. Serializable
''' allows runtime serialization as well as XML. DebuggerStepThrough makes the debugger step over
''' these accessors instead of into them.
''' </summary>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowVariable)),  _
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
 System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowActionCall)),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class FlowElement
    Inherits FlowBaseElement
    
    ''' <summary>
    ''' This is a String, so Nothing means the description element is left out of the output
    ''' entirely rather than written as an empty element.
    ''' </summary>
    Private descriptionField As String
    
    Private nameField As String
    
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlSerializer writes base-class members before derived ones, so FlowBaseElement's members
    ''' come first, then description and name, then each subclass's own members in declaration
    ''' order. Moving a property therefore changes element order in the XML.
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
''' Describes a variable: its data type, three optional flags, an object type, a scale and an
''' initial value. Each flag and the scale use the Specified pairing explained on
''' isCollectionFieldSpecified.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowVariable
    Inherits FlowElement
    
    ''' <summary>
    ''' There is no Specified companion, so dataType is written on every serialization, as the
    ''' enum's zero value when it was never assigned.
    ''' </summary>
    Private dataTypeField As FlowDataType
    
    Private isCollectionField As Boolean
    
    ''' <summary>
    ''' This controls whether isCollection reaches the XML. While it is False the element is
    ''' omitted, even if isCollection is True. After reading, it is True only when the element was
    ''' present, which lets callers tell an absent flag from an explicit False.
    ''' </summary>
    Private isCollectionFieldSpecified As Boolean
    
    ''' <summary>
    ''' isInput and isOutput follow the same scheme as isCollection, each with its own Specified
    ''' field, so the three flags can be present or absent independently.
    ''' </summary>
    Private isInputField As Boolean
    
    Private isInputFieldSpecified As Boolean
    
    Private isOutputField As Boolean
    
    Private isOutputFieldSpecified As Boolean
    
    Private objectTypeField As String
    
    ''' <summary>
    ''' Defaults to 0. While scaleFieldSpecified is False the scale element is omitted, so a
    ''' deliberate 0 is written only after scaleSpecified is set to True.
    ''' </summary>
    Private scaleField As Integer
    
    Private scaleFieldSpecified As Boolean
    
    ''' <summary>
    ''' Nothing leaves the value element out of the XML.
    ''' </summary>
    Private valueField As FlowElementReferenceOrValue
    
    Public Property dataType() As FlowDataType
        Get
            Return Me.dataTypeField
        End Get
        Set
            Me.dataTypeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Setting this alone does not set isCollectionSpecified. For example, isCollection = True with
    ''' the flag still False writes nothing, so assign both.
    ''' </summary>
    Public Property isCollection() As Boolean
        Get
            Return Me.isCollectionField
        End Get
        Set
            Me.isCollectionField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. The serializer still finds it by the
    ''' member-name-plus-Specified naming pattern, so renaming either property breaks the pairing
    ''' silently.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property isCollectionSpecified() As Boolean
        Get
            Return Me.isCollectionFieldSpecified
        End Get
        Set
            Me.isCollectionFieldSpecified = value
        End Set
    End Property
    
    Public Property isInput() As Boolean
        Get
            Return Me.isInputField
        End Get
        Set
            Me.isInputField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property isInputSpecified() As Boolean
        Get
            Return Me.isInputFieldSpecified
        End Get
        Set
            Me.isInputFieldSpecified = value
        End Set
    End Property
    
    Public Property isOutput() As Boolean
        Get
            Return Me.isOutputField
        End Get
        Set
            Me.isOutputField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property isOutputSpecified() As Boolean
        Get
            Return Me.isOutputFieldSpecified
        End Get
        Set
            Me.isOutputFieldSpecified = value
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
    
    Public Property scale() As Integer
        Get
            Return Me.scaleField
        End Get
        Set
            Me.scaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property scaleSpecified() As Boolean
        Get
            Return Me.scaleFieldSpecified
        End Get
        Set
            Me.scaleFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Inside this setter the implicit parameter is also called value and shadows the property, so
    ''' the bare name means the incoming argument; Me.valueField is needed to reach storage.
    ''' </summary>
    Public Property value() As FlowElementReferenceOrValue
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Adds only a text string to the inherited description and name. Nothing text omits the element.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowTextTemplate
    Inherits FlowElement
    
    Private textField As String
    
    Public Property text() As String
        Get
            Return Me.textField
        End Get
        Set
            Me.textField = value
        End Set
    End Property
End Class

''' <summary>
''' isActive and stageOrder have no Specified flags, so both are always written, as False and 0 when
''' unset. Only label can be dropped, by leaving it Nothing.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowStage
    Inherits FlowElement
    
    Private isActiveField As Boolean
    
    Private labelField As String
    
    Private stageOrderField As Integer
    
    Public Property isActive() As Boolean
        Get
            Return Me.isActiveField
        End Get
        Set
            Me.isActiveField = value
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
    
    Public Property stageOrder() As Integer
        Get
            Return Me.stageOrderField
        End Get
        Set
            Me.stageOrderField = value
        End Set
    End Property
End Class

''' <summary>
''' Unlike FlowVariable, this class pairs dataType with a Specified flag. A formula's type is
''' written only when dataTypeSpecified is True, and stays at the enum's zero value with the flag
''' False when the XML lacks it.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowFormula
    Inherits FlowElement
    
    Private dataTypeField As FlowDataType
    
    Private dataTypeFieldSpecified As Boolean
    
    ''' <summary>
    ''' The expression is stored as an opaque string; nothing here parses or validates it.
    ''' </summary>
    Private expressionField As String
    
    ''' <summary>
    ''' Same Specified pairing as FlowVariable's scale: an unset or unflagged scale is left out, and
    ''' a written 0 needs scaleSpecified = True.
    ''' </summary>
    Private scaleField As Integer
    
    Private scaleFieldSpecified As Boolean
    
    Public Property dataType() As FlowDataType
        Get
            Return Me.dataTypeField
        End Get
        Set
            Me.dataTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dataTypeSpecified() As Boolean
        Get
            Return Me.dataTypeFieldSpecified
        End Get
        Set
            Me.dataTypeFieldSpecified = value
        End Set
    End Property
    
    Public Property expression() As String
        Get
            Return Me.expressionField
        End Get
        Set
            Me.expressionField = value
        End Set
    End Property
    
    Public Property scale() As Integer
        Get
            Return Me.scaleField
        End Get
        Set
            Me.scaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property scaleSpecified() As Boolean
        Get
            Return Me.scaleFieldSpecified
        End Get
        Set
            Me.scaleFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Defines a choice set through its object or picklist source, record filters, sort, limit, display
''' and value field names, and output assignments. dataType is always written; limit and sortOrder
''' are written only when their Specified flags are True.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowDynamicChoiceSet
    Inherits FlowElement
    
    Private dataTypeField As FlowDataType
    
    Private displayFieldField As String
    
    ''' <summary>
    ''' XmlElement("filters") writes each FlowRecordFilter as its own filters element directly
    ''' inside this one, with no wrapper. For example, an array of three yields three sibling
    ''' filters elements in array order, while Nothing or an empty array yields none.
    ''' </summary>
    Private filtersField() As FlowRecordFilter
    
    ''' <summary>
    ''' limit is written only when limitSpecified is True, so a limit left at 0 stays out of the XML
    ''' unless the flag is set.
    ''' </summary>
    Private limitField As Integer
    
    Private limitFieldSpecified As Boolean
    
    Private objectField As String
    
    ''' <summary>
    ''' Serialized like filters, as repeated outputAssignments elements in array order.
    ''' </summary>
    Private outputAssignmentsField() As FlowOutputFieldAssignment
    
    Private picklistFieldField As String
    
    Private picklistObjectField As String
    
    Private sortFieldField As String
    
    ''' <summary>
    ''' An enum paired with sortOrderFieldSpecified, so the ordering is written only when that flag
    ''' is True.
    ''' </summary>
    Private sortOrderField As SortOrder
    
    Private sortOrderFieldSpecified As Boolean
    
    ''' <summary>
    ''' The public property is named valueField, so this backing field is valueFieldField. The XML
    ''' element takes the property name, valueField.
    ''' </summary>
    Private valueFieldField As String
    
    Public Property dataType() As FlowDataType
        Get
            Return Me.dataTypeField
        End Get
        Set
            Me.dataTypeField = value
        End Set
    End Property
    
    Public Property displayField() As String
        Get
            Return Me.displayFieldField
        End Get
        Set
            Me.displayFieldField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("filters")>  _
    Public Property filters() As FlowRecordFilter()
        Get
            Return Me.filtersField
        End Get
        Set
            Me.filtersField = value
        End Set
    End Property
    
    Public Property limit() As Integer
        Get
            Return Me.limitField
        End Get
        Set
            Me.limitField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property limitSpecified() As Boolean
        Get
            Return Me.limitFieldSpecified
        End Get
        Set
            Me.limitFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The brackets escape the Visual Basic keyword Object. The XML element name is still object.
    ''' </summary>
    Public Property [object]() As String
        Get
            Return Me.objectField
        End Get
        Set
            Me.objectField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("outputAssignments")>  _
    Public Property outputAssignments() As FlowOutputFieldAssignment()
        Get
            Return Me.outputAssignmentsField
        End Get
        Set
            Me.outputAssignmentsField = value
        End Set
    End Property
    
    Public Property picklistField() As String
        Get
            Return Me.picklistFieldField
        End Get
        Set
            Me.picklistFieldField = value
        End Set
    End Property
    
    Public Property picklistObject() As String
        Get
            Return Me.picklistObjectField
        End Get
        Set
            Me.picklistObjectField = value
        End Set
    End Property
    
    Public Property sortField() As String
        Get
            Return Me.sortFieldField
        End Get
        Set
            Me.sortFieldField = value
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
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property sortOrderSpecified() As Boolean
        Get
            Return Me.sortOrderFieldSpecified
        End Get
        Set
            Me.sortOrderFieldSpecified = value
        End Set
    End Property
    
    Public Property valueField() As String
        Get
            Return Me.valueFieldField
        End Get
        Set
            Me.valueFieldField = value
        End Set
    End Property
End Class

''' <summary>
''' Pairs a dataType, which is always written, with a value that is omitted when Nothing.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowConstant
    Inherits FlowElement
    
    Private dataTypeField As FlowDataType
    
    Private valueField As FlowElementReferenceOrValue
    
    Public Property dataType() As FlowDataType
        Get
            Return Me.dataTypeField
        End Get
        Set
            Me.dataTypeField = value
        End Set
    End Property
    
    Public Property value() As FlowElementReferenceOrValue
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' A choice with display text, a data type, optional user-input settings and a value. dataType has
''' no Specified flag, so it is always written, while the other three are omitted when Nothing.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowChoice
    Inherits FlowElement
    
    Private choiceTextField As String
    
    Private dataTypeField As FlowDataType
    
    Private userInputField As FlowChoiceUserInput
    
    Private valueField As FlowElementReferenceOrValue
    
    Public Property choiceText() As String
        Get
            Return Me.choiceTextField
        End Get
        Set
            Me.choiceTextField = value
        End Set
    End Property
    
    Public Property dataType() As FlowDataType
        Get
            Return Me.dataTypeField
        End Get
        Set
            Me.dataTypeField = value
        End Set
    End Property
    
    Public Property userInput() As FlowChoiceUserInput
        Get
            Return Me.userInputField
        End Get
        Set
            Me.userInputField = value
        End Set
    End Property
    
    Public Property value() As FlowElementReferenceOrValue
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds the same condition, conditionLogic and connector members as FlowRule, and adds an
''' eventType with input and output parameter arrays. All members are reference types, so each one
''' left Nothing is dropped from the XML.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowWaitEvent
    Inherits FlowElement
    
    Private conditionLogicField As String
    
    ''' <summary>
    ''' Each FlowCondition becomes its own conditions element, in array order. conditionLogic is a
    ''' separate free-form string, and nothing here checks it against the number of conditions.
    ''' </summary>
    Private conditionsField() As FlowCondition
    
    Private connectorField As FlowConnector
    
    Private eventTypeField As String
    
    ''' <summary>
    ''' Written as repeated inputParameters elements. outputParameters below works the same way with
    ''' its own element type.
    ''' </summary>
    Private inputParametersField() As FlowWaitEventInputParameter
    
    Private labelField As String
    
    Private outputParametersField() As FlowWaitEventOutputParameter
    
    Public Property conditionLogic() As String
        Get
            Return Me.conditionLogicField
        End Get
        Set
            Me.conditionLogicField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("conditions")>  _
    Public Property conditions() As FlowCondition()
        Get
            Return Me.conditionsField
        End Get
        Set
            Me.conditionsField = value
        End Set
    End Property
    
    Public Property connector() As FlowConnector
        Get
            Return Me.connectorField
        End Get
        Set
            Me.connectorField = value
        End Set
    End Property
    
    Public Property eventType() As String
        Get
            Return Me.eventTypeField
        End Get
        Set
            Me.eventTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("inputParameters")>  _
    Public Property inputParameters() As FlowWaitEventInputParameter()
        Get
            Return Me.inputParametersField
        End Get
        Set
            Me.inputParametersField = value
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
    
    <System.Xml.Serialization.XmlElementAttribute("outputParameters")>  _
    Public Property outputParameters() As FlowWaitEventOutputParameter()
        Get
            Return Me.outputParametersField
        End Get
        Set
            Me.outputParametersField = value
        End Set
    End Property
End Class

''' <summary>
''' A screen field. It has four value-typed members paired with Specified flags: dataType,
''' isRequired, isVisible and scale. fieldType has no flag and is always written, even at the enum's
''' zero value.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowScreenField
    Inherits FlowElement
    
    ''' <summary>
    ''' Each string becomes its own choiceReferences element. defaultSelectedChoiceReference is a
    ''' separate single string, and this class does not check that it appears in the array.
    ''' </summary>
    Private choiceReferencesField() As String
    
    Private dataTypeField As FlowDataType
    
    Private dataTypeFieldSpecified As Boolean
    
    Private defaultSelectedChoiceReferenceField As String
    
    Private defaultValueField As FlowElementReferenceOrValue
    
    Private extensionNameField As String
    
    Private fieldTextField As String
    
    Private fieldTypeField As FlowScreenFieldType
    
    Private helpTextField As String
    
    Private inputParametersField() As FlowScreenFieldInputParameter
    
    ''' <summary>
    ''' With isRequiredFieldSpecified False the element is absent, which after a read is distinct
    ''' from an explicit False. isVisible below uses the same pairing.
    ''' </summary>
    Private isRequiredField As Boolean
    
    Private isRequiredFieldSpecified As Boolean
    
    Private isVisibleField As Boolean
    
    Private isVisibleFieldSpecified As Boolean
    
    Private outputParametersField() As FlowScreenFieldOutputParameter
    
    Private scaleField As Integer
    
    Private scaleFieldSpecified As Boolean
    
    ''' <summary>
    ''' Nothing omits the validationRule element.
    ''' </summary>
    Private validationRuleField As FlowInputValidationRule
    
    <System.Xml.Serialization.XmlElementAttribute("choiceReferences")>  _
    Public Property choiceReferences() As String()
        Get
            Return Me.choiceReferencesField
        End Get
        Set
            Me.choiceReferencesField = value
        End Set
    End Property
    
    Public Property dataType() As FlowDataType
        Get
            Return Me.dataTypeField
        End Get
        Set
            Me.dataTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dataTypeSpecified() As Boolean
        Get
            Return Me.dataTypeFieldSpecified
        End Get
        Set
            Me.dataTypeFieldSpecified = value
        End Set
    End Property
    
    Public Property defaultSelectedChoiceReference() As String
        Get
            Return Me.defaultSelectedChoiceReferenceField
        End Get
        Set
            Me.defaultSelectedChoiceReferenceField = value
        End Set
    End Property
    
    Public Property defaultValue() As FlowElementReferenceOrValue
        Get
            Return Me.defaultValueField
        End Get
        Set
            Me.defaultValueField = value
        End Set
    End Property
    
    Public Property extensionName() As String
        Get
            Return Me.extensionNameField
        End Get
        Set
            Me.extensionNameField = value
        End Set
    End Property
    
    Public Property fieldText() As String
        Get
            Return Me.fieldTextField
        End Get
        Set
            Me.fieldTextField = value
        End Set
    End Property
    
    Public Property fieldType() As FlowScreenFieldType
        Get
            Return Me.fieldTypeField
        End Get
        Set
            Me.fieldTypeField = value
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
    
    <System.Xml.Serialization.XmlElementAttribute("inputParameters")>  _
    Public Property inputParameters() As FlowScreenFieldInputParameter()
        Get
            Return Me.inputParametersField
        End Get
        Set
            Me.inputParametersField = value
        End Set
    End Property
    
    Public Property isRequired() As Boolean
        Get
            Return Me.isRequiredField
        End Get
        Set
            Me.isRequiredField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property isRequiredSpecified() As Boolean
        Get
            Return Me.isRequiredFieldSpecified
        End Get
        Set
            Me.isRequiredFieldSpecified = value
        End Set
    End Property
    
    Public Property isVisible() As Boolean
        Get
            Return Me.isVisibleField
        End Get
        Set
            Me.isVisibleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property isVisibleSpecified() As Boolean
        Get
            Return Me.isVisibleFieldSpecified
        End Get
        Set
            Me.isVisibleFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("outputParameters")>  _
    Public Property outputParameters() As FlowScreenFieldOutputParameter()
        Get
            Return Me.outputParametersField
        End Get
        Set
            Me.outputParametersField = value
        End Set
    End Property
    
    Public Property scale() As Integer
        Get
            Return Me.scaleField
        End Get
        Set
            Me.scaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property scaleSpecified() As Boolean
        Get
            Return Me.scaleFieldSpecified
        End Get
        Set
            Me.scaleFieldSpecified = value
        End Set
    End Property
    
    Public Property validationRule() As FlowInputValidationRule
        Get
            Return Me.validationRuleField
        End Get
        Set
            Me.validationRuleField = value
        End Set
    End Property
End Class

''' <summary>
''' Every member is a reference type with no Specified flags, so each one left Nothing is dropped
''' from the XML. conditions is written as repeated sibling elements.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowRule
    Inherits FlowElement
    
    Private conditionLogicField As String
    
    Private conditionsField() As FlowCondition
    
    Private connectorField As FlowConnector
    
    Private labelField As String
    
    Public Property conditionLogic() As String
        Get
            Return Me.conditionLogicField
        End Get
        Set
            Me.conditionLogicField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("conditions")>  _
    Public Property conditions() As FlowCondition()
        Get
            Return Me.conditionsField
        End Get
        Set
            Me.conditionsField = value
        End Set
    End Property
    
    Public Property connector() As FlowConnector
        Get
            Return Me.connectorField
        End Get
        Set
            Me.connectorField = value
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
''' This XmlInclude list covers only the node subclasses, so a member declared as FlowNode can carry
''' any of them with xsi:type. FlowElement repeats the list so that FlowElement-typed members accept
''' them too.
''' </summary>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowWait)),  _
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
 System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowActionCall)),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
Public Class FlowNode
    Inherits FlowElement
    
    Private labelField As String
    
    ''' <summary>
    ''' locationX and locationY are Integers without Specified flags, so both coordinates are always
    ''' written, as 0 when never set.
    ''' </summary>
    Private locationXField As Integer
    
    Private locationYField As Integer
    
    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set
            Me.labelField = value
        End Set
    End Property
    
    Public Property locationX() As Integer
        Get
            Return Me.locationXField
        End Get
        Set
            Me.locationXField = value
        End Set
    End Property
    
    Public Property locationY() As Integer
        Get
            Return Me.locationYField
        End Get
        Set
            Me.locationYField = value
        End Set
    End Property
End Class

End Namespace
