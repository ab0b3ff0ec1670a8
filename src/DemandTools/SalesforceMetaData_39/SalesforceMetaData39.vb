' Plain data classes that map Metadata API XML elements in the soap.sforce.com/2006/04/metadata
' namespace to .NET objects, so that XmlSerializer can read and write them. They only hold values
' and do no validation, lookups or conversion. The Metadata-derived types (CMSConnectSource,
' BusinessHoursSettings, BusinessHoursEntry, BrandingSet, BotVersion) own arrays or single
' instances of the child types, so one deserialization fills the whole tree. Arrays marked with
' XmlElement become runs of repeated sibling elements with no wrapper. Each value-type member
' paired with an XmlIgnore "Specified" flag is written only while that flag is True, and the
' serializer sets the flag to True when it reads the element. Cross references, such as a dialog
' naming its group or a holiday naming business hours, are plain strings that nothing here
' resolves.
Namespace SalesforceMetaData_39
'''CMSConnectSource complexType
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")> _
Public Class CMSConnectSource
    Inherits SalesforceMetaData_39.Metadata

    ''' <summary>
    ''' Backing array for cmsConnectAsset. The property getter and setter pass this same array
    ''' reference in and out, so a caller who edits an item after a get or set changes what will be
    ''' serialized. When it is Nothing, no cmsConnectAsset elements are written.
    ''' </summary>
    Private cmsConnectAssetField() As SalesforceMetaData_39.CMSConnectAsset

    ''' <summary>
    ''' Language pairs for this source. Like the other arrays in this file, they are kept in
    ''' document order, because the serializer appends items as it meets them and writes them back
    ''' in index order.
    ''' </summary>
    Private cmsConnectLanguageField() As SalesforceMetaData_39.CMSConnectLanguage

    ''' <summary>
    ''' A single object rather than an array. With no XmlElement attribute, it is written as one
    ''' element named after the property, and it is left out entirely while Nothing.
    ''' </summary>
    Private cmsConnectPersonalizationField As SalesforceMetaData_39.CMSConnectPersonalization

    ''' <summary>
    ''' Each resource type carries its own array of CMSConnectResourceDefinition, which gives a
    ''' three-level tree: source, then resource type, then definition.
    ''' </summary>
    Private cmsConnectResourceTypeField() As SalesforceMetaData_39.CMSConnectResourceType

    ''' <summary>
    ''' This member has no Specified companion in this class, so the serializer does not use a
    ''' presence flag to decide whether to write it.
    ''' </summary>
    Private connectionTypeField As SalesforceMetaData_39.CMSSourceConnectionType

    Private cssScopeField As String

    Private developerNameField As String

    ''' <summary>
    ''' Held as String, not Boolean, so whatever text was read is kept and written back unchanged.
    ''' No parsing happens here, and values such as "true" and "True" stay distinct.
    ''' </summary>
    Private languageEnabledField As String

    Private masterLabelField As String

    Private namedCredentialField As String

    ''' <summary>
    ''' Another String-typed flag. Nothing in this class ties it to cmsConnectPersonalization, so
    ''' either one can be set while the other is empty.
    ''' </summary>
    Private personalizationEnabledField As String

    Private rootPathField As String

    ''' <summary>
    ''' An Integer without a Specified flag, so it is written on every serialization. A fresh
    ''' instance that never sets sortOrder produces &lt;sortOrder&gt;0&lt;/sortOrder&gt; rather than
    ''' omitting the element.
    ''' </summary>
    Private sortOrderField As Integer

    Private statusField As SalesforceMetaData_39.CMSConnectionStatus

    Private typeField As SalesforceMetaData_39.CMSConnectionSourceType

    ''' <summary>
    ''' Kept as raw text. It is not checked or converted to a Uri, so a malformed address
    ''' round-trips unchanged.
    ''' </summary>
    Private websiteUrlField As String

    ''' <summary>
    ''' The XmlElement name with no XmlArray wrapper makes each item a direct child element. For
    ''' example, an array of three assets writes three sibling cmsConnectAsset elements, and reading
    ''' them back yields a length-3 array in the same order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("cmsConnectAsset")> _
    Public Property cmsConnectAsset() As SalesforceMetaData_39.CMSConnectAsset()
        Get
            ' Returns the stored reference itself, not a copy.
            Return Me.cmsConnectAssetField
        End Get
        Set(value As SalesforceMetaData_39.CMSConnectAsset())
            Me.cmsConnectAssetField = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated cmsConnectLanguage elements, mapped the same way as cmsConnectAsset.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("cmsConnectLanguage")> _
    Public Property cmsConnectLanguage() As SalesforceMetaData_39.CMSConnectLanguage()
        Get
            Return Me.cmsConnectLanguageField
        End Get
        Set(value As SalesforceMetaData_39.CMSConnectLanguage())
            Me.cmsConnectLanguageField = value
        End Set
    End Property

    ''' <summary>
    ''' No attribute is needed here, because a single complex member is written under its property
    ''' name by default.
    ''' </summary>
    Public Property cmsConnectPersonalization() As SalesforceMetaData_39.CMSConnectPersonalization
        Get
            Return Me.cmsConnectPersonalizationField
        End Get
        Set(value As SalesforceMetaData_39.CMSConnectPersonalization)
            Me.cmsConnectPersonalizationField = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated cmsConnectResourceType elements. Each item in turn writes its own repeated
    ''' cmsConnectResourceDefinition children.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("cmsConnectResourceType")> _
    Public Property cmsConnectResourceType() As SalesforceMetaData_39.CMSConnectResourceType()
        Get
            Return Me.cmsConnectResourceTypeField
        End Get
        Set(value As SalesforceMetaData_39.CMSConnectResourceType())
            Me.cmsConnectResourceTypeField = value
        End Set
    End Property

    Public Property connectionType() As SalesforceMetaData_39.CMSSourceConnectionType
        Get
            Return Me.connectionTypeField
        End Get
        Set(value As SalesforceMetaData_39.CMSSourceConnectionType)
            Me.connectionTypeField = value
        End Set
    End Property

    Public Property cssScope() As String
        Get
            Return Me.cssScopeField
        End Get
        Set(value As String)
            Me.cssScopeField = value
        End Set
    End Property

    ''' <summary>
    ''' Free text. No uniqueness check is made against other sources or resource types.
    ''' </summary>
    Public Property developerName() As String
        Get
            Return Me.developerNameField
        End Get
        Set(value As String)
            Me.developerNameField = value
        End Set
    End Property

    Public Property languageEnabled() As String
        Get
            Return Me.languageEnabledField
        End Get
        Set(value As String)
            Me.languageEnabledField = value
        End Set
    End Property

    Public Property masterLabel() As String
        Get
            Return Me.masterLabelField
        End Get
        Set(value As String)
            Me.masterLabelField = value
        End Set
    End Property

    Public Property namedCredential() As String
        Get
            Return Me.namedCredentialField
        End Get
        Set(value As String)
            Me.namedCredentialField = value
        End Set
    End Property

    Public Property personalizationEnabled() As String
        Get
            Return Me.personalizationEnabledField
        End Get
        Set(value As String)
            Me.personalizationEnabledField = value
        End Set
    End Property

    Public Property rootPath() As String
        Get
            Return Me.rootPathField
        End Get
        Set(value As String)
            Me.rootPathField = value
        End Set
    End Property

    ''' <summary>
    ''' Any Integer is accepted, including negatives. Ordering among sibling sources is left to
    ''' whoever consumes the XML.
    ''' </summary>
    Public Property sortOrder() As Integer
        Get
            Return Me.sortOrderField
        End Get
        Set(value As Integer)
            Me.sortOrderField = value
        End Set
    End Property

    Public Property status() As SalesforceMetaData_39.CMSConnectionStatus
        Get
            Return Me.statusField
        End Get
        Set(value As SalesforceMetaData_39.CMSConnectionStatus)
            Me.statusField = value
        End Set
    End Property

    Public Property type() As SalesforceMetaData_39.CMSConnectionSourceType
        Get
            Return Me.typeField
        End Get
        Set(value As SalesforceMetaData_39.CMSConnectionSourceType)
            Me.typeField = value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the string as given. An empty string is written as an empty element, while
    ''' Nothing leaves the element out.
    ''' </summary>
    Public Property websiteUrl() As String
        Get
            Return Me.websiteUrlField
        End Get
        Set(value As String)
            Me.websiteUrlField = value
        End Set
    End Property
End Class

'''CMSConnectAsset complexType
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")> _
Public Class CMSConnectAsset

    ''' <summary>
    ''' The asset's path and type are opaque strings to this class. sortOrder, like the one on
    ''' CMSConnectSource, has no Specified flag and is therefore always emitted.
    ''' </summary>
    Private assetPathField As String

    Private assetTypeField As String

    Private sortOrderField As Integer

    Public Property assetPath() As String
        Get
            Return Me.assetPathField
        End Get
        Set(value As String)
            Me.assetPathField = value
        End Set
    End Property

    Public Property assetType() As String
        Get
            Return Me.assetTypeField
        End Get
        Set(value As String)
            Me.assetTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' Written even when it was never set, so a new asset serializes with a sort order of 0.
    ''' </summary>
    Public Property sortOrder() As Integer
        Get
            Return Me.sortOrderField
        End Get
        Set(value As Integer)
            Me.sortOrderField = value
        End Set
    End Property
End Class

'''CMSConnectLanguage complexType
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")> _
Public Class CMSConnectLanguage

    ''' <summary>
    ''' Both members are reference-type strings, so no Specified flags are needed. A Nothing value
    ''' simply leaves that element out.
    ''' </summary>
    Private cmsLanguageField As String

    Private languageField As String

    Public Property cmsLanguage() As String
        Get
            Return Me.cmsLanguageField
        End Get
        Set(value As String)
            Me.cmsLanguageField = value
        End Set
    End Property

    Public Property language() As String
        Get
            Return Me.languageField
        End Get
        Set(value As String)
            Me.languageField = value
        End Set
    End Property
End Class

'''CMSConnectPersonalization complexType
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")> _
Public Class CMSConnectPersonalization

    ''' <summary>
    ''' Two strings describing the personalization connector page. Neither is required by this
    ''' class, and either can be Nothing independently.
    ''' </summary>
    Private connectorPageField As String

    Private connectorPageAssetField As String

    Public Property connectorPage() As String
        Get
            Return Me.connectorPageField
        End Get
        Set(value As String)
            Me.connectorPageField = value
        End Set
    End Property

    Public Property connectorPageAsset() As String
        Get
            Return Me.connectorPageAssetField
        End Get
        Set(value As String)
            Me.connectorPageAssetField = value
        End Set
    End Property
End Class

'''CMSConnectResourceType complexType
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")> _
Public Class CMSConnectResourceType

    ''' <summary>
    ''' Backing array for the definitions under this resource type. It is shared by reference
    ''' through the property, like the other arrays.
    ''' </summary>
    Private cmsConnectResourceDefinitionField() As SalesforceMetaData_39.CMSConnectResourceDefinition

    Private developerNameField As String

    Private masterLabelField As String

    Private resourceTypeField As String

    ''' <summary>
    ''' Each definition becomes one cmsConnectResourceDefinition child element, in array order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("cmsConnectResourceDefinition")> _
    Public Property cmsConnectResourceDefinition() As SalesforceMetaData_39.CMSConnectResourceDefinition()
        Get
            Return Me.cmsConnectResourceDefinitionField
        End Get
        Set(value As SalesforceMetaData_39.CMSConnectResourceDefinition())
            Me.cmsConnectResourceDefinitionField = value
        End Set
    End Property

    Public Property developerName() As String
        Get
            Return Me.developerNameField
        End Get
        Set(value As String)
            Me.developerNameField = value
        End Set
    End Property

    Public Property masterLabel() As String
        Get
            Return Me.masterLabelField
        End Get
        Set(value As String)
            Me.masterLabelField = value
        End Set
    End Property

    ''' <summary>
    ''' Plain text, not the typed member that CMSConnectSource uses for its own type, so any value
    ''' passes through.
    ''' </summary>
    Public Property resourceType() As String
        Get
            Return Me.resourceTypeField
        End Get
        Set(value As String)
            Me.resourceTypeField = value
        End Set
    End Property
End Class

'''CMSConnectResourceDefinition complexType
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")> _
Public Class CMSConnectResourceDefinition

    Private developerNameField As String

    Private masterLabelField As String

    ''' <summary>
    ''' An Integer with no Specified flag, so it is always written and defaults to 0. This class
    ''' does not interpret its value.
    ''' </summary>
    Private optionsField As Integer

    Private payloadTypeField As String

    ''' <summary>
    ''' The path strings below are stored verbatim. Nothing here parses them or checks that they
    ''' agree with resourcePath or rootNodePath.
    ''' </summary>
    Private resourceIdPathField As String

    Private resourceNamePathField As String

    Private resourcePathField As String

    Private rootNodePathField As String

    Public Property developerName() As String
        Get
            Return Me.developerNameField
        End Get
        Set(value As String)
            Me.developerNameField = value
        End Set
    End Property

    Public Property masterLabel() As String
        Get
            Return Me.masterLabelField
        End Get
        Set(value As String)
            Me.masterLabelField = value
        End Set
    End Property

    Public Property options() As Integer
        Get
            Return Me.optionsField
        End Get
        Set(value As Integer)
            Me.optionsField = value
        End Set
    End Property

    Public Property payloadType() As String
        Get
            Return Me.payloadTypeField
        End Get
        Set(value As String)
            Me.payloadTypeField = value
        End Set
    End Property

    Public Property resourceIdPath() As String
        Get
            Return Me.resourceIdPathField
        End Get
        Set(value As String)
            Me.resourceIdPathField = value
        End Set
    End Property

    Public Property resourceNamePath() As String
        Get
            Return Me.resourceNamePathField
        End Get
        Set(value As String)
            Me.resourceNamePathField = value
        End Set
    End Property

    Public Property resourcePath() As String
        Get
            Return Me.resourcePathField
        End Get
        Set(value As String)
            Me.resourcePathField = value
        End Set
    End Property

    Public Property rootNodePath() As String
        Get
            Return Me.rootNodePathField
        End Get
        Set(value As String)
            Me.rootNodePathField = value
        End Set
    End Property
End Class

'''BusinessHoursSettings complexType
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")> _
Public Class BusinessHoursSettings
    Inherits SalesforceMetaData_39.Metadata

    ''' <summary>
    ''' Business hour entries and holidays are held side by side. The link between them is only the
    ''' String array Holiday.businessHours, which is not resolved against this array.
    ''' </summary>
    Private businessHoursField() As SalesforceMetaData_39.BusinessHoursEntry

    Private holidaysField() As SalesforceMetaData_39.Holiday

    ''' <summary>
    ''' Writes one businessHours element per BusinessHoursEntry, directly under the settings
    ''' element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("businessHours")> _
    Public Property businessHours() As SalesforceMetaData_39.BusinessHoursEntry()
        Get
            Return Me.businessHoursField
        End Get
        Set(value As SalesforceMetaData_39.BusinessHoursEntry())
            Me.businessHoursField = value
        End Set
    End Property

    ''' <summary>
    ''' Writes one holidays element per Holiday, in array order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("holidays")> _
    Public Property holidays() As SalesforceMetaData_39.Holiday()
        Get
            Return Me.holidaysField
        End Get
        Set(value As SalesforceMetaData_39.Holiday())
            Me.holidaysField = value
        End Set
    End Property
End Class

'''BusinessHoursEntry complexType
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")> _
Public Class BusinessHoursEntry
    Inherits SalesforceMetaData_39.Metadata

    ''' <summary>
    ''' active is paired with activeFieldSpecified. Setting active to True alone writes nothing:
    ''' activeSpecified must also be True. After a read, a missing active element leaves both at
    ''' False.
    ''' </summary>
    Private activeField As Boolean

    Private activeFieldSpecified As Boolean

    ''' <summary>
    ''' This Boolean has no Specified companion, so it is always written. A new entry therefore
    ''' emits default = false even if the caller never touched it.
    ''' </summary>
    Private defaultField As Boolean

    ''' <summary>
    ''' Every weekday start and end time from here on has its own Specified flag. Each of the
    ''' fourteen values is written or omitted independently, and no check ties a start to its end or
    ''' requires start to precede end.
    ''' </summary>
    Private fridayEndTimeField As Date

    Private fridayEndTimeFieldSpecified As Boolean

    Private fridayStartTimeField As Date

    Private fridayStartTimeFieldSpecified As Boolean

    Private mondayEndTimeField As Date

    Private mondayEndTimeFieldSpecified As Boolean

    Private mondayStartTimeField As Date

    Private mondayStartTimeFieldSpecified As Boolean

    Private nameField As String

    Private saturdayEndTimeField As Date

    Private saturdayEndTimeFieldSpecified As Boolean

    Private saturdayStartTimeField As Date

    Private saturdayStartTimeFieldSpecified As Boolean

    Private sundayEndTimeField As Date

    Private sundayEndTimeFieldSpecified As Boolean

    Private sundayStartTimeField As Date

    Private sundayStartTimeFieldSpecified As Boolean

    Private thursdayEndTimeField As Date

    Private thursdayEndTimeFieldSpecified As Boolean

    Private thursdayStartTimeField As Date

    Private thursdayStartTimeFieldSpecified As Boolean

    ''' <summary>
    ''' Kept as text, not validated against any time-zone list.
    ''' </summary>
    Private timeZoneIdField As String

    Private tuesdayEndTimeField As Date

    Private tuesdayEndTimeFieldSpecified As Boolean

    Private tuesdayStartTimeField As Date

    Private tuesdayStartTimeFieldSpecified As Boolean

    Private wednesdayEndTimeField As Date

    Private wednesdayEndTimeFieldSpecified As Boolean

    Private wednesdayStartTimeField As Date

    Private wednesdayStartTimeFieldSpecified As Boolean

    Public Property active() As Boolean
        Get
            Return Me.activeField
        End Get
        Set(value As Boolean)
            Me.activeField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag out of the XML. It exists only to tell the serializer whether to
    ''' write active and to report whether active was present on read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property activeSpecified() As Boolean
        Get
            Return Me.activeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.activeFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Bracketed because Default is a reserved word in Visual Basic. The property name, and so the
    ''' XML element name, is still "default".
    ''' </summary>
    Public Property [default]() As Boolean
        Get
            Return Me.defaultField
        End Get
        Set(value As Boolean)
            Me.defaultField = value
        End Set
    End Property

    ''' <summary>
    ''' DataType "time" makes the serializer write only the time-of-day portion of the Date. A value
    ''' for any day at 17:30 comes out as a 17:30 time, and the calendar day is lost on the round
    ''' trip.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property fridayEndTime() As Date
        Get
            Return Me.fridayEndTimeField
        End Get
        Set(value As Date)
            Me.fridayEndTimeField = value
        End Set
    End Property

    ''' <summary>
    ''' Must be True for fridayEndTime to be written. When reading, it turns True only if the
    ''' element was present, so check it before trusting fridayEndTime, which otherwise holds the
    ''' Date default.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property fridayEndTimeSpecified() As Boolean
        Get
            Return Me.fridayEndTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.fridayEndTimeFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property fridayStartTime() As Date
        Get
            Return Me.fridayStartTimeField
        End Get
        Set(value As Date)
            Me.fridayStartTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property fridayStartTimeSpecified() As Boolean
        Get
            Return Me.fridayStartTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.fridayStartTimeFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property mondayEndTime() As Date
        Get
            Return Me.mondayEndTimeField
        End Get
        Set(value As Date)
            Me.mondayEndTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property mondayEndTimeSpecified() As Boolean
        Get
            Return Me.mondayEndTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.mondayEndTimeFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Same time-only mapping as the Friday values. Monday's start and end are independent, so
    ''' writing only a start is possible if only mondayStartTimeSpecified is set.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property mondayStartTime() As Date
        Get
            Return Me.mondayStartTimeField
        End Get
        Set(value As Date)
            Me.mondayStartTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property mondayStartTimeSpecified() As Boolean
        Get
            Return Me.mondayStartTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.mondayStartTimeFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Plain string. It is omitted when Nothing and written as given otherwise.
    ''' </summary>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(value As String)
            Me.nameField = value
        End Set
    End Property

    ''' <summary>
    ''' Saturday and Sunday follow the same pattern. Leaving both Specified flags False for a day
    ''' writes no times for that day at all.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property saturdayEndTime() As Date
        Get
            Return Me.saturdayEndTimeField
        End Get
        Set(value As Date)
            Me.saturdayEndTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property saturdayEndTimeSpecified() As Boolean
        Get
            Return Me.saturdayEndTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.saturdayEndTimeFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property saturdayStartTime() As Date
        Get
            Return Me.saturdayStartTimeField
        End Get
        Set(value As Date)
            Me.saturdayStartTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property saturdayStartTimeSpecified() As Boolean
        Get
            Return Me.saturdayStartTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.saturdayStartTimeFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property sundayEndTime() As Date
        Get
            Return Me.sundayEndTimeField
        End Get
        Set(value As Date)
            Me.sundayEndTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sundayEndTimeSpecified() As Boolean
        Get
            Return Me.sundayEndTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.sundayEndTimeFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property sundayStartTime() As Date
        Get
            Return Me.sundayStartTimeField
        End Get
        Set(value As Date)
            Me.sundayStartTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sundayStartTimeSpecified() As Boolean
        Get
            Return Me.sundayStartTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.sundayStartTimeFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Thursday, Tuesday and Wednesday also use the time-only mapping with their own Specified
    ''' flags. The properties appear in alphabetical order, not weekday order, so Tuesday and
    ''' Wednesday come after timeZoneId.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property thursdayEndTime() As Date
        Get
            Return Me.thursdayEndTimeField
        End Get
        Set(value As Date)
            Me.thursdayEndTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property thursdayEndTimeSpecified() As Boolean
        Get
            Return Me.thursdayEndTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.thursdayEndTimeFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property thursdayStartTime() As Date
        Get
            Return Me.thursdayStartTimeField
        End Get
        Set(value As Date)
            Me.thursdayStartTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property thursdayStartTimeSpecified() As Boolean
        Get
            Return Me.thursdayStartTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.thursdayStartTimeFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as text. No conversion to or check against system time zones happens here.
    ''' </summary>
    Public Property timeZoneId() As String
        Get
            Return Me.timeZoneIdField
        End Get
        Set(value As String)
            Me.timeZoneIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property tuesdayEndTime() As Date
        Get
            Return Me.tuesdayEndTimeField
        End Get
        Set(value As Date)
            Me.tuesdayEndTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tuesdayEndTimeSpecified() As Boolean
        Get
            Return Me.tuesdayEndTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.tuesdayEndTimeFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property tuesdayStartTime() As Date
        Get
            Return Me.tuesdayStartTimeField
        End Get
        Set(value As Date)
            Me.tuesdayStartTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tuesdayStartTimeSpecified() As Boolean
        Get
            Return Me.tuesdayStartTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.tuesdayStartTimeFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property wednesdayEndTime() As Date
        Get
            Return Me.wednesdayEndTimeField
        End Get
        Set(value As Date)
            Me.wednesdayEndTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property wednesdayEndTimeSpecified() As Boolean
        Get
            Return Me.wednesdayEndTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.wednesdayEndTimeFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property wednesdayStartTime() As Date
        Get
            Return Me.wednesdayStartTimeField
        End Get
        Set(value As Date)
            Me.wednesdayStartTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property wednesdayStartTimeSpecified() As Boolean
        Get
            Return Me.wednesdayStartTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.wednesdayStartTimeFieldSpecified = value
        End Set
    End Property
End Class

'''Holiday complexType
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")> _
Public Class Holiday

    ''' <summary>
    ''' The date and time members of a holiday each have a Specified flag. The serializer writes a
    ''' value only when its flag is True and sets the flag when it reads the value.
    ''' </summary>
    Private activityDateField As Date

    Private activityDateFieldSpecified As Boolean

    ''' <summary>
    ''' Business hours are referenced by name strings here, not by BusinessHoursEntry objects.
    ''' Nothing in this class checks that the names exist in a BusinessHoursSettings.
    ''' </summary>
    Private businessHoursField() As String

    Private descriptionField As String

    Private endTimeField As Date

    Private endTimeFieldSpecified As Boolean

    ''' <summary>
    ''' isRecurring has a Specified flag, unlike BusinessHoursEntry.default. If isRecurringSpecified
    ''' is False, the element is omitted even when isRecurring is True.
    ''' </summary>
    Private isRecurringField As Boolean

    Private isRecurringFieldSpecified As Boolean

    Private nameField As String

    ''' <summary>
    ''' The recurrence values below are stored as they arrive. No combination is enforced, for
    ''' example between recurrenceType and which of the day, week or month members is filled.
    ''' </summary>
    Private recurrenceDayOfMonthField As Integer

    Private recurrenceDayOfMonthFieldSpecified As Boolean

    ''' <summary>
    ''' Two representations of weekdays coexist: a String array and an Integer mask. Each is
    ''' serialized on its own, and this class never derives one from the other or checks that they
    ''' agree.
    ''' </summary>
    Private recurrenceDayOfWeekField() As String

    Private recurrenceDayOfWeekMaskField As Integer

    Private recurrenceDayOfWeekMaskFieldSpecified As Boolean

    Private recurrenceEndDateField As Date

    Private recurrenceEndDateFieldSpecified As Boolean

    ''' <summary>
    ''' recurrenceInstance, recurrenceMonthOfYear and recurrenceType are all free text with no
    ''' Specified flag; Nothing omits them.
    ''' </summary>
    Private recurrenceInstanceField As String

    Private recurrenceIntervalField As Integer

    Private recurrenceIntervalFieldSpecified As Boolean

    Private recurrenceMonthOfYearField As String

    Private recurrenceStartDateField As Date

    Private recurrenceStartDateFieldSpecified As Boolean

    Private recurrenceTypeField As String

    Private startTimeField As Date

    Private startTimeFieldSpecified As Boolean

    ''' <summary>
    ''' DataType "date" writes only the calendar date. A Date holding 14:00 on some day is written
    ''' as that day alone, and the time is dropped, so it reads back at midnight.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property activityDate() As Date
        Get
            Return Me.activityDateField
        End Get
        Set(value As Date)
            Me.activityDateField = value
        End Set
    End Property

    ''' <summary>
    ''' Must be True for activityDate to be written, and it reports on read whether activityDate was
    ''' present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property activityDateSpecified() As Boolean
        Get
            Return Me.activityDateFieldSpecified
        End Get
        Set(value As Boolean)
            Me.activityDateFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Each name in the array becomes its own businessHours element holding one text value. Order
    ''' is preserved both ways.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("businessHours")> _
    Public Property businessHours() As String()
        Get
            Return Me.businessHoursField
        End Get
        Set(value As String())
            Me.businessHoursField = value
        End Set
    End Property

    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(value As String)
            Me.descriptionField = value
        End Set
    End Property

    ''' <summary>
    ''' Time-only mapping, like the weekday times. Setting endTime without endTimeSpecified writes
    ''' nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property endTime() As Date
        Get
            Return Me.endTimeField
        End Get
        Set(value As Date)
            Me.endTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property endTimeSpecified() As Boolean
        Get
            Return Me.endTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.endTimeFieldSpecified = value
        End Set
    End Property

    Public Property isRecurring() As Boolean
        Get
            Return Me.isRecurringField
        End Get
        Set(value As Boolean)
            Me.isRecurringField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property isRecurringSpecified() As Boolean
        Get
            Return Me.isRecurringFieldSpecified
        End Get
        Set(value As Boolean)
            Me.isRecurringFieldSpecified = value
        End Set
    End Property

    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(value As String)
            Me.nameField = value
        End Set
    End Property

    ''' <summary>
    ''' Any Integer is accepted. Range checks for a valid day of month are not made here.
    ''' </summary>
    Public Property recurrenceDayOfMonth() As Integer
        Get
            Return Me.recurrenceDayOfMonthField
        End Get
        Set(value As Integer)
            Me.recurrenceDayOfMonthField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property recurrenceDayOfMonthSpecified() As Boolean
        Get
            Return Me.recurrenceDayOfMonthFieldSpecified
        End Get
        Set(value As Boolean)
            Me.recurrenceDayOfMonthFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' One recurrenceDayOfWeek element per string, in array order. Duplicates are written as they
    ''' are.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("recurrenceDayOfWeek")> _
    Public Property recurrenceDayOfWeek() As String()
        Get
            Return Me.recurrenceDayOfWeekField
        End Get
        Set(value As String())
            Me.recurrenceDayOfWeekField = value
        End Set
    End Property

    ''' <summary>
    ''' Written only when recurrenceDayOfWeekMaskSpecified is True. Its bits are not checked against
    ''' the recurrenceDayOfWeek strings.
    ''' </summary>
    Public Property recurrenceDayOfWeekMask() As Integer
        Get
            Return Me.recurrenceDayOfWeekMaskField
        End Get
        Set(value As Integer)
            Me.recurrenceDayOfWeekMaskField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property recurrenceDayOfWeekMaskSpecified() As Boolean
        Get
            Return Me.recurrenceDayOfWeekMaskFieldSpecified
        End Get
        Set(value As Boolean)
            Me.recurrenceDayOfWeekMaskFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Date-only mapping. No check here that recurrenceEndDate is on or after recurrenceStartDate,
    ''' or that either is set when isRecurring is True.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property recurrenceEndDate() As Date
        Get
            Return Me.recurrenceEndDateField
        End Get
        Set(value As Date)
            Me.recurrenceEndDateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property recurrenceEndDateSpecified() As Boolean
        Get
            Return Me.recurrenceEndDateFieldSpecified
        End Get
        Set(value As Boolean)
            Me.recurrenceEndDateFieldSpecified = value
        End Set
    End Property

    Public Property recurrenceInstance() As String
        Get
            Return Me.recurrenceInstanceField
        End Get
        Set(value As String)
            Me.recurrenceInstanceField = value
        End Set
    End Property

    ''' <summary>
    ''' Written only when recurrenceIntervalSpecified is True. Zero and negative values are not
    ''' rejected.
    ''' </summary>
    Public Property recurrenceInterval() As Integer
        Get
            Return Me.recurrenceIntervalField
        End Get
        Set(value As Integer)
            Me.recurrenceIntervalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property recurrenceIntervalSpecified() As Boolean
        Get
            Return Me.recurrenceIntervalFieldSpecified
        End Get
        Set(value As Boolean)
            Me.recurrenceIntervalFieldSpecified = value
        End Set
    End Property

    Public Property recurrenceMonthOfYear() As String
        Get
            Return Me.recurrenceMonthOfYearField
        End Get
        Set(value As String)
            Me.recurrenceMonthOfYearField = value
        End Set
    End Property

    ''' <summary>
    ''' Date-only mapping. Its Specified flag below controls whether it appears in the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property recurrenceStartDate() As Date
        Get
            Return Me.recurrenceStartDateField
        End Get
        Set(value As Date)
            Me.recurrenceStartDateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property recurrenceStartDateSpecified() As Boolean
        Get
            Return Me.recurrenceStartDateFieldSpecified
        End Get
        Set(value As Boolean)
            Me.recurrenceStartDateFieldSpecified = value
        End Set
    End Property

    Public Property recurrenceType() As String
        Get
            Return Me.recurrenceTypeField
        End Get
        Set(value As String)
            Me.recurrenceTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' Time-only mapping, paired with startTimeSpecified. It is independent of endTime, so either
    ''' can be written without the other.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
    Public Property startTime() As Date
        Get
            Return Me.startTimeField
        End Get
        Set(value As Date)
            Me.startTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property startTimeSpecified() As Boolean
        Get
            Return Me.startTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.startTimeFieldSpecified = value
        End Set
    End Property
End Class

'''BrandingSet complexType
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")> _
Public Class BrandingSet
    Inherits SalesforceMetaData_39.Metadata

    ''' <summary>
    ''' Name/value pairs kept as an ordered array. Duplicate property names are neither merged nor
    ''' rejected.
    ''' </summary>
    Private brandingSetPropertyField() As SalesforceMetaData_39.BrandingSetProperty

    Private descriptionField As String

    Private masterLabelField As String

    ''' <summary>
    ''' Plain String here, so the type value is not limited to any fixed set.
    ''' </summary>
    Private typeField As String

    ''' <summary>
    ''' One brandingSetProperty element per item, direct children of the branding set.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("brandingSetProperty")> _
    Public Property brandingSetProperty() As SalesforceMetaData_39.BrandingSetProperty()
        Get
            Return Me.brandingSetPropertyField
        End Get
        Set(value As SalesforceMetaData_39.BrandingSetProperty())
            Me.brandingSetPropertyField = value
        End Set
    End Property

    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(value As String)
            Me.descriptionField = value
        End Set
    End Property

    Public Property masterLabel() As String
        Get
            Return Me.masterLabelField
        End Get
        Set(value As String)
            Me.masterLabelField = value
        End Set
    End Property

    Public Property type() As String
        Get
            Return Me.typeField
        End Get
        Set(value As String)
            Me.typeField = value
        End Set
    End Property
End Class

'''BrandingSetProperty complexType
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")> _
Public Class BrandingSetProperty

    ''' <summary>
    ''' Both halves are plain text. The value is not parsed according to the name, so colors, URLs
    ''' or numbers all pass through as strings.
    ''' </summary>
    Private propertyNameField As String

    Private propertyValueField As String

    Public Property propertyName() As String
        Get
            Return Me.propertyNameField
        End Get
        Set(value As String)
            Me.propertyNameField = value
        End Set
    End Property

    Public Property propertyValue() As String
        Get
            Return Me.propertyValueField
        End Get
        Set(value As String)
            Me.propertyValueField = value
        End Set
    End Property
End Class

'''BotVersion complexType
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")> _
Public Class BotVersion
    Inherits SalesforceMetaData_39.Metadata

    ''' <summary>
    ''' Groups and dialogs are held in separate arrays. A dialog names its group through
    ''' BotDialog.botDialogGroup as text, which is not matched to these objects here.
    ''' </summary>
    Private botDialogGroupsField() As SalesforceMetaData_39.BotDialogGroup

    Private botDialogsField() As SalesforceMetaData_39.BotDialog

    ''' <summary>
    ''' entryDialog and mainMenuDialog refer to dialogs by string only. Nothing checks that a dialog
    ''' with that name exists in botDialogs.
    ''' </summary>
    Private entryDialogField As String

    ''' <summary>
    ''' A single nested object, written under its property name when not Nothing. This class only
    ''' stores it.
    ''' </summary>
    Private localMlDomainField As SalesforceMetaData_39.LocalMlDomain

    Private mainMenuDialogField As String

    ''' <summary>
    ''' Paired with responseDelayMillisecondsFieldSpecified. Setting the delay to 500 while the flag
    ''' stays False writes no responseDelayMilliseconds element at all.
    ''' </summary>
    Private responseDelayMillisecondsField As Integer

    Private responseDelayMillisecondsFieldSpecified As Boolean

    ''' <summary>
    ''' One botDialogGroups element per group, in array order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("botDialogGroups")> _
    Public Property botDialogGroups() As SalesforceMetaData_39.BotDialogGroup()
        Get
            Return Me.botDialogGroupsField
        End Get
        Set(value As SalesforceMetaData_39.BotDialogGroup())
            Me.botDialogGroupsField = value
        End Set
    End Property

    ''' <summary>
    ''' One botDialogs element per dialog. Each dialog carries its own repeated botSteps children.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("botDialogs")> _
    Public Property botDialogs() As SalesforceMetaData_39.BotDialog()
        Get
            Return Me.botDialogsField
        End Get
        Set(value As SalesforceMetaData_39.BotDialog())
            Me.botDialogsField = value
        End Set
    End Property

    Public Property entryDialog() As String
        Get
            Return Me.entryDialogField
        End Get
        Set(value As String)
            Me.entryDialogField = value
        End Set
    End Property

    Public Property localMlDomain() As SalesforceMetaData_39.LocalMlDomain
        Get
            Return Me.localMlDomainField
        End Get
        Set(value As SalesforceMetaData_39.LocalMlDomain)
            Me.localMlDomainField = value
        End Set
    End Property

    Public Property mainMenuDialog() As String
        Get
            Return Me.mainMenuDialogField
        End Get
        Set(value As String)
            Me.mainMenuDialogField = value
        End Set
    End Property

    Public Property responseDelayMilliseconds() As Integer
        Get
            Return Me.responseDelayMillisecondsField
        End Get
        Set(value As Integer)
            Me.responseDelayMillisecondsField = value
        End Set
    End Property

    ''' <summary>
    ''' Set this to True together with responseDelayMilliseconds when writing. After a read it is
    ''' True only if the element was present, so a value of 0 with the flag False means "absent",
    ''' not "no delay".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property responseDelayMillisecondsSpecified() As Boolean
        Get
            Return Me.responseDelayMillisecondsFieldSpecified
        End Get
        Set(value As Boolean)
            Me.responseDelayMillisecondsFieldSpecified = value
        End Set
    End Property
End Class

'''BotDialogGroup complexType
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")> _
Public Class BotDialogGroup

    ''' <summary>
    ''' Three strings with no Specified flags. Any of them left as Nothing is omitted from the group
    ''' element.
    ''' </summary>
    Private descriptionField As String

    Private developerNameField As String

    Private labelField As String

    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(value As String)
            Me.descriptionField = value
        End Set
    End Property

    Public Property developerName() As String
        Get
            Return Me.developerNameField
        End Get
        Set(value As String)
            Me.developerNameField = value
        End Set
    End Property

    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(value As String)
            Me.labelField = value
        End Set
    End Property
End Class

'''BotDialog complexType
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://soap.sforce.com/2006/04/metadata")> _
Public Class BotDialog

    ''' <summary>
    ''' Names the owning group as text only. An empty or mismatched name is stored without
    ''' complaint.
    ''' </summary>
    Private botDialogGroupField As String

    ''' <summary>
    ''' Steps are kept in array order. The serializer writes and reads them as repeated botSteps
    ''' elements, so their sequence in the XML is the sequence in this array.
    ''' </summary>
    Private botStepsField() As SalesforceMetaData_39.BotStep

    Private descriptionField As String

    Private developerNameField As String

    Private labelField As String

    ''' <summary>
    ''' Plain text, not linked to any object shown in this file.
    ''' </summary>
    Private mlIntentField As String

    ''' <summary>
    ''' showInFooterMenu is written only when showInFooterMenuSpecified is True. A dialog read
    ''' without the element reports False for both.
    ''' </summary>
    Private showInFooterMenuField As Boolean

    Private showInFooterMenuFieldSpecified As Boolean

    Public Property botDialogGroup() As String
        Get
            Return Me.botDialogGroupField
        End Get
        Set(value As String)
            Me.botDialogGroupField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("botSteps")> _
    Public Property botSteps() As SalesforceMetaData_39.BotStep()
        Get
            Return Me.botStepsField
        End Get
        Set(value As SalesforceMetaData_39.BotStep())
            Me.botStepsField = value
        End Set
    End Property

    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(value As String)
            Me.descriptionField = value
        End Set
    End Property

    Public Property developerName() As String
        Get
            Return Me.developerNameField
        End Get
        Set(value As String)
            Me.developerNameField = value
        End Set
    End Property

    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(value As String)
            Me.labelField = value
        End Set
    End Property

    Public Property mlIntent() As String
        Get
            Return Me.mlIntentField
        End Get
        Set(value As String)
            Me.mlIntentField = value
        End Set
    End Property

    Public Property showInFooterMenu() As Boolean
        Get
            Return Me.showInFooterMenuField
        End Get
        Set(value As Boolean)
            Me.showInFooterMenuField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML itself. It only gates and reports the presence of
    ''' showInFooterMenu.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property showInFooterMenuSpecified() As Boolean
        Get
            Return Me.showInFooterMenuFieldSpecified
        End Get
        Set(value As Boolean)
            Me.showInFooterMenuFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
