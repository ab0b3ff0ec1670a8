' Defines the building blocks that flow elements are assembled from: screen rules, conditions,
' record filters, field assignments, assignment items, and the input and output parameters of
' screen fields, plugin calls and action calls. Every class derives directly from FlowBaseElement
' rather than FlowElement, so none carries an inherited description or name. Each property is a
' plain pass-through to one backing field, and no member has a Specified companion. Strings,
' arrays and FlowElementReferenceOrValue members left Nothing are omitted from the XML. Two shapes
' recur: output parameters pair a name with an assignToReference string, and input parameters pair
' a name or field with a FlowElementReferenceOrValue.
Namespace SalesforceMetaData_39
''' <summary>
''' Both arrays are written as repeated conditions and ruleActions elements directly under the rule,
''' in array order, with no wrapper. The conditionLogic string is stored as given; nothing here
''' parses it or checks it against how many conditions there are.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowScreenRule
    Inherits FlowBaseElement
    
    Private conditionLogicField As String
    
    ''' <summary>
    ''' Nothing or an empty array writes no conditions elements, so consumers should expect Nothing
    ''' here as well as a populated array.
    ''' </summary>
    Private conditionsField() As FlowCondition
    
    Private labelField As String
    
    Private ruleActionsField() As FlowScreenRuleAction
    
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
    
    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set
            Me.labelField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("ruleActions")>  _
    Public Property ruleActions() As FlowScreenRuleAction()
        Get
            Return Me.ruleActionsField
        End Get
        Set
            Me.ruleActionsField = value
        End Set
    End Property
End Class

''' <summary>
''' Compares the element named by leftValueReference with rightValue, using operator. The sides
''' differ in kind: the left is always a plain string reference, while the right is a
''' FlowElementReferenceOrValue. FlowRule, FlowWaitEvent and FlowScreenRule each hold arrays of
''' these.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowCondition
    Inherits FlowBaseElement
    
    Private leftValueReferenceField As String
    
    Private operatorField As FlowComparisonOperator
    
    Private rightValueField As FlowElementReferenceOrValue
    
    Public Property leftValueReference() As String
        Get
            Return Me.leftValueReferenceField
        End Get
        Set
            Me.leftValueReferenceField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The brackets escape the Visual Basic keyword Operator, and the XML element is still named
    ''' operator. FlowRecordFilter and FlowAssignmentItem use the same escaping for their own
    ''' operator types.
    ''' </summary>
    Public Property [operator]() As FlowComparisonOperator
        Get
            Return Me.operatorField
        End Get
        Set
            Me.operatorField = value
        End Set
    End Property
    
    Public Property rightValue() As FlowElementReferenceOrValue
        Get
            Return Me.rightValueField
        End Get
        Set
            Me.rightValueField = value
        End Set
    End Property
End Class

''' <summary>
''' Pairs a name with an assignToReference string; FlowScreenField.outputParameters holds an array
''' of these. The plugin-call and action-call output parameters below have the same two members, but
''' as separate classes each maps to its own XML type name, because XmlType takes the class name
''' when none is given.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowScreenFieldOutputParameter
    Inherits FlowBaseElement
    
    Private assignToReferenceField As String
    
    Private nameField As String
    
    Public Property assignToReference() As String
        Get
            Return Me.assignToReferenceField
        End Get
        Set
            Me.assignToReferenceField = value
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
''' Pairs a name with a FlowElementReferenceOrValue, and FlowScreenField.inputParameters holds an
''' array of these. A value left Nothing omits the value element but still writes the name.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowScreenFieldInputParameter
    Inherits FlowBaseElement
    
    Private nameField As String
    
    Private valueField As FlowElementReferenceOrValue
    
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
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
''' Pairs a field name with an assignToReference string; FlowDynamicChoiceSet.outputAssignments
''' holds an array of these. Both are plain strings that nothing here resolves or checks.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowOutputFieldAssignment
    Inherits FlowBaseElement
    
    Private assignToReferenceField As String
    
    Private fieldField As String
    
    Public Property assignToReference() As String
        Get
            Return Me.assignToReferenceField
        End Get
        Set
            Me.assignToReferenceField = value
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
''' FlowDynamicChoiceSet.filters holds an array of these. Each one names a field, an operator and a
''' value, and several filters in one array are written as sibling filters elements in array order.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowRecordFilter
    Inherits FlowBaseElement
    
    Private fieldField As String
    
    Private operatorField As FlowRecordFilterOperator
    
    Private valueField As FlowElementReferenceOrValue
    
    Public Property field() As String
        Get
            Return Me.fieldField
        End Get
        Set
            Me.fieldField = value
        End Set
    End Property
    
    Public Property [operator]() As FlowRecordFilterOperator
        Get
            Return Me.operatorField
        End Get
        Set
            Me.operatorField = value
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
''' Has the same shape as FlowOutputFieldAssignment, except that the second member is a
''' FlowElementReferenceOrValue instead of a target reference string.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowInputFieldAssignment
    Inherits FlowBaseElement
    
    Private fieldField As String
    
    Private valueField As FlowElementReferenceOrValue
    
    Public Property field() As String
        Get
            Return Me.fieldField
        End Get
        Set
            Me.fieldField = value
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
''' Combines a target reference string, an operator and a value. It is the only class here that
''' carries both an assignToReference and a value.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowAssignmentItem
    Inherits FlowBaseElement
    
    Private assignToReferenceField As String
    
    Private operatorField As FlowAssignmentOperator
    
    Private valueField As FlowElementReferenceOrValue
    
    Public Property assignToReference() As String
        Get
            Return Me.assignToReferenceField
        End Get
        Set
            Me.assignToReferenceField = value
        End Set
    End Property
    
    Public Property [operator]() As FlowAssignmentOperator
        Get
            Return Me.operatorField
        End Get
        Set
            Me.operatorField = value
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
''' Has the same members as FlowScreenFieldOutputParameter. Keeping it a distinct class gives it its
''' own XML type name.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowApexPluginCallOutputParameter
    Inherits FlowBaseElement
    
    Private assignToReferenceField As String
    
    Private nameField As String
    
    Public Property assignToReference() As String
        Get
            Return Me.assignToReferenceField
        End Get
        Set
            Me.assignToReferenceField = value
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
''' Has the same name-and-value shape as FlowScreenFieldInputParameter, under its own XML type name.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowApexPluginCallInputParameter
    Inherits FlowBaseElement
    
    Private nameField As String
    
    Private valueField As FlowElementReferenceOrValue
    
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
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
''' Has the same name-and-assignToReference shape as the other output parameter classes in this
''' file.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowActionCallOutputParameter
    Inherits FlowBaseElement
    
    Private assignToReferenceField As String
    
    Private nameField As String
    
    Public Property assignToReference() As String
        Get
            Return Me.assignToReferenceField
        End Get
        Set
            Me.assignToReferenceField = value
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
''' Has the same name-and-value shape as the other input parameter classes. A value left Nothing
''' drops only the value element.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FlowActionCallInputParameter
    Inherits FlowBaseElement
    
    Private nameField As String
    
    Private valueField As FlowElementReferenceOrValue
    
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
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

End Namespace
