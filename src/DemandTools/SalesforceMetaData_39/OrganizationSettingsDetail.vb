' Pairs a setting name with a Boolean value as one preferences entry of OrgPreferenceSettings.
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
    Public Class OrganizationSettingsDetail
        
        Private settingNameField As String
        
        ''' <summary>
        ''' Has no Specified flag, so settingValue is written every time, and a new instance writes
        ''' False until it is set. An entry read without a settingValue element comes back False,
        ''' the same as an explicit False.
        ''' </summary>
        Private settingValueField As Boolean
        
        Public Property settingName() As String
            Get
                Return Me.settingNameField
            End Get
            Set
                Me.settingNameField = value
            End Set
        End Property
        
        Public Property settingValue() As Boolean
            Get
                Return Me.settingValueField
            End Get
            Set
                Me.settingValueField = value
            End Set
        End Property
    End Class
    
End Namespace
