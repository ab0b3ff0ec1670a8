' Plain data classes that mirror part of the Salesforce metadata schema, so XmlSerializer can turn
' SOAP metadata XML into objects and write them back. They cover flow nodes, FlexiPage records and
' file upload and download security settings. Every property reads or writes one private field
' with no checks, conversion or side effects, and no class shares state with another. The flow
' classes extend FlowNode with their own connectors, filters and assignment arrays. FlexiPage
' nests regions, then component instances, then their properties and visibility rules. Any
' optional Boolean or enum must have its matching Specified flag set as well, or the serializer
' leaves that value out.
Namespace SalesforceMetaData_39

    ''' <summary>
    ''' Wait node that adds a default connector with its label, a fault connector and the list of
    ''' wait events to the FlowNode members, which XmlSerializer writes before the ones declared
    ''' here. The attributes shared by every class in this namespace do three things: they put the
    ''' XML type in the Salesforce metadata namespace, they allow runtime serialization of the
    ''' private fields, and they make the debugger step over these trivial accessors.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlowWait
        Inherits FlowNode

        ''' <summary>
        ''' Stays Nothing until something is assigned or read from XML, and a Nothing value writes
        ''' no defaultConnector element at all.
        ''' </summary>
        Private defaultConnectorField As FlowConnector

        ''' <summary>
        ''' Free text label for the default path; nothing ties it to defaultConnector, so either can
        ''' be set without the other.
        ''' </summary>
        Private defaultConnectorLabelField As String

        ''' <summary>
        ''' Kept apart from the default connector so an error path is stored on its own; it is also
        ''' omitted from the XML while Nothing.
        ''' </summary>
        Private faultConnectorField As FlowConnector

        ''' <summary>
        ''' The setter stores the caller's array itself rather than a copy, so later changes to that
        ''' array's elements show through this property without another assignment.
        ''' </summary>
        Private waitEventsField() As FlowWaitEvent

        Public Property defaultConnector() As FlowConnector
            Get
                Return Me.defaultConnectorField
            End Get
            Set
                Me.defaultConnectorField = Value
            End Set
        End Property

        Public Property defaultConnectorLabel() As String
            Get
                Return Me.defaultConnectorLabelField
            End Get
            Set
                Me.defaultConnectorLabelField = Value
            End Set
        End Property

        Public Property faultConnector() As FlowConnector
            Get
                Return Me.faultConnectorField
            End Get
            Set
                Me.faultConnectorField = Value
            End Set
        End Property

        ''' <summary>
        ''' Flat list mapping: each item is written as its own waitEvents element directly inside
        ''' the node, with no wrapping list element, and reading gathers every such sibling back
        ''' into this array. For example, three events produce three consecutive waitEvents
        ''' elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("waitEvents")>
        Public Property waitEvents() As FlowWaitEvent()
            Get
                ' Returns the stored array itself, so assigning to an element of the result
                ' changes this node's events.
                Return Me.waitEventsField
            End Get
            Set
                Me.waitEventsField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Subflow node holding the name of another flow as text, input and output assignment arrays,
    ''' and one onward connector. Unlike the wait node and the record nodes it has no fault
    ''' connector, so this object has no place to record an error path.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlowSubflow
        Inherits FlowNode

        Private connectorField As FlowConnector

        Private flowNameField As String

        Private inputAssignmentsField() As FlowSubflowInputAssignment

        Private outputAssignmentsField() As FlowSubflowOutputAssignment

        Public Property connector() As FlowConnector
            Get
                Return Me.connectorField
            End Get
            Set
                Me.connectorField = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as an unchecked string; nothing here confirms that a flow with this name exists.
        ''' </summary>
        Public Property flowName() As String
            Get
                Return Me.flowNameField
            End Get
            Set
                Me.flowNameField = Value
            End Set
        End Property

        ''' <summary>
        ''' Written as repeated inputAssignments elements with no wrapper; a Nothing array writes no
        ''' such elements at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("inputAssignments")>
        Public Property inputAssignments() As FlowSubflowInputAssignment()
            Get
                Return Me.inputAssignmentsField
            End Get
            Set
                Me.inputAssignmentsField = Value
            End Set
        End Property

        ''' <summary>
        ''' Same flat layout as the inputs, with outputAssignments as the repeated element name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("outputAssignments")>
        Public Property outputAssignments() As FlowSubflowOutputAssignment()
            Get
                Return Me.outputAssignmentsField
            End Get
            Set
                Me.outputAssignmentsField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Step node whose only data of its own is an array of connectors, so unlike the other nodes
    ''' here it can hold any number of outgoing connectors, including none.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlowStep
        Inherits FlowNode

        Private connectorsField() As FlowConnector

        ''' <summary>
        ''' Each connector becomes its own connectors element, so two connectors give two sibling
        ''' elements in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("connectors")>
        Public Property connectors() As FlowConnector()
            Get
                Return Me.connectorsField
            End Get
            Set
                Me.connectorsField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Screen node holding the fields and rules arrays, the help and paused texts, one connector
    ''' and five optional Boolean switches. Each switch follows the XmlSerializer Specified pattern
    ''' described at allowBack, so a switch that was never set is left out of the XML instead of
    ''' being written as false.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlowScreen
        Inherits FlowNode

        ''' <summary>
        ''' A Boolean defaults to False, so on its own it cannot tell "never set" from "set to
        ''' False"; the companion flag below records that difference.
        ''' </summary>
        Private allowBackField As Boolean

        ''' <summary>
        ''' XmlSerializer writes allowBack only while this flag is True, and sets the flag to True
        ''' when it reads an allowBack element. For example, setting allowBack = True but leaving
        ''' this flag False writes no allowBack element, so the True is lost from the output.
        ''' </summary>
        Private allowBackFieldSpecified As Boolean

        Private allowFinishField As Boolean

        Private allowFinishFieldSpecified As Boolean

        Private allowPauseField As Boolean

        Private allowPauseFieldSpecified As Boolean

        Private connectorField As FlowConnector

        Private fieldsField() As FlowScreenField

        Private helpTextField As String

        Private pausedTextField As String

        Private rulesField() As FlowScreenRule

        Private showFooterField As Boolean

        Private showFooterFieldSpecified As Boolean

        Private showHeaderField As Boolean

        Private showHeaderFieldSpecified As Boolean

        Public Property allowBack() As Boolean
            Get
                Return Me.allowBackField
            End Get
            Set
                Me.allowBackField = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer links it to allowBack
        ''' purely through the name allowBack plus Specified, so renaming either property breaks the
        ''' pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property allowBackSpecified() As Boolean
            Get
                Return Me.allowBackFieldSpecified
            End Get
            Set
                Me.allowBackFieldSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as allowBack: the value is written only while allowFinishSpecified is True.
        ''' </summary>
        Public Property allowFinish() As Boolean
            Get
                Return Me.allowFinishField
            End Get
            Set
                Me.allowFinishField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property allowFinishSpecified() As Boolean
            Get
                Return Me.allowFinishFieldSpecified
            End Get
            Set
                Me.allowFinishFieldSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as allowBack, paired with allowPauseSpecified.
        ''' </summary>
        Public Property allowPause() As Boolean
            Get
                Return Me.allowPauseField
            End Get
            Set
                Me.allowPauseField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property allowPauseSpecified() As Boolean
            Get
                Return Me.allowPauseFieldSpecified
            End Get
            Set
                Me.allowPauseFieldSpecified = Value
            End Set
        End Property

        Public Property connector() As FlowConnector
            Get
                Return Me.connectorField
            End Get
            Set
                Me.connectorField = Value
            End Set
        End Property

        ''' <summary>
        ''' Flat repeated fields elements, one per screen field, kept in array order on write and on
        ''' read.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fields")>
        Public Property fields() As FlowScreenField()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = Value
            End Set
        End Property

        ''' <summary>
        ''' Help and paused texts are free strings with no length or format checks; a Nothing value
        ''' omits its element.
        ''' </summary>
        Public Property helpText() As String
            Get
                Return Me.helpTextField
            End Get
            Set
                Me.helpTextField = Value
            End Set
        End Property

        Public Property pausedText() As String
            Get
                Return Me.pausedTextField
            End Get
            Set
                Me.pausedTextField = Value
            End Set
        End Property

        ''' <summary>
        ''' Screen rules are written as repeated rules elements with no wrapper, in the order given.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("rules")>
        Public Property rules() As FlowScreenRule()
            Get
                Return Me.rulesField
            End Get
            Set
                Me.rulesField = Value
            End Set
        End Property

        ''' <summary>
        ''' The header and footer switches follow the allowBack pattern, so showFooter and
        ''' showHeader each need their own Specified flag set to True to appear in the XML.
        ''' </summary>
        Public Property showFooter() As Boolean
            Get
                Return Me.showFooterField
            End Get
            Set
                Me.showFooterField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showFooterSpecified() As Boolean
            Get
                Return Me.showFooterFieldSpecified
            End Get
            Set
                Me.showFooterFieldSpecified = Value
            End Set
        End Property

        Public Property showHeader() As Boolean
            Get
                Return Me.showHeaderField
            End Get
            Set
                Me.showHeaderField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showHeaderSpecified() As Boolean
            Get
                Return Me.showHeaderFieldSpecified
            End Get
            Set
                Me.showHeaderFieldSpecified = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Record update node holding an object name, an input reference string, filter and input
    ''' assignment arrays, and both a normal and a fault connector. Nothing here checks which of
    ''' these are filled in or whether they agree with each other.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlowRecordUpdate
        Inherits FlowNode

        Private connectorField As FlowConnector

        Private faultConnectorField As FlowConnector

        Private filtersField() As FlowRecordFilter

        Private inputAssignmentsField() As FlowInputFieldAssignment

        Private inputReferenceField As String

        Private objectField As String

        Public Property connector() As FlowConnector
            Get
                Return Me.connectorField
            End Get
            Set
                Me.connectorField = Value
            End Set
        End Property

        Public Property faultConnector() As FlowConnector
            Get
                Return Me.faultConnectorField
            End Get
            Set
                Me.faultConnectorField = Value
            End Set
        End Property

        ''' <summary>
        ''' Filters are written as repeated filters elements with no wrapper, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("filters")>
        Public Property filters() As FlowRecordFilter()
            Get
                Return Me.filtersField
            End Get
            Set
                Me.filtersField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("inputAssignments")>
        Public Property inputAssignments() As FlowInputFieldAssignment()
            Get
                Return Me.inputAssignmentsField
            End Get
            Set
                Me.inputAssignmentsField = Value
            End Set
        End Property

        Public Property inputReference() As String
            Get
                Return Me.inputReferenceField
            End Get
            Set
                Me.inputReferenceField = Value
            End Set
        End Property

        ''' <summary>
        ''' The brackets are needed because Object is a Visual Basic keyword. The XML element is
        ''' still named object because no attribute renames it.
        ''' </summary>
        Public Property [object]() As String
            Get
                Return Me.objectField
            End Get
            Set
                Me.objectField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Record lookup node holding the object name, filters, output assignments, an output
    ''' reference, a list of queried field names, a sort field and order, and two connectors. Two of
    ''' its values, assignNullValuesIfNoRecordsFound and sortOrder, use Specified flags and are
    ''' omitted from the XML unless those flags are True.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlowRecordLookup
        Inherits FlowNode

        ''' <summary>
        ''' Boolean with a Specified companion, as on the screen node, so
        ''' assignNullValuesIfNoRecordsFoundSpecified must also be set to True or this value is not
        ''' written.
        ''' </summary>
        Private assignNullValuesIfNoRecordsFoundField As Boolean

        Private assignNullValuesIfNoRecordsFoundFieldSpecified As Boolean

        Private connectorField As FlowConnector

        Private faultConnectorField As FlowConnector

        Private filtersField() As FlowRecordFilter

        Private objectField As String

        Private outputAssignmentsField() As FlowOutputFieldAssignment

        Private outputReferenceField As String

        ''' <summary>
        ''' Plain string array mapped flat: {"Id", "Name"} is written as two sibling queriedFields
        ''' elements, one per string.
        ''' </summary>
        Private queriedFieldsField() As String

        ''' <summary>
        ''' Has no Specified flag, so it is written whenever it is not Nothing, even while sortOrder
        ''' is being left out.
        ''' </summary>
        Private sortFieldField As String

        ''' <summary>
        ''' An enum field starts at its zero value. When the XML has no sortOrder element, reading
        ''' leaves this field at that value and the flag below False, so round-tripping such XML
        ''' writes no sortOrder.
        ''' </summary>
        Private sortOrderField As SortOrder

        Private sortOrderFieldSpecified As Boolean

        Public Property assignNullValuesIfNoRecordsFound() As Boolean
            Get
                Return Me.assignNullValuesIfNoRecordsFoundField
            End Get
            Set
                Me.assignNullValuesIfNoRecordsFoundField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property assignNullValuesIfNoRecordsFoundSpecified() As Boolean
            Get
                Return Me.assignNullValuesIfNoRecordsFoundFieldSpecified
            End Get
            Set
                Me.assignNullValuesIfNoRecordsFoundFieldSpecified = Value
            End Set
        End Property

        Public Property connector() As FlowConnector
            Get
                Return Me.connectorField
            End Get
            Set
                Me.connectorField = Value
            End Set
        End Property

        Public Property faultConnector() As FlowConnector
            Get
                Return Me.faultConnectorField
            End Get
            Set
                Me.faultConnectorField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("filters")>
        Public Property filters() As FlowRecordFilter()
            Get
                Return Me.filtersField
            End Get
            Set
                Me.filtersField = Value
            End Set
        End Property

        Public Property [object]() As String
            Get
                Return Me.objectField
            End Get
            Set
                Me.objectField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("outputAssignments")>
        Public Property outputAssignments() As FlowOutputFieldAssignment()
            Get
                Return Me.outputAssignmentsField
            End Get
            Set
                Me.outputAssignmentsField = Value
            End Set
        End Property

        Public Property outputReference() As String
            Get
                Return Me.outputReferenceField
            End Get
            Set
                Me.outputReferenceField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("queriedFields")>
        Public Property queriedFields() As String()
            Get
                Return Me.queriedFieldsField
            End Get
            Set
                Me.queriedFieldsField = Value
            End Set
        End Property

        Public Property sortField() As String
            Get
                Return Me.sortFieldField
            End Get
            Set
                Me.sortFieldField = Value
            End Set
        End Property

        Public Property sortOrder() As SortOrder
            Get
                Return Me.sortOrderField
            End Get
            Set
                Me.sortOrderField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property sortOrderSpecified() As Boolean
            Get
                Return Me.sortOrderFieldSpecified
            End Get
            Set
                Me.sortOrderFieldSpecified = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Record delete node: the same shape as the update node minus input assignments, so it carries
    ''' only the object name, input reference, filters and the two connectors.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlowRecordDelete
        Inherits FlowNode

        Private connectorField As FlowConnector

        Private faultConnectorField As FlowConnector

        Private filtersField() As FlowRecordFilter

        Private inputReferenceField As String

        Private objectField As String

        Public Property connector() As FlowConnector
            Get
                Return Me.connectorField
            End Get
            Set
                Me.connectorField = Value
            End Set
        End Property

        Public Property faultConnector() As FlowConnector
            Get
                Return Me.faultConnectorField
            End Get
            Set
                Me.faultConnectorField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("filters")>
        Public Property filters() As FlowRecordFilter()
            Get
                Return Me.filtersField
            End Get
            Set
                Me.filtersField = Value
            End Set
        End Property

        Public Property inputReference() As String
            Get
                Return Me.inputReferenceField
            End Get
            Set
                Me.inputReferenceField = Value
            End Set
        End Property

        ''' <summary>
        ''' Bracketed for the same keyword reason as on the update node; the element is still named
        ''' object.
        ''' </summary>
        Public Property [object]() As String
            Get
                Return Me.objectField
            End Get
            Set
                Me.objectField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Record create node holding the object name, an input reference, input field assignments and
    ''' two connectors. It also holds one more reference string, assignRecordIdToReference, stored
    ''' as plain text.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlowRecordCreate
        Inherits FlowNode

        Private assignRecordIdToReferenceField As String

        Private connectorField As FlowConnector

        Private faultConnectorField As FlowConnector

        Private inputAssignmentsField() As FlowInputFieldAssignment

        Private inputReferenceField As String

        Private objectField As String

        Public Property assignRecordIdToReference() As String
            Get
                Return Me.assignRecordIdToReferenceField
            End Get
            Set
                Me.assignRecordIdToReferenceField = Value
            End Set
        End Property

        Public Property connector() As FlowConnector
            Get
                Return Me.connectorField
            End Get
            Set
                Me.connectorField = Value
            End Set
        End Property

        Public Property faultConnector() As FlowConnector
            Get
                Return Me.faultConnectorField
            End Get
            Set
                Me.faultConnectorField = Value
            End Set
        End Property

        ''' <summary>
        ''' Repeated inputAssignments elements, with the same flat mapping and element type as on
        ''' the update node.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("inputAssignments")>
        Public Property inputAssignments() As FlowInputFieldAssignment()
            Get
                Return Me.inputAssignmentsField
            End Get
            Set
                Me.inputAssignmentsField = Value
            End Set
        End Property

        Public Property inputReference() As String
            Get
                Return Me.inputReferenceField
            End Get
            Set
                Me.inputReferenceField = Value
            End Set
        End Property

        Public Property [object]() As String
            Get
                Return Me.objectField
            End Get
            Set
                Me.objectField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Loop node holding a collection reference and a next-value reference as plain strings, plus
    ''' an optional iterationOrder enum. It keeps two separate connectors, nextValueConnector and
    ''' noMoreValuesConnector, in place of the single connector most other nodes have.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlowLoop
        Inherits FlowNode

        Private assignNextValueToReferenceField As String

        Private collectionReferenceField As String

        Private iterationOrderField As IterationOrder

        ''' <summary>
        ''' iterationOrder is written only while this flag is True. After reading XML that lacks the
        ''' element, the enum keeps its zero value and the flag stays False.
        ''' </summary>
        Private iterationOrderFieldSpecified As Boolean

        Private nextValueConnectorField As FlowConnector

        Private noMoreValuesConnectorField As FlowConnector

        Public Property assignNextValueToReference() As String
            Get
                Return Me.assignNextValueToReferenceField
            End Get
            Set
                Me.assignNextValueToReferenceField = Value
            End Set
        End Property

        Public Property collectionReference() As String
            Get
                Return Me.collectionReferenceField
            End Get
            Set
                Me.collectionReferenceField = Value
            End Set
        End Property

        Public Property iterationOrder() As IterationOrder
            Get
                Return Me.iterationOrderField
            End Get
            Set
                Me.iterationOrderField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property iterationOrderSpecified() As Boolean
            Get
                Return Me.iterationOrderFieldSpecified
            End Get
            Set
                Me.iterationOrderFieldSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' The two loop connectors are independent fields: setting one does not touch the other,
        ''' and either one left Nothing is omitted from the XML.
        ''' </summary>
        Public Property nextValueConnector() As FlowConnector
            Get
                Return Me.nextValueConnectorField
            End Get
            Set
                Me.nextValueConnectorField = Value
            End Set
        End Property

        Public Property noMoreValuesConnector() As FlowConnector
            Get
                Return Me.noMoreValuesConnectorField
            End Get
            Set
                Me.noMoreValuesConnectorField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Decision node holding an array of rules plus a default connector and label, with no plain
    ''' connector or fault connector of its own.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlowDecision
        Inherits FlowNode

        Private defaultConnectorField As FlowConnector

        Private defaultConnectorLabelField As String

        Private rulesField() As FlowRule

        Public Property defaultConnector() As FlowConnector
            Get
                Return Me.defaultConnectorField
            End Get
            Set
                Me.defaultConnectorField = Value
            End Set
        End Property

        Public Property defaultConnectorLabel() As String
            Get
                Return Me.defaultConnectorLabelField
            End Get
            Set
                Me.defaultConnectorLabelField = Value
            End Set
        End Property

        ''' <summary>
        ''' Rules are kept in array order as repeated rules elements. Their type here is FlowRule,
        ''' not the FlowScreenRule used by the screen node.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("rules")>
        Public Property rules() As FlowRule()
            Get
                Return Me.rulesField
            End Get
            Set
                Me.rulesField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Assignment node holding a flat array of assignment items and one connector, with no fault
    ''' path.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlowAssignment
        Inherits FlowNode

        Private assignmentItemsField() As FlowAssignmentItem

        Private connectorField As FlowConnector

        <System.Xml.Serialization.XmlElementAttribute("assignmentItems")>
        Public Property assignmentItems() As FlowAssignmentItem()
            Get
                Return Me.assignmentItemsField
            End Get
            Set
                Me.assignmentItemsField = Value
            End Set
        End Property

        Public Property connector() As FlowConnector
            Get
                Return Me.connectorField
            End Get
            Set
                Me.connectorField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Node holding an apexClass name as text, input and output parameter arrays, and both a normal
    ''' and a fault connector.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlowApexPluginCall
        Inherits FlowNode

        Private apexClassField As String

        Private connectorField As FlowConnector

        Private faultConnectorField As FlowConnector

        Private inputParametersField() As FlowApexPluginCallInputParameter

        Private outputParametersField() As FlowApexPluginCallOutputParameter

        Public Property apexClass() As String
            Get
                Return Me.apexClassField
            End Get
            Set
                Me.apexClassField = Value
            End Set
        End Property

        Public Property connector() As FlowConnector
            Get
                Return Me.connectorField
            End Get
            Set
                Me.connectorField = Value
            End Set
        End Property

        Public Property faultConnector() As FlowConnector
            Get
                Return Me.faultConnectorField
            End Get
            Set
                Me.faultConnectorField = Value
            End Set
        End Property

        ''' <summary>
        ''' Inputs and outputs are two separate flat lists, written as inputParameters and
        ''' outputParameters elements respectively.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("inputParameters")>
        Public Property inputParameters() As FlowApexPluginCallInputParameter()
            Get
                Return Me.inputParametersField
            End Get
            Set
                Me.inputParametersField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("outputParameters")>
        Public Property outputParameters() As FlowApexPluginCallOutputParameter()
            Get
                Return Me.outputParametersField
            End Get
            Set
                Me.outputParametersField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' FlexiPage record, derived from Metadata rather than FlowNode. It holds a description, a
    ''' master label, a parent page name, regions, a platform action list, a quick action list, an
    ''' sobjectType, a template and a page type. Regions contain component instances, which hold
    ''' properties and an optional visibility rule, so a whole page is read or written as one nested
    ''' tree.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlexiPage
        Inherits Metadata

        Private descriptionField As String

        Private flexiPageRegionsField() As FlexiPageRegion

        Private masterLabelField As String

        Private parentFlexiPageField As String

        Private platformActionlistField As PlatformActionList

        Private quickActionListField() As QuickActionListItem

        Private sobjectTypeField As String

        Private templateField As FlexiPageTemplateInstance

        ''' <summary>
        ''' Enum with no Specified companion, so the serializer always writes a type element; if
        ''' type was never assigned, the enum's zero value is written.
        ''' </summary>
        Private typeField As FlexiPageType

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = Value
            End Set
        End Property

        ''' <summary>
        ''' Flat mapping: regions appear as repeated flexiPageRegions elements directly under the
        ''' page.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("flexiPageRegions")>
        Public Property flexiPageRegions() As FlexiPageRegion()
            Get
                Return Me.flexiPageRegionsField
            End Get
            Set
                Me.flexiPageRegionsField = Value
            End Set
        End Property

        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = Value
            End Set
        End Property

        Public Property parentFlexiPage() As String
            Get
                Return Me.parentFlexiPageField
            End Get
            Set
                Me.parentFlexiPageField = Value
            End Set
        End Property

        ''' <summary>
        ''' A single nested object, not an array, and Nothing omits its element. The lowercase l
        ''' appears in both the property name and the XML element name.
        ''' </summary>
        Public Property platformActionlist() As PlatformActionList
            Get
                Return Me.platformActionlistField
            End Get
            Set
                Me.platformActionlistField = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the flat arrays elsewhere here, this list is wrapped: one quickActionList element
        ''' holds one quickActionListItems element per item. For example, two items give a
        ''' quickActionList containing two quickActionListItems children. IsNullable False makes a
        ''' Nothing entry inside the array be skipped rather than written as a nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("quickActionListItems", IsNullable:=False)>
        Public Property quickActionList() As QuickActionListItem()
            Get
                Return Me.quickActionListField
            End Get
            Set
                Me.quickActionListField = Value
            End Set
        End Property

        Public Property sobjectType() As String
            Get
                Return Me.sobjectTypeField
            End Get
            Set
                Me.sobjectTypeField = Value
            End Set
        End Property

        Public Property template() As FlexiPageTemplateInstance
            Get
                Return Me.templateField
            End Get
            Set
                Me.templateField = Value
            End Set
        End Property

        Public Property type() As FlexiPageType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One region of a page, holding a name, a region type, an optional mode, three optional
    ''' RegionFlagStatus values and the component instances placed in it. Unlike the page itself, it
    ''' inherits from no other class here.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlexiPageRegion

        ''' <summary>
        ''' appendable, prependable and replaceable each pair with a Specified flag; while a flag is
        ''' False, that status stays out of the XML whatever value the enum holds.
        ''' </summary>
        Private appendableField As RegionFlagStatus

        Private appendableFieldSpecified As Boolean

        Private componentInstancesField() As ComponentInstance

        Private modeField As FlexiPageRegionMode

        Private modeFieldSpecified As Boolean

        Private nameField As String

        Private prependableField As RegionFlagStatus

        Private prependableFieldSpecified As Boolean

        Private replaceableField As RegionFlagStatus

        Private replaceableFieldSpecified As Boolean

        ''' <summary>
        ''' Has no Specified flag, so it is always written, using the enum's zero value when never
        ''' set. By contrast, mode is written only while modeSpecified is True.
        ''' </summary>
        Private typeField As FlexiPageRegionType

        Public Property appendable() As RegionFlagStatus
            Get
                Return Me.appendableField
            End Get
            Set
                Me.appendableField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property appendableSpecified() As Boolean
            Get
                Return Me.appendableFieldSpecified
            End Get
            Set
                Me.appendableFieldSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Component instances are written as flat repeated elements, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("componentInstances")>
        Public Property componentInstances() As ComponentInstance()
            Get
                Return Me.componentInstancesField
            End Get
            Set
                Me.componentInstancesField = Value
            End Set
        End Property

        Public Property mode() As FlexiPageRegionMode
            Get
                Return Me.modeField
            End Get
            Set
                Me.modeField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property modeSpecified() As Boolean
            Get
                Return Me.modeFieldSpecified
            End Get
            Set
                Me.modeFieldSpecified = Value
            End Set
        End Property

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = Value
            End Set
        End Property

        Public Property prependable() As RegionFlagStatus
            Get
                Return Me.prependableField
            End Get
            Set
                Me.prependableField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property prependableSpecified() As Boolean
            Get
                Return Me.prependableFieldSpecified
            End Get
            Set
                Me.prependableFieldSpecified = Value
            End Set
        End Property

        Public Property replaceable() As RegionFlagStatus
            Get
                Return Me.replaceableField
            End Get
            Set
                Me.replaceableField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property replaceableSpecified() As Boolean
            Get
                Return Me.replaceableFieldSpecified
            End Get
            Set
                Me.replaceableFieldSpecified = Value
            End Set
        End Property

        Public Property type() As FlexiPageRegionType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One component placed in a region, holding its name, its properties as a flat array, and an
    ''' optional visibility rule held as a single UiFormulaRule object.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class ComponentInstance

        Private componentInstancePropertiesField() As ComponentInstanceProperty

        Private componentNameField As String

        ''' <summary>
        ''' Nothing omits the visibilityRule element; when set, the rule nests its own criteria
        ''' inside that element.
        ''' </summary>
        Private visibilityRuleField As UiFormulaRule

        <System.Xml.Serialization.XmlElementAttribute("componentInstanceProperties")>
        Public Property componentInstanceProperties() As ComponentInstanceProperty()
            Get
                Return Me.componentInstancePropertiesField
            End Get
            Set
                Me.componentInstancePropertiesField = Value
            End Set
        End Property

        Public Property componentName() As String
            Get
                Return Me.componentNameField
            End Get
            Set
                Me.componentNameField = Value
            End Set
        End Property

        Public Property visibilityRule() As UiFormulaRule
            Get
                Return Me.visibilityRuleField
            End Get
            Set
                Me.visibilityRuleField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Name, type and value entry used both for component instance properties and for template
    ''' properties. value is stored as a string whatever type says; nothing here converts it or
    ''' checks it against type.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class ComponentInstanceProperty

        Private nameField As String

        Private typeField As ComponentInstancePropertyTypeEnum

        ''' <summary>
        ''' type is written only while this flag is True. A property read from XML with no type
        ''' element keeps the flag False and type at the enum's zero value.
        ''' </summary>
        Private typeFieldSpecified As Boolean

        Private valueField As String

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = Value
            End Set
        End Property

        Public Property type() As ComponentInstancePropertyTypeEnum
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property typeSpecified() As Boolean
            Get
                Return Me.typeFieldSpecified
            End Get
            Set
                Me.typeFieldSpecified = Value
            End Set
        End Property

        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Visibility rule holding a criteria list and a booleanFilter string, both stored as given.
    ''' This class does not evaluate them or check that the filter refers to criteria that exist.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class UiFormulaRule

        Private booleanFilterField As String

        Private criteriaField() As UiFormulaCriterion

        Public Property booleanFilter() As String
            Get
                Return Me.booleanFilterField
            End Get
            Set
                Me.booleanFilterField = Value
            End Set
        End Property

        ''' <summary>
        ''' Criteria are flat repeated criteria elements, and their array order is kept on write and
        ''' read.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("criteria")>
        Public Property criteria() As UiFormulaCriterion()
            Get
                Return Me.criteriaField
            End Get
            Set
                Me.criteriaField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One comparison stored as three strings (left value, operator and right value) with no
    ''' parsing or validation.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class UiFormulaCriterion

        Private leftValueField As String

        Private operatorField As String

        Private rightValueField As String

        Public Property leftValue() As String
            Get
                Return Me.leftValueField
            End Get
            Set
                Me.leftValueField = Value
            End Set
        End Property

        ''' <summary>
        ''' The brackets are needed because Operator is a Visual Basic keyword; the XML element is
        ''' still named operator.
        ''' </summary>
        Public Property [operator]() As String
            Get
                Return Me.operatorField
            End Get
            Set
                Me.operatorField = Value
            End Set
        End Property

        Public Property rightValue() As String
            Get
                Return Me.rightValueField
            End Get
            Set
                Me.rightValueField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Template chosen for a page, holding its name and a flat array of properties. It uses the
    ''' same ComponentInstanceProperty type as component instances, so the same name, type and value
    ''' rules apply.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FlexiPageTemplateInstance

        Private nameField As String

        Private propertiesField() As ComponentInstanceProperty

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("properties")>
        Public Property properties() As ComponentInstanceProperty()
            Get
                Return Me.propertiesField
            End Get
            Set
                Me.propertiesField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Settings record derived from Metadata, holding an array of disposition entries, one per file
    ''' type, and one Boolean switch.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FileUploadAndDownloadSecuritySettings
        Inherits Metadata

        Private dispositionsField() As FileTypeDispositionAssignmentBean

        ''' <summary>
        ''' Plain Boolean with no Specified flag, so it is always written, as false when never set.
        ''' </summary>
        Private noHtmlUploadAsAttachmentField As Boolean

        ''' <summary>
        ''' Each disposition entry becomes its own dispositions element, and a Nothing array writes
        ''' none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("dispositions")>
        Public Property dispositions() As FileTypeDispositionAssignmentBean()
            Get
                Return Me.dispositionsField
            End Get
            Set
                Me.dispositionsField = Value
            End Set
        End Property

        Public Property noHtmlUploadAsAttachment() As Boolean
            Get
                Return Me.noHtmlUploadAsAttachmentField
            End Get
            Set
                Me.noHtmlUploadAsAttachmentField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One disposition entry holding a file type, a download behavior and a Boolean risk marker.
    ''' None of the three has a Specified flag, so every entry always writes all three elements,
    ''' using enum zero values and false for anything never set.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Class FileTypeDispositionAssignmentBean

        Private behaviorField As FileDownloadBehavior

        Private fileTypeField As FileType

        Private securityRiskFileTypeField As Boolean

        Public Property behavior() As FileDownloadBehavior
            Get
                Return Me.behaviorField
            End Get
            Set
                Me.behaviorField = Value
            End Set
        End Property

        Public Property fileType() As FileType
            Get
                Return Me.fileTypeField
            End Get
            Set
                Me.fileTypeField = Value
            End Set
        End Property

        Public Property securityRiskFileType() As Boolean
            Get
                Return Me.securityRiskFileTypeField
            End Get
            Set
                Me.securityRiskFileTypeField = Value
            End Set
        End Property
    End Class

End Namespace
