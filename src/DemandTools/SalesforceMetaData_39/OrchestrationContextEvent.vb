' Carries one event entry of an orchestration context as four string elements that XmlSerializer
' reads and writes by property name. It does not inherit Metadata. It is used as an item of
' OrchestrationContext.events, and each instance is written as one events element.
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
    Public Class OrchestrationContextEvent
        
        Private eventTypeField As String
        
        Private orchestrationEventField As String
        
        ''' <summary>
        ''' platformEvent and platformEventPrimaryKey are independent strings with no check between
        ''' them; any property left as Nothing is omitted from the written element.
        ''' </summary>
        Private platformEventField As String
        
        Private platformEventPrimaryKeyField As String
        
        Public Property eventType() As String
            Get
                Return Me.eventTypeField
            End Get
            Set
                Me.eventTypeField = value
            End Set
        End Property
        
        Public Property orchestrationEvent() As String
            Get
                Return Me.orchestrationEventField
            End Get
            Set
                Me.orchestrationEventField = value
            End Set
        End Property
        
        Public Property platformEvent() As String
            Get
                Return Me.platformEventField
            End Get
            Set
                Me.platformEventField = value
            End Set
        End Property
        
        Public Property platformEventPrimaryKey() As String
            Get
                Return Me.platformEventPrimaryKeyField
            End Get
            Set
                Me.platformEventPrimaryKeyField = value
            End Set
        End Property
    End Class
    
End Namespace
