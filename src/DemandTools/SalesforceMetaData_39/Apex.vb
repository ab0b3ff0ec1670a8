' Maps workflow metadata and WaveXmd documents onto plain .NET objects for XmlSerializer. Each
' class pairs private backing fields with get/set properties that only store and return, so no
' value is checked, trimmed or copied on the way in. A Workflow container holds typed arrays of
' every action kind plus its rules. A WorkflowRule or WorkflowTimeTrigger points at actions only
' through name-and-type WorkflowActionReference entries, and nothing in these classes resolves a
' reference to the action it names. Optional value-type members come with an XmlIgnore'd
' ...Specified flag, which the caller must set before serializing or the member is dropped from
' the output.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39
    
    ''' <summary>
    ''' Holds one rule's settings: an active flag, filter criteria (criteriaItems with an optional
    ''' booleanFilter string, or a formula), a trigger type, actions that run directly and
    ''' time-based triggers with their own actions. The accessors do not enforce that criteria and
    ''' formula exclude each other, or that booleanFilter refers only to items that exist. Any such
    ''' rule is left to whoever consumes the XML. Inherits from Metadata, so the serializer also
    ''' writes the base-class members when it writes a rule.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WorkflowRule
        Inherits Metadata
        
        ''' <summary>
        ''' Null until assigned. The setter keeps the caller's array reference rather than a copy,
        ''' so later edits to that array are seen through actions and in any later serialization.
        ''' </summary>
        Private actionsField() As WorkflowActionReference
        
        ''' <summary>
        ''' A Boolean with no Specified companion is always serialized, so a freshly built rule
        ''' writes false here even if active was never set.
        ''' </summary>
        Private activeField As Boolean
        
        ''' <summary>
        ''' Null strings are left out of the XML entirely, so an unset booleanFilter produces no
        ''' element, not an empty one.
        ''' </summary>
        Private booleanFilterField As String
        
        ''' <summary>
        ''' Declared as FilterItem, but because FilterItem lists DuplicateRuleFilterItem in
        ''' XmlInclude, this array can also hold that subclass and the serializer tags such entries
        ''' with xsi:type.
        ''' </summary>
        Private criteriaItemsField() As FilterItem
        
        Private descriptionField As String
        
        Private formulaField As String
        
        ''' <summary>
        ''' An enum with no Specified flag is always written. A new instance therefore emits the
        ''' enum's zero value, which may not be the intended trigger.
        ''' </summary>
        Private triggerTypeField As WorkflowTriggerTypes
        
        Private workflowTimeTriggersField() As WorkflowTimeTrigger
        
        ''' <summary>
        ''' XmlElement on an array flattens it: each item becomes a sibling &lt;actions&gt; element
        ''' with no wrapper. For example, a two-item array writes two &lt;actions&gt; elements, and
        ''' a null array writes none. On read, every &lt;actions&gt; child is collected back into
        ''' this one array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("actions")>  _
        Public Property actions() As WorkflowActionReference()
            Get
                Return Me.actionsField
            End Get
            Set
                Me.actionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Always written, because a Boolean has no null state and there is no activeSpecified flag
        ''' to suppress it.
        ''' </summary>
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
        
        ''' <summary>
        ''' Flattened the same way as actions. Each FilterItem becomes its own &lt;criteriaItems&gt;
        ''' element, in array order, so the position of an item is what a booleanFilter numbering
        ''' would line up with.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("criteriaItems")>  _
        Public Property criteriaItems() As FilterItem()
            Get
                Return Me.criteriaItemsField
            End Get
            Set
                Me.criteriaItemsField = value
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
        ''' Plain text. No parsing or syntax check happens here, so any string round-trips
        ''' unchanged.
        ''' </summary>
        Public Property formula() As String
            Get
                Return Me.formulaField
            End Get
            Set
                Me.formulaField = value
            End Set
        End Property
        
        Public Property triggerType() As WorkflowTriggerTypes
            Get
                Return Me.triggerTypeField
            End Get
            Set
                Me.triggerTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each trigger is written as its own &lt;workflowTimeTriggers&gt; element and carries its
        ''' own nested actions list, separate from the rule's immediate actions above.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("workflowTimeTriggers")>  _
        Public Property workflowTimeTriggers() As WorkflowTimeTrigger()
            Get
                Return Me.workflowTimeTriggersField
            End Get
            Set
                Me.workflowTimeTriggersField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Names an action and its kind without embedding it. Because nothing here looks the name up, a
    ''' reference to an action absent from the enclosing Workflow still serializes and deserializes
    ''' without error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WorkflowActionReference
        
        ''' <summary>
        ''' Stored exactly as given. Matching it to an action's name is the caller's job, and no
        ''' case folding or trimming is applied.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' Always serialized, since the enum has no Specified flag. An unset reference writes the
        ''' enum's zero value.
        ''' </summary>
        Private typeField As WorkflowActionType
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property type() As WorkflowActionType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A single criterion of field, operation and either a literal value or another field's name.
    ''' The XmlInclude for DuplicateRuleFilterItem lets the serializer accept that subclass wherever
    ''' FilterItem is declared: it writes xsi:type on output and builds the subclass on input.
    ''' Without it, serializing a subclass instance through a FilterItem-typed member throws
    ''' InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DuplicateRuleFilterItem))>  _
    Public Class FilterItem
        
        Private fieldField As String
        
        ''' <summary>
        ''' Always written, with the enum's zero value when left unset, because there is no
        ''' operationSpecified flag.
        ''' </summary>
        Private operationField As FilterOperation
        
        ''' <summary>
        ''' Backs the value property. It cannot be named valueField, because that identifier is
        ''' already the valueField property. VB identifiers are case-insensitive, so no other casing
        ''' would tell the two apart.
        ''' </summary>
        Private valueField1 As String
        
        ''' <summary>
        ''' Backs the valueField property, following the usual "Field" suffix rule, which is why the
        ''' name doubles up.
        ''' </summary>
        Private valueFieldField As String
        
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
        
        ''' <summary>
        ''' Inside Set, the name value means the implicit setter parameter, not this property. So
        ''' the assignment stores the incoming value and does not recurse.
        ''' </summary>
        Public Property value() As String
            Get
                Return Me.valueField1
            End Get
            Set
                Me.valueField1 = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as its own &lt;valueField&gt; element, distinct from &lt;value&gt;. Both can
        ''' be set at once, and nothing here prevents that.
        ''' </summary>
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
    ''' Adds sortOrder and table to the inherited FilterItem members. It is reachable through
    ''' FilterItem-typed members only because the base class names it in XmlInclude.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DuplicateRuleFilterItem
        Inherits FilterItem
        
        ''' <summary>
        ''' An Integer with no Specified flag, so it is always emitted, as 0 when unset. No range or
        ''' uniqueness check is made across items.
        ''' </summary>
        Private sortOrderField As Integer
        
        ''' <summary>
        ''' Free text. The serializer omits it when null.
        ''' </summary>
        Private tableField As String
        
        Public Property sortOrder() As Integer
            Get
                Return Me.sortOrderField
            End Get
            Set
                Me.sortOrderField = value
            End Set
        End Property
        
        Public Property table() As String
            Get
                Return Me.tableField
            End Get
            Set
                Me.tableField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Delays a set of actions by a length and unit, measured from a named field. The length is
    ''' kept as a string, so numeric parsing and validation fall entirely to the consumer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WorkflowTimeTrigger
        
        ''' <summary>
        ''' Flattened into repeated &lt;actions&gt; elements inside each trigger, just as on
        ''' WorkflowRule, and stored by reference without copying.
        ''' </summary>
        Private actionsField() As WorkflowActionReference
        
        Private offsetFromFieldField As String
        
        ''' <summary>
        ''' Text such as "30" is carried as-is. A non-numeric value is accepted here and only fails
        ''' wherever it is interpreted.
        ''' </summary>
        Private timeLengthField As String
        
        ''' <summary>
        ''' Always written, because there is no Specified flag. An unset trigger emits the enum's
        ''' zero value as its unit.
        ''' </summary>
        Private workflowTimeTriggerUnitField As WorkflowTimeUnits
        
        <System.Xml.Serialization.XmlElementAttribute("actions")>  _
        Public Property actions() As WorkflowActionReference()
            Get
                Return Me.actionsField
            End Get
            Set
                Me.actionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds a field name as plain text. Null omits the element.
        ''' </summary>
        Public Property offsetFromField() As String
            Get
                Return Me.offsetFromFieldField
            End Get
            Set
                Me.offsetFromFieldField = value
            End Set
        End Property
        
        Public Property timeLength() As String
            Get
                Return Me.timeLengthField
            End Get
            Set
                Me.timeLengthField = value
            End Set
        End Property
        
        Public Property workflowTimeTriggerUnit() As WorkflowTimeUnits
            Get
                Return Me.workflowTimeTriggerUnitField
            End Get
            Set
                Me.workflowTimeTriggerUnitField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Empty shared base for the seven action kinds, inheriting Metadata. Its XmlInclude list is
    ''' what lets the serializer handle a derived action through a WorkflowAction or Metadata-typed
    ''' reference. A new action subclass has to be added to this list, or serializing it through
    ''' such a reference throws.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowTask)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowSend)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowOutboundMessage)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowKnowledgePublish)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowFlowAction)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowFieldUpdate)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowAlert))>  _
    Public Class WorkflowAction
        Inherits Metadata
    End Class
    
    ''' <summary>
    ''' A task action. Its Integer and Boolean members (dueDateOffset, notifyAssignee, protected)
    ''' have no Specified flags, so they are always written. An untouched task therefore emits 0,
    ''' false and false rather than leaving those elements out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WorkflowTask
        Inherits WorkflowAction
        
        Private assignedToField As String
        
        ''' <summary>
        ''' Always emitted as an enum. It pairs with assignedTo, which is free text, and nothing
        ''' here checks that the two are consistent.
        ''' </summary>
        Private assignedToTypeField As ActionTaskAssignedToTypes
        
        Private descriptionField As String
        
        ''' <summary>
        ''' Defaults to 0 and is written even when never set. Negative values are stored unchanged.
        ''' </summary>
        Private dueDateOffsetField As Integer
        
        Private notifyAssigneeField As Boolean
        
        ''' <summary>
        ''' Plain field name with no check against any object definition. Null omits it.
        ''' </summary>
        Private offsetFromFieldField As String
        
        ''' <summary>
        ''' Priority and status are free strings, not enums, so any text round-trips.
        ''' </summary>
        Private priorityField As String
        
        Private protectedField As Boolean
        
        Private statusField As String
        
        Private subjectField As String
        
        Public Property assignedTo() As String
            Get
                Return Me.assignedToField
            End Get
            Set
                Me.assignedToField = value
            End Set
        End Property
        
        Public Property assignedToType() As ActionTaskAssignedToTypes
            Get
                Return Me.assignedToTypeField
            End Get
            Set
                Me.assignedToTypeField = value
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
        
        Public Property dueDateOffset() As Integer
            Get
                Return Me.dueDateOffsetField
            End Get
            Set
                Me.dueDateOffsetField = value
            End Set
        End Property
        
        Public Property notifyAssignee() As Boolean
            Get
                Return Me.notifyAssigneeField
            End Get
            Set
                Me.notifyAssigneeField = value
            End Set
        End Property
        
        Public Property offsetFromField() As String
            Get
                Return Me.offsetFromFieldField
            End Get
            Set
                Me.offsetFromFieldField = value
            End Set
        End Property
        
        Public Property priority() As String
            Get
                Return Me.priorityField
            End Get
            Set
                Me.priorityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets escape the VB keyword Protected. The member's name, and so its XML element,
        ''' is still "protected". The same escape is used on each action class below.
        ''' </summary>
        Public Property [protected]() As Boolean
            Get
                Return Me.protectedField
            End Get
            Set
                Me.protectedField = value
            End Set
        End Property
        
        Public Property status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property subject() As String
            Get
                Return Me.subjectField
            End Get
            Set
                Me.subjectField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A send action whose action member is a SendAction enum, written always, alongside optional
    ''' description, label and language strings that are omitted when null.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WorkflowSend
        Inherits WorkflowAction
        
        ''' <summary>
        ''' Always serialized, because there is no Specified flag. An unset instance writes the
        ''' enum's zero value.
        ''' </summary>
        Private actionField As SendAction
        
        Private descriptionField As String
        
        Private labelField As String
        
        Private languageField As String
        
        Private protectedField As Boolean
        
        Public Property action() As SendAction
            Get
                Return Me.actionField
            End Get
            Set
                Me.actionField = value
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
        
        Public Property language() As String
            Get
                Return Me.languageField
            End Get
            Set
                Me.languageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Always written, false by default, like every unflagged Boolean here.
        ''' </summary>
        Public Property [protected]() As Boolean
            Get
                Return Me.protectedField
            End Get
            Set
                Me.protectedField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' An outbound message with a numeric apiVersion, an endpoint string, a flattened list of field
    ''' names and several flags. Only useDeadLetterQueue is optional in the output; the other
    ''' Boolean members and apiVersion are always written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WorkflowOutboundMessage
        Inherits WorkflowAction
        
        ''' <summary>
        ''' Always serialized, and 0 if never set. XmlSerializer formats doubles through XmlConvert,
        ''' so the text does not depend on the machine's culture settings.
        ''' </summary>
        Private apiVersionField As Double
        
        Private descriptionField As String
        
        Private endpointUrlField As String
        
        ''' <summary>
        ''' Names of fields to send, each becoming its own &lt;fields&gt; element. For example, an
        ''' array of two names writes two sibling &lt;fields&gt; elements. An empty or null array
        ''' writes none.
        ''' </summary>
        Private fieldsField() As String
        
        ''' <summary>
        ''' Always written. An unset instance sends false.
        ''' </summary>
        Private includeSessionIdField As Boolean
        
        Private integrationUserField As String
        
        Private nameField As String
        
        Private protectedField As Boolean
        
        ''' <summary>
        ''' The value is only emitted when useDeadLetterQueueFieldSpecified is true. For example,
        ''' setting useDeadLetterQueue to True alone produces no element at all.
        ''' </summary>
        Private useDeadLetterQueueField As Boolean
        
        ''' <summary>
        ''' Read by the serializer through the useDeadLetterQueueSpecified naming convention. It is
        ''' set to true on deserialization when the element is present, and it must be set by hand
        ''' before serializing a value.
        ''' </summary>
        Private useDeadLetterQueueFieldSpecified As Boolean
        
        Public Property apiVersion() As Double
            Get
                Return Me.apiVersionField
            End Get
            Set
                Me.apiVersionField = value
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
        
        Public Property endpointUrl() As String
            Get
                Return Me.endpointUrlField
            End Get
            Set
                Me.endpointUrlField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("fields")>  _
        Public Property fields() As String()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property
        
        Public Property includeSessionId() As Boolean
            Get
                Return Me.includeSessionIdField
            End Get
            Set
                Me.includeSessionIdField = value
            End Set
        End Property
        
        Public Property integrationUser() As String
            Get
                Return Me.integrationUserField
            End Get
            Set
                Me.integrationUserField = value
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
        
        Public Property [protected]() As Boolean
            Get
                Return Me.protectedField
            End Get
            Set
                Me.protectedField = value
            End Set
        End Property
        
        Public Property useDeadLetterQueue() As Boolean
            Get
                Return Me.useDeadLetterQueueField
            End Get
            Set
                Me.useDeadLetterQueueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still reads it by name to
        ''' decide whether useDeadLetterQueue is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property useDeadLetterQueueSpecified() As Boolean
            Get
                Return Me.useDeadLetterQueueFieldSpecified
            End Get
            Set
                Me.useDeadLetterQueueFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as WorkflowSend, but action is a KnowledgeWorkflowAction enum. It is always
    ''' written, with its zero value when unset.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WorkflowKnowledgePublish
        Inherits WorkflowAction
        
        Private actionField As KnowledgeWorkflowAction
        
        Private descriptionField As String
        
        Private labelField As String
        
        Private languageField As String
        
        Private protectedField As Boolean
        
        Public Property action() As KnowledgeWorkflowAction
            Get
                Return Me.actionField
            End Get
            Set
                Me.actionField = value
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
        
        Public Property language() As String
            Get
                Return Me.languageField
            End Get
            Set
                Me.languageField = value
            End Set
        End Property
        
        Public Property [protected]() As Boolean
            Get
                Return Me.protectedField
            End Get
            Set
                Me.protectedField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' An action that names a flow by string and passes it a list of name/value inputs. The flow
    ''' name is never checked against anything in these classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WorkflowFlowAction
        Inherits WorkflowAction
        
        Private descriptionField As String
        
        Private flowField As String
        
        ''' <summary>
        ''' Stored by reference, and null until set.
        ''' </summary>
        Private flowInputsField() As WorkflowFlowActionParameter
        
        Private labelField As String
        
        Private languageField As String
        
        Private protectedField As Boolean
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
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
        
        ''' <summary>
        ''' Each parameter becomes its own &lt;flowInputs&gt; element, in array order. Duplicate
        ''' names are kept as-is, since nothing de-duplicates them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("flowInputs")>  _
        Public Property flowInputs() As WorkflowFlowActionParameter()
            Get
                Return Me.flowInputsField
            End Get
            Set
                Me.flowInputsField = value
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
        
        Public Property language() As String
            Get
                Return Me.languageField
            End Get
            Set
                Me.languageField = value
            End Set
        End Property
        
        Public Property [protected]() As Boolean
            Get
                Return Me.protectedField
            End Get
            Set
                Me.protectedField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One name/value pair for a flow input. Here the backing field can be named valueField without
    ''' a clash, because, unlike FilterItem, this class has no property of that name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WorkflowFlowActionParameter
        
        Private nameField As String
        
        ''' <summary>
        ''' Always text. A null value omits the element, which is different from writing an empty
        ''' one.
        ''' </summary>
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
    ''' A field update whose new value can come from formula, literalValue or lookupValue. The
    ''' accessors do not enforce which one is set, or that only one is. Two members, lookupValueType
    ''' and reevaluateOnChange, are optional in the output through Specified flags. The operation
    ''' enum and the notifyAssignee and protected Booleans are always written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WorkflowFieldUpdate
        Inherits WorkflowAction
        
        Private descriptionField As String
        
        ''' <summary>
        ''' Name of the field to update, as plain text. Null omits it.
        ''' </summary>
        Private fieldField As String
        
        Private formulaField As String
        
        Private literalValueField As String
        
        Private lookupValueField As String
        
        ''' <summary>
        ''' Only written when lookupValueTypeFieldSpecified is true, so its enum default does not
        ''' leak into output unless asked for.
        ''' </summary>
        Private lookupValueTypeField As LookupValueType
        
        ''' <summary>
        ''' For example, assigning lookupValueType without also setting lookupValueTypeSpecified to
        ''' True leaves the element out. Reading XML that contains the element sets this flag to
        ''' True.
        ''' </summary>
        Private lookupValueTypeFieldSpecified As Boolean
        
        Private nameField As String
        
        Private notifyAssigneeField As Boolean
        
        ''' <summary>
        ''' No Specified flag, so an unset instance serializes the FieldUpdateOperation zero value.
        ''' </summary>
        Private operationField As FieldUpdateOperation
        
        Private protectedField As Boolean
        
        Private reevaluateOnChangeField As Boolean
        
        ''' <summary>
        ''' Works like the other flags: reevaluateOnChange True with this False writes nothing, and
        ''' the element is emitted only once both are set.
        ''' </summary>
        Private reevaluateOnChangeFieldSpecified As Boolean
        
        Private targetObjectField As String
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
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
        
        Public Property formula() As String
            Get
                Return Me.formulaField
            End Get
            Set
                Me.formulaField = value
            End Set
        End Property
        
        Public Property literalValue() As String
            Get
                Return Me.literalValueField
            End Get
            Set
                Me.literalValueField = value
            End Set
        End Property
        
        Public Property lookupValue() As String
            Get
                Return Me.lookupValueField
            End Get
            Set
                Me.lookupValueField = value
            End Set
        End Property
        
        Public Property lookupValueType() As LookupValueType
            Get
                Return Me.lookupValueTypeField
            End Get
            Set
                Me.lookupValueTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore hides the flag from the XML. The serializer still consults it by the Specified
        ''' naming rule.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lookupValueTypeSpecified() As Boolean
            Get
                Return Me.lookupValueTypeFieldSpecified
            End Get
            Set
                Me.lookupValueTypeFieldSpecified = value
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
        
        Public Property notifyAssignee() As Boolean
            Get
                Return Me.notifyAssigneeField
            End Get
            Set
                Me.notifyAssigneeField = value
            End Set
        End Property
        
        Public Property operation() As FieldUpdateOperation
            Get
                Return Me.operationField
            End Get
            Set
                Me.operationField = value
            End Set
        End Property
        
        Public Property [protected]() As Boolean
            Get
                Return Me.protectedField
            End Get
            Set
                Me.protectedField = value
            End Set
        End Property
        
        Public Property reevaluateOnChange() As Boolean
            Get
                Return Me.reevaluateOnChangeField
            End Get
            Set
                Me.reevaluateOnChangeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property reevaluateOnChangeSpecified() As Boolean
            Get
                Return Me.reevaluateOnChangeFieldSpecified
            End Get
            Set
                Me.reevaluateOnChangeFieldSpecified = value
            End Set
        End Property
        
        Public Property targetObject() As String
            Get
                Return Me.targetObjectField
            End Get
            Set
                Me.targetObjectField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' An email action. It holds flattened ccEmails and recipients lists, a template name, and an
    ''' optional senderType guarded by a Specified flag; senderAddress is plain text. The protected
    ''' flag is always written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WorkflowAlert
        Inherits WorkflowAction
        
        ''' <summary>
        ''' Addresses as raw strings with no format check, each written as its own &lt;ccEmails&gt;
        ''' element.
        ''' </summary>
        Private ccEmailsField() As String
        
        Private descriptionField As String
        
        Private protectedField As Boolean
        
        ''' <summary>
        ''' Typed as WorkflowEmailRecipient, which has no subclasses listed, so no xsi:type is ever
        ''' needed here.
        ''' </summary>
        Private recipientsField() As WorkflowEmailRecipient
        
        Private senderAddressField As String
        
        Private senderTypeField As ActionEmailSenderType
        
        ''' <summary>
        ''' The senderType value appears in the XML only when this is true. For example, senderType
        ''' set with this left False writes no &lt;senderType&gt;.
        ''' </summary>
        Private senderTypeFieldSpecified As Boolean
        
        Private templateField As String
        
        <System.Xml.Serialization.XmlElementAttribute("ccEmails")>  _
        Public Property ccEmails() As String()
            Get
                Return Me.ccEmailsField
            End Get
            Set
                Me.ccEmailsField = value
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
        
        Public Property [protected]() As Boolean
            Get
                Return Me.protectedField
            End Get
            Set
                Me.protectedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flattened into sibling &lt;recipients&gt; elements, one per array entry, in order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("recipients")>  _
        Public Property recipients() As WorkflowEmailRecipient()
            Get
                Return Me.recipientsField
            End Get
            Set
                Me.recipientsField = value
            End Set
        End Property
        
        Public Property senderAddress() As String
            Get
                Return Me.senderAddressField
            End Get
            Set
                Me.senderAddressField = value
            End Set
        End Property
        
        Public Property senderType() As ActionEmailSenderType
            Get
                Return Me.senderTypeField
            End Get
            Set
                Me.senderTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property senderTypeSpecified() As Boolean
            Get
                Return Me.senderTypeFieldSpecified
            End Get
            Set
                Me.senderTypeFieldSpecified = value
            End Set
        End Property
        
        Public Property template() As String
            Get
                Return Me.templateField
            End Get
            Set
                Me.templateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One alert recipient: a type enum that is always written, plus field and recipient strings,
    ''' either of which may be null and is then left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WorkflowEmailRecipient
        
        Private fieldField As String
        
        Private recipientField As String
        
        ''' <summary>
        ''' Always emitted, since it has no Specified flag, as the enum's zero value when unset.
        ''' </summary>
        Private typeField As ActionEmailRecipientTypes
        
        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        Public Property recipient() As String
            Get
                Return Me.recipientField
            End Get
            Set
                Me.recipientField = value
            End Set
        End Property
        
        Public Property type() As ActionEmailRecipientTypes
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Container for a whole workflow document. It holds eight arrays, one per action kind plus
    ''' rules, each flattened into repeated elements named as shown. Because each array is typed as
    ''' a concrete subclass, the serializer needs no xsi:type for these entries. Rules refer to
    ''' entries in the other arrays only by name, so a rename in one array must be matched by hand
    ''' in the rule references.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Workflow
        Inherits Metadata
        
        ''' <summary>
        ''' Null until set. A null array writes no &lt;alerts&gt; elements, and the setter keeps the
        ''' caller's array rather than copying it.
        ''' </summary>
        Private alertsField() As WorkflowAlert
        
        Private fieldUpdatesField() As WorkflowFieldUpdate
        
        Private flowActionsField() As WorkflowFlowAction
        
        Private knowledgePublishesField() As WorkflowKnowledgePublish
        
        Private outboundMessagesField() As WorkflowOutboundMessage
        
        ''' <summary>
        ''' Each rule's WorkflowActionReference entries name actions that are expected to sit in the
        ''' sibling arrays, but no lookup or consistency check happens here.
        ''' </summary>
        Private rulesField() As WorkflowRule
        
        Private sendField() As WorkflowSend
        
        Private tasksField() As WorkflowTask
        
        <System.Xml.Serialization.XmlElementAttribute("alerts")>  _
        Public Property alerts() As WorkflowAlert()
            Get
                Return Me.alertsField
            End Get
            Set
                Me.alertsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("fieldUpdates")>  _
        Public Property fieldUpdates() As WorkflowFieldUpdate()
            Get
                Return Me.fieldUpdatesField
            End Get
            Set
                Me.fieldUpdatesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("flowActions")>  _
        Public Property flowActions() As WorkflowFlowAction()
            Get
                Return Me.flowActionsField
            End Get
            Set
                Me.flowActionsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("knowledgePublishes")>  _
        Public Property knowledgePublishes() As WorkflowKnowledgePublish()
            Get
                Return Me.knowledgePublishesField
            End Get
            Set
                Me.knowledgePublishesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("outboundMessages")>  _
        Public Property outboundMessages() As WorkflowOutboundMessage()
            Get
                Return Me.outboundMessagesField
            End Get
            Set
                Me.outboundMessagesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("rules")>  _
        Public Property rules() As WorkflowRule()
            Get
                Return Me.rulesField
            End Get
            Set
                Me.rulesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name here is the singular "send", unlike the plural names of the other
        ''' arrays, so each WorkflowSend is written as a &lt;send&gt; element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("send")>  _
        Public Property send() As WorkflowSend()
            Get
                Return Me.sendField
            End Get
            Set
                Me.sendField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("tasks")>  _
        Public Property tasks() As WorkflowTask()
            Get
                Return Me.tasksField
            End Get
            Set
                Me.tasksField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Extended metadata for a dataset. It holds several descriptive strings and four flattened
    ''' arrays: dates, dimensions, measures and organizations. It inherits Metadata, so base members
    ''' are serialized along with these.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WaveXmd
        Inherits Metadata
        
        Private applicationField As String
        
        Private datasetField As String
        
        Private datasetConnectorField As String
        
        Private datasetFullyQualifiedNameField As String
        
        ''' <summary>
        ''' Each WaveXmdDate is written as its own &lt;dates&gt; element. Null writes none.
        ''' </summary>
        Private datesField() As WaveXmdDate
        
        Private dimensionsField() As WaveXmdDimension
        
        Private measuresField() As WaveXmdMeasure
        
        Private organizationsField() As WaveXmdOrganization
        
        Private originField As String
        
        ''' <summary>
        ''' A plain string, unlike the enum-typed type members elsewhere here, so any text is
        ''' accepted and round-tripped.
        ''' </summary>
        Private typeField As String
        
        Private waveVisualizationField As String
        
        Public Property application() As String
            Get
                Return Me.applicationField
            End Get
            Set
                Me.applicationField = value
            End Set
        End Property
        
        Public Property dataset() As String
            Get
                Return Me.datasetField
            End Get
            Set
                Me.datasetField = value
            End Set
        End Property
        
        Public Property datasetConnector() As String
            Get
                Return Me.datasetConnectorField
            End Get
            Set
                Me.datasetConnectorField = value
            End Set
        End Property
        
        Public Property datasetFullyQualifiedName() As String
            Get
                Return Me.datasetFullyQualifiedNameField
            End Get
            Set
                Me.datasetFullyQualifiedNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flattened. Array order is the element order in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("dates")>  _
        Public Property dates() As WaveXmdDate()
            Get
                Return Me.datesField
            End Get
            Set
                Me.datesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("dimensions")>  _
        Public Property dimensions() As WaveXmdDimension()
            Get
                Return Me.dimensionsField
            End Get
            Set
                Me.dimensionsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("measures")>  _
        Public Property measures() As WaveXmdMeasure()
            Get
                Return Me.measuresField
            End Get
            Set
                Me.measuresField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("organizations")>  _
        Public Property organizations() As WaveXmdOrganization()
            Get
                Return Me.organizationsField
            End Get
            Set
                Me.organizationsField = value
            End Set
        End Property
        
        Public Property origin() As String
            Get
                Return Me.originField
            End Get
            Set
                Me.originField = value
            End Set
        End Property
        
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        Public Property waveVisualization() As String
            Get
                Return Me.waveVisualizationField
            End Get
            Set
                Me.waveVisualizationField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one date entry. Its many dateField* members are each an independent string, with
    ''' no cross-check between them. Three Booleans (compact, isYearEndFiscalYear, showInExplorer)
    ''' are optional through Specified flags. The three Integers (firstDayOfWeek, fiscalMonthOffset,
    ''' sortIndex) have no flags, so they are always written, as 0 when unset.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WaveXmdDate
        
        Private aliasField As String
        
        ''' <summary>
        ''' Written only when compactFieldSpecified is true.
        ''' </summary>
        Private compactField As Boolean
        
        ''' <summary>
        ''' For example, compact True with this False writes nothing. Reading
        ''' &lt;compact&gt;false&lt;/compact&gt; sets compact False and this flag True, so "absent"
        ''' and "false" stay distinguishable.
        ''' </summary>
        Private compactFieldSpecified As Boolean
        
        Private dateFieldDayField As String
        
        Private dateFieldEpochDayField As String
        
        Private dateFieldEpochSecondField As String
        
        Private dateFieldFiscalMonthField As String
        
        Private dateFieldFiscalQuarterField As String
        
        Private dateFieldFiscalWeekField As String
        
        Private dateFieldFiscalYearField As String
        
        Private dateFieldFullYearField As String
        
        Private dateFieldHourField As String
        
        Private dateFieldMinuteField As String
        
        Private dateFieldMonthField As String
        
        Private dateFieldQuarterField As String
        
        Private dateFieldSecondField As String
        
        Private dateFieldWeekField As String
        
        Private dateFieldYearField As String
        
        Private descriptionField As String
        
        ''' <summary>
        ''' Always serialized. No range check is made, so any integer, including negative values, is
        ''' stored and written as given.
        ''' </summary>
        Private firstDayOfWeekField As Integer
        
        ''' <summary>
        ''' Always emitted, defaulting to 0. Out-of-range values are accepted unchanged, because the
        ''' setter only stores them.
        ''' </summary>
        Private fiscalMonthOffsetField As Integer
        
        Private isYearEndFiscalYearField As Boolean
        
        ''' <summary>
        ''' Guards isYearEndFiscalYear the same way as the other Specified flags: false keeps the
        ''' element out of the output.
        ''' </summary>
        Private isYearEndFiscalYearFieldSpecified As Boolean
        
        Private labelField As String
        
        Private showInExplorerField As Boolean
        
        ''' <summary>
        ''' With this False, showInExplorer is omitted, even if it holds True.
        ''' </summary>
        Private showInExplorerFieldSpecified As Boolean
        
        ''' <summary>
        ''' Integer, always written, 0 by default. Nothing here checks it for uniqueness across the
        ''' dates array.
        ''' </summary>
        Private sortIndexField As Integer
        
        Private typeField As String
        
        ''' <summary>
        ''' The brackets escape the VB keyword Alias. The property, and its XML element, is still
        ''' named "alias".
        ''' </summary>
        Public Property [alias]() As String
            Get
                Return Me.aliasField
            End Get
            Set
                Me.aliasField = value
            End Set
        End Property
        
        Public Property compact() As Boolean
            Get
                Return Me.compactField
            End Get
            Set
                Me.compactField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, while the serializer still reads it to
        ''' decide whether compact is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property compactSpecified() As Boolean
            Get
                Return Me.compactFieldSpecified
            End Get
            Set
                Me.compactFieldSpecified = value
            End Set
        End Property
        
        Public Property dateFieldDay() As String
            Get
                Return Me.dateFieldDayField
            End Get
            Set
                Me.dateFieldDayField = value
            End Set
        End Property
        
        Public Property dateFieldEpochDay() As String
            Get
                Return Me.dateFieldEpochDayField
            End Get
            Set
                Me.dateFieldEpochDayField = value
            End Set
        End Property
        
        Public Property dateFieldEpochSecond() As String
            Get
                Return Me.dateFieldEpochSecondField
            End Get
            Set
                Me.dateFieldEpochSecondField = value
            End Set
        End Property
        
        Public Property dateFieldFiscalMonth() As String
            Get
                Return Me.dateFieldFiscalMonthField
            End Get
            Set
                Me.dateFieldFiscalMonthField = value
            End Set
        End Property
        
        Public Property dateFieldFiscalQuarter() As String
            Get
                Return Me.dateFieldFiscalQuarterField
            End Get
            Set
                Me.dateFieldFiscalQuarterField = value
            End Set
        End Property
        
        Public Property dateFieldFiscalWeek() As String
            Get
                Return Me.dateFieldFiscalWeekField
            End Get
            Set
                Me.dateFieldFiscalWeekField = value
            End Set
        End Property
        
        Public Property dateFieldFiscalYear() As String
            Get
                Return Me.dateFieldFiscalYearField
            End Get
            Set
                Me.dateFieldFiscalYearField = value
            End Set
        End Property
        
        Public Property dateFieldFullYear() As String
            Get
                Return Me.dateFieldFullYearField
            End Get
            Set
                Me.dateFieldFullYearField = value
            End Set
        End Property
        
        Public Property dateFieldHour() As String
            Get
                Return Me.dateFieldHourField
            End Get
            Set
                Me.dateFieldHourField = value
            End Set
        End Property
        
        Public Property dateFieldMinute() As String
            Get
                Return Me.dateFieldMinuteField
            End Get
            Set
                Me.dateFieldMinuteField = value
            End Set
        End Property
        
        Public Property dateFieldMonth() As String
            Get
                Return Me.dateFieldMonthField
            End Get
            Set
                Me.dateFieldMonthField = value
            End Set
        End Property
        
        Public Property dateFieldQuarter() As String
            Get
                Return Me.dateFieldQuarterField
            End Get
            Set
                Me.dateFieldQuarterField = value
            End Set
        End Property
        
        Public Property dateFieldSecond() As String
            Get
                Return Me.dateFieldSecondField
            End Get
            Set
                Me.dateFieldSecondField = value
            End Set
        End Property
        
        Public Property dateFieldWeek() As String
            Get
                Return Me.dateFieldWeekField
            End Get
            Set
                Me.dateFieldWeekField = value
            End Set
        End Property
        
        Public Property dateFieldYear() As String
            Get
                Return Me.dateFieldYearField
            End Get
            Set
                Me.dateFieldYearField = value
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
        
        Public Property firstDayOfWeek() As Integer
            Get
                Return Me.firstDayOfWeekField
            End Get
            Set
                Me.firstDayOfWeekField = value
            End Set
        End Property
        
        Public Property fiscalMonthOffset() As Integer
            Get
                Return Me.fiscalMonthOffsetField
            End Get
            Set
                Me.fiscalMonthOffsetField = value
            End Set
        End Property
        
        Public Property isYearEndFiscalYear() As Boolean
            Get
                Return Me.isYearEndFiscalYearField
            End Get
            Set
                Me.isYearEndFiscalYearField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isYearEndFiscalYearSpecified() As Boolean
            Get
                Return Me.isYearEndFiscalYearFieldSpecified
            End Get
            Set
                Me.isYearEndFiscalYearFieldSpecified = value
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
        
        Public Property showInExplorer() As Boolean
            Get
                Return Me.showInExplorerField
            End Get
            Set
                Me.showInExplorerField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showInExplorerSpecified() As Boolean
            Get
                Return Me.showInExplorerFieldSpecified
            End Get
            Set
                Me.showInExplorerFieldSpecified = value
            End Set
        End Property
        
        Public Property sortIndex() As Integer
            Get
                Return Me.sortIndexField
            End Get
            Set
                Me.sortIndexField = value
            End Set
        End Property
        
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
End Namespace
