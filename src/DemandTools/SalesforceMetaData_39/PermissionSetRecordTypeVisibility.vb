' States whether one record type named by recordType is visible, as two elements that
' XmlSerializer reads and writes by property name.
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
    Public Class PermissionSetRecordTypeVisibility
        
        Private recordTypeField As String
        
        ''' <summary>
        ''' Has no Specified flag, so visible is written every time, and a new instance or a missing
        ''' element gives False.
        ''' </summary>
        Private visibleField As Boolean
        
        Public Property recordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
        
        Public Property visible() As Boolean
            Get
                Return Me.visibleField
            End Get
            Set
                Me.visibleField = value
            End Set
        End Property
    End Class
    
End Namespace
