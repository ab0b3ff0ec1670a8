' Describes how an event is delivered: the subscription it belongs to, a reference value, a
' delivery type and a list of name/value parameters. Properties pass straight through to private
' fields, and XmlSerializer maps them to elements.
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
    Public Class EventDelivery
        Inherits Metadata
        
        Private eventParametersField() As EventParameterMap
        
        Private eventSubscriptionField As String
        
        Private referenceDataField As String
        
        Private typeField As EventDeliveryType
        
        ''' <summary>
        ''' One eventParameters element per EventParameterMap item, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("eventParameters")>  _
        Public Property eventParameters() As EventParameterMap()
            Get
                Return Me.eventParametersField
            End Get
            Set
                Me.eventParametersField = value
            End Set
        End Property
        
        Public Property eventSubscription() As String
            Get
                Return Me.eventSubscriptionField
            End Get
            Set
                Me.eventSubscriptionField = value
            End Set
        End Property
        
        Public Property referenceData() As String
            Get
                Return Me.referenceDataField
            End Get
            Set
                Me.referenceDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike assignedToType in EscalationAction, this enum has no Specified partner, so it is
        ''' always written. A new object sends the enum member whose value is 0 unless the caller
        ''' sets this.
        ''' </summary>
        Public Property type() As EventDeliveryType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
End Namespace
