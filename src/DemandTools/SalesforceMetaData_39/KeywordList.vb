' Describes a named list of keywords, which XmlSerializer reads from and writes to elements in the
' metadata namespace. KeywordList is a Metadata subtype, so it can be passed wherever Metadata is
' expected. It holds a description, a label and an array of Keyword objects, and each Keyword
' wraps exactly one string. The getters and setters only store and return values, so anything
' never set stays Nothing and its element is left out of the XML.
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
    Public Class KeywordList
        Inherits Metadata
        
        Private descriptionField As String
        
        ''' <summary>
        ''' The setter stores the caller's array reference, not a copy, so later changes to that
        ''' array show up here.
        ''' </summary>
        Private keywordsField() As Keyword
        
        Private masterLabelField As String
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The array is written without a wrapper element: two Keyword objects become two sibling
        ''' keywords elements, and each one holds that object's keyword child element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("keywords")>  _
        Public Property keywords() As Keyword()
            Get
                Return Me.keywordsField
            End Get
            Set
                Me.keywordsField = value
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
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Keyword
        
        ''' <summary>
        ''' This string is the only content of a Keyword, so a Keyword whose string is Nothing
        ''' serializes as an empty keywords element.
        ''' </summary>
        Private keywordField As String
        
        Public Property keyword() As String
            Get
                Return Me.keywordField
            End Get
            Set
                Me.keywordField = value
            End Set
        End Property
    End Class
    
End Namespace
