' Describes an orchestration context as metadata XML data: a description, a label, a runtime type,
' a target object with its primary key, and a list of events. XmlSerializer maps each property to
' a child element of the same name, and string properties left as Nothing are omitted on write.
' The events array is written as repeated events elements directly under this element, one
' OrchestrationContextEvent each, with no wrapping list element. As a subtype of Metadata, an
' instance can stand wherever a Metadata is expected.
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
    Public Class OrchestrationContext
        Inherits Metadata
        
        Private descriptionField As String
        
        Private eventsField() As OrchestrationContextEvent
        
        Private masterLabelField As String
        
        Private runtimeTypeField As String
        
        Private salesforceObjectField As String
        
        ''' <summary>
        ''' Kept apart from salesforceObject, and nothing here checks that both are set together;
        ''' each is written or omitted on its own.
        ''' </summary>
        Private salesforceObjectPrimaryKeyField As String
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement flattens the array: on read, each events element becomes one entry in
        ''' document order, and an array left as Nothing writes no events elements at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("events")>  _
        Public Property events() As OrchestrationContextEvent()
            Get
                Return Me.eventsField
            End Get
            Set
                Me.eventsField = value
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
        
        Public Property runtimeType() As String
            Get
                Return Me.runtimeTypeField
            End Get
            Set
                Me.runtimeTypeField = value
            End Set
        End Property
        
        Public Property salesforceObject() As String
            Get
                Return Me.salesforceObjectField
            End Get
            Set
                Me.salesforceObjectField = value
            End Set
        End Property
        
        Public Property salesforceObjectPrimaryKey() As String
            Get
                Return Me.salesforceObjectPrimaryKeyField
            End Get
            Set
                Me.salesforceObjectPrimaryKeyField = value
            End Set
        End Property
    End Class
    
End Namespace
