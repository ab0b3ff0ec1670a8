' Holds organization-level field service settings: two Boolean preferences, an Integer due-date
' offset and two lists of search field names. XmlSerializer maps it to and from XML. Each of the
' three value-typed members is written only when its matching Specified flag is True, while the
' string arrays are written as repeated elements when non-null.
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
    Public Class FieldServiceSettings
        Inherits Metadata
        
        Private fieldServiceNotificationsOrgPrefField As Boolean
        
        Private fieldServiceNotificationsOrgPrefFieldSpecified As Boolean
        
        Private fieldServiceOrgPrefField As Boolean
        
        Private fieldServiceOrgPrefFieldSpecified As Boolean
        
        Private serviceAppointmentsDueDateOffsetOrgValueField As Integer
        
        Private serviceAppointmentsDueDateOffsetOrgValueFieldSpecified As Boolean
        
        Private workOrderLineItemSearchFieldsField() As String
        
        Private workOrderSearchFieldsField() As String
        
        ''' <summary>
        ''' Written only when fieldServiceNotificationsOrgPrefSpecified is True; the same holds for
        ''' fieldServiceOrgPref and its flag.
        ''' </summary>
        Public Property fieldServiceNotificationsOrgPref() As Boolean
            Get
                Return Me.fieldServiceNotificationsOrgPrefField
            End Get
            Set
                Me.fieldServiceNotificationsOrgPrefField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fieldServiceNotificationsOrgPrefSpecified() As Boolean
            Get
                Return Me.fieldServiceNotificationsOrgPrefFieldSpecified
            End Get
            Set
                Me.fieldServiceNotificationsOrgPrefFieldSpecified = value
            End Set
        End Property
        
        Public Property fieldServiceOrgPref() As Boolean
            Get
                Return Me.fieldServiceOrgPrefField
            End Get
            Set
                Me.fieldServiceOrgPrefField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fieldServiceOrgPrefSpecified() As Boolean
            Get
                Return Me.fieldServiceOrgPrefFieldSpecified
            End Get
            Set
                Me.fieldServiceOrgPrefFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' An Integer offset with no range check, so negative values pass through. Example: 3 with
        ''' serviceAppointmentsDueDateOffsetOrgValueSpecified True writes 3; the same value with the
        ''' flag False writes nothing, and a reader finds 0.
        ''' </summary>
        Public Property serviceAppointmentsDueDateOffsetOrgValue() As Integer
            Get
                Return Me.serviceAppointmentsDueDateOffsetOrgValueField
            End Get
            Set
                Me.serviceAppointmentsDueDateOffsetOrgValueField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property serviceAppointmentsDueDateOffsetOrgValueSpecified() As Boolean
            Get
                Return Me.serviceAppointmentsDueDateOffsetOrgValueFieldSpecified
            End Get
            Set
                Me.serviceAppointmentsDueDateOffsetOrgValueFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each name in the array becomes its own workOrderLineItemSearchFields element. Duplicates
        ''' are kept and written twice, because nothing filters them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("workOrderLineItemSearchFields")>  _
        Public Property workOrderLineItemSearchFields() As String()
            Get
                Return Me.workOrderLineItemSearchFieldsField
            End Get
            Set
                Me.workOrderLineItemSearchFieldsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same shape as workOrderLineItemSearchFields but for work orders; the two lists are
        ''' independent of each other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("workOrderSearchFields")>  _
        Public Property workOrderSearchFields() As String()
            Get
                Return Me.workOrderSearchFieldsField
            End Get
            Set
                Me.workOrderSearchFieldsField = value
            End Set
        End Property
    End Class
End Namespace
