Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum orderByDirection
    
    '''<remarks/>
    ascending
    
    '''<remarks/>
    descending
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum orderByNullsPosition
    
    '''<remarks/>
    first
    
    '''<remarks/>
    last
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum soqlConjunction
    
    '''<remarks/>
    [and]
    
    '''<remarks/>
    [or]
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum soqlOperator
    
    '''<remarks/>
    equals
    
    '''<remarks/>
    excludes
    
    '''<remarks/>
    greaterThan
    
    '''<remarks/>
    greaterThanOrEqualTo
    
    '''<remarks/>
    [in]
    
    '''<remarks/>
    includes
    
    '''<remarks/>
    lessThan
    
    '''<remarks/>
    lessThanOrEqualTo
    
    '''<remarks/>
    [like]
    
    '''<remarks/>
    notEquals
    
    '''<remarks/>
    notIn
    
    '''<remarks/>
    within
    
    '''<remarks/>
    notLike
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum differenceType
    
    '''<remarks/>
    DIFFERENT
    
    '''<remarks/>
    NULL
    
    '''<remarks/>
    SAME
    
    '''<remarks/>
    SIMILAR
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum soapType
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("tns:ID")>  _
    tnsID
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("xsd:base64Binary")>  _
    xsdbase64Binary
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("xsd:boolean")>  _
    xsdboolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("xsd:double")>  _
    xsddouble
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("xsd:int")>  _
    xsdint
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("xsd:string")>  _
    xsdstring
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("xsd:date")>  _
    xsddate
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("xsd:dateTime")>  _
    xsddateTime
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("xsd:time")>  _
    xsdtime
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("tns:location")>  _
    tnslocation
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("tns:address")>  _
    tnsaddress
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("xsd:anyType")>  _
    xsdanyType
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("urn:RelationshipReferenceTo")>  _
    urnRelationshipReferenceTo
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("urn:JunctionIdListNames")>  _
    urnJunctionIdListNames
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("urn:SearchLayoutFieldsDisplayed")>  _
    urnSearchLayoutFieldsDisplayed
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("urn:SearchLayoutField")>  _
    urnSearchLayoutField
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("urn:SearchLayoutButtonsDisplayed")>  _
    urnSearchLayoutButtonsDisplayed
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("urn:SearchLayoutButton")>  _
    urnSearchLayoutButton
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("urn:RecordTypesSupported")>  _
    urnRecordTypesSupported
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("tns:StringList")>  _
    tnsStringList
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("tns:ChangeEventHeader")>  _
    tnsChangeEventHeader
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum layoutComponentType
    
    '''<remarks/>
    ReportChart
    
    '''<remarks/>
    Field
    
    '''<remarks/>
    Separator
    
    '''<remarks/>
    SControl
    
    '''<remarks/>
    EmptySpace
    
    '''<remarks/>
    VisualforcePage
    
    '''<remarks/>
    ExpandedLookup
    
    '''<remarks/>
    AuraComponent
    
    '''<remarks/>
    Canvas
    
    '''<remarks/>
    CustomLink
    
    '''<remarks/>
    AnalyticsCloud
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum listViewIsSoqlCompatible
    
    '''<remarks/>
    [TRUE]
    
    '''<remarks/>
    [FALSE]
    
    '''<remarks/>
    ALL
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum fieldType
    
    '''<remarks/>
    [string]
    
    '''<remarks/>
    picklist
    
    '''<remarks/>
    multipicklist
    
    '''<remarks/>
    combobox
    
    '''<remarks/>
    reference
    
    '''<remarks/>
    base64
    
    '''<remarks/>
    [boolean]
    
    '''<remarks/>
    currency
    
    '''<remarks/>
    textarea
    
    '''<remarks/>
    int
    
    '''<remarks/>
    [double]
    
    '''<remarks/>
    percent
    
    '''<remarks/>
    phone
    
    '''<remarks/>
    id
    
    '''<remarks/>
    [date]
    
    '''<remarks/>
    datetime
    
    '''<remarks/>
    time
    
    '''<remarks/>
    url
    
    '''<remarks/>
    email
    
    '''<remarks/>
    encryptedstring
    
    '''<remarks/>
    datacategorygroupreference
    
    '''<remarks/>
    location
    
    '''<remarks/>
    address
    
    '''<remarks/>
    anyType
    
    '''<remarks/>
    complexvalue
    
    '''<remarks/>
    [long]
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeSoftphoneLayoutCompletedEventHandler(ByVal sender As Object, ByVal e As describeSoftphoneLayoutCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeSoqlListViewsCompletedEventHandler(ByVal sender As Object, ByVal e As describeSoqlListViewsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeTabsCompletedEventHandler(ByVal sender As Object, ByVal e As describeTabsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeThemeCompletedEventHandler(ByVal sender As Object, ByVal e As describeThemeCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeVisualForceCompletedEventHandler(ByVal sender As Object, ByVal e As describeVisualForceCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub emptyRecycleBinCompletedEventHandler(ByVal sender As Object, ByVal e As emptyRecycleBinCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub executeListViewCompletedEventHandler(ByVal sender As Object, ByVal e As executeListViewCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub findDuplicatesByIdsCompletedEventHandler(ByVal sender As Object, ByVal e As findDuplicatesByIdsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub findDuplicatesCompletedEventHandler(ByVal sender As Object, ByVal e As findDuplicatesCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub getDeletedCompletedEventHandler(ByVal sender As Object, ByVal e As getDeletedCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub getServerTimestampCompletedEventHandler(ByVal sender As Object, ByVal e As getServerTimestampCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub getUpdatedCompletedEventHandler(ByVal sender As Object, ByVal e As getUpdatedCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub getUserInfoCompletedEventHandler(ByVal sender As Object, ByVal e As getUserInfoCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub invalidateSessionsCompletedEventHandler(ByVal sender As Object, ByVal e As invalidateSessionsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub loginCompletedEventHandler(ByVal sender As Object, ByVal e As loginCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub logoutCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub mergeCompletedEventHandler(ByVal sender As Object, ByVal e As mergeCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub performQuickActionsCompletedEventHandler(ByVal sender As Object, ByVal e As performQuickActionsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub processCompletedEventHandler(ByVal sender As Object, ByVal e As processCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub queryAllCompletedEventHandler(ByVal sender As Object, ByVal e As queryAllCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub queryCompletedEventHandler(ByVal sender As Object, ByVal e As queryCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub queryMoreCompletedEventHandler(ByVal sender As Object, ByVal e As queryMoreCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub renderEmailTemplateCompletedEventHandler(ByVal sender As Object, ByVal e As renderEmailTemplateCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub renderStoredEmailTemplateCompletedEventHandler(ByVal sender As Object, ByVal e As renderStoredEmailTemplateCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub resetPasswordCompletedEventHandler(ByVal sender As Object, ByVal e As resetPasswordCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub retrieveCompletedEventHandler(ByVal sender As Object, ByVal e As retrieveCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub retrieveMassQuickActionTemplatesCompletedEventHandler(ByVal sender As Object, ByVal e As retrieveMassQuickActionTemplatesCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub retrieveQuickActionTemplatesCompletedEventHandler(ByVal sender As Object, ByVal e As retrieveQuickActionTemplatesCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub searchCompletedEventHandler(ByVal sender As Object, ByVal e As searchCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub sendEmailCompletedEventHandler(ByVal sender As Object, ByVal e As sendEmailCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub sendEmailMessageCompletedEventHandler(ByVal sender As Object, ByVal e As sendEmailMessageCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub setPasswordCompletedEventHandler(ByVal sender As Object, ByVal e As setPasswordCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub undeleteCompletedEventHandler(ByVal sender As Object, ByVal e As undeleteCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub updateCompletedEventHandler(ByVal sender As Object, ByVal e As updateCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub upsertCompletedEventHandler(ByVal sender As Object, ByVal e As upsertCompletedEventArgs)
