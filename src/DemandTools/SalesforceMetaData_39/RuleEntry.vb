' Represents one entry of an escalation rule: selection criteria (criteria items, a boolean filter
' or a formula), business-hours handling, assignment, notification and email settings, and the
' list of timed EscalationAction steps. EscalationRule holds these in order as ruleEntry elements.
' Every property is a pass-through to a private field with no validation. Each enum and Boolean
' member is paired with an XmlIgnore'd Specified flag that controls whether it is serialized,
' while strings and arrays are written only when non-null.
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
    Public Class RuleEntry
        
        Private assignedToField As String
        
        Private assignedToTypeField As AssignToLookupValueType
        
        Private assignedToTypeFieldSpecified As Boolean
        
        Private booleanFilterField As String
        
        Private businessHoursField As String
        
        Private businessHoursSourceField As BusinessHoursSourceType
        
        Private businessHoursSourceFieldSpecified As Boolean
        
        Private criteriaItemsField() As FilterItem
        
        Private disableEscalationWhenModifiedField As Boolean
        
        Private disableEscalationWhenModifiedFieldSpecified As Boolean
        
        Private escalationActionField() As EscalationAction
        
        Private escalationStartTimeField As EscalationStartTimeType
        
        Private escalationStartTimeFieldSpecified As Boolean
        
        Private formulaField As String
        
        Private notifyCcRecipientsField As Boolean
        
        Private notifyCcRecipientsFieldSpecified As Boolean
        
        Private overrideExistingTeamsField As Boolean
        
        Private overrideExistingTeamsFieldSpecified As Boolean
        
        Private replyToEmailField As String
        
        Private senderEmailField As String
        
        Private senderNameField As String
        
        Private teamField() As String
        
        Private templateField As String
        
        Public Property assignedTo() As String
            Get
                Return Me.assignedToField
            End Get
            Set
                Me.assignedToField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An enum whose zero default is never sent unless assignedToTypeSpecified is set True.
        ''' </summary>
        Public Property assignedToType() As AssignToLookupValueType
            Get
                Return Me.assignedToTypeField
            End Get
            Set
                Me.assignedToTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property assignedToTypeSpecified() As Boolean
            Get
                Return Me.assignedToTypeFieldSpecified
            End Get
            Set
                Me.assignedToTypeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as raw text; nothing here checks that its references line up with the criteriaItems
        ''' entries.
        ''' </summary>
        Public Property booleanFilter() As String
            Get
                Return Me.booleanFilterField
            End Get
            Set
                Me.booleanFilterField = value
            End Set
        End Property
        
        Public Property businessHours() As String
            Get
                Return Me.businessHoursField
            End Get
            Set
                Me.businessHoursField = value
            End Set
        End Property
        
        ''' <summary>
        ''' businessHoursSource and the businessHours name are stored separately; setting one does
        ''' not clear or require the other.
        ''' </summary>
        Public Property businessHoursSource() As BusinessHoursSourceType
            Get
                Return Me.businessHoursSourceField
            End Get
            Set
                Me.businessHoursSourceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property businessHoursSourceSpecified() As Boolean
            Get
                Return Me.businessHoursSourceFieldSpecified
            End Get
            Set
                Me.businessHoursSourceFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each FilterItem becomes a criteriaItems element in array order. The class does not
        ''' combine or evaluate them.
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
        
        ''' <summary>
        ''' Sent only when disableEscalationWhenModifiedSpecified is True. Reading XML that omits
        ''' the element leaves both at False.
        ''' </summary>
        Public Property disableEscalationWhenModified() As Boolean
            Get
                Return Me.disableEscalationWhenModifiedField
            End Get
            Set
                Me.disableEscalationWhenModifiedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property disableEscalationWhenModifiedSpecified() As Boolean
            Get
                Return Me.disableEscalationWhenModifiedFieldSpecified
            End Get
            Set
                Me.disableEscalationWhenModifiedFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Ordered EscalationAction steps, each written as an escalationAction element. Their
        ''' minutesToEscalation values are not sorted or checked here; for example, actions at 120
        ''' and 60 minutes are written in that array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("escalationAction")>  _
        Public Property escalationAction() As EscalationAction()
            Get
                Return Me.escalationActionField
            End Get
            Set
                Me.escalationActionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The start-time choice is serialized only when escalationStartTimeSpecified is True.
        ''' </summary>
        Public Property escalationStartTime() As EscalationStartTimeType
            Get
                Return Me.escalationStartTimeField
            End Get
            Set
                Me.escalationStartTimeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property escalationStartTimeSpecified() As Boolean
            Get
                Return Me.escalationStartTimeFieldSpecified
            End Get
            Set
                Me.escalationStartTimeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Formula text is held as is. formula and criteriaItems may both be set, since nothing
        ''' here enforces one or the other.
        ''' </summary>
        Public Property formula() As String
            Get
                Return Me.formulaField
            End Get
            Set
                Me.formulaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' notifyCcRecipients and overrideExistingTeams each need their own Specified flag set True
        ''' to be written.
        ''' </summary>
        Public Property notifyCcRecipients() As Boolean
            Get
                Return Me.notifyCcRecipientsField
            End Get
            Set
                Me.notifyCcRecipientsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property notifyCcRecipientsSpecified() As Boolean
            Get
                Return Me.notifyCcRecipientsFieldSpecified
            End Get
            Set
                Me.notifyCcRecipientsFieldSpecified = value
            End Set
        End Property
        
        Public Property overrideExistingTeams() As Boolean
            Get
                Return Me.overrideExistingTeamsField
            End Get
            Set
                Me.overrideExistingTeamsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property overrideExistingTeamsSpecified() As Boolean
            Get
                Return Me.overrideExistingTeamsFieldSpecified
            End Get
            Set
                Me.overrideExistingTeamsFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' replyToEmail, senderEmail and senderName are plain strings omitted when null; no address
        ''' format is checked.
        ''' </summary>
        Public Property replyToEmail() As String
            Get
                Return Me.replyToEmailField
            End Get
            Set
                Me.replyToEmailField = value
            End Set
        End Property
        
        Public Property senderEmail() As String
            Get
                Return Me.senderEmailField
            End Get
            Set
                Me.senderEmailField = value
            End Set
        End Property
        
        Public Property senderName() As String
            Get
                Return Me.senderNameField
            End Get
            Set
                Me.senderNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Team names, one team element per item. A null or empty array writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("team")>  _
        Public Property team() As String()
            Get
                Return Me.teamField
            End Get
            Set
                Me.teamField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A template reference held as text; null leaves the element out.
        ''' </summary>
        Public Property template() As String
            Get
                Return Me.templateField
            End Get
            Set
                Me.templateField = value
            End Set
        End Property
    End Class
End Namespace
