' Grants or withholds access to one page named by apexPage, as two child elements that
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
    Public Class PermissionSetApexPageAccess
        
        Private apexPageField As String
        
        ''' <summary>
        ''' Has no Specified flag, so enabled is written every time and reads back as False when the
        ''' element is missing.
        ''' </summary>
        Private enabledField As Boolean
        
        Public Property apexPage() As String
            Get
                Return Me.apexPageField
            End Get
            Set
                Me.apexPageField = value
            End Set
        End Property
        
        Public Property enabled() As Boolean
            Get
                Return Me.enabledField
            End Get
            Set
                Me.enabledField = value
            End Set
        End Property
    End Class
    
End Namespace
