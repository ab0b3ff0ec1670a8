' Sets the visibility of one tab named by tab, as two elements that XmlSerializer reads and writes
' by property name.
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
    Public Class PermissionSetTabSetting
        
        Private tabField As String
        
        ''' <summary>
        ''' Has no Specified partner here, so whether it is written depends only on how the
        ''' serializer handles PermissionSetTabVisibility values.
        ''' </summary>
        Private visibilityField As PermissionSetTabVisibility
        
        Public Property tab() As String
            Get
                Return Me.tabField
            End Get
            Set
                Me.tabField = value
            End Set
        End Property
        
        Public Property visibility() As PermissionSetTabVisibility
            Get
                Return Me.visibilityField
            End Get
            Set
                Me.visibilityField = value
            End Set
        End Property
    End Class
    
End Namespace
