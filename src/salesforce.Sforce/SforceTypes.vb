Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.Serialization


'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:sobject.partner.soap.sforce.com")>  _
Partial Public Class sObject
    
    ''' <summary>
    ''' Type name of the record. XmlSerializer writes members in declaration order, so this element
    ''' goes out before fieldsToNull, Id and the field elements.
    ''' </summary>
    Private typeField As String
    
    ''' <summary>
    ''' Each entry becomes one fieldsToNull element. With IsNullable, a Nothing entry is written as
    ''' a nil element, while a Nothing array writes no elements at all.
    ''' </summary>
    Private fieldsToNullField As String()
    
    ''' <summary>
    ''' IsNullable means a Nothing Id is written as an explicit nil element rather than left out, so
    ''' records without an id still carry the element.
    ''' </summary>
    Private IdField As String
    
    ''' <summary>
    ''' On reading, every child element that no other member claims is collected here, and on
    ''' writing these elements are emitted as given after the typed members. Record field values
    ''' travel only this way, as raw XmlElement objects built by the caller.
    ''' </summary>
    Private AnyField As System.Xml.XmlElement()
    
    '''<remarks/>
    Public Property [type]() As String
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("fieldsToNull", IsNullable:=true)>  _
    Public Property fieldsToNull() As String()
        Get
            Return Me.fieldsToNullField
        End Get
        Set
            Me.fieldsToNullField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property Id() As String
        Get
            Return Me.IdField
        End Get
        Set
            Me.IdField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAnyElementAttribute()>  _
    Public Property Any() As System.Xml.XmlElement()
        Get
            ' Returns the stored array itself, since arrays are reference types, so changing its
            ' elements changes what this record will serialize.
            Return Me.AnyField
        End Get
        Set
            Me.AnyField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class QueryResult
    
    ''' <summary>
    ''' Set from the reply. If the element is missing it stays False, which looks the same as a
    ''' reply saying more rows remain.
    ''' </summary>
    Private doneField As Boolean
    
    ''' <summary>
    ''' IsNullable string that queryMore and queryMoreAsync accept as their only argument; a nil
    ''' element leaves it Nothing.
    ''' </summary>
    Private queryLocatorField As String
    
    ''' <summary>
    ''' Each records element becomes one entry. Nil entries are kept as Nothing, and a reply with no
    ''' records elements leaves the array Nothing rather than empty.
    ''' </summary>
    Private recordsField As sObject()
    
    ''' <summary>
    ''' Taken from the reply, not computed from records. For example, if size is 2500 and batches of
    ''' 500 are returned, the sequence is one query plus four queryMore calls.
    ''' </summary>
    Private sizeField As Integer
    
    '''<remarks/>
    Public Property done() As Boolean
        Get
            Return Me.doneField
        End Get
        Set
            Me.doneField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property queryLocator() As String
        Get
            Return Me.queryLocatorField
        End Get
        Set
            Me.queryLocatorField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("records", IsNullable:=true)>  _
    Public Property records() As sObject()
        Get
            Return Me.recordsField
        End Get
        Set
            Me.recordsField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property size() As Integer
        Get
            Return Me.sizeField
        End Get
        Set
            Me.sizeField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class LoginResult
    
    ''' <summary>
    ''' Nillable string, left Nothing when the reply sends nil.
    ''' </summary>
    Private metadataServerUrlField As String
    
    ''' <summary>
    ''' A value type: a missing element reads as False.
    ''' </summary>
    Private passwordExpiredField As Boolean
    
    ''' <summary>
    ''' Boolean from the reply, defaulting to False when the element is absent.
    ''' </summary>
    Private sandboxField As Boolean
    
    ''' <summary>
    ''' Server address that a caller can copy into SforceService.Url for the later calls of the
    ''' session.
    ''' </summary>
    Private serverUrlField As String
    
    ''' <summary>
    ''' Session token; copy it into SessionHeader.sessionId and assign that header to
    ''' SessionHeaderValue before calling any other operation.
    ''' </summary>
    Private sessionIdField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property metadataServerUrl() As String
        Get
            Return Me.metadataServerUrlField
        End Get
        Set
            Me.metadataServerUrlField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property passwordExpired() As Boolean
        Get
            Return Me.passwordExpiredField
        End Get
        Set
            Me.passwordExpiredField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property sandbox() As Boolean
        Get
            Return Me.sandboxField
        End Get
        Set
            Me.sandboxField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property serverUrl() As String
        Get
            Return Me.serverUrlField
        End Get
        Set
            Me.serverUrlField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property sessionId() As String
        Get
            Return Me.sessionIdField
        End Get
        Set
            Me.sessionIdField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class GetUserInfoResult
    
    ''' <summary>
    ''' Plain string, with no IsNullable, so a nil element in the reply is not expected here.
    ''' </summary>
    Private organizationIdField As String
    
    Private organizationNameField As String
    
    Private profileIdField As String
    
    ''' <summary>
    ''' Seconds of remaining validity. For example, 7200 divided by 3600 gives two hours. A missing
    ''' element reads as 0.
    ''' </summary>
    Private sessionSecondsValidField As Integer
    
    Private userEmailField As String
    
    Private userFullNameField As String
    
    ''' <summary>
    ''' This value and the ones beside it are filled from same-named child elements of the
    ''' getUserInfo reply.
    ''' </summary>
    Private userIdField As String
    
    Private userLocaleField As String
    
    Private userNameField As String
    
    '''<remarks/>
    Public Property organizationId() As String
        Get
            Return Me.organizationIdField
        End Get
        Set
            Me.organizationIdField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property organizationName() As String
        Get
            Return Me.organizationNameField
        End Get
        Set
            Me.organizationNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property profileId() As String
        Get
            Return Me.profileIdField
        End Get
        Set
            Me.profileIdField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property sessionSecondsValid() As Integer
        Get
            Return Me.sessionSecondsValidField
        End Get
        Set
            Me.sessionSecondsValidField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property userEmail() As String
        Get
            Return Me.userEmailField
        End Get
        Set
            Me.userEmailField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property userFullName() As String
        Get
            Return Me.userFullNameField
        End Get
        Set
            Me.userFullNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property userId() As String
        Get
            Return Me.userIdField
        End Get
        Set
            Me.userIdField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property userLocale() As String
        Get
            Return Me.userLocaleField
        End Get
        Set
            Me.userLocaleField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property userName() As String
        Get
            Return Me.userNameField
        End Get
        Set
            Me.userNameField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class DescribeGlobalResult
    
    ''' <summary>
    ''' One entry per sobjects element. Without IsNullable, a Nothing array writes nothing and a
    ''' missing list reads as Nothing.
    ''' </summary>
    Private sobjectsField As DescribeGlobalSObjectResult()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("sobjects")>  _
    Public Property sobjects() As DescribeGlobalSObjectResult()
        Get
            Return Me.sobjectsField
        End Get
        Set
            Me.sobjectsField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class DescribeGlobalSObjectResult
    
    ''' <summary>
    ''' This flag and the other Booleans in this type read as False when their element is missing,
    ''' so a missing element cannot be told apart from an explicit False.
    ''' </summary>
    Private createableField As Boolean
    
    Private deletableField As Boolean
    
    ''' <summary>
    ''' The only nillable member of this type; nil in the reply leaves it Nothing.
    ''' </summary>
    Private keyPrefixField As String
    
    Private labelField As String
    
    ''' <summary>
    ''' Type name that can be passed to describeSObject or used as sObject.type.
    ''' </summary>
    Private nameField As String
    
    Private queryableField As Boolean
    
    Private undeletableField As Boolean
    
    Private updateableField As Boolean
    
    '''<remarks/>
    Public Property createable() As Boolean
        Get
            Return Me.createableField
        End Get
        Set
            Me.createableField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property deletable() As Boolean
        Get
            Return Me.deletableField
        End Get
        Set
            Me.deletableField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property keyPrefix() As String
        Get
            Return Me.keyPrefixField
        End Get
        Set
            Me.keyPrefixField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set
            Me.labelField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property queryable() As Boolean
        Get
            Return Me.queryableField
        End Get
        Set
            Me.queryableField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property undeletable() As Boolean
        Get
            Return Me.undeletableField
        End Get
        Set
            Me.undeletableField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property updateable() As Boolean
        Get
            Return Me.updateableField
        End Get
        Set
            Me.updateableField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class DescribeSObjectResult
    
    ''' <summary>
    ''' Repeated childRelationships elements. No IsNullable, so the array holds no Nothing entries
    ''' from nil markers.
    ''' </summary>
    Private childRelationshipsField As ChildRelationship()
    
    Private createableField As Boolean
    
    Private deletableField As Boolean
    
    ''' <summary>
    ''' IsNullable array, unlike childRelationships, so nil fields entries arrive as Nothing and
    ''' must be skipped when iterating.
    ''' </summary>
    Private fieldsField As Field()
    
    ''' <summary>
    ''' Nillable, so Nothing is possible even when the rest of the description is present.
    ''' </summary>
    Private keyPrefixField As String
    
    ''' <summary>
    ''' This name is what describeSObject returned the description for.
    ''' </summary>
    Private nameField As String
    
    Private queryableField As Boolean
    
    Private undeletableField As Boolean
    
    Private updateableField As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("childRelationships")>  _
    Public Property childRelationships() As ChildRelationship()
        Get
            Return Me.childRelationshipsField
        End Get
        Set
            Me.childRelationshipsField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property createable() As Boolean
        Get
            Return Me.createableField
        End Get
        Set
            Me.createableField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property deletable() As Boolean
        Get
            Return Me.deletableField
        End Get
        Set
            Me.deletableField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("fields", IsNullable:=true)>  _
    Public Property fields() As Field()
        Get
            Return Me.fieldsField
        End Get
        Set
            Me.fieldsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property keyPrefix() As String
        Get
            Return Me.keyPrefixField
        End Get
        Set
            Me.keyPrefixField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property queryable() As Boolean
        Get
            Return Me.queryableField
        End Get
        Set
            Me.queryableField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property undeletable() As Boolean
        Get
            Return Me.undeletableField
        End Get
        Set
            Me.undeletableField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property updateable() As Boolean
        Get
            Return Me.updateableField
        End Get
        Set
            Me.updateableField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class ChildRelationship
    
    ''' <summary>
    ''' Boolean read as False when its element is missing.
    ''' </summary>
    Private cascadeDeleteField As Boolean
    
    ''' <summary>
    ''' Plain strings. The element names match the member names because no XmlElementAttribute
    ''' renames them.
    ''' </summary>
    Private childSObjectField As String
    
    Private fieldField As String
    
    Private relationshipNameField As String
    
    '''<remarks/>
    Public Property cascadeDelete() As Boolean
        Get
            Return Me.cascadeDeleteField
        End Get
        Set
            Me.cascadeDeleteField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property childSObject() As String
        Get
            Return Me.childSObjectField
        End Get
        Set
            Me.childSObjectField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property field() As String
        Get
            Return Me.fieldField
        End Get
        Set
            Me.fieldField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property relationshipName() As String
        Get
            Return Me.relationshipNameField
        End Get
        Set
            Me.relationshipNameField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class Field
    
    ''' <summary>
    ''' This Boolean and the other Booleans of Field read as False when their element is absent.
    ''' </summary>
    Private autoNumberField As Boolean
    
    Private calculatedField As Boolean
    
    Private createableField As Boolean
    
    ''' <summary>
    ''' This and the other Integer members (length, precision, relationshipOrder, scale) read as 0
    ''' when their element is absent, so 0 cannot be told apart from a missing value.
    ''' </summary>
    Private digitsField As Integer
    
    Private externalIdField As Boolean
    
    Private filterableField As Boolean
    
    Private idLookupField As Boolean
    
    Private labelField As String
    
    ''' <summary>
    ''' Integer from the reply, not derived from any other member.
    ''' </summary>
    Private lengthField As Integer
    
    Private nameField As String
    
    Private namePointingField As Boolean
    
    Private nillableField As Boolean
    
    ''' <summary>
    ''' IsNullable array of entries; nil entries become Nothing.
    ''' </summary>
    Private picklistValuesField As PicklistEntry()
    
    ''' <summary>
    ''' Integer that reads as 0 when absent, like digits.
    ''' </summary>
    Private precisionField As Integer
    
    ''' <summary>
    ''' Repeated referenceTo elements holding type names; nil entries become Nothing, and no
    ''' elements leave the array Nothing.
    ''' </summary>
    Private referenceToField As String()
    
    Private relationshipNameField As String
    
    Private relationshipOrderField As Integer
    
    Private scaleField As Integer
    
    ''' <summary>
    ''' Holds a value of the type named soapType. The property of the same name exposes it.
    ''' </summary>
    Private soapTypeField As soapType
    
    ''' <summary>
    ''' Exposed through the bracketed [type] property, because Type is a VB keyword.
    ''' </summary>
    Private typeField As fieldType
    
    ''' <summary>
    ''' Boolean read as False when missing.
    ''' </summary>
    Private uniqueField As Boolean
    
    Private updateableField As Boolean
    
    '''<remarks/>
    Public Property autoNumber() As Boolean
        Get
            Return Me.autoNumberField
        End Get
        Set
            Me.autoNumberField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property calculated() As Boolean
        Get
            Return Me.calculatedField
        End Get
        Set
            Me.calculatedField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property createable() As Boolean
        Get
            Return Me.createableField
        End Get
        Set
            Me.createableField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property digits() As Integer
        Get
            Return Me.digitsField
        End Get
        Set
            Me.digitsField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property externalId() As Boolean
        Get
            Return Me.externalIdField
        End Get
        Set
            Me.externalIdField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property filterable() As Boolean
        Get
            Return Me.filterableField
        End Get
        Set
            Me.filterableField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property idLookup() As Boolean
        Get
            Return Me.idLookupField
        End Get
        Set
            Me.idLookupField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set
            Me.labelField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property length() As Integer
        Get
            Return Me.lengthField
        End Get
        Set
            Me.lengthField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property namePointing() As Boolean
        Get
            Return Me.namePointingField
        End Get
        Set
            Me.namePointingField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nillable() As Boolean
        Get
            Return Me.nillableField
        End Get
        Set
            Me.nillableField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("picklistValues", IsNullable:=true)>  _
    Public Property picklistValues() As PicklistEntry()
        Get
            Return Me.picklistValuesField
        End Get
        Set
            Me.picklistValuesField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property precision() As Integer
        Get
            Return Me.precisionField
        End Get
        Set
            Me.precisionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("referenceTo", IsNullable:=true)>  _
    Public Property referenceTo() As String()
        Get
            Return Me.referenceToField
        End Get
        Set
            Me.referenceToField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property relationshipName() As String
        Get
            Return Me.relationshipNameField
        End Get
        Set
            Me.relationshipNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property relationshipOrder() As Integer
        Get
            Return Me.relationshipOrderField
        End Get
        Set
            Me.relationshipOrderField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property scale() As Integer
        Get
            Return Me.scaleField
        End Get
        Set
            Me.scaleField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property soapType() As soapType
        Get
            Return Me.soapTypeField
        End Get
        Set
            Me.soapTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property [type]() As fieldType
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property unique() As Boolean
        Get
            Return Me.uniqueField
        End Get
        Set
            Me.uniqueField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property updateable() As Boolean
        Get
            Return Me.updateableField
        End Get
        Set
            Me.updateableField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class PicklistEntry
    
    Private valueField As String
    
    '''<remarks/>
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set
            ' Inside Set, the identifier value means the implicit setter parameter, not the
            ' property of the same name, so this line stores the incoming value.
            Me.valueField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class SaveResult
    
    ''' <summary>
    ''' Repeated errors elements without IsNullable. An empty or missing list leaves the array
    ''' Nothing, so test for Nothing before reading Length.
    ''' </summary>
    Private errorsField As [Error]()
    
    ''' <summary>
    ''' Nillable; it can be Nothing when the save did not produce an id.
    ''' </summary>
    Private idField As String
    
    ''' <summary>
    ''' Boolean from the reply; a missing element reads as False.
    ''' </summary>
    Private successField As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("errors")>  _
    Public Property errors() As [Error]()
        Get
            Return Me.errorsField
        End Get
        Set
            Me.errorsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set
            Me.successField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class UpsertResult
    
    ''' <summary>
    ''' Boolean that reads False when absent, so it cannot show that a record was not created when
    ''' the element is missing.
    ''' </summary>
    Private createdField As Boolean
    
    ''' <summary>
    ''' Serialized the same way as SaveResult.errors.
    ''' </summary>
    Private errorsField As [Error]()
    
    Private idField As String
    
    Private successField As Boolean
    
    '''<remarks/>
    Public Property created() As Boolean
        Get
            Return Me.createdField
        End Get
        Set
            Me.createdField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("errors")>  _
    Public Property errors() As [Error]()
        Get
            Return Me.errorsField
        End Get
        Set
            Me.errorsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set
            Me.successField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class DeleteResult
    
    ''' <summary>
    ''' Unlike the other result types, errors is declared IsNullable here, so nil entries inside the
    ''' list become Nothing elements.
    ''' </summary>
    Private errorsField As [Error]()
    
    ''' <summary>
    ''' Nillable string, so it can come back as Nothing.
    ''' </summary>
    Private idField As String
    
    Private successField As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("errors", IsNullable:=true)>  _
    Public Property errors() As [Error]()
        Get
            Return Me.errorsField
        End Get
        Set
            Me.errorsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set
            Me.successField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class UndeleteResult
    
    ''' <summary>
    ''' Same shape as SaveResult.errors: repeated elements, Nothing when absent.
    ''' </summary>
    Private errorsField As [Error]()
    
    ''' <summary>
    ''' Nillable string, so it can come back as Nothing.
    ''' </summary>
    Private idField As String
    
    Private successField As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("errors")>  _
    Public Property errors() As [Error]()
        Get
            Return Me.errorsField
        End Get
        Set
            Me.errorsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set
            Me.successField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class MergeRequest
    
    ''' <summary>
    ''' The complete record written inside the request, including its Id and Any elements.
    ''' </summary>
    Private masterRecordField As sObject
    
    ''' <summary>
    ''' Each entry becomes one recordToMergeIds element; a Nothing array writes none.
    ''' </summary>
    Private recordToMergeIdsField As String()
    
    '''<remarks/>
    Public Property masterRecord() As sObject
        Get
            Return Me.masterRecordField
        End Get
        Set
            Me.masterRecordField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("recordToMergeIds")>  _
    Public Property recordToMergeIds() As String()
        Get
            Return Me.recordToMergeIdsField
        End Get
        Set
            Me.recordToMergeIdsField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class MergeResult
    
    ''' <summary>
    ''' Repeated errors elements without IsNullable, Nothing when absent.
    ''' </summary>
    Private errorsField As [Error]()
    
    Private idField As String
    
    ''' <summary>
    ''' This and updatedRelatedIds are repeated elements that read as Nothing rather than empty when
    ''' the reply has none.
    ''' </summary>
    Private mergedRecordIdsField As String()
    
    Private successField As Boolean
    
    ''' <summary>
    ''' String ids, one per updatedRelatedIds element.
    ''' </summary>
    Private updatedRelatedIdsField As String()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("errors")>  _
    Public Property errors() As [Error]()
        Get
            Return Me.errorsField
        End Get
        Set
            Me.errorsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("mergedRecordIds")>  _
    Public Property mergedRecordIds() As String()
        Get
            Return Me.mergedRecordIdsField
        End Get
        Set
            Me.mergedRecordIdsField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set
            Me.successField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("updatedRelatedIds")>  _
    Public Property updatedRelatedIds() As String()
        Get
            Return Me.updatedRelatedIdsField
        End Get
        Set
            Me.updatedRelatedIdsField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class LeadConvert
    
    ''' <summary>
    ''' Nillable, so Nothing goes out as an explicit nil element.
    ''' </summary>
    Private accountIdField As String
    
    ''' <summary>
    ''' Also nillable, so Nothing is sent as an explicit nil element.
    ''' </summary>
    Private contactIdField As String
    
    ''' <summary>
    ''' Not nillable, so a Nothing value is simply left out of the request.
    ''' </summary>
    Private convertedStatusField As String
    
    ''' <summary>
    ''' Value-type Booleans have no Specified companion, so this and the other flags are always
    ''' sent, with False written explicitly when unset.
    ''' </summary>
    Private doNotCreateOpportunityField As Boolean
    
    ''' <summary>
    ''' Not nillable; Nothing omits the element.
    ''' </summary>
    Private leadIdField As String
    
    ''' <summary>
    ''' Nillable, sent as nil when Nothing.
    ''' </summary>
    Private opportunityNameField As String
    
    Private overwriteLeadSourceField As Boolean
    
    ''' <summary>
    ''' Nillable, sent as nil when Nothing.
    ''' </summary>
    Private ownerIdField As String
    
    ''' <summary>
    ''' This flag is always written because it has no Specified companion.
    ''' </summary>
    Private sendNotificationEmailField As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property accountId() As String
        Get
            Return Me.accountIdField
        End Get
        Set
            Me.accountIdField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property contactId() As String
        Get
            Return Me.contactIdField
        End Get
        Set
            Me.contactIdField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property convertedStatus() As String
        Get
            Return Me.convertedStatusField
        End Get
        Set
            Me.convertedStatusField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property doNotCreateOpportunity() As Boolean
        Get
            Return Me.doNotCreateOpportunityField
        End Get
        Set
            Me.doNotCreateOpportunityField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property leadId() As String
        Get
            Return Me.leadIdField
        End Get
        Set
            Me.leadIdField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property opportunityName() As String
        Get
            Return Me.opportunityNameField
        End Get
        Set
            Me.opportunityNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property overwriteLeadSource() As Boolean
        Get
            Return Me.overwriteLeadSourceField
        End Get
        Set
            Me.overwriteLeadSourceField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property ownerId() As String
        Get
            Return Me.ownerIdField
        End Get
        Set
            Me.ownerIdField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property sendNotificationEmail() As Boolean
        Get
            Return Me.sendNotificationEmailField
        End Get
        Set
            Me.sendNotificationEmailField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class LeadConvertResult
    
    ''' <summary>
    ''' This and the other ids except errors are nillable and come back as Nothing when the reply
    ''' marks them nil.
    ''' </summary>
    Private accountIdField As String
    
    Private contactIdField As String
    
    ''' <summary>
    ''' Repeated errors elements, Nothing when none are sent.
    ''' </summary>
    Private errorsField As [Error]()
    
    Private leadIdField As String
    
    Private opportunityIdField As String
    
    ''' <summary>
    ''' Reads False when missing.
    ''' </summary>
    Private successField As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property accountId() As String
        Get
            Return Me.accountIdField
        End Get
        Set
            Me.accountIdField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property contactId() As String
        Get
            Return Me.contactIdField
        End Get
        Set
            Me.contactIdField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("errors")>  _
    Public Property errors() As [Error]()
        Get
            Return Me.errorsField
        End Get
        Set
            Me.errorsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property leadId() As String
        Get
            Return Me.leadIdField
        End Get
        Set
            Me.leadIdField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property opportunityId() As String
        Get
            Return Me.opportunityIdField
        End Get
        Set
            Me.opportunityIdField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set
            Me.successField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class [Error]
    
    ''' <summary>
    ''' IsNullable list of names; nil entries become Nothing.
    ''' </summary>
    Private fieldsField As String()
    
    Private messageField As String
    
    ''' <summary>
    ''' Holds a value of the type StatusCode, exposed through the property of the same name.
    ''' </summary>
    Private statusCodeField As StatusCode
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("fields", IsNullable:=true)>  _
    Public Property fields() As String()
        Get
            Return Me.fieldsField
        End Get
        Set
            Me.fieldsField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set
            Me.messageField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property statusCode() As StatusCode
        Get
            Return Me.statusCodeField
        End Get
        Set
            Me.statusCodeField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SingleEmailMessage))>  _
Partial Public Class Email
    
    ''' <summary>
    ''' Nillable, so a Nothing subject is written as an explicit nil element.
    ''' </summary>
    Private subjectField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property subject() As String
        Get
            Return Me.subjectField
        End Get
        Set
            Me.subjectField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class SingleEmailMessage
    Inherits Email
    
    ''' <summary>
    ''' Nillable, sent as nil when Nothing.
    ''' </summary>
    Private plainTextBodyField As String
    
    ''' <summary>
    ''' One toAddresses element per entry, with nil entries written for Nothing; a Nothing array
    ''' sends none.
    ''' </summary>
    Private toAddressesField As String()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property plainTextBody() As String
        Get
            Return Me.plainTextBodyField
        End Get
        Set
            Me.plainTextBodyField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("toAddresses", IsNullable:=true)>  _
    Public Property toAddresses() As String()
        Get
            Return Me.toAddressesField
        End Get
        Set
            Me.toAddressesField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class SendEmailResult
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Partial Public Class LimitInfo
    
    ''' <summary>
    ''' Integers from the reply, 0 when absent. For example, current 150 with limit 15000 is 150 /
    ''' 15000 = 1 percent used.
    ''' </summary>
    Private currentField As Integer
    
    ''' <summary>
    ''' The ceiling against which current is compared, exposed through the bracketed [limit]
    ''' property.
    ''' </summary>
    Private limitField As Integer
    
    '''<remarks/>
    Public Property current() As Integer
        Get
            Return Me.currentField
        End Get
        Set
            Me.currentField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property [limit]() As Integer
        Get
            Return Me.limitField
        End Get
        Set
            Me.limitField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=false)>  _
Partial Public Class SessionHeader
    Inherits System.Web.Services.Protocols.SoapHeader
    
    ''' <summary>
    ''' Inheriting SoapHeader lets this type be attached through SessionHeaderValue. The token here
    ''' is what login returned in LoginResult.sessionId.
    ''' </summary>
    Private sessionIdField As String
    
    '''<remarks/>
    Public Property sessionId() As String
        Get
            Return Me.sessionIdField
        End Get
        Set
            Me.sessionIdField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=false)>  _
Partial Public Class CallOptions
    Inherits System.Web.Services.Protocols.SoapHeader
    
    ''' <summary>
    ''' String sent inside the CallOptions header on every operation once CallOptionsValue is
    ''' assigned.
    ''' </summary>
    Private clientField As String
    
    '''<remarks/>
    Public Property client() As String
        Get
            Return Me.clientField
        End Get
        Set
            Me.clientField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=false)>  _
Partial Public Class QueryOptions
    Inherits System.Web.Services.Protocols.SoapHeader
    
    ''' <summary>
    ''' Written only when batchSizeSpecified is True. For example, batchSize 500 with
    ''' batchSizeSpecified False sends no batchSize element at all.
    ''' </summary>
    Private batchSizeField As Integer
    
    ''' <summary>
    ''' XmlIgnore keeps this flag off the wire. XmlSerializer uses it to decide whether batchSize is
    ''' written and sets it to True when a batchSize element is read.
    ''' </summary>
    Private batchSizeFieldSpecified As Boolean
    
    '''<remarks/>
    Public Property batchSize() As Integer
        Get
            Return Me.batchSizeField
        End Get
        Set
            Me.batchSizeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property batchSizeSpecified() As Boolean
        Get
            Return Me.batchSizeFieldSpecified
        End Get
        Set
            Me.batchSizeFieldSpecified = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=false)>  _
Partial Public Class AssignmentRuleHeader
    Inherits System.Web.Services.Protocols.SoapHeader
    
    ''' <summary>
    ''' Nullable with IsNullable, so Nothing is sent as an explicit nil element while True or False
    ''' is sent as a value.
    ''' </summary>
    Private useDefaultRuleField As System.Nullable(Of Boolean)
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property useDefaultRule() As System.Nullable(Of Boolean)
        Get
            Return Me.useDefaultRuleField
        End Get
        Set
            Me.useDefaultRuleField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=false)>  _
Partial Public Class AllowFieldTruncationHeader
    Inherits System.Web.Services.Protocols.SoapHeader
    
    ''' <summary>
    ''' A plain Boolean, so once the header is assigned, False is still written explicitly.
    ''' </summary>
    Private allowFieldTruncationField As Boolean
    
    '''<remarks/>
    Public Property allowFieldTruncation() As Boolean
        Get
            Return Me.allowFieldTruncationField
        End Get
        Set
            Me.allowFieldTruncationField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=false)>  _
Partial Public Class DisableFeedTrackingHeader
    Inherits System.Web.Services.Protocols.SoapHeader
    
    ''' <summary>
    ''' Always written as True or False whenever the header object is assigned.
    ''' </summary>
    Private disableFeedTrackingField As Boolean
    
    '''<remarks/>
    Public Property disableFeedTracking() As Boolean
        Get
            Return Me.disableFeedTrackingField
        End Get
        Set
            Me.disableFeedTrackingField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=false)>  _
Partial Public Class EmailHeader
    Inherits System.Web.Services.Protocols.SoapHeader
    
    ''' <summary>
    ''' Always written as True or False whenever the header object is assigned.
    ''' </summary>
    Private triggerUserEmailField As Boolean
    
    '''<remarks/>
    Public Property triggerUserEmail() As Boolean
        Get
            Return Me.triggerUserEmailField
        End Get
        Set
            Me.triggerUserEmailField = value
        End Set
    End Property
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=false)>  _
Partial Public Class LimitInfoHeader
    Inherits System.Web.Services.Protocols.SoapHeader
    
    ''' <summary>
    ''' Filled from the reply as one entry per limitInfo element, and replaced as a whole with each
    ''' call that reads the header.
    ''' </summary>
    Private limitInfoField As LimitInfo()
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("limitInfo")>  _
    Public Property limitInfo() As LimitInfo()
        Get
            Return Me.limitInfoField
        End Get
        Set
            Me.limitInfoField = value
        End Set
    End Property
    
End Class
