Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39
    
    ''' <summary>
    ''' Holds two lists of field names. Each array writes one element per entry with no wrapper, in
    ''' array order, and a Nothing array writes no element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FindSimilarOppFilter
        
        ''' <summary>
        ''' Backing store for the display columns; it stays Nothing until set or filled during
        ''' deserialization.
        ''' </summary>
        Private similarOpportunitiesDisplayColumnsField() As String
        
        ''' <summary>
        ''' Backing store for the match fields, independent of the display columns.
        ''' </summary>
        Private similarOpportunitiesMatchFieldsField() As String
        
        ''' <summary>
        ''' The explicit element name fixes the XML tag, so renaming this property would not change
        ''' the serialized output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("similarOpportunitiesDisplayColumns")>  _
        Public Property similarOpportunitiesDisplayColumns() As String()
            Get
                ' Returns the stored array itself, not a copy, so changing its entries changes
                ' what is serialized.
                Return Me.similarOpportunitiesDisplayColumnsField
            End Get
            Set
                Me.similarOpportunitiesDisplayColumnsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name is pinned in the same way and sits under the metadata namespace set on
        ''' the class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("similarOpportunitiesMatchFields")>  _
        Public Property similarOpportunitiesMatchFields() As String()
            Get
                Return Me.similarOpportunitiesMatchFieldsField
            End Get
            Set
                ' Stores the reference as given, so later edits to the caller's array show through
                ' here.
                Me.similarOpportunitiesMatchFieldsField = value
            End Set
        End Property
    End Class
    
End Namespace
