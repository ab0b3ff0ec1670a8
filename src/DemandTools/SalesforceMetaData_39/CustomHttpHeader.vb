' Holds one custom HTTP header entry (name, value, description and an on/off flag) as a plain data
' record. XmlSerializer maps it to and from elements of the metadata namespace set on the class.
' Each public property reads or writes one private backing field with no checks, so any string,
' including null, is accepted. ExternalDataSource holds an array of these as its customHttpHeaders
' elements.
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
    Public Class CustomHttpHeader
        
        Private descriptionField As String
        
        Private headerFieldNameField As String
        
        Private headerFieldValueField As String
        
        Private isActiveField As Boolean
        
        Private isActiveFieldSpecified As Boolean
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property headerFieldName() As String
            Get
                Return Me.headerFieldNameField
            End Get
            Set
                Me.headerFieldNameField = value
            End Set
        End Property
        
        Public Property headerFieldValue() As String
            Get
                Return Me.headerFieldValueField
            End Get
            Set
                Me.headerFieldValueField = value
            End Set
        End Property
        
        Public Property isActive() As Boolean
            Get
                Return Me.isActiveField
            End Get
            Set
                Me.isActiveField = value
            End Set
        End Property
        
        ''' <summary>
        ''' isActive is a value type, so XmlSerializer writes its element only while this flag is
        ''' True, and sets the flag True when it reads a document that contains isActive. Setting
        ''' isActive = True while this flag stays False leaves the element out of the output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isActiveSpecified() As Boolean
            Get
                Return Me.isActiveFieldSpecified
            End Get
            Set
                Me.isActiveFieldSpecified = value
            End Set
        End Property
    End Class
End Namespace
