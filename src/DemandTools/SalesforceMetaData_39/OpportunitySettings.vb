' Holds the opportunity settings as a plain data object that XmlSerializer reads from and writes
' to metadata XML, in the namespace set on the XmlType attribute. Each Boolean setting is paired
' with a Specified flag. The serializer writes the setting's element only when that flag is True,
' and on reading it sets the flag to True when the element is present, so an absent element can be
' told apart from an explicit False. The filter property has no such flag. No accessor validates
' or transforms anything; each one only reads or writes its backing field, and DebuggerStepThrough
' makes the debugger step over them.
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
    Public Class OpportunitySettings
        Inherits Metadata
        
        Private autoActivateNewRemindersField As Boolean
        
        ''' <summary>
        ''' Defaults to False, so a new instance leaves autoActivateNewReminders out of the XML
        ''' until this is set to True, even when the value itself has been set.
        ''' </summary>
        Private autoActivateNewRemindersFieldSpecified As Boolean
        
        Private enableFindSimilarOpportunitiesField As Boolean
        
        Private enableFindSimilarOpportunitiesFieldSpecified As Boolean
        
        Private enableOpportunityTeamField As Boolean
        
        Private enableOpportunityTeamFieldSpecified As Boolean
        
        Private enableUpdateRemindersField As Boolean
        
        Private enableUpdateRemindersFieldSpecified As Boolean
        
        Private findSimilarOppFilterField As FindSimilarOppFilter
        
        Private promptToAddProductsField As Boolean
        
        Private promptToAddProductsFieldSpecified As Boolean
        
        ''' <summary>
        ''' Setting this alone does not put it in the output; autoActivateNewRemindersSpecified must
        ''' also be True. For example, value True with flag False serializes as though the setting
        ''' were absent.
        ''' </summary>
        Public Property autoActivateNewReminders() As Boolean
            Get
                Return Me.autoActivateNewRemindersField
            End Get
            Set
                Me.autoActivateNewRemindersField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, but the serializer still finds it by the
        ''' name pattern of the property plus Specified, so renaming either property breaks the
        ''' pairing silently.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property autoActivateNewRemindersSpecified() As Boolean
            Get
                Return Me.autoActivateNewRemindersFieldSpecified
            End Get
            Set
                Me.autoActivateNewRemindersFieldSpecified = value
            End Set
        End Property
        
        Public Property enableFindSimilarOpportunities() As Boolean
            Get
                Return Me.enableFindSimilarOpportunitiesField
            End Get
            Set
                Me.enableFindSimilarOpportunitiesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableFindSimilarOpportunitiesSpecified() As Boolean
            Get
                Return Me.enableFindSimilarOpportunitiesFieldSpecified
            End Get
            Set
                Me.enableFindSimilarOpportunitiesFieldSpecified = value
            End Set
        End Property
        
        Public Property enableOpportunityTeam() As Boolean
            Get
                Return Me.enableOpportunityTeamField
            End Get
            Set
                Me.enableOpportunityTeamField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableOpportunityTeamSpecified() As Boolean
            Get
                Return Me.enableOpportunityTeamFieldSpecified
            End Get
            Set
                Me.enableOpportunityTeamFieldSpecified = value
            End Set
        End Property
        
        Public Property enableUpdateReminders() As Boolean
            Get
                Return Me.enableUpdateRemindersField
            End Get
            Set
                Me.enableUpdateRemindersField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableUpdateRemindersSpecified() As Boolean
            Get
                Return Me.enableUpdateRemindersFieldSpecified
            End Get
            Set
                Me.enableUpdateRemindersFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Has no Specified partner, so whether it is written depends only on the value held here,
        ''' not on any flag.
        ''' </summary>
        Public Property findSimilarOppFilter() As FindSimilarOppFilter
            Get
                Return Me.findSimilarOppFilterField
            End Get
            Set
                Me.findSimilarOppFilterField = value
            End Set
        End Property
        
        Public Property promptToAddProducts() As Boolean
            Get
                Return Me.promptToAddProductsField
            End Get
            Set
                Me.promptToAddProductsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set to True together with promptToAddProducts, or that value is dropped on
        ''' write. After a read, False means the element was missing, and promptToAddProducts then
        ''' holds its default False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property promptToAddProductsSpecified() As Boolean
            Get
                Return Me.promptToAddProductsFieldSpecified
            End Get
            Set
                Me.promptToAddProductsFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
