' Holds the object-level permissions of a permission set for the object named in the object
' element: six Boolean access flags plus that name, all mapped by XmlSerializer to same-named
' elements. None of the Booleans has a Specified flag, so every one of them is written on each
' serialization. A flag never set writes as False. Nothing in the class ties the flags to one
' another.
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
    Public Class PermissionSetObjectPermissions
        
        ''' <summary>
        ''' New instances start with all six flags False. For example, an instance with only object
        ''' set writes six False elements along with the name.
        ''' </summary>
        Private allowCreateField As Boolean
        
        Private allowDeleteField As Boolean
        
        Private allowEditField As Boolean
        
        Private allowReadField As Boolean
        
        Private modifyAllRecordsField As Boolean
        
        Private objectField As String
        
        Private viewAllRecordsField As Boolean
        
        Public Property allowCreate() As Boolean
            Get
                Return Me.allowCreateField
            End Get
            Set
                Me.allowCreateField = value
            End Set
        End Property
        
        Public Property allowDelete() As Boolean
            Get
                Return Me.allowDeleteField
            End Get
            Set
                Me.allowDeleteField = value
            End Set
        End Property
        
        Public Property allowEdit() As Boolean
            Get
                Return Me.allowEditField
            End Get
            Set
                Me.allowEditField = value
            End Set
        End Property
        
        Public Property allowRead() As Boolean
            Get
                Return Me.allowReadField
            End Get
            Set
                Me.allowReadField = value
            End Set
        End Property
        
        Public Property modifyAllRecords() As Boolean
            Get
                Return Me.modifyAllRecordsField
            End Get
            Set
                Me.modifyAllRecordsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets escape the Visual Basic keyword Object. The serializer still uses the plain
        ''' name object for the element.
        ''' </summary>
        Public Property [object]() As String
            Get
                Return Me.objectField
            End Get
            Set
                Me.objectField = value
            End Set
        End Property
        
        Public Property viewAllRecords() As Boolean
            Get
                Return Me.viewAllRecordsField
            End Get
            Set
                Me.viewAllRecordsField = value
            End Set
        End Property
    End Class
    
End Namespace
