' Defines a path assistant as metadata XML data: an active switch, the object and field it is tied
' to, a label, a record type name and an ordered list of steps. XmlSerializer maps each property
' to a same-named child element, omitting strings left as Nothing. The steps are written as
' repeated pathAssistantSteps elements directly under this element, one PathAssistantStep each.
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
    Public Class PathAssistant
        Inherits Metadata
        
        ''' <summary>
        ''' Has no Specified flag, so active is written every time. A new instance writes False
        ''' unless it is set, and a document without the element reads back as False.
        ''' </summary>
        Private activeField As Boolean
        
        Private entityNameField As String
        
        Private fieldNameField As String
        
        Private masterLabelField As String
        
        Private pathAssistantStepsField() As PathAssistantStep
        
        Private recordTypeNameField As String
        
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        Public Property entityName() As String
            Get
                Return Me.entityNameField
            End Get
            Set
                Me.entityNameField = value
            End Set
        End Property
        
        Public Property fieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set
                Me.fieldNameField = value
            End Set
        End Property
        
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Array order follows document order on read and is written back in the same order. An
        ''' array left as Nothing writes no pathAssistantSteps elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("pathAssistantSteps")>  _
        Public Property pathAssistantSteps() As PathAssistantStep()
            Get
                Return Me.pathAssistantStepsField
            End Get
            Set
                Me.pathAssistantStepsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing here checks it against entityName; the two strings are stored and written
        ''' independently.
        ''' </summary>
        Public Property recordTypeName() As String
            Get
                Return Me.recordTypeNameField
            End Get
            Set
                Me.recordTypeNameField = value
            End Set
        End Property
    End Class
    
End Namespace
