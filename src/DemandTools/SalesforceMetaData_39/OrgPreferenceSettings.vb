' Wraps a list of named Boolean preferences for metadata XML, with one OrganizationSettingsDetail
' per entry.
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
    Public Class OrgPreferenceSettings
        Inherits Metadata
        
        Private preferencesField() As OrganizationSettingsDetail
        
        ''' <summary>
        ''' Written as repeated preferences elements with no wrapper. An array left as Nothing
        ''' writes none, and entries keep document order on read without duplicate names being
        ''' merged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("preferences")>  _
        Public Property preferences() As OrganizationSettingsDetail()
            Get
                Return Me.preferencesField
            End Get
            Set
                Me.preferencesField = value
            End Set
        End Property
    End Class
    
End Namespace
