' Maps one entity field to a field of an interface, serving as an item of
' EntityImplements.fieldMap.
Option Strict Off
Option Explicit On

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
    Public Class FieldImplements
        
        Private fieldField As String
        
        Private interfaceFieldField As String
        
        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        ''' <summary>
        ''' interfaceField is the property name itself, not a backing field. Its storage is
        ''' interfaceFieldField, and the XML element is named interfaceField.
        ''' </summary>
        Public Property interfaceField() As String
            Get
                Return Me.interfaceFieldField
            End Get
            Set
                Me.interfaceFieldField = value
            End Set
        End Property
    End Class
End Namespace
