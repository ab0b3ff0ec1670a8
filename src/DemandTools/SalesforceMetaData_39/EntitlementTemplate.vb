' Describes an entitlement template as a serializable record: strings for business hours,
' entitlement process and type, plus numeric and Boolean terms. Each property passes straight
' through to its private field. Each Integer and Boolean member comes with an XmlIgnore'd
' Specified flag that governs whether it is written, while the string members are left out only
' when null.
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
    Public Class EntitlementTemplate
        Inherits Metadata
        
        Private businessHoursField As String
        
        Private casesPerEntitlementField As Integer
        
        Private casesPerEntitlementFieldSpecified As Boolean
        
        Private entitlementProcessField As String
        
        Private isPerIncidentField As Boolean
        
        Private isPerIncidentFieldSpecified As Boolean
        
        Private termField As Integer
        
        Private termFieldSpecified As Boolean
        
        Private typeField As String
        
        Public Property businessHours() As String
            Get
                Return Me.businessHoursField
            End Get
            Set
                Me.businessHoursField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An Integer defaults to 0, so a missing element and an explicit 0 look the same here;
        ''' casesPerEntitlementSpecified tells them apart. Set it True alongside this value, or the
        ''' count is not written.
        ''' </summary>
        Public Property casesPerEntitlement() As Integer
            Get
                Return Me.casesPerEntitlementField
            End Get
            Set
                Me.casesPerEntitlementField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property casesPerEntitlementSpecified() As Boolean
            Get
                Return Me.casesPerEntitlementFieldSpecified
            End Get
            Set
                Me.casesPerEntitlementFieldSpecified = value
            End Set
        End Property
        
        Public Property entitlementProcess() As String
            Get
                Return Me.entitlementProcessField
            End Get
            Set
                Me.entitlementProcessField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Emitted only while isPerIncidentSpecified is True.
        ''' </summary>
        Public Property isPerIncident() As Boolean
            Get
                Return Me.isPerIncidentField
            End Get
            Set
                Me.isPerIncidentField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isPerIncidentSpecified() As Boolean
            Get
                Return Me.isPerIncidentFieldSpecified
            End Get
            Set
                Me.isPerIncidentFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same presence rule as casesPerEntitlement: term = 12 with termSpecified False writes no
        ''' term element at all, and reading such XML leaves term at 0.
        ''' </summary>
        Public Property term() As Integer
            Get
                Return Me.termField
            End Get
            Set
                Me.termField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property termSpecified() As Boolean
            Get
                Return Me.termFieldSpecified
            End Get
            Set
                Me.termFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Free text with no validation; a null value leaves the element out.
        ''' </summary>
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
