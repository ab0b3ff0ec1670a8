' Models a subscription to an event type, with an active flag, a reference value and the same
' EventParameterMap list that EventDelivery uses. Each property reads or writes one private field.
' XmlSerializer decides what to emit from those values and from the activeSpecified flag.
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
    Public Class EventSubscription
        Inherits Metadata
        
        Private activeField As Boolean
        
        Private activeFieldSpecified As Boolean
        
        Private eventParametersField() As EventParameterMap
        
        Private eventTypeField As String
        
        Private referenceDataField As String
        
        ''' <summary>
        ''' A subscription read from XML without an active element keeps False here and False in
        ''' activeSpecified. Check activeSpecified before treating the subscription as inactive.
        ''' </summary>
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
        
        ''' <summary>
        ''' Written as repeated eventParameters elements, one per map item, in array order; a null
        ''' array writes none.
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
        
        Public Property eventType() As String
            Get
                Return Me.eventTypeField
            End Get
            Set
                Me.eventTypeField = value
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
    End Class
End Namespace
