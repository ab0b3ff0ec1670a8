' Models one timed action inside an escalation rule entry: who the case is reassigned to, after
' how many minutes, and who gets notified. It is a passive container read and written by
' XmlSerializer, and RuleEntry holds an array of these as its escalationAction elements. The
' value-typed members (the assignee type enum, the minute count and the owner-notification flag)
' carry XmlIgnore'd Specified partners. String and array members are omitted when null.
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
    Public Class EscalationAction
        
        Private assignedToField As String
        
        Private assignedToTemplateField As String
        
        Private assignedToTypeField As AssignToLookupValueType
        
        Private assignedToTypeFieldSpecified As Boolean
        
        Private minutesToEscalationField As Integer
        
        Private minutesToEscalationFieldSpecified As Boolean
        
        Private notifyCaseOwnerField As Boolean
        
        Private notifyCaseOwnerFieldSpecified As Boolean
        
        Private notifyEmailField() As String
        
        Private notifyToField As String
        
        Private notifyToTemplateField As String
        
        Public Property assignedTo() As String
            Get
                Return Me.assignedToField
            End Get
            Set
                Me.assignedToField = value
            End Set
        End Property
        
        Public Property assignedToTemplate() As String
            Get
                Return Me.assignedToTemplateField
            End Get
            Set
                Me.assignedToTemplateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An enum defaults to its zero member. Unless assignedToTypeSpecified is set True, the
        ''' serializer drops this element, so that default is never sent by accident.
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
        ''' Minutes before the action fires. Example: 90 with minutesToEscalationSpecified True
        ''' writes 90; with the flag False the element is missing, and a reader gets 0 here, the
        ''' same as for an absent value.
        ''' </summary>
        Public Property minutesToEscalation() As Integer
            Get
                Return Me.minutesToEscalationField
            End Get
            Set
                Me.minutesToEscalationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property minutesToEscalationSpecified() As Boolean
            Get
                Return Me.minutesToEscalationFieldSpecified
            End Get
            Set
                Me.minutesToEscalationFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized only when notifyCaseOwnerSpecified is True.
        ''' </summary>
        Public Property notifyCaseOwner() As Boolean
            Get
                Return Me.notifyCaseOwnerField
            End Get
            Set
                Me.notifyCaseOwnerField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property notifyCaseOwnerSpecified() As Boolean
            Get
                Return Me.notifyCaseOwnerFieldSpecified
            End Get
            Set
                Me.notifyCaseOwnerFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as repeated notifyEmail elements, one per array item, with no enclosing element.
        ''' For example, two addresses produce two sibling notifyEmail elements, and null writes
        ''' nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("notifyEmail")>  _
        Public Property notifyEmail() As String()
            Get
                Return Me.notifyEmailField
            End Get
            Set
                Me.notifyEmailField = value
            End Set
        End Property
        
        ''' <summary>
        ''' notifyTo and notifyToTemplate are independent strings, and nothing here requires that
        ''' only one of them be set.
        ''' </summary>
        Public Property notifyTo() As String
            Get
                Return Me.notifyToField
            End Get
            Set
                Me.notifyToField = value
            End Set
        End Property
        
        Public Property notifyToTemplate() As String
            Get
                Return Me.notifyToTemplateField
            End Get
            Set
                Me.notifyToTemplateField = value
            End Set
        End Property
    End Class
End Namespace
