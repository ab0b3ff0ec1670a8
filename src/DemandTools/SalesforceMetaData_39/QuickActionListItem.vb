' Holds a single quick-action name that XmlSerializer writes as one quickActionName element, or
' leaves out when the name is Nothing.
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
    Public Class QuickActionListItem
        
        Private quickActionNameField As String
        
        ''' <summary>
        ''' The name is stored as given, with no check on its content.
        ''' </summary>
        Public Property quickActionName() As String
            Get
                Return Me.quickActionNameField
            End Get
            Set
                Me.quickActionNameField = value
            End Set
        End Property
    End Class
    
End Namespace
