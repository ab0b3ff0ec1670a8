' These classes describe Salesforce Metadata API records for bots, local ML domains, auto-response
' and assignment rules, auth providers and Aura bundles, in a form that XmlSerializer can write to
' and read from SOAP XML. Each class stores its data in private fields behind plain get/set
' properties, with no validation or logic. The XML shape comes entirely from attributes. Data
' nests downward: a Bot holds versions; a BotStep holds invocations, messages, navigation,
' conditions, a variable operation and child steps; the rule containers hold rules, which hold
' RuleEntry arrays. Some value-type members have a paired ...Specified Boolean that decides
' whether the element appears at all.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace SalesforceMetaData_39
    
    ''' <summary>
    ''' These attributes repeat on every class below. Serializable permits runtime serialization of
    ''' instances, and DebuggerStepThrough makes the debugger step over the trivial accessors.
    ''' XmlType puts the type in the metadata namespace, so the child elements it writes and expects
    ''' are qualified with that namespace. Namespace is bracketed because it is a VB keyword used
    ''' here as a named argument. Editing the namespace string on one class alone would make that
    ''' class's elements stop matching the rest of the document.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class BotStep
        
        ''' <summary>
        ''' The filter expression is carried as opaque text. Nothing in this class checks it against
        ''' botStepConditions, so a filter and a condition list that disagree are written and read
        ''' without complaint.
        ''' </summary>
        Private booleanFilterField As String
        
        ''' <summary>
        ''' The same BotInvocation type is also used by BotVariableOperation, so changing it changes
        ''' the XML shape of both parents.
        ''' </summary>
        Private botInvocationField As BotInvocation
        
        ''' <summary>
        ''' The XmlElement attribute on the matching property writes each array item as its own
        ''' repeated botMessages element directly under the step, with no wrapper element. A null or
        ''' empty array writes nothing.
        ''' </summary>
        Private botMessagesField() As BotMessage
        
        Private botNavigationField As BotNavigation
        
        Private botStepConditionsField() As BotStepCondition
        
        ''' <summary>
        ''' Because a step's children are themselves BotStep instances, steps form a tree that the
        ''' serializer walks by recursion. Build it as a tree, not a cycle, because a step reachable
        ''' from itself can never finish writing.
        ''' </summary>
        Private botStepsField() As BotStep
        
        Private botVariableOperationField As BotVariableOperation
        
        ''' <summary>
        ''' This enum has no ...Specified partner, so the element is always written. A step whose
        ''' type was never set goes out with the enum's zero value instead of being left out.
        ''' </summary>
        Private typeField As BotStepType
        
        ''' <summary>
        ''' A null string is left out of the XML, while an empty string is written as an empty
        ''' element. Those two cases therefore look different to the receiver.
        ''' </summary>
        Public Property booleanFilter() As String
            Get
                Return Me.booleanFilterField
            End Get
            Set
                Me.booleanFilterField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When this is null, the step writes no botInvocation element. Nothing here ties the
        ''' invocation, navigation or variable operation to the value of type, so any combination
        ''' can be set.
        ''' </summary>
        Public Property botInvocation() As BotInvocation
            Get
                Return Me.botInvocationField
            End Get
            Set
                Me.botInvocationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("botMessages")>  _
        Public Property botMessages() As BotMessage()
            Get
                Return Me.botMessagesField
            End Get
            Set
                Me.botMessagesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The navigation object is a reference, so if it is shared between several steps, each of
        ''' them serializes its own copy of the same content.
        ''' </summary>
        Public Property botNavigation() As BotNavigation
            Get
                Return Me.botNavigationField
            End Get
            Set
                Me.botNavigationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each condition becomes a repeated botStepConditions element. The order of the array is
        ''' the order in which they are written, and the order in which they are read back.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("botStepConditions")>  _
        Public Property botStepConditions() As BotStepCondition()
            Get
                Return Me.botStepConditionsField
            End Get
            Set
                Me.botStepConditionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each child step becomes a repeated botSteps element nested inside this step, which gives
        ''' the tree its depth in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("botSteps")>  _
        Public Property botSteps() As BotStep()
            Get
                Return Me.botStepsField
            End Get
            Set
                Me.botStepsField = value
            End Set
        End Property
        
        Public Property botVariableOperation() As BotVariableOperation
            Get
                Return Me.botVariableOperationField
            End Get
            Set
                Me.botVariableOperationField = value
            End Set
        End Property
        
        Public Property type() As BotStepType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class BotInvocation
        
        ''' <summary>
        ''' The Apex class is referenced by its name only. The string is never resolved or checked
        ''' here.
        ''' </summary>
        Private apexClassField As String
        
        ''' <summary>
        ''' The mappings connect this invocation's parameters to bot variables, one mapping per
        ''' parameter entry.
        ''' </summary>
        Private invocationMappingsField() As BotInvocationMapping
        
        Public Property apexClass() As String
            Get
                Return Me.apexClassField
            End Get
            Set
                Me.apexClassField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each mapping is written as a repeated invocationMappings element. A null array sends
        ''' none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("invocationMappings")>  _
        Public Property invocationMappings() As BotInvocationMapping()
            Get
                Return Me.invocationMappingsField
            End Get
            Set
                Me.invocationMappingsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class BotInvocationMapping
        
        ''' <summary>
        ''' The variable is referenced by name. This name must match a bot variable known to the
        ''' receiver, because no object link exists on this side.
        ''' </summary>
        Private botVariableField As String
        
        Private parameterNameField As String
        
        ''' <summary>
        ''' This enum is written even when it was never set, and it then carries the enum's zero
        ''' value. That value decides how botVariable and parameterName relate for this mapping.
        ''' </summary>
        Private typeField As BotInvocationMappingType
        
        Public Property botVariable() As String
            Get
                Return Me.botVariableField
            End Get
            Set
                Me.botVariableField = value
            End Set
        End Property
        
        Public Property parameterName() As String
            Get
                Return Me.parameterNameField
            End Get
            Set
                Me.parameterNameField = value
            End Set
        End Property
        
        Public Property type() As BotInvocationMappingType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class BotMessage
        
        ''' <summary>
        ''' Wrapping the text in its own type means each entry serializes as a botMessages element
        ''' containing a message child, not as bare text.
        ''' </summary>
        Private messageField As String
        
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class BotNavigation
        
        ''' <summary>
        ''' Each link is a repeated botNavigationLinks element. An empty or null array writes no
        ''' links, but the type element below is still sent.
        ''' </summary>
        Private botNavigationLinksField() As BotNavigationLink
        
        ''' <summary>
        ''' This enum has no ...Specified partner, so a navigation is always written with a type,
        ''' even if only the zero value.
        ''' </summary>
        Private typeField As BotNavigationType
        
        <System.Xml.Serialization.XmlElementAttribute("botNavigationLinks")>  _
        Public Property botNavigationLinks() As BotNavigationLink()
            Get
                Return Me.botNavigationLinksField
            End Get
            Set
                Me.botNavigationLinksField = value
            End Set
        End Property
        
        Public Property type() As BotNavigationType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class BotNavigationLink
        
        Private labelField As String
        
        ''' <summary>
        ''' The target dialog is held as a name string. The code never checks that the dialog
        ''' exists, so a misspelled name travels through unchanged.
        ''' </summary>
        Private targetBotDialogField As String
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property targetBotDialog() As String
            Get
                Return Me.targetBotDialogField
            End Get
            Set
                Me.targetBotDialogField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class BotStepCondition
        
        ''' <summary>
        ''' The left side names a bot variable, while the right side is a literal string. For
        ''' example, a variable compared with "5" is still written as the text 5, whatever the
        ''' variable's own type is.
        ''' </summary>
        Private leftOperandBotVariableField As String
        
        ''' <summary>
        ''' The operator is always emitted because it has no ...Specified flag. An unset operator
        ''' goes out as the enum's zero value.
        ''' </summary>
        Private operatorTypeField As BotStepConditionOperatorType
        
        Private rightOperandValueField As String
        
        Public Property leftOperandBotVariable() As String
            Get
                Return Me.leftOperandBotVariableField
            End Get
            Set
                Me.leftOperandBotVariableField = value
            End Set
        End Property
        
        Public Property operatorType() As BotStepConditionOperatorType
            Get
                Return Me.operatorTypeField
            End Get
            Set
                Me.operatorTypeField = value
            End Set
        End Property
        
        Public Property rightOperandValue() As String
            Get
                Return Me.rightOperandValueField
            End Get
            Set
                Me.rightOperandValueField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class BotVariableOperation
        
        ''' <summary>
        ''' The same BotInvocation type as on BotStep is reused here, so both parents emit identical
        ''' child XML for it.
        ''' </summary>
        Private botInvocationField As BotInvocation
        
        Private botMessagesField() As BotMessage
        
        Private botQuickReplyOptionsField() As BotQuickReplyOption
        
        Private botVariableOperandsField() As BotVariableOperand
        
        ''' <summary>
        ''' Invalid-input handling reuses BotNavigation, so the element it writes has the same
        ''' links-plus-type shape as a step's botNavigation.
        ''' </summary>
        Private invalidInputBotNavigationField As BotNavigation
        
        ''' <summary>
        ''' The template is plain text and has no tie to botQuickReplyOptions here. Both may be set
        ''' at once.
        ''' </summary>
        Private quickReplyOptionTemplateField As String
        
        Private quickReplyTypeField As BotQuickReplyType
        
        ''' <summary>
        ''' XmlSerializer writes quickReplyType only when this flag is True, and sets the flag to
        ''' True when it reads the element. For example, assigning quickReplyType alone and
        ''' serializing drops it from the XML. The flag must be set as well.
        ''' </summary>
        Private quickReplyTypeFieldSpecified As Boolean
        
        Private quickReplyWidgetTypeField As BotWidgetType
        
        ''' <summary>
        ''' This flag gates quickReplyWidgetType in the same way. It must be True for the widget
        ''' type to be written, even when the widget type holds a non-zero value.
        ''' </summary>
        Private quickReplyWidgetTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Unlike the two quick-reply enums, this type has no flag, so it is always written.
        ''' </summary>
        Private typeField As BotVariableOperationType
        
        Public Property botInvocation() As BotInvocation
            Get
                Return Me.botInvocationField
            End Get
            Set
                Me.botInvocationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("botMessages")>  _
        Public Property botMessages() As BotMessage()
            Get
                Return Me.botMessagesField
            End Get
            Set
                Me.botMessagesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("botQuickReplyOptions")>  _
        Public Property botQuickReplyOptions() As BotQuickReplyOption()
            Get
                Return Me.botQuickReplyOptionsField
            End Get
            Set
                Me.botQuickReplyOptionsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("botVariableOperands")>  _
        Public Property botVariableOperands() As BotVariableOperand()
            Get
                Return Me.botVariableOperandsField
            End Get
            Set
                Me.botVariableOperandsField = value
            End Set
        End Property
        
        Public Property invalidInputBotNavigation() As BotNavigation
            Get
                Return Me.invalidInputBotNavigationField
            End Get
            Set
                Me.invalidInputBotNavigationField = value
            End Set
        End Property
        
        Public Property quickReplyOptionTemplate() As String
            Get
                Return Me.quickReplyOptionTemplateField
            End Get
            Set
                Me.quickReplyOptionTemplateField = value
            End Set
        End Property
        
        Public Property quickReplyType() As BotQuickReplyType
            Get
                Return Me.quickReplyTypeField
            End Get
            Set
                Me.quickReplyTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer matches the flag to
        ''' quickReplyType by its ...Specified name, so renaming either property breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property quickReplyTypeSpecified() As Boolean
            Get
                Return Me.quickReplyTypeFieldSpecified
            End Get
            Set
                Me.quickReplyTypeFieldSpecified = value
            End Set
        End Property
        
        Public Property quickReplyWidgetType() As BotWidgetType
            Get
                Return Me.quickReplyWidgetTypeField
            End Get
            Set
                Me.quickReplyWidgetTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This flag is paired with quickReplyWidgetType through its name, the same way the
        ''' quickReplyTypeSpecified flag is paired with its value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property quickReplyWidgetTypeSpecified() As Boolean
            Get
                Return Me.quickReplyWidgetTypeFieldSpecified
            End Get
            Set
                Me.quickReplyWidgetTypeFieldSpecified = value
            End Set
        End Property
        
        Public Property type() As BotVariableOperationType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class BotQuickReplyOption
        
        ''' <summary>
        ''' Each option holds one literal value. The array of these on BotVariableOperation gives
        ''' the choices in array order.
        ''' </summary>
        Private literalValueField As String
        
        Public Property literalValue() As String
            Get
                Return Me.literalValueField
            End Get
            Set
                Me.literalValueField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class BotVariableOperand
        
        Private botVariableField As String
        
        ''' <summary>
        ''' A Boolean cannot be null, so absence is tracked separately by the flag below. False with
        ''' the flag True writes the element with the value false. Any value with the flag False
        ''' writes no element.
        ''' </summary>
        Private disableAutoFillField As Boolean
        
        Private disableAutoFillFieldSpecified As Boolean
        
        Private fieldField As String
        
        Private operandTypeField As BotVariableOperandType
        
        ''' <summary>
        ''' The object type and field are names held as strings. Together with botVariable and
        ''' value, they describe the operand, and no cross-checking happens here.
        ''' </summary>
        Private sobjectTypeField As String
        
        Private valueField As String
        
        Public Property botVariable() As String
            Get
                Return Me.botVariableField
            End Get
            Set
                Me.botVariableField = value
            End Set
        End Property
        
        Public Property disableAutoFill() As Boolean
            Get
                Return Me.disableAutoFillField
            End Get
            Set
                Me.disableAutoFillField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer reads this flag to decide whether to emit disableAutoFill, and sets it
        ''' when the element is present on input.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property disableAutoFillSpecified() As Boolean
            Get
                Return Me.disableAutoFillFieldSpecified
            End Get
            Set
                Me.disableAutoFillFieldSpecified = value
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
        
        Public Property operandType() As BotVariableOperandType
            Get
                Return Me.operandTypeField
            End Get
            Set
                Me.operandTypeField = value
            End Set
        End Property
        
        Public Property sobjectType() As String
            Get
                Return Me.sobjectTypeField
            End Get
            Set
                Me.sobjectTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Inside Set, value refers to the implicit setter parameter, not this property, so the
        ''' assignment stores the incoming string rather than reading the property back.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LocalMlDomain
        
        Private labelField As String
        
        ''' <summary>
        ''' Intents, slot classes and slots are three independent arrays, each written as its own
        ''' run of repeated elements.
        ''' </summary>
        Private mlIntentsField() As MlIntent
        
        Private mlSlotClassesField() As MlSlotClass
        
        ''' <summary>
        ''' Slots point at slot classes by name through MlSlot.mlSlotClass rather than by object
        ''' reference. Renaming a slot class therefore means updating every slot string that names
        ''' it.
        ''' </summary>
        Private mlSlotsField() As MlSlot
        
        Private nameField As String
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("mlIntents")>  _
        Public Property mlIntents() As MlIntent()
            Get
                Return Me.mlIntentsField
            End Get
            Set
                Me.mlIntentsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("mlSlotClasses")>  _
        Public Property mlSlotClasses() As MlSlotClass()
            Get
                Return Me.mlSlotClassesField
            End Get
            Set
                Me.mlSlotClassesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("mlSlots")>  _
        Public Property mlSlots() As MlSlot()
            Get
                Return Me.mlSlotsField
            End Get
            Set
                Me.mlSlotsField = value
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class MlSlot
        
        Private developerNameField As String
        
        Private labelField As String
        
        ''' <summary>
        ''' This is a name reference to an entry in the domain's mlSlotClasses. It is not checked
        ''' here, so a dangling name is kept as is.
        ''' </summary>
        Private mlSlotClassField As String
        
        Public Property developerName() As String
            Get
                Return Me.developerNameField
            End Get
            Set
                Me.developerNameField = value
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
        
        Public Property mlSlotClass() As String
            Get
                Return Me.mlSlotClassField
            End Get
            Set
                Me.mlSlotClassField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Bot
        Inherits Metadata
        
        ''' <summary>
        ''' Deriving from Metadata lets a Bot be passed wherever a Metadata value is accepted. Its
        ''' versions are written as repeated botVersions elements.
        ''' </summary>
        Private botVersionsField() As BotVersion
        
        Private descriptionField As String
        
        Private labelField As String
        
        <System.Xml.Serialization.XmlElementAttribute("botVersions")>  _
        Public Property botVersions() As BotVersion()
            Get
                Return Me.botVersionsField
            End Get
            Set
                Me.botVersionsField = value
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AutoResponseRules
        Inherits Metadata
        
        ''' <summary>
        ''' The container holds its rules as repeated autoResponseRule elements and has no data of
        ''' its own.
        ''' </summary>
        Private autoResponseRuleField() As AutoResponseRule
        
        <System.Xml.Serialization.XmlElementAttribute("autoResponseRule")>  _
        Public Property autoResponseRule() As AutoResponseRule()
            Get
                Return Me.autoResponseRuleField
            End Get
            Set
                Me.autoResponseRuleField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AutoResponseRule
        Inherits Metadata
        
        ''' <summary>
        ''' The value of active is written only when activeSpecified is True. A rule left at the
        ''' defaults sends no active element at all, which is not the same as sending false.
        ''' </summary>
        Private activeField As Boolean
        
        Private activeFieldSpecified As Boolean
        
        ''' <summary>
        ''' RuleEntry is also the entry type of AssignmentRule, so both rule kinds serialize their
        ''' entries identically.
        ''' </summary>
        Private ruleEntryField() As RuleEntry
        
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property activeSpecified() As Boolean
            Get
                Return Me.activeFieldSpecified
            End Get
            Set
                Me.activeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ruleEntry")>  _
        Public Property ruleEntry() As RuleEntry()
            Get
                Return Me.ruleEntryField
            End Get
            Set
                Me.ruleEntryField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AuthProvider
        Inherits Metadata
        
        ''' <summary>
        ''' Every URL in this class is stored as a plain string. Nothing parses it or checks it for
        ''' form, so a malformed address is written as given.
        ''' </summary>
        Private authorizeUrlField As String
        
        Private consumerKeyField As String
        
        Private consumerSecretField As String
        
        Private customMetadataTypeRecordField As String
        
        Private defaultScopesField As String
        
        Private errorUrlField As String
        
        Private executionUserField As String
        
        Private friendlyNameField As String
        
        Private iconUrlField As String
        
        Private idTokenIssuerField As String
        
        ''' <summary>
        ''' This flag gates the Boolean above. The Boolean's value is sent only after the flag has
        ''' been set to True.
        ''' </summary>
        Private includeOrgIdInIdentifierField As Boolean
        
        Private includeOrgIdInIdentifierFieldSpecified As Boolean
        
        Private linkKickoffUrlField As String
        
        Private logoutUrlField As String
        
        Private oauthKickoffUrlField As String
        
        Private pluginField As String
        
        Private portalField As String
        
        ''' <summary>
        ''' The provider type has no ...Specified partner, so it is always emitted, using the enum's
        ''' zero value if it was never set.
        ''' </summary>
        Private providerTypeField As AuthProviderType
        
        Private registrationHandlerField As String
        
        ''' <summary>
        ''' Each of the two header Booleans has its own flag. Setting one flag does not cause the
        ''' other Boolean to be written.
        ''' </summary>
        Private sendAccessTokenInHeaderField As Boolean
        
        Private sendAccessTokenInHeaderFieldSpecified As Boolean
        
        Private sendClientCredentialsInHeaderField As Boolean
        
        Private sendClientCredentialsInHeaderFieldSpecified As Boolean
        
        Private ssoKickoffUrlField As String
        
        Private tokenUrlField As String
        
        Private userInfoUrlField As String
        
        Public Property authorizeUrl() As String
            Get
                Return Me.authorizeUrlField
            End Get
            Set
                Me.authorizeUrlField = value
            End Set
        End Property
        
        Public Property consumerKey() As String
            Get
                Return Me.consumerKeyField
            End Get
            Set
                Me.consumerKeyField = value
            End Set
        End Property
        
        Public Property consumerSecret() As String
            Get
                Return Me.consumerSecretField
            End Get
            Set
                Me.consumerSecretField = value
            End Set
        End Property
        
        Public Property customMetadataTypeRecord() As String
            Get
                Return Me.customMetadataTypeRecordField
            End Get
            Set
                Me.customMetadataTypeRecordField = value
            End Set
        End Property
        
        Public Property defaultScopes() As String
            Get
                Return Me.defaultScopesField
            End Get
            Set
                Me.defaultScopesField = value
            End Set
        End Property
        
        Public Property errorUrl() As String
            Get
                Return Me.errorUrlField
            End Get
            Set
                Me.errorUrlField = value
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
        
        Public Property friendlyName() As String
            Get
                Return Me.friendlyNameField
            End Get
            Set
                Me.friendlyNameField = value
            End Set
        End Property
        
        Public Property iconUrl() As String
            Get
                Return Me.iconUrlField
            End Get
            Set
                Me.iconUrlField = value
            End Set
        End Property
        
        Public Property idTokenIssuer() As String
            Get
                Return Me.idTokenIssuerField
            End Get
            Set
                Me.idTokenIssuerField = value
            End Set
        End Property
        
        Public Property includeOrgIdInIdentifier() As Boolean
            Get
                Return Me.includeOrgIdInIdentifierField
            End Get
            Set
                Me.includeOrgIdInIdentifierField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property includeOrgIdInIdentifierSpecified() As Boolean
            Get
                Return Me.includeOrgIdInIdentifierFieldSpecified
            End Get
            Set
                Me.includeOrgIdInIdentifierFieldSpecified = value
            End Set
        End Property
        
        Public Property linkKickoffUrl() As String
            Get
                Return Me.linkKickoffUrlField
            End Get
            Set
                Me.linkKickoffUrlField = value
            End Set
        End Property
        
        Public Property logoutUrl() As String
            Get
                Return Me.logoutUrlField
            End Get
            Set
                Me.logoutUrlField = value
            End Set
        End Property
        
        Public Property oauthKickoffUrl() As String
            Get
                Return Me.oauthKickoffUrlField
            End Get
            Set
                Me.oauthKickoffUrlField = value
            End Set
        End Property
        
        Public Property plugin() As String
            Get
                Return Me.pluginField
            End Get
            Set
                Me.pluginField = value
            End Set
        End Property
        
        Public Property portal() As String
            Get
                Return Me.portalField
            End Get
            Set
                Me.portalField = value
            End Set
        End Property
        
        Public Property providerType() As AuthProviderType
            Get
                Return Me.providerTypeField
            End Get
            Set
                Me.providerTypeField = value
            End Set
        End Property
        
        Public Property registrationHandler() As String
            Get
                Return Me.registrationHandlerField
            End Get
            Set
                Me.registrationHandlerField = value
            End Set
        End Property
        
        Public Property sendAccessTokenInHeader() As Boolean
            Get
                Return Me.sendAccessTokenInHeaderField
            End Get
            Set
                Me.sendAccessTokenInHeaderField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sendAccessTokenInHeaderSpecified() As Boolean
            Get
                Return Me.sendAccessTokenInHeaderFieldSpecified
            End Get
            Set
                Me.sendAccessTokenInHeaderFieldSpecified = value
            End Set
        End Property
        
        Public Property sendClientCredentialsInHeader() As Boolean
            Get
                Return Me.sendClientCredentialsInHeaderField
            End Get
            Set
                Me.sendClientCredentialsInHeaderField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sendClientCredentialsInHeaderSpecified() As Boolean
            Get
                Return Me.sendClientCredentialsInHeaderFieldSpecified
            End Get
            Set
                Me.sendClientCredentialsInHeaderFieldSpecified = value
            End Set
        End Property
        
        Public Property ssoKickoffUrl() As String
            Get
                Return Me.ssoKickoffUrlField
            End Get
            Set
                Me.ssoKickoffUrlField = value
            End Set
        End Property
        
        Public Property tokenUrl() As String
            Get
                Return Me.tokenUrlField
            End Get
            Set
                Me.tokenUrlField = value
            End Set
        End Property
        
        Public Property userInfoUrl() As String
            Get
                Return Me.userInfoUrlField
            End Get
            Set
                Me.userInfoUrlField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AuraDefinitionBundle
        Inherits Metadata
        
        ''' <summary>
        ''' The property below keeps the capitalized name SVGContent. Because no element name is
        ''' given in its attribute, the XML element is SVGContent, not sVGContent.
        ''' </summary>
        Private sVGContentField() As Byte
        
        ''' <summary>
        ''' A Double always holds a number, so the flag below marks whether it should be sent.
        ''' XmlSerializer writes it culture-invariantly: 1.5 becomes "1.5" even where the local
        ''' decimal separator is a comma.
        ''' </summary>
        Private apiVersionField As Double
        
        ''' <summary>
        ''' While this flag is False, apiVersion is left out whatever its value. Reading XML that
        ''' contains apiVersion sets the flag to True.
        ''' </summary>
        Private apiVersionFieldSpecified As Boolean
        
        Private controllerContentField() As Byte
        
        Private descriptionField As String
        
        Private designContentField() As Byte
        
        Private documentationContentField() As Byte
        
        Private helperContentField() As Byte
        
        Private markupField() As Byte
        
        Private modelContentField() As Byte
        
        ''' <summary>
        ''' Package versions are written as repeated packageVersions elements, with no base64
        ''' encoding, unlike the byte members around them.
        ''' </summary>
        Private packageVersionsField() As PackageVersion
        
        Private rendererContentField() As Byte
        
        Private styleContentField() As Byte
        
        Private testsuiteContentField() As Byte
        
        Private typeField As AuraBundleType
        
        ''' <summary>
        ''' Here the bundle type does have a flag, unlike BotStep.type, so an unset bundle type is
        ''' omitted rather than sent as the zero value.
        ''' </summary>
        Private typeFieldSpecified As Boolean
        
        ''' <summary>
        ''' DataType base64Binary makes the serializer write the bytes as base64 text and decode
        ''' them on read. For example, the three bytes of "ABC" are written as QUJD. A null array
        ''' writes no element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property SVGContent() As Byte()
            Get
                Return Me.sVGContentField
            End Get
            Set
                Me.sVGContentField = value
            End Set
        End Property
        
        Public Property apiVersion() As Double
            Get
                Return Me.apiVersionField
            End Get
            Set
                Me.apiVersionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property apiVersionSpecified() As Boolean
            Get
                Return Me.apiVersionFieldSpecified
            End Get
            Set
                Me.apiVersionFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The controller and the other content members of this bundle each hold raw file bytes,
        ''' which are base64-encoded one element per member.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property controllerContent() As Byte()
            Get
                Return Me.controllerContentField
            End Get
            Set
                Me.controllerContentField = value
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
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property designContent() As Byte()
            Get
                Return Me.designContentField
            End Get
            Set
                Me.designContentField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property documentationContent() As Byte()
            Get
                Return Me.documentationContentField
            End Get
            Set
                Me.documentationContentField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property helperContent() As Byte()
            Get
                Return Me.helperContentField
            End Get
            Set
                Me.helperContentField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property markup() As Byte()
            Get
                Return Me.markupField
            End Get
            Set
                Me.markupField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property modelContent() As Byte()
            Get
                Return Me.modelContentField
            End Get
            Set
                Me.modelContentField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("packageVersions")>  _
        Public Property packageVersions() As PackageVersion()
            Get
                Return Me.packageVersionsField
            End Get
            Set
                Me.packageVersionsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property rendererContent() As Byte()
            Get
                Return Me.rendererContentField
            End Get
            Set
                Me.rendererContentField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property styleContent() As Byte()
            Get
                Return Me.styleContentField
            End Get
            Set
                Me.styleContentField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property testsuiteContent() As Byte()
            Get
                Return Me.testsuiteContentField
            End Get
            Set
                Me.testsuiteContentField = value
            End Set
        End Property
        
        Public Property type() As AuraBundleType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer gates type on this flag. It must be True for the type to reach the XML.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AssignmentRules
        Inherits Metadata
        
        ''' <summary>
        ''' This container has the same single-array shape as AutoResponseRules, with each rule
        ''' written as a repeated assignmentRule element.
        ''' </summary>
        Private assignmentRuleField() As AssignmentRule
        
        <System.Xml.Serialization.XmlElementAttribute("assignmentRule")>  _
        Public Property assignmentRule() As AssignmentRule()
            Get
                Return Me.assignmentRuleField
            End Get
            Set
                Me.assignmentRuleField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AssignmentRule
        Inherits Metadata
        
        Private activeField As Boolean
        
        ''' <summary>
        ''' As with AutoResponseRule.active, this flag decides whether the active element is
        ''' written, and it is set when the element is read.
        ''' </summary>
        Private activeFieldSpecified As Boolean
        
        ''' <summary>
        ''' The entries go out in array order as repeated ruleEntry elements, using the same
        ''' RuleEntry type as the auto-response rules.
        ''' </summary>
        Private ruleEntryField() As RuleEntry
        
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property activeSpecified() As Boolean
            Get
                Return Me.activeFieldSpecified
            End Get
            Set
                Me.activeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ruleEntry")>  _
        Public Property ruleEntry() As RuleEntry()
            Get
                Return Me.ruleEntryField
            End Get
            Set
                Me.ruleEntryField = value
            End Set
        End Property
    End Class
End Namespace
