' Describes one step of a path assistant: the names of the fields it lists, an info text, and the
' picklist value name it belongs to, all read and written by XmlSerializer under the same element
' names.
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
    Public Class PathAssistantStep
        
        Private fieldNamesField() As String
        
        Private infoField As String
        
        Private picklistValueNameField As String
        
        ''' <summary>
        ''' XmlElement writes each name as its own fieldNames element directly under the step, with
        ''' no wrapper. For example, two names give two sibling fieldNames elements, and an array
        ''' left as Nothing gives none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fieldNames")>  _
        Public Property fieldNames() As String()
            Get
                Return Me.fieldNamesField
            End Get
            Set
                Me.fieldNamesField = value
            End Set
        End Property
        
        Public Property info() As String
            Get
                Return Me.infoField
            End Get
            Set
                Me.infoField = value
            End Set
        End Property
        
        Public Property picklistValueName() As String
            Get
                Return Me.picklistValueNameField
            End Get
            Set
                Me.picklistValueNameField = value
            End Set
        End Property
    End Class
    
End Namespace
