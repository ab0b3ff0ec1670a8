' Defines plain data classes that the .NET XmlSerializer maps to and from elements in the metadata
' SOAP namespace given in each XmlType attribute: approval processes with their steps, approvers
' and entry criteria, app menus, Apex test suites, analytic snapshots and address settings with
' countries and states. Each class keeps private backing fields behind public properties that
' store and return values unchanged, with no validation and no ordering between calls. Top-level
' records derive from Metadata and hold nested objects and arrays of the other classes. Optional
' value-type members are paired with an XmlIgnore'd Specified flag that decides whether the
' element is read or written.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class ApprovalProcess
		Inherits Metadata
		
		''' <summary>
		''' No activeSpecified companion exists, so the serializer always writes this Boolean, and
		''' False is sent as an explicit false element.
		''' </summary>
		Private activeField As Boolean
		
		''' <summary>
		''' Serialized only when allowRecallFieldSpecified is True; otherwise the element is left
		''' out of the XML entirely.
		''' </summary>
		Private allowRecallField As Boolean
		
		''' <summary>
		''' Companion flag following the serializer's member-name-plus-Specified convention; it is
		''' set to True on deserialization whenever an allowRecall element was present.
		''' </summary>
		Private allowRecallFieldSpecified As Boolean
		
		''' <summary>
		''' Written as flat, repeated allowedSubmitters sibling elements with no wrapper; a Nothing
		''' array writes no element at all.
		''' </summary>
		Private allowedSubmittersField() As ApprovalSubmitter
		
		''' <summary>
		''' Written inside a single approvalPageFields wrapper element, each string becoming a child
		''' named field.
		''' </summary>
		Private approvalPageFieldsField() As String
		
		''' <summary>
		''' Each ApprovalStep becomes its own approvalStep element, in the same order as the array.
		''' </summary>
		Private approvalStepField() As ApprovalStep
		
		Private descriptionField As String
		
		Private emailTemplateField As String
		
		Private enableMobileDeviceAccessField As Boolean
		
		Private enableMobileDeviceAccessFieldSpecified As Boolean
		
		''' <summary>
		''' An object reference, so Nothing simply omits the element; the same ApprovalEntryCriteria
		''' type is reused by ApprovalStep.
		''' </summary>
		Private entryCriteriaField As ApprovalEntryCriteria
		
		''' <summary>
		''' The four WorkflowActionReference arrays on this class share the wrapped layout, each
		''' item written as an action child of an element named after the property.
		''' </summary>
		Private finalApprovalActionsField() As WorkflowActionReference
		
		Private finalApprovalRecordLockField As Boolean
		
		Private finalApprovalRecordLockFieldSpecified As Boolean
		
		Private finalRejectionActionsField() As WorkflowActionReference
		
		Private finalRejectionRecordLockField As Boolean
		
		Private finalRejectionRecordLockFieldSpecified As Boolean
		
		Private initialSubmissionActionsField() As WorkflowActionReference
		
		Private labelField As String
		
		''' <summary>
		''' Nested object; when it is Nothing the nextAutomatedApprover element is omitted.
		''' </summary>
		Private nextAutomatedApproverField As NextAutomatedApprover
		
		Private postTemplateField As String
		
		Private recallActionsField() As WorkflowActionReference
		
		''' <summary>
		''' Enum with no Specified flag, so it is always written; an unset field serializes as the
		''' enum's zero-valued member.
		''' </summary>
		Private recordEditabilityField As RecordEditabilityType
		
		Private showApprovalHistoryField As Boolean
		
		Private showApprovalHistoryFieldSpecified As Boolean
		
		'''<remarks/>
		Public Property active() As Boolean
			Get
				' Returns the stored value directly; nothing is computed or checked in any
				' accessor of these classes.
				Return Me.activeField
			End Get
			Set
				Me.activeField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property allowRecall() As Boolean
			Get
				Return Me.allowRecallField
			End Get
			Set
				' Assigning True here alone writes nothing: with allowRecallSpecified still False
				' the element is skipped, so callers must set both.
				Me.allowRecallField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property allowRecallSpecified() As Boolean
			Get
				' XmlIgnore keeps this flag out of the XML itself; the serializer only reads it
				' when writing and sets it when reading.
				Return Me.allowRecallFieldSpecified
			End Get
			Set
				Me.allowRecallFieldSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute("allowedSubmitters")>  _
		Public Property allowedSubmitters() As ApprovalSubmitter()
			Get
				' Returns the same array instance that is stored, so changing its elements changes
				' this object.
				Return Me.allowedSubmittersField
			End Get
			Set
				Me.allowedSubmittersField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlArrayItemAttribute("field", IsNullable:=false)>  _
		Public Property approvalPageFields() As String()
			Get
				' Null items in this array are skipped on write because IsNullable is false,
				' rather than written as nil elements.
				Return Me.approvalPageFieldsField
			End Get
			Set
				Me.approvalPageFieldsField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute("approvalStep")>  _
		Public Property approvalStep() As ApprovalStep()
			Get
				' Steps are held in array order with no sorting or de-duplication.
				Return Me.approvalStepField
			End Get
			Set
				Me.approvalStepField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property description() As String
			Get
				' A Nothing description omits the element, while an empty string still writes an
				' empty element.
				Return Me.descriptionField
			End Get
			Set
				Me.descriptionField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property emailTemplate() As String
			Get
				Return Me.emailTemplateField
			End Get
			Set
				Me.emailTemplateField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property enableMobileDeviceAccess() As Boolean
			Get
				' Like allowRecall, this value reaches the XML only when
				' enableMobileDeviceAccessSpecified is True.
				Return Me.enableMobileDeviceAccessField
			End Get
			Set
				Me.enableMobileDeviceAccessField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property enableMobileDeviceAccessSpecified() As Boolean
			Get
				' False by default, so a freshly created object leaves enableMobileDeviceAccess
				' out of the output.
				Return Me.enableMobileDeviceAccessFieldSpecified
			End Get
			Set
				Me.enableMobileDeviceAccessFieldSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property entryCriteria() As ApprovalEntryCriteria
			Get
				' Stores the reference as given; the criteria object is shared, not copied.
				Return Me.entryCriteriaField
			End Get
			Set
				Me.entryCriteriaField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlArrayItemAttribute("action", IsNullable:=false)>  _
		Public Property finalApprovalActions() As WorkflowActionReference()
			Get
				Return Me.finalApprovalActionsField
			End Get
			Set
				Me.finalApprovalActionsField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property finalApprovalRecordLock() As Boolean
			Get
				' Ignored on write unless finalApprovalRecordLockSpecified is True.
				Return Me.finalApprovalRecordLockField
			End Get
			Set
				Me.finalApprovalRecordLockField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property finalApprovalRecordLockSpecified() As Boolean
			Get
				' Set by the serializer when a finalApprovalRecordLock element is read, even if
				' its value is false.
				Return Me.finalApprovalRecordLockFieldSpecified
			End Get
			Set
				Me.finalApprovalRecordLockFieldSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlArrayItemAttribute("action", IsNullable:=false)>  _
		Public Property finalRejectionActions() As WorkflowActionReference()
			Get
				' Null action entries are dropped on write because IsNullable is false.
				Return Me.finalRejectionActionsField
			End Get
			Set
				Me.finalRejectionActionsField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property finalRejectionRecordLock() As Boolean
			Get
				' Ignored on write unless finalRejectionRecordLockSpecified is True.
				Return Me.finalRejectionRecordLockField
			End Get
			Set
				Me.finalRejectionRecordLockField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property finalRejectionRecordLockSpecified() As Boolean
			Get
				Return Me.finalRejectionRecordLockFieldSpecified
			End Get
			Set
				Me.finalRejectionRecordLockFieldSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlArrayItemAttribute("action", IsNullable:=false)>  _
		Public Property initialSubmissionActions() As WorkflowActionReference()
			Get
				' A Nothing array omits the initialSubmissionActions wrapper; an empty array
				' writes an empty wrapper element.
				Return Me.initialSubmissionActionsField
			End Get
			Set
				Me.initialSubmissionActionsField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property label() As String
			Get
				Return Me.labelField
			End Get
			Set
				Me.labelField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property nextAutomatedApprover() As NextAutomatedApprover
			Get
				Return Me.nextAutomatedApproverField
			End Get
			Set
				Me.nextAutomatedApproverField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property postTemplate() As String
			Get
				Return Me.postTemplateField
			End Get
			Set
				Me.postTemplateField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlArrayItemAttribute("action", IsNullable:=false)>  _
		Public Property recallActions() As WorkflowActionReference()
			Get
				Return Me.recallActionsField
			End Get
			Set
				Me.recallActionsField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property recordEditability() As RecordEditabilityType
			Get
				' No Specified flag, so the serializer cannot tell an explicit zero value from an
				' unset one.
				Return Me.recordEditabilityField
			End Get
			Set
				Me.recordEditabilityField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property showApprovalHistory() As Boolean
			Get
				' Ignored on write unless showApprovalHistorySpecified is True.
				Return Me.showApprovalHistoryField
			End Get
			Set
				Me.showApprovalHistoryField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property showApprovalHistorySpecified() As Boolean
			Get
				Return Me.showApprovalHistoryFieldSpecified
			End Get
			Set
				Me.showApprovalHistoryFieldSpecified = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class ApprovalSubmitter
		
		''' <summary>
		''' Text stored exactly as given; its meaning depends on the companion type value.
		''' </summary>
		Private submitterField As String
		
		''' <summary>
		''' Enum without a Specified flag, so every ApprovalSubmitter writes a type element.
		''' </summary>
		Private typeField As ProcessSubmitterType
		
		'''<remarks/>
		Public Property submitter() As String
			Get
				Return Me.submitterField
			End Get
			Set
				Me.submitterField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property type() As ProcessSubmitterType
			Get
				Return Me.typeField
			End Get
			Set
				Me.typeField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class ApprovalStep
		
		''' <summary>
		''' Reaches the XML only when allowDelegateFieldSpecified is True.
		''' </summary>
		Private allowDelegateField As Boolean
		
		Private allowDelegateFieldSpecified As Boolean
		
		''' <summary>
		''' Written as a wrapper element whose children are each named action.
		''' </summary>
		Private approvalActionsField() As WorkflowActionReference
		
		''' <summary>
		''' Nested approver set; Nothing omits the assignedApprover element.
		''' </summary>
		Private assignedApproverField As ApprovalStepApprover
		
		Private descriptionField As String
		
		Private entryCriteriaField As ApprovalEntryCriteria
		
		''' <summary>
		''' Optional enum: written only while ifCriteriaNotMetFieldSpecified is True, otherwise the
		''' element is absent.
		''' </summary>
		Private ifCriteriaNotMetField As StepCriteriaNotMetType
		
		Private ifCriteriaNotMetFieldSpecified As Boolean
		
		Private labelField As String
		
		Private nameField As String
		
		''' <summary>
		''' Held as a nested object rather than a bare enum, so the reject type sits inside its own
		''' rejectBehavior element.
		''' </summary>
		Private rejectBehaviorField As ApprovalStepRejectBehavior
		
		''' <summary>
		''' Same wrapped action layout as approvalActions; null entries are skipped.
		''' </summary>
		Private rejectionActionsField() As WorkflowActionReference
		
		'''<remarks/>
		Public Property allowDelegate() As Boolean
			Get
				Return Me.allowDelegateField
			End Get
			Set
				Me.allowDelegateField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property allowDelegateSpecified() As Boolean
			Get
				Return Me.allowDelegateFieldSpecified
			End Get
			Set
				Me.allowDelegateFieldSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlArrayItemAttribute("action", IsNullable:=false)>  _
		Public Property approvalActions() As WorkflowActionReference()
			Get
				Return Me.approvalActionsField
			End Get
			Set
				Me.approvalActionsField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property assignedApprover() As ApprovalStepApprover
			Get
				Return Me.assignedApproverField
			End Get
			Set
				Me.assignedApproverField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property description() As String
			Get
				Return Me.descriptionField
			End Get
			Set
				Me.descriptionField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property entryCriteria() As ApprovalEntryCriteria
			Get
				Return Me.entryCriteriaField
			End Get
			Set
				Me.entryCriteriaField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ifCriteriaNotMet() As StepCriteriaNotMetType
			Get
				Return Me.ifCriteriaNotMetField
			End Get
			Set
				Me.ifCriteriaNotMetField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property ifCriteriaNotMetSpecified() As Boolean
			Get
				' Default False, so ifCriteriaNotMet is omitted until a caller sets this flag or
				' the serializer reads the element.
				Return Me.ifCriteriaNotMetFieldSpecified
			End Get
			Set
				Me.ifCriteriaNotMetFieldSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property label() As String
			Get
				Return Me.labelField
			End Get
			Set
				Me.labelField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property name() As String
			Get
				Return Me.nameField
			End Get
			Set
				Me.nameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property rejectBehavior() As ApprovalStepRejectBehavior
			Get
				Return Me.rejectBehaviorField
			End Get
			Set
				Me.rejectBehaviorField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlArrayItemAttribute("action", IsNullable:=false)>  _
		Public Property rejectionActions() As WorkflowActionReference()
			Get
				Return Me.rejectionActionsField
			End Get
			Set
				Me.rejectionActionsField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class ApprovalStepApprover
		
		''' <summary>
		''' Flattened: each Approver is a repeated approver element directly under assignedApprover.
		''' </summary>
		Private approverField() As Approver
		
		''' <summary>
		''' Written only when whenMultipleApproversFieldSpecified is True.
		''' </summary>
		Private whenMultipleApproversField As RoutingType
		
		Private whenMultipleApproversFieldSpecified As Boolean
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute("approver")>  _
		Public Property approver() As Approver()
			Get
				Return Me.approverField
			End Get
			Set
				Me.approverField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property whenMultipleApprovers() As RoutingType
			Get
				Return Me.whenMultipleApproversField
			End Get
			Set
				Me.whenMultipleApproversField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property whenMultipleApproversSpecified() As Boolean
			Get
				' Left False when no whenMultipleApprovers element was read, which is how callers
				' can tell it was absent.
				Return Me.whenMultipleApproversFieldSpecified
			End Get
			Set
				Me.whenMultipleApproversFieldSpecified = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class Approver
		
		Private nameField As String
		
		''' <summary>
		''' Enum with no Specified flag, always written for each approver.
		''' </summary>
		Private typeField As NextOwnerType
		
		'''<remarks/>
		Public Property name() As String
			Get
				Return Me.nameField
			End Get
			Set
				Me.nameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property type() As NextOwnerType
			Get
				Return Me.typeField
			End Get
			Set
				Me.typeField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class ApprovalEntryCriteria
		
		''' <summary>
		''' Plain string stored unparsed; nothing here checks it against the criteriaItems count.
		''' </summary>
		Private booleanFilterField As String
		
		''' <summary>
		''' Flattened repeated criteriaItems elements, kept in array order.
		''' </summary>
		Private criteriaItemsField() As FilterItem
		
		''' <summary>
		''' Stored and written independently of booleanFilter and criteriaItems; nothing here
		''' prevents both being set.
		''' </summary>
		Private formulaField As String
		
		'''<remarks/>
		Public Property booleanFilter() As String
			Get
				Return Me.booleanFilterField
			End Get
			Set
				Me.booleanFilterField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute("criteriaItems")>  _
		Public Property criteriaItems() As FilterItem()
			Get
				Return Me.criteriaItemsField
			End Get
			Set
				Me.criteriaItemsField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property formula() As String
			Get
				Return Me.formulaField
			End Get
			Set
				Me.formulaField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class ApprovalStepRejectBehavior
		
		''' <summary>
		''' The only member of ApprovalStepRejectBehavior, always written because it has no
		''' Specified flag.
		''' </summary>
		Private typeField As StepRejectBehaviorType
		
		'''<remarks/>
		Public Property type() As StepRejectBehaviorType
			Get
				Return Me.typeField
			End Get
			Set
				Me.typeField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class NextAutomatedApprover
		
		''' <summary>
		''' Reaches the XML only when useApproverFieldOfRecordOwnerFieldSpecified is True.
		''' </summary>
		Private useApproverFieldOfRecordOwnerField As Boolean
		
		Private useApproverFieldOfRecordOwnerFieldSpecified As Boolean
		
		''' <summary>
		''' Backing field for the userHierarchyField property, named by adding Field to that
		''' property name.
		''' </summary>
		Private userHierarchyFieldField As String
		
		'''<remarks/>
		Public Property useApproverFieldOfRecordOwner() As Boolean
			Get
				Return Me.useApproverFieldOfRecordOwnerField
			End Get
			Set
				Me.useApproverFieldOfRecordOwnerField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property useApproverFieldOfRecordOwnerSpecified() As Boolean
			Get
				' Must be set True along with useApproverFieldOfRecordOwner for the value to be
				' sent.
				Return Me.useApproverFieldOfRecordOwnerFieldSpecified
			End Get
			Set
				Me.useApproverFieldOfRecordOwnerFieldSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property userHierarchyField() As String
			Get
				' Nothing omits the element; the string is not checked against any field list.
				Return Me.userHierarchyFieldField
			End Get
			Set
				Me.userHierarchyFieldField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class AppMenu
		Inherits Metadata
		
		''' <summary>
		''' Each menu entry is a flat appMenuItems element; the class derives from Metadata.
		''' </summary>
		Private appMenuItemsField() As AppMenuItem
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute("appMenuItems")>  _
		Public Property appMenuItems() As AppMenuItem()
			Get
				Return Me.appMenuItemsField
			End Get
			Set
				Me.appMenuItemsField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class AppMenuItem
		
		Private nameField As String
		
		''' <summary>
		''' Typed as a free string, unlike the enum-typed type members elsewhere, so any text is
		''' accepted and written as is.
		''' </summary>
		Private typeField As String
		
		'''<remarks/>
		Public Property name() As String
			Get
				Return Me.nameField
			End Get
			Set
				Me.nameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property type() As String
			Get
				Return Me.typeField
			End Get
			Set
				Me.typeField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class ApexTestSuite
		Inherits Metadata
		
		''' <summary>
		''' Flattened array: each class name becomes its own testClassName element.
		''' </summary>
		Private testClassNameField() As String
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute("testClassName")>  _
		Public Property testClassName() As String()
			Get
				Return Me.testClassNameField
			End Get
			Set
				Me.testClassNameField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class AnalyticSnapshot
		Inherits Metadata
		
		Private descriptionField As String
		
		Private groupColumnField As String
		
		''' <summary>
		''' Each mapping is a repeated mappings element in array order.
		''' </summary>
		Private mappingsField() As AnalyticSnapshotMapping
		
		Private nameField As String
		
		Private runningUserField As String
		
		Private sourceReportField As String
		
		Private targetObjectField As String
		
		'''<remarks/>
		Public Property description() As String
			Get
				Return Me.descriptionField
			End Get
			Set
				Me.descriptionField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property groupColumn() As String
			Get
				Return Me.groupColumnField
			End Get
			Set
				Me.groupColumnField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute("mappings")>  _
		Public Property mappings() As AnalyticSnapshotMapping()
			Get
				Return Me.mappingsField
			End Get
			Set
				Me.mappingsField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property name() As String
			Get
				Return Me.nameField
			End Get
			Set
				Me.nameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property runningUser() As String
			Get
				Return Me.runningUserField
			End Get
			Set
				Me.runningUserField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property sourceReport() As String
			Get
				Return Me.sourceReportField
			End Get
			Set
				Me.sourceReportField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property targetObject() As String
			Get
				Return Me.targetObjectField
			End Get
			Set
				Me.targetObjectField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class AnalyticSnapshotMapping
		
		''' <summary>
		''' Optional enum sent only when aggregateTypeFieldSpecified is True.
		''' </summary>
		Private aggregateTypeField As ReportSummaryType
		
		''' <summary>
		''' Serializer sets this when an aggregateType element is read; a freshly created mapping
		''' leaves it False.
		''' </summary>
		Private aggregateTypeFieldSpecified As Boolean
		
		Private sourceFieldField As String
		
		''' <summary>
		''' Enum without a Specified flag, so sourceType is always written, using the zero member
		''' when unset.
		''' </summary>
		Private sourceTypeField As ReportJobSourceTypes
		
		Private targetFieldField As String
		
		'''<remarks/>
		Public Property aggregateType() As ReportSummaryType
			Get
				Return Me.aggregateTypeField
			End Get
			Set
				Me.aggregateTypeField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property aggregateTypeSpecified() As Boolean
			Get
				Return Me.aggregateTypeFieldSpecified
			End Get
			Set
				Me.aggregateTypeFieldSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property sourceField() As String
			Get
				Return Me.sourceFieldField
			End Get
			Set
				Me.sourceFieldField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property sourceType() As ReportJobSourceTypes
			Get
				Return Me.sourceTypeField
			End Get
			Set
				Me.sourceTypeField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property targetField() As String
			Get
				Return Me.targetFieldField
			End Get
			Set
				Me.targetFieldField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class AddressSettings
		Inherits Metadata
		
		''' <summary>
		''' Written as a countriesAndStates wrapper holding one countries element per Country; null
		''' entries are skipped.
		''' </summary>
		Private countriesAndStatesField() As Country
		
		'''<remarks/>
		<System.Xml.Serialization.XmlArrayItemAttribute("countries", IsNullable:=false)>  _
		Public Property countriesAndStates() As Country()
			Get
				Return Me.countriesAndStatesField
			End Get
			Set
				Me.countriesAndStatesField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class Country
		
		Private activeField As Boolean
		
		Private integrationValueField As String
		
		Private isoCodeField As String
		
		Private labelField As String
		
		''' <summary>
		''' Always written; nothing here keeps orgDefault True on only one Country.
		''' </summary>
		Private orgDefaultField As Boolean
		
		Private standardField As Boolean
		
		''' <summary>
		''' States are flat repeated states elements directly inside each Country.
		''' </summary>
		Private statesField() As State
		
		''' <summary>
		''' Always written, including False, because no Specified flag exists for it.
		''' </summary>
		Private visibleField As Boolean
		
		'''<remarks/>
		Public Property active() As Boolean
			Get
				Return Me.activeField
			End Get
			Set
				Me.activeField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property integrationValue() As String
			Get
				Return Me.integrationValueField
			End Get
			Set
				Me.integrationValueField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property isoCode() As String
			Get
				Return Me.isoCodeField
			End Get
			Set
				Me.isoCodeField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property label() As String
			Get
				Return Me.labelField
			End Get
			Set
				Me.labelField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property orgDefault() As Boolean
			Get
				Return Me.orgDefaultField
			End Get
			Set
				Me.orgDefaultField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property standard() As Boolean
			Get
				Return Me.standardField
			End Get
			Set
				Me.standardField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute("states")>  _
		Public Property states() As State()
			Get
				Return Me.statesField
			End Get
			Set
				Me.statesField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property visible() As Boolean
			Get
				Return Me.visibleField
			End Get
			Set
				Me.visibleField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
	Partial Public Class State
		
		''' <summary>
		''' State has the same members as Country apart from orgDefault and the nested states array.
		''' </summary>
		Private activeField As Boolean
		
		Private integrationValueField As String
		
		Private isoCodeField As String
		
		Private labelField As String
		
		''' <summary>
		''' Always serialized like the other Boolean members of State.
		''' </summary>
		Private standardField As Boolean
		
		Private visibleField As Boolean
		
		'''<remarks/>
		Public Property active() As Boolean
			Get
				Return Me.activeField
			End Get
			Set
				Me.activeField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property integrationValue() As String
			Get
				Return Me.integrationValueField
			End Get
			Set
				Me.integrationValueField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property isoCode() As String
			Get
				Return Me.isoCodeField
			End Get
			Set
				Me.isoCodeField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property label() As String
			Get
				Return Me.labelField
			End Get
			Set
				Me.labelField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property standard() As Boolean
			Get
				Return Me.standardField
			End Get
			Set
				Me.standardField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property visible() As Boolean
			Get
				' Returns the stored flag unchanged; no link to the parent Country's visible value
				' is kept.
				Return Me.visibleField
			End Get
			Set
				Me.visibleField = value
			End Set
		End Property
	End Class
	
End Namespace
