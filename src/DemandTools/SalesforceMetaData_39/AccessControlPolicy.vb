' Holds an access control policy as a plain data object that XmlSerializer maps to and from
' elements of the metadata SOAP namespace set on the class. Its own values sit beside those it
' inherits from MetadataWithContent. Each property passes straight through to a private field with
' no checks, so whatever is set is what gets written.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")> _
    Public Class AccessControlPolicy
        Inherits MetadataWithContent

        ''' <summary>
        ''' active has no Specified partner, so XmlSerializer writes it on every save; a policy
        ''' never given a value emits false rather than leaving the element out.
        ''' </summary>
        Private activeField As Boolean

        Private deploymentStatusField As ACPStatus

        ''' <summary>
        ''' A description of Nothing is left out of the XML, while an empty string writes an empty
        ''' element.
        ''' </summary>
        Private descriptionField As String

        Private masterLabelField As String

        Private targetEntityField As String

        ''' <summary>
        ''' version has no Specified flag either, so an unset policy serializes as version 0.
        ''' </summary>
        Private versionField As Integer

        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set(ByVal value As Boolean)
                Me.activeField = value
            End Set
        End Property

        Public Property deploymentStatus() As ACPStatus
            Get
                Return Me.deploymentStatusField
            End Get
            Set(ByVal value As ACPStatus)
                Me.deploymentStatusField = value
            End Set
        End Property

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(ByVal value As String)
                Me.descriptionField = value
            End Set
        End Property

        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(ByVal value As String)
                Me.masterLabelField = value
            End Set
        End Property

        Public Property targetEntity() As String
            Get
                Return Me.targetEntityField
            End Get
            Set(ByVal value As String)
                Me.targetEntityField = value
            End Set
        End Property

        Public Property version() As Integer
            Get
                Return Me.versionField
            End Get
            Set(ByVal value As Integer)
                Me.versionField = value
            End Set
        End Property

    End Class

End Namespace
