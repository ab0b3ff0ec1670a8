' Represents one escalation rule: an active flag plus an ordered list of RuleEntry items.
' XmlSerializer writes active only when activeSpecified is True and writes each entry as a sibling
' ruleEntry element. EscalationRules groups several of these.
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
    Public Class EscalationRule
        Inherits Metadata
        
        Private activeField As Boolean
        
        Private activeFieldSpecified As Boolean
        
        Private ruleEntryField() As RuleEntry
        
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
        ''' Array order is kept in both directions, so entries read back in the order they appeared
        ''' in the XML. Null means no ruleEntry elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ruleEntry")>  _
        Public Property ruleEntry() As RuleEntry()
            Get
                Return Me.ruleEntryField
            End Get
            Set
                Me.ruleEntryField = value
            End Set
        End Property
    End Class
End Namespace
