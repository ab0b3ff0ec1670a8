' Defines XML-serializable data classes for SOAP messages in the Salesforce metadata namespace: a
' SOAP header carrying an allOrNone flag, log settings, upsert results with their errors, and a
' retrieve request that names packages, files or an unpackaged Package manifest. Each class is a
' plain holder, so the classes hold no logic and share no state. Every property reads or writes
' one private backing field. XmlSerializer maps each property to an element of the same name. It
' skips optional value members whose paired Specified flag is False, and it uses the XmlInclude
' list on Metadata to read and write subclasses by xsi:type.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39

    ''' <summary>
    ''' SOAP header holding one Boolean. Deriving from SoapHeader lets a SoapHttpClientProtocol
    ''' proxy place it in the envelope's Header when a proxy member is bound to it with
    ''' SoapHeaderAttribute. With AnonymousType and XmlRoot, the header element takes the class name
    ''' in the metadata namespace. IsNullable False means no xsi:nil form is written for it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata", IsNullable:=false)>  _
    Public Class AllOrNoneHeader
        Inherits System.Web.Services.Protocols.SoapHeader

        ''' <summary>
        ''' Defaults to False and has no Specified companion. An attached header therefore sends
        ''' allOrNone as false unless this is set first.
        ''' </summary>
        Private allOrNoneField As Boolean

        Public Property allOrNone() As Boolean
            Get
                Return Me.allOrNoneField
            End Get
            Set
                Me.allOrNoneField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one category and level pair as two independent properties. Nothing here checks that a
    ''' given level suits a given category, so any pairing the two property types allow is sent as
    ''' is.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LogInfo

        Private categoryField As LogCategory

        Private levelField As LogCategoryLevel

        ''' <summary>
        ''' The category and level are separate elements. Changing one never adjusts the other.
        ''' </summary>
        Public Property category() As LogCategory
            Get
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
            End Set
        End Property

        Public Property level() As LogCategoryLevel
            Get
                Return Me.levelField
            End Get
            Set
                Me.levelField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Outcome record for one upserted item. fullName names the item, success and created are two
    ''' separate flags, and errors lists Error entries. Both Booleans default to False and have no
    ''' Specified flag, so both are written. An instance built in code reads as unsuccessful and not
    ''' created until they are assigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class UpsertResult

        Private createdField As Boolean

        ''' <summary>
        ''' Starts as Nothing because no constructor fills it. Callers should test for Nothing
        ''' before looping over the errors.
        ''' </summary>
        Private errorsField() As [Error]

        Private fullNameField As String

        Private successField As Boolean

        Public Property created() As Boolean
            Get
                Return Me.createdField
            End Get
            Set
                Me.createdField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on an array writes each item as a sibling errors element with no wrapping
        ''' container. Two Error objects become two consecutive errors elements, and Nothing or an
        ''' empty array writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("errors")>  _
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property

        ''' <summary>
        ''' Separate from Metadata.fullName, since this class does not inherit Metadata. It is
        ''' matched only by its own element name.
        ''' </summary>
        Public Property fullName() As String
            Get
                Return Me.fullNameField
            End Get
            Set
                Me.fullNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Read together with errors. Nothing in this class ties the flag to whether errors has
        ''' entries.
        ''' </summary>
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Bracketed because Error is a Visual Basic keyword, while the XML type name stays Error. One
    ''' error record holds extended details, a list of field strings, a message text and a status
    ''' code. DebuggerStepThrough on this and every other class makes the debugger step over these
    ''' accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class [Error]

        ''' <summary>
        ''' Nothing until assigned or read. Each entry may carry raw, unmodelled XML in its Any
        ''' property.
        ''' </summary>
        Private extendedErrorDetailsField() As ExtendedErrorDetails

        Private fieldsField() As String

        Private messageField As String

        Private statusCodeField As StatusCode

        <System.Xml.Serialization.XmlElementAttribute("extendedErrorDetails")>  _
        Public Property extendedErrorDetails() As ExtendedErrorDetails()
            Get
                Return Me.extendedErrorDetailsField
            End Get
            Set
                Me.extendedErrorDetailsField = value
            End Set
        End Property

        ''' <summary>
        ''' Each string becomes its own fields element, in array order. For example, {"Name","Type"}
        ''' is written as two fields elements, Name first.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fields")>  _
        Public Property fields() As String()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property

        ''' <summary>
        ''' A reference member, so when it is Nothing no message element is written.
        ''' </summary>
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property

        Public Property statusCode() As StatusCode
            Get
                Return Me.statusCodeField
            End Get
            Set
                Me.statusCodeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Pairs a typed code with open-ended content. Any child element that does not match
    ''' extendedErrorCode is kept as a raw XmlElement in Any instead of being dropped. Detail
    ''' payloads whose shape this class does not model are therefore not lost when read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ExtendedErrorDetails

        Private extendedErrorCodeField As ExtendedErrorCode

        Private anyField() As System.Xml.XmlElement

        Public Property extendedErrorCode() As ExtendedErrorCode
            Get
                Return Me.extendedErrorCodeField
            End Get
            Set
                Me.extendedErrorCodeField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlAnyElement with no name collects every unmatched child element in document order.
        ''' Code reading it must inspect each element's LocalName and NamespaceURI itself.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Property Any() As System.Xml.XmlElement()
            Get
                Return Me.anyField
            End Get
            Set
                Me.anyField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Names what to fetch in three ways held side by side: packageNames, specificFiles, or an
    ''' unpackaged Package manifest. The class does not require that only one is filled, so whatever
    ''' is set is sent together.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class RetrieveRequest

        ''' <summary>
        ''' Held as a Double and written through XmlConvert. For example, 39.0 goes out as 39. It
        ''' has no Specified flag, so an unassigned request still sends 0.
        ''' </summary>
        Private apiVersionField As Double

        Private packageNamesField() As String

        ''' <summary>
        ''' No Specified companion, so False is written explicitly rather than omitted.
        ''' </summary>
        Private singlePackageField As Boolean

        Private specificFilesField() As String

        ''' <summary>
        ''' A reference member, so XmlSerializer leaves out the unpackaged element entirely while
        ''' this is Nothing.
        ''' </summary>
        Private unpackagedField As [Package]

        Public Property apiVersion() As Double
            Get
                Return Me.apiVersionField
            End Get
            Set
                Me.apiVersionField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as one packageNames element per string with no container element. Nothing sends
        ''' no package names at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("packageNames")>  _
        Public Property packageNames() As String()
            Get
                Return Me.packageNamesField
            End Get
            Set
                Me.packageNamesField = value
            End Set
        End Property

        Public Property singlePackage() As Boolean
            Get
                Return Me.singlePackageField
            End Get
            Set
                Me.singlePackageField = value
            End Set
        End Property

        ''' <summary>
        ''' Uses the same flat repeated-element layout as packageNames, one specificFiles element
        ''' per path string.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("specificFiles")>  _
        Public Property specificFiles() As String()
            Get
                Return Me.specificFilesField
            End Get
            Set
                Me.specificFilesField = value
            End Set
        End Property

        Public Property unpackaged() As [Package]
            Get
                Return Me.unpackagedField
            End Get
            Set
                Me.unpackagedField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Package manifest that inherits fullName from Metadata. XmlSerializer writes that inherited
    ''' member before this class's own members. types holds one PackageTypeMembers per metadata type
    ''' name. Because Package is in the XmlInclude list on Metadata, it can also travel through
    ''' Metadata-typed members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class [Package]
        Inherits Metadata

        Private apiAccessLevelField As APIAccessLevel

        ''' <summary>
        ''' Companion flag for apiAccessLevel. Setting apiAccessLevel alone leaves this False, and
        ''' then the element is dropped on write. Set both the value and this flag to send it. When
        ''' reading, the serializer sets this to True only if the element was present.
        ''' </summary>
        Private apiAccessLevelFieldSpecified As Boolean

        Private descriptionField As String

        Private namespacePrefixField As String

        Private objectPermissionsField() As ProfileObjectPermissions

        Private packageTypeField As String

        Private postInstallClassField As String

        Private setupWeblinkField As String

        Private typesField() As PackageTypeMembers

        Private uninstallClassField As String

        Private versionField As String

        Public Property apiAccessLevel() As APIAccessLevel
            Get
                Return Me.apiAccessLevelField
            End Get
            Set
                Me.apiAccessLevelField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself off the wire. XmlSerializer finds it only by the name
        ''' pattern of member name plus Specified, so renaming either property breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property apiAccessLevelSpecified() As Boolean
            Get
                Return Me.apiAccessLevelFieldSpecified
            End Get
            Set
                Me.apiAccessLevelFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The string members here have no Specified flags. Each one is simply omitted while it is
        ''' Nothing and written, even when empty, once assigned.
        ''' </summary>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property

        Public Property namespacePrefix() As String
            Get
                Return Me.namespacePrefixField
            End Get
            Set
                Me.namespacePrefixField = value
            End Set
        End Property

        ''' <summary>
        ''' Each ProfileObjectPermissions becomes its own objectPermissions element, and Nothing
        ''' writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("objectPermissions")>  _
        Public Property objectPermissions() As ProfileObjectPermissions()
            Get
                Return Me.objectPermissionsField
            End Get
            Set
                Me.objectPermissionsField = value
            End Set
        End Property

        Public Property packageType() As String
            Get
                Return Me.packageTypeField
            End Get
            Set
                Me.packageTypeField = value
            End Set
        End Property

        Public Property postInstallClass() As String
            Get
                Return Me.postInstallClassField
            End Get
            Set
                Me.postInstallClassField = value
            End Set
        End Property

        Public Property setupWeblink() As String
            Get
                Return Me.setupWeblinkField
            End Get
            Set
                Me.setupWeblinkField = value
            End Set
        End Property

        ''' <summary>
        ''' One PackageTypeMembers per entry, each written as a types element in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("types")>  _
        Public Property types() As PackageTypeMembers()
            Get
                Return Me.typesField
            End Get
            Set
                Me.typesField = value
            End Set
        End Property

        Public Property uninstallClass() As String
            Get
                Return Me.uninstallClassField
            End Get
            Set
                Me.uninstallClassField = value
            End Set
        End Property

        Public Property version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Permissions for one object: six Boolean rights, each paired with a Specified flag, plus the
    ''' object name. Because Booleans default to False, an unset right and an explicit False look
    ''' identical in the property. Only the Specified flag tells them apart, and only flagged rights
    ''' are written. For example, allowRead set to True with allowReadSpecified False sends no
    ''' allowRead element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ProfileObjectPermissions

        ''' <summary>
        ''' Every right keeps this value and flag pair shape. A new right needs both fields plus an
        ''' XmlIgnore flag property named after it for the serializer to honour it.
        ''' </summary>
        Private allowCreateField As Boolean

        Private allowCreateFieldSpecified As Boolean

        Private allowDeleteField As Boolean

        Private allowDeleteFieldSpecified As Boolean

        Private allowEditField As Boolean

        Private allowEditFieldSpecified As Boolean

        Private allowReadField As Boolean

        Private allowReadFieldSpecified As Boolean

        Private modifyAllRecordsField As Boolean

        Private modifyAllRecordsFieldSpecified As Boolean

        Private objectField As String

        Private viewAllRecordsField As Boolean

        Private viewAllRecordsFieldSpecified As Boolean

        Public Property allowCreate() As Boolean
            Get
                Return Me.allowCreateField
            End Get
            Set
                Me.allowCreateField = value
            End Set
        End Property

        ''' <summary>
        ''' Ignored as XML itself. It only decides whether allowCreate is emitted, and it reports on
        ''' read whether allowCreate arrived.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property allowCreateSpecified() As Boolean
            Get
                Return Me.allowCreateFieldSpecified
            End Get
            Set
                Me.allowCreateFieldSpecified = value
            End Set
        End Property

        Public Property allowDelete() As Boolean
            Get
                Return Me.allowDeleteField
            End Get
            Set
                Me.allowDeleteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property allowDeleteSpecified() As Boolean
            Get
                Return Me.allowDeleteFieldSpecified
            End Get
            Set
                Me.allowDeleteFieldSpecified = value
            End Set
        End Property

        Public Property allowEdit() As Boolean
            Get
                Return Me.allowEditField
            End Get
            Set
                Me.allowEditField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property allowEditSpecified() As Boolean
            Get
                Return Me.allowEditFieldSpecified
            End Get
            Set
                Me.allowEditFieldSpecified = value
            End Set
        End Property

        Public Property allowRead() As Boolean
            Get
                Return Me.allowReadField
            End Get
            Set
                Me.allowReadField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property allowReadSpecified() As Boolean
            Get
                Return Me.allowReadFieldSpecified
            End Get
            Set
                Me.allowReadFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same pair rule as the allow flags. A True here is still not sent unless
        ''' modifyAllRecordsSpecified is also True.
        ''' </summary>
        Public Property modifyAllRecords() As Boolean
            Get
                Return Me.modifyAllRecordsField
            End Get
            Set
                Me.modifyAllRecordsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property modifyAllRecordsSpecified() As Boolean
            Get
                Return Me.modifyAllRecordsFieldSpecified
            End Get
            Set
                Me.modifyAllRecordsFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Bracketed because Object is a Visual Basic keyword, while the element name stays object.
        ''' As a String it has no Specified flag and is omitted while Nothing.
        ''' </summary>
        Public Property [object]() As String
            Get
                Return Me.objectField
            End Get
            Set
                Me.objectField = value
            End Set
        End Property

        Public Property viewAllRecords() As Boolean
            Get
                Return Me.viewAllRecordsField
            End Get
            Set
                Me.viewAllRecordsField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be set alongside viewAllRecords. Otherwise the right is left out of the message
        ''' regardless of its value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property viewAllRecordsSpecified() As Boolean
            Get
                Return Me.viewAllRecordsFieldSpecified
            End Get
            Set
                Me.viewAllRecordsFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One entry of a package manifest: name identifies a metadata type and members lists the items
    ''' of that type. For example, name "ApexClass" with members {"A","B"} is written as two members
    ''' elements and one name element. They follow the order in which the properties are declared
    ''' here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PackageTypeMembers

        Private membersField() As String

        Private nameField As String

        ''' <summary>
        ''' Flat repeated elements with no container. An empty or Nothing array writes no members
        ''' element, leaving only the name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("members")>  _
        Public Property members() As String()
            Get
                Return Me.membersField
            End Get
            Set
                Me.membersField = value
            End Set
        End Property

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Common base for the metadata types, carrying only fullName. The XmlInclude list tells
    ''' XmlSerializer about each subclass in advance. A member or array typed as Metadata can then
    ''' hold any listed subclass, written with an xsi:type attribute naming it and read back as that
    ''' subclass. A subclass missing from this list makes serialization through a Metadata-typed
    ''' member throw InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowAction)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowTask)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowSend)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowOutboundMessage)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowKnowledgePublish)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowFlowAction)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowFieldUpdate)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WorkflowAlert)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Workflow)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WaveXmd)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WaveTemplateBundle)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WaveDataset)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WaveApplication)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(VisualizationPlugin)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserCriteria)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Translations)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TransactionSecurityPolicy)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TopicsForObjects)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Territory2Type)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Territory2Settings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Territory2Rule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Territory2Model)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Territory2)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SynonymDictionary)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StandardValueSetTranslation)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StandardValueSet)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SocialCustomerServiceSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Skill)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SharingSet)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SharingRules)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SharingBaseRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SharingOwnerRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SharingTerritoryRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SharingCriteriaRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SecuritySettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SearchSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SamlSsoConfig)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(RoleOrTerritory)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Territory)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Role)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ReportType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType([Report])),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(RemoteSiteSetting)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(RecommendationStrategy)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(QuoteSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(QuickAction)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Queue)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ProfileSessionSetting)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ProfilePasswordPolicy)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Profile)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ProductSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PostTemplate)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Portal)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PlatformCachePartition)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PersonalJourneySettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PersonListSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PermissionSetGroup)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PermissionSet)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PathAssistantSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PathAssistant)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrgPreferenceSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrchestrationContext)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OpportunitySettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType([Network])),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(NamedCredential)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(NameSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ModerationRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MobileSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MlDomain)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MilestoneType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MetadataWithContent)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WaveRecipe)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WaveLens)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WaveDataflow)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WaveDashboard)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UiPlugin)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StaticResource)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SiteDotCom)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Scontrol)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Orchestration)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(NetworkBranding)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EmailTemplate)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EclairGeoData)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Document)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataPipeline)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContentAsset)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Certificate)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ApexTrigger)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ApexPage)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ApexComponent)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ApexClass)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AccessControlPolicy)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MatchingRules)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MatchingRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MarketingResourceType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MarketingActionSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ManagedTopics)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ManagedTopic)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MacroSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LiveMessageSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LiveChatSensitiveDataRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LiveChatDeployment)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LiveChatButton)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LiveChatAgentConfig)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LiveAgentSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LightningExperienceTheme)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LightningComponentBundle)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LightningBolt)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LicenseDefinition)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Letterhead)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LeadConvertSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Layout)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KnowledgeSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KeywordList)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(IntegrationHubSettingsType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(IntegrationHubSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InstalledPackage)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(IdeasSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(HomePageLayout)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(HomePageComponent)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Group)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GlobalValueSetTranslation)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GlobalValueSet)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FormSection)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Form)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ForecastingSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Folder)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ReportFolder)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EmailFolder)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DocumentFolder)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DashboardFolder)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowDefinition)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlowCategory)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Flow)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PlatformActionList)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FlexiPage)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FileUploadAndDownloadSecuritySettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FieldServiceSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ExternalServiceRegistration)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ExternalDataSource)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EventSubscription)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EventDelivery)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EscalationRules)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EscalationRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityImplements)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntitlementTemplate)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntitlementSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntitlementProcess)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EmbeddedServiceLiveAgent)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EmbeddedServiceFieldService)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EmbeddedServiceConfig)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EmbeddedServiceBranding)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EmailServicesFunction)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DuplicateRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DelegateGroup)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataCategoryGroup)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Dashboard)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomTab)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomSite)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomPermission)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomPageWebLink)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomObjectTranslation)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WebLink)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ValidationRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SharingReason)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(RecordType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ListView)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Index)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FieldSet)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomObject)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomNotificationType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType([Package])),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomMetadata)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomLabels)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomLabel)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomValue)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(StandardValue)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomField)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomFeedFilter)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomDataType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomApplicationComponent)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomApplication)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CspTrustedSite)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CorsWhitelistOrigin)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ConnectedApp)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CompanySettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CompactLayout)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CommunityThemeDefinition)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CommunityTemplateDefinition)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Community)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CleanDataService)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ChatterExtension)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ChatterAnswersSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ChannelLayout)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CaseSubjectParticle)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CaseSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CampaignInfluenceModel)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CallCenter)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CMSConnectSource)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GlobalPicklistValue)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PicklistValue)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BusinessProcess)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BusinessHoursSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BusinessHoursEntry)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BrandingSet)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BotVersion)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Bot)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AutoResponseRules)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AutoResponseRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AuthProvider)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AuraDefinitionBundle)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AssignmentRules)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AssignmentRule)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ApprovalProcess)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AppMenu)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ApexTestSuite)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AnalyticSnapshot)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AddressSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ActivitiesSettings)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ActionLinkGroupTemplate)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AccountSettings)),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Metadata

        ''' <summary>
        ''' Inherited by every subclass and written ahead of each subclass's own members, so
        ''' fullName leads each serialized metadata element.
        ''' </summary>
        Private fullNameField As String

        ''' <summary>
        ''' A reference member, so it is omitted while Nothing. Nothing here checks it for emptiness
        ''' or uniqueness.
        ''' </summary>
        Public Property fullName() As String
            Get
                Return Me.fullNameField
            End Get
            Set
                Me.fullNameField = value
            End Set
        End Property
    End Class

End Namespace
