' Holds the single path assistant switch as metadata XML data, paired with an XmlIgnore'd
' Specified flag that XmlSerializer uses to decide whether the switch is written and sets when it
' reads it.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PathAssistantSettings
        Inherits Metadata
        
        Private pathAssistantEnabledField As Boolean
        
        ''' <summary>
        ''' Defaults to False, so pathAssistantEnabled stays out of the output until this is set to
        ''' True. Setting the value to True alone writes nothing.
        ''' </summary>
        Private pathAssistantEnabledFieldSpecified As Boolean
        
        Public Property pathAssistantEnabled() As Boolean
            Get
                Return Me.pathAssistantEnabledField
            End Get
            Set
                Me.pathAssistantEnabledField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pathAssistantEnabledSpecified() As Boolean
            Get
                Return Me.pathAssistantEnabledFieldSpecified
            End Get
            Set
                Me.pathAssistantEnabledFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
