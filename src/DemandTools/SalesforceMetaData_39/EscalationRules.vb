' Container that XmlSerializer turns into a list of escalationRule elements, each an
' EscalationRule with its own entries.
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
    Public Class EscalationRules
        Inherits Metadata
        
        Private escalationRuleField() As EscalationRule
        
        ''' <summary>
        ''' There is no wrapper element: each item is a direct escalationRule child. An empty or
        ''' null array writes no rules.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("escalationRule")>  _
        Public Property escalationRule() As EscalationRule()
            Get
                Return Me.escalationRuleField
            End Get
            Set
                Me.escalationRuleField = value
            End Set
        End Property
    End Class
End Namespace
