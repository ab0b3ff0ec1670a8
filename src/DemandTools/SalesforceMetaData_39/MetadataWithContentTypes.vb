' Holds metadata records as plain data classes that an XmlSerializer turns into XML and back, with
' every type placed in one shared XML namespace by its XmlTypeAttribute. Most record classes
' inherit MetadataWithContent and add only their own typed properties. Attachment, PackageVersion,
' EclairMap and the ContentAsset helper classes are nested values that the records reach through
' array or object properties. Every property is a bare get/set over a private field with no
' validation, so any check on values must happen in calling code. Optional value-type elements
' come paired with XmlIgnore'd Specified flags that decide whether the serializer writes them, so
' callers must set each flag together with its value.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39
    
    ''' <summary>
    ''' Serializable lets the fields take part in runtime serialization. DebuggerStepThrough makes
    ''' the debugger step over these accessors, and DesignerCategory("code") keeps the IDE from
    ''' opening the class in a designer. StaticResource adds three elements after whatever
    ''' MetadataWithContent contributes, because XmlSerializer writes inherited members first and
    ''' then follows the declaration order below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class StaticResource
        Inherits MetadataWithContent
        
        ''' <summary>
        ''' cacheControl has no Specified companion, unlike the optional value elements elsewhere in
        ''' this file, so nothing in this class lets a caller leave it out independently of its
        ''' value.
        ''' </summary>
        Private cacheControlField As StaticResourceCacheControl
        
        Private contentTypeField As String
        
        Private descriptionField As String
        
        Public Property cacheControl() As StaticResourceCacheControl
            Get
                Return Me.cacheControlField
            End Get
            Set
                Me.cacheControlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' contentType and description are plain strings. A Nothing value makes XmlSerializer skip
        ''' the element, while an empty string still produces an empty element. Callers who want the
        ''' element absent must leave it Nothing rather than set it to an empty string.
        ''' </summary>
        Public Property contentType() As String
            Get
                Return Me.contentTypeField
            End Get
            Set
                Me.contentTypeField = value
            End Set
        End Property
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' SiteDotCom stores a label and a siteType on top of the inherited members and defines no
    ''' logic of its own. Whatever is assigned is kept unchanged until the next assignment.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class SiteDotCom
        Inherits MetadataWithContent
        
        Private labelField As String
        
        Private siteTypeField As SiteType
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' siteType, like cacheControl in StaticResource, has no Specified flag, so no separate
        ''' switch controls whether it is emitted.
        ''' </summary>
        Public Property siteType() As SiteType
            Get
                Return Me.siteTypeField
            End Get
            Set
                Me.siteTypeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Scontrol carries both descriptive settings and an embedded file: fileContent holds raw
    ''' bytes, while fileName, encodingKey and contentSource sit beside them as separate fields.
    ''' Nothing in the class keeps these consistent with one another, so a caller that replaces the
    ''' bytes must update the related fields itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Scontrol
        Inherits MetadataWithContent
        
        Private contentSourceField As SControlContentSource
        
        Private descriptionField As String
        
        Private encodingKeyField As Encoding
        
        Private fileContentField() As Byte
        
        Private fileNameField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' supportsCaching is a Boolean with no Specified flag, so XmlSerializer writes it on every
        ''' serialization. A freshly created Scontrol therefore emits False even when no caller ever
        ''' assigned it.
        ''' </summary>
        Private supportsCachingField As Boolean
        
        Public Property contentSource() As SControlContentSource
            Get
                Return Me.contentSourceField
            End Get
            Set
                Me.contentSourceField = value
            End Set
        End Property
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property encodingKey() As Encoding
            Get
                Return Me.encodingKeyField
            End Get
            Set
                Me.encodingKeyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType base64Binary makes the serializer write the byte array as Base64 text and
        ''' decode it back to bytes on reading. For example, 3 bytes become 4 characters and 4 bytes
        ''' become 8 with padding. A Nothing array is left out. The getter returns the stored array
        ''' itself, so editing the returned array changes this object without going through the
        ''' setter.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property fileContent() As Byte()
            Get
                Return Me.fileContentField
            End Get
            Set
                Me.fileContentField = value
            End Set
        End Property
        
        Public Property fileName() As String
            Get
                Return Me.fileNameField
            End Get
            Set
                Me.fileNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' name and fileName are independent strings. Setting one never derives or changes the
        ''' other.
        ''' </summary>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property supportsCaching() As Boolean
            Get
                Return Me.supportsCachingField
            End Get
            Set
                Me.supportsCachingField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Orchestration has only two string elements, both Nothing by default. A new instance
    ''' therefore serializes only the inherited members until context or masterLabel is assigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Orchestration
        Inherits MetadataWithContent
        
        Private contextField As String
        
        Private masterLabelField As String
        
        Public Property context() As String
            Get
                Return Me.contextField
            End Get
            Set
                Me.contextField = value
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
    
    ''' <summary>
    ''' Every branding setting in NetworkBranding is a free-form String. Colors, URLs and logo
    ''' references are stored and emitted exactly as given, with no format check; a color given as
    ''' "#FFF" or as "white" passes through unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class NetworkBranding
        Inherits MetadataWithContent
        
        Private loginFooterTextField As String
        
        Private loginLogoField As String
        
        Private loginLogoNameField As String
        
        Private loginPrimaryColorField As String
        
        Private loginQuaternaryColorField As String
        
        Private loginRightFrameUrlField As String
        
        Private networkField As String
        
        Private pageFooterField As String
        
        Private pageHeaderField As String
        
        Private primaryColorField As String
        
        Private primaryComplementColorField As String
        
        Private quaternaryColorField As String
        
        Private quaternaryComplementColorField As String
        
        Private secondaryColorField As String
        
        Private staticLogoImageUrlField As String
        
        Private tertiaryColorField As String
        
        Private tertiaryComplementColorField As String
        
        Private zeronaryColorField As String
        
        Private zeronaryComplementColorField As String
        
        ''' <summary>
        ''' XmlSerializer emits these elements in the order the properties are declared, from
        ''' loginFooterText down to zeronaryComplementColor. Inserting or moving a property changes
        ''' where its element appears in the produced XML.
        ''' </summary>
        Public Property loginFooterText() As String
            Get
                Return Me.loginFooterTextField
            End Get
            Set
                Me.loginFooterTextField = value
            End Set
        End Property
        
        ''' <summary>
        ''' loginLogo and loginLogoName are two unrelated fields as far as this class is concerned.
        ''' Assigning one leaves the other as it was.
        ''' </summary>
        Public Property loginLogo() As String
            Get
                Return Me.loginLogoField
            End Get
            Set
                Me.loginLogoField = value
            End Set
        End Property
        
        Public Property loginLogoName() As String
            Get
                Return Me.loginLogoNameField
            End Get
            Set
                Me.loginLogoNameField = value
            End Set
        End Property
        
        Public Property loginPrimaryColor() As String
            Get
                Return Me.loginPrimaryColorField
            End Get
            Set
                Me.loginPrimaryColorField = value
            End Set
        End Property
        
        Public Property loginQuaternaryColor() As String
            Get
                Return Me.loginQuaternaryColorField
            End Get
            Set
                Me.loginQuaternaryColorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' loginRightFrameUrl is held as a String rather than a Uri, so a malformed address is
        ''' accepted here and written out unchanged.
        ''' </summary>
        Public Property loginRightFrameUrl() As String
            Get
                Return Me.loginRightFrameUrlField
            End Get
            Set
                Me.loginRightFrameUrlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' network is a plain string reference, not a nested object. The class never looks the
        ''' value up or confirms that it names anything.
        ''' </summary>
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set
                Me.networkField = value
            End Set
        End Property
        
        Public Property pageFooter() As String
            Get
                Return Me.pageFooterField
            End Get
            Set
                Me.pageFooterField = value
            End Set
        End Property
        
        Public Property pageHeader() As String
            Get
                Return Me.pageHeaderField
            End Get
            Set
                Me.pageHeaderField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Colors come in base and complement pairs for primary, tertiary, quaternary and zeronary,
        ''' while secondaryColor has no complement property. Each pair is two independent strings,
        ''' so setting one side never changes the other.
        ''' </summary>
        Public Property primaryColor() As String
            Get
                Return Me.primaryColorField
            End Get
            Set
                Me.primaryColorField = value
            End Set
        End Property
        
        Public Property primaryComplementColor() As String
            Get
                Return Me.primaryComplementColorField
            End Get
            Set
                Me.primaryComplementColorField = value
            End Set
        End Property
        
        Public Property quaternaryColor() As String
            Get
                Return Me.quaternaryColorField
            End Get
            Set
                Me.quaternaryColorField = value
            End Set
        End Property
        
        Public Property quaternaryComplementColor() As String
            Get
                Return Me.quaternaryComplementColorField
            End Get
            Set
                Me.quaternaryComplementColorField = value
            End Set
        End Property
        
        Public Property secondaryColor() As String
            Get
                Return Me.secondaryColorField
            End Get
            Set
                Me.secondaryColorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' staticLogoImageUrl, like loginRightFrameUrl, is an unchecked String, and a Nothing value
        ''' simply drops the element from the output.
        ''' </summary>
        Public Property staticLogoImageUrl() As String
            Get
                Return Me.staticLogoImageUrlField
            End Get
            Set
                Me.staticLogoImageUrlField = value
            End Set
        End Property
        
        Public Property tertiaryColor() As String
            Get
                Return Me.tertiaryColorField
            End Get
            Set
                Me.tertiaryColorField = value
            End Set
        End Property
        
        Public Property tertiaryComplementColor() As String
            Get
                Return Me.tertiaryComplementColorField
            End Get
            Set
                Me.tertiaryComplementColorField = value
            End Set
        End Property
        
        Public Property zeronaryColor() As String
            Get
                Return Me.zeronaryColorField
            End Get
            Set
                Me.zeronaryColorField = value
            End Set
        End Property
        
        Public Property zeronaryComplementColor() As String
            Get
                Return Me.zeronaryComplementColorField
            End Get
            Set
                Me.zeronaryComplementColorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' EmailTemplate mixes values that are always written with optional ones. available is a
    ''' Boolean with no flag and appears in every serialization. apiVersion and uiType appear only
    ''' when their Specified flags are True. The three array properties flatten into repeated
    ''' sibling elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class EmailTemplate
        Inherits MetadataWithContent
        
        Private apiVersionField As Double
        
        Private apiVersionFieldSpecified As Boolean
        
        Private attachedDocumentsField() As String
        
        Private attachmentsField() As Attachment
        
        Private availableField As Boolean
        
        Private descriptionField As String
        
        Private encodingKeyField As Encoding
        
        Private letterheadField As String
        
        Private nameField As String
        
        Private packageVersionsField() As PackageVersion
        
        Private relatedEntityTypeField As String
        
        Private styleField As EmailTemplateStyle
        
        Private subjectField As String
        
        Private textOnlyField As String
        
        Private typeField As EmailTemplateType
        
        Private uiTypeField As EmailTemplateUiType
        
        Private uiTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' apiVersion reaches the XML only when apiVersionSpecified is True. Setting apiVersion =
        ''' 41.0 on its own leaves the element out. Reading XML that contains the element sets both
        ''' the value and the flag, so code that builds templates from scratch must set both.
        ''' </summary>
        Public Property apiVersion() As Double
            Get
                Return Me.apiVersionField
            End Get
            Set
                Me.apiVersionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself from becoming an element. The serializer still pairs it
        ''' with apiVersion by the name-plus-Specified convention, so renaming either property
        ''' silently breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property apiVersionSpecified() As Boolean
            Get
                Return Me.apiVersionFieldSpecified
            End Get
            Set
                Me.apiVersionFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElementAttribute on an array flattens it: each string becomes its own
        ''' attachedDocuments element directly inside the template, with no wrapping element. Two
        ''' names yield two sibling elements. A Nothing array and a zero-length array both yield
        ''' none, so they produce identical XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("attachedDocuments")>  _
        Public Property attachedDocuments() As String()
            Get
                Return Me.attachedDocumentsField
            End Get
            Set
                Me.attachedDocumentsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' attachments flattens the same way. Each Attachment becomes one attachments element whose
        ''' children are its name and Base64 content.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("attachments")>  _
        Public Property attachments() As Attachment()
            Get
                Return Me.attachmentsField
            End Get
            Set
                Me.attachmentsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' available has no Specified flag, so an unassigned template is always serialized with
        ''' available set to False.
        ''' </summary>
        Public Property available() As Boolean
            Get
                Return Me.availableField
            End Get
            Set
                Me.availableField = value
            End Set
        End Property
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property encodingKey() As Encoding
            Get
                Return Me.encodingKeyField
            End Get
            Set
                Me.encodingKeyField = value
            End Set
        End Property
        
        Public Property letterhead() As String
            Get
                Return Me.letterheadField
            End Get
            Set
                Me.letterheadField = value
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
        
        ''' <summary>
        ''' packageVersions repeats one element per PackageVersion. The same element type and
        ''' attribute pattern appear on ApexTrigger, ApexPage, ApexComponent and ApexClass, so a
        ''' change to PackageVersion affects all five record types.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("packageVersions")>  _
        Public Property packageVersions() As PackageVersion()
            Get
                Return Me.packageVersionsField
            End Get
            Set
                Me.packageVersionsField = value
            End Set
        End Property
        
        Public Property relatedEntityType() As String
            Get
                Return Me.relatedEntityTypeField
            End Get
            Set
                Me.relatedEntityTypeField = value
            End Set
        End Property
        
        Public Property style() As EmailTemplateStyle
            Get
                Return Me.styleField
            End Get
            Set
                Me.styleField = value
            End Set
        End Property
        
        Public Property subject() As String
            Get
                Return Me.subjectField
            End Get
            Set
                Me.subjectField = value
            End Set
        End Property
        
        ''' <summary>
        ''' textOnly is stored as a single string exactly as given. Line endings and whitespace are
        ''' kept as assigned, and the serializer escapes any XML special characters when writing.
        ''' </summary>
        Public Property textOnly() As String
            Get
                Return Me.textOnlyField
            End Get
            Set
                Me.textOnlyField = value
            End Set
        End Property
        
        Public Property type() As EmailTemplateType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' uiType follows the same rule as apiVersion: it is written only when uiTypeSpecified is
        ''' True, and deserializing an element that contains it turns the flag on.
        ''' </summary>
        Public Property uiType() As EmailTemplateUiType
            Get
                Return Me.uiTypeField
            End Get
            Set
                Me.uiTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property uiTypeSpecified() As Boolean
            Get
                Return Me.uiTypeFieldSpecified
            End Get
            Set
                Me.uiTypeFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Attachment does not inherit MetadataWithContent. It is a small nested value reached only
    ''' through EmailTemplate.attachments in the code shown here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Attachment
        
        Private contentField() As Byte
        
        Private nameField As String
        
        ''' <summary>
        ''' content is written as Base64 text and decoded back on reading. The getter returns the
        ''' same array instance, so callers that modify it in place alter the attachment directly.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property content() As Byte()
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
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
    ''' PackageVersion is shared by several record types in this namespace. majorNumber and
    ''' minorNumber are Integers with no Specified flags, so both are always written. An instance
    ''' given only a namespace serializes with majorNumber 0 and minorNumber 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PackageVersion
        
        Private majorNumberField As Integer
        
        Private minorNumberField As Integer
        
        Private namespaceField As String
        
        Public Property majorNumber() As Integer
            Get
                Return Me.majorNumberField
            End Get
            Set
                Me.majorNumberField = value
            End Set
        End Property
        
        Public Property minorNumber() As Integer
            Get
                Return Me.minorNumberField
            End Get
            Set
                Me.minorNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets escape the VB keyword Namespace. They are not part of the name, so both the
        ''' property and its XML element are named namespace.
        ''' </summary>
        Public Property [namespace]() As String
            Get
                Return Me.namespaceField
            End Get
            Set
                Me.namespaceField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' EclairGeoData holds a masterLabel plus a list of EclairMap entries. The list is flattened
    ''' into one maps element per entry.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class EclairGeoData
        Inherits MetadataWithContent
        
        Private mapsField() As EclairMap
        
        Private masterLabelField As String
        
        ''' <summary>
        ''' A Nothing or empty maps array writes no maps elements at all, leaving only masterLabel
        ''' and the inherited members in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("maps")>  _
        Public Property maps() As EclairMap()
            Get
                Return Me.mapsField
            End Get
            Set
                Me.mapsField = value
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
    
    ''' <summary>
    ''' EclairMap stores four bounding-box edges, each a Double paired with its own Specified flag,
    ''' so every edge can be omitted independently. The edges are stored as given and nothing
    ''' relates them to one another; a box whose bottom is greater than its top is kept and written
    ''' as is.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class EclairMap
        
        Private boundingBoxBottomField As Double
        
        Private boundingBoxBottomFieldSpecified As Boolean
        
        Private boundingBoxLeftField As Double
        
        Private boundingBoxLeftFieldSpecified As Boolean
        
        Private boundingBoxRightField As Double
        
        Private boundingBoxRightFieldSpecified As Boolean
        
        Private boundingBoxTopField As Double
        
        Private boundingBoxTopFieldSpecified As Boolean
        
        Private mapLabelField As String
        
        Private mapNameField As String
        
        Private projectionField As String
        
        ''' <summary>
        ''' Setting boundingBoxBottom = -10.5 without boundingBoxBottomSpecified = True emits no
        ''' bottom element. Because 0 is a valid coordinate, only the flag can tell "not given"
        ''' apart from an edge at 0.
        ''' </summary>
        Public Property boundingBoxBottom() As Double
            Get
                Return Me.boundingBoxBottomField
            End Get
            Set
                Me.boundingBoxBottomField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property boundingBoxBottomSpecified() As Boolean
            Get
                Return Me.boundingBoxBottomFieldSpecified
            End Get
            Set
                Me.boundingBoxBottomFieldSpecified = value
            End Set
        End Property
        
        Public Property boundingBoxLeft() As Double
            Get
                Return Me.boundingBoxLeftField
            End Get
            Set
                Me.boundingBoxLeftField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property boundingBoxLeftSpecified() As Boolean
            Get
                Return Me.boundingBoxLeftFieldSpecified
            End Get
            Set
                Me.boundingBoxLeftFieldSpecified = value
            End Set
        End Property
        
        Public Property boundingBoxRight() As Double
            Get
                Return Me.boundingBoxRightField
            End Get
            Set
                Me.boundingBoxRightField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property boundingBoxRightSpecified() As Boolean
            Get
                Return Me.boundingBoxRightFieldSpecified
            End Get
            Set
                Me.boundingBoxRightFieldSpecified = value
            End Set
        End Property
        
        Public Property boundingBoxTop() As Double
            Get
                Return Me.boundingBoxTopField
            End Get
            Set
                Me.boundingBoxTopField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property boundingBoxTopSpecified() As Boolean
            Get
                Return Me.boundingBoxTopFieldSpecified
            End Get
            Set
                Me.boundingBoxTopFieldSpecified = value
            End Set
        End Property
        
        Public Property mapLabel() As String
            Get
                Return Me.mapLabelField
            End Get
            Set
                Me.mapLabelField = value
            End Set
        End Property
        
        Public Property mapName() As String
            Get
                Return Me.mapNameField
            End Get
            Set
                Me.mapNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' projection is free text. mapName and mapLabel beside it are likewise unchecked strings
        ''' that drop out of the XML when Nothing.
        ''' </summary>
        Public Property projection() As String
            Get
                Return Me.projectionField
            End Get
            Set
                Me.projectionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Document pairs a name, description and keywords with two Booleans. internalUseOnly and
    ''' public have no Specified flags, so both are written on every serialization and default to
    ''' False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Document
        Inherits MetadataWithContent
        
        Private descriptionField As String
        
        Private internalUseOnlyField As Boolean
        
        Private keywordsField As String
        
        Private nameField As String
        
        Private publicField As Boolean
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property internalUseOnly() As Boolean
            Get
                Return Me.internalUseOnlyField
            End Get
            Set
                Me.internalUseOnlyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' keywords is one string, not an array. Any separator between several keywords is kept
        ''' exactly as the caller supplied it.
        ''' </summary>
        Public Property keywords() As String
            Get
                Return Me.keywordsField
            End Get
            Set
                Me.keywordsField = value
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
        
        ''' <summary>
        ''' The brackets escape the VB keyword Public. The property and its XML element are both
        ''' named public.
        ''' </summary>
        Public Property [public]() As Boolean
            Get
                Return Me.publicField
            End Get
            Set
                Me.publicField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Unlike EmailTemplate and ApexComponent, DataPipeline has no apiVersionSpecified. apiVersion
    ''' is therefore written every time, as 0 when never assigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DataPipeline
        Inherits MetadataWithContent
        
        Private apiVersionField As Double
        
        Private labelField As String
        
        Private scriptTypeField As DataPipelineType
        
        Public Property apiVersion() As Double
            Get
                Return Me.apiVersionField
            End Get
            Set
                Me.apiVersionField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property scriptType() As DataPipelineType
            Get
                Return Me.scriptTypeField
            End Get
            Set
                Me.scriptTypeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' ContentAsset combines flagged optional values (format, isVisibleByExternalUsers), plain
    ''' strings, one nested relationships object and a wrapped list of versions. Each of these
    ''' follows a different omission rule when serialized.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ContentAsset
        Inherits MetadataWithContent
        
        Private formatField As ContentAssetFormat
        
        Private formatFieldSpecified As Boolean
        
        Private isVisibleByExternalUsersField As Boolean
        
        Private isVisibleByExternalUsersFieldSpecified As Boolean
        
        Private languageField As String
        
        Private masterLabelField As String
        
        Private originNetworkField As String
        
        Private relationshipsField As ContentAssetRelationships
        
        Private versionsField() As ContentAssetVersion
        
        ''' <summary>
        ''' format appears in the XML only while formatSpecified is True. Assigning format alone has
        ''' no effect on the output.
        ''' </summary>
        Public Property format() As ContentAssetFormat
            Get
                Return Me.formatField
            End Get
            Set
                Me.formatField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property formatSpecified() As Boolean
            Get
                Return Me.formatFieldSpecified
            End Get
            Set
                Me.formatFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Because of its Specified flag, this Boolean has three XML outcomes: absent when the flag
        ''' is False, and true or false when it is True. Code that needs "not stated" must clear the
        ''' flag rather than set False.
        ''' </summary>
        Public Property isVisibleByExternalUsers() As Boolean
            Get
                Return Me.isVisibleByExternalUsersField
            End Get
            Set
                Me.isVisibleByExternalUsersField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isVisibleByExternalUsersSpecified() As Boolean
            Get
                Return Me.isVisibleByExternalUsersFieldSpecified
            End Get
            Set
                Me.isVisibleByExternalUsersFieldSpecified = value
            End Set
        End Property
        
        Public Property language() As String
            Get
                Return Me.languageField
            End Get
            Set
                Me.languageField = value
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
        
        Public Property originNetwork() As String
            Get
                Return Me.originNetworkField
            End Get
            Set
                Me.originNetworkField = value
            End Set
        End Property
        
        ''' <summary>
        ''' relationships is a single nested object. Nothing omits the element, while an empty
        ''' instance writes the element with no children.
        ''' </summary>
        Public Property relationships() As ContentAssetRelationships
            Get
                Return Me.relationshipsField
            End Get
            Set
                Me.relationshipsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArrayItemAttribute wraps the list: a versions element holds one version child per
        ''' entry. With IsNullable false, Nothing entries are not written as nil children. Two
        ''' entries give a wrapper with two children, a zero-length array gives an empty wrapper,
        ''' and Nothing gives no wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("version", IsNullable:=false)>  _
        Public Property versions() As ContentAssetVersion()
            Get
                Return Me.versionsField
            End Get
            Set
                Me.versionsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' ContentAssetRelationships groups links by target. Three of the properties are flattened
    ''' arrays that repeat their element name once per link, while organization holds at most one
    ''' link.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ContentAssetRelationships
        
        Private insightsApplicationField() As ContentAssetLink
        
        Private networkField() As ContentAssetLink
        
        Private organizationField As ContentAssetLink
        
        Private workspaceField() As ContentAssetLink
        
        <System.Xml.Serialization.XmlElementAttribute("insightsApplication")>  _
        Public Property insightsApplication() As ContentAssetLink()
            Get
                Return Me.insightsApplicationField
            End Get
            Set
                Me.insightsApplicationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("network")>  _
        Public Property network() As ContentAssetLink()
            Get
                Return Me.networkField
            End Get
            Set
                Me.networkField = value
            End Set
        End Property
        
        ''' <summary>
        ''' organization is a single ContentAssetLink, not an array, so only one organization
        ''' element can be represented. Assigning a new link replaces the previous one.
        ''' </summary>
        Public Property organization() As ContentAssetLink
            Get
                Return Me.organizationField
            End Get
            Set
                Me.organizationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("workspace")>  _
        Public Property workspace() As ContentAssetLink()
            Get
                Return Me.workspaceField
            End Get
            Set
                Me.workspaceField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' ContentAssetLink describes one link. access has no flag, while isManagingWorkspace is
    ''' optional through isManagingWorkspaceSpecified and otherwise left out of the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ContentAssetLink
        
        Private accessField As ContentAssetAccess
        
        Private isManagingWorkspaceField As Boolean
        
        Private isManagingWorkspaceFieldSpecified As Boolean
        
        Private nameField As String
        
        Public Property access() As ContentAssetAccess
            Get
                Return Me.accessField
            End Get
            Set
                Me.accessField = value
            End Set
        End Property
        
        ''' <summary>
        ''' isManagingWorkspace, like isVisibleByExternalUsers, carries meaning only when its flag
        ''' is True. With the flag False, a True value here is silently dropped on serialization.
        ''' </summary>
        Public Property isManagingWorkspace() As Boolean
            Get
                Return Me.isManagingWorkspaceField
            End Get
            Set
                Me.isManagingWorkspaceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isManagingWorkspaceSpecified() As Boolean
            Get
                Return Me.isManagingWorkspaceFieldSpecified
            End Get
            Set
                Me.isManagingWorkspaceFieldSpecified = value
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
    ''' ContentAssetVersion keeps number as a String, so version identifiers are stored as text and
    ''' never parsed or validated. pathOnClient and zipEntry are likewise stored verbatim.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ContentAssetVersion
        
        Private numberField As String
        
        Private pathOnClientField As String
        
        Private zipEntryField As String
        
        Public Property number() As String
            Get
                Return Me.numberField
            End Get
            Set
                Me.numberField = value
            End Set
        End Property
        
        Public Property pathOnClient() As String
            Get
                Return Me.pathOnClientField
            End Get
            Set
                Me.pathOnClientField = value
            End Set
        End Property
        
        Public Property zipEntry() As String
            Get
                Return Me.zipEntryField
            End Get
            Set
                Me.zipEntryField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Certificate mixes plain values, flagged values and Nullable values that also carry flags.
    ''' caSigned and masterLabel have no flags, so caSigned is always written and defaults to False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Certificate
        Inherits MetadataWithContent
        
        Private caSignedField As Boolean
        
        Private encryptedWithPlatformEncryptionField As System.Nullable(Of Boolean)
        
        Private encryptedWithPlatformEncryptionFieldSpecified As Boolean
        
        Private expirationDateField As System.Nullable(Of Date)
        
        Private expirationDateFieldSpecified As Boolean
        
        Private keySizeField As Integer
        
        Private keySizeFieldSpecified As Boolean
        
        Private masterLabelField As String
        
        Private privateKeyExportableField As System.Nullable(Of Boolean)
        
        Private privateKeyExportableFieldSpecified As Boolean
        
        Public Property caSigned() As Boolean
            Get
                Return Me.caSignedField
            End Get
            Set
                Me.caSignedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nullable type, IsNullable:=true and a Specified flag together give three outcomes. With
        ''' the flag False the element is omitted. With the flag True and a value, the value is
        ''' written. With the flag True and Nothing, the element is written with xsi:nil set to
        ''' true.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property encryptedWithPlatformEncryption() As System.Nullable(Of Boolean)
            Get
                Return Me.encryptedWithPlatformEncryptionField
            End Get
            Set
                Me.encryptedWithPlatformEncryptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property encryptedWithPlatformEncryptionSpecified() As Boolean
            Get
                Return Me.encryptedWithPlatformEncryptionFieldSpecified
            End Get
            Set
                Me.encryptedWithPlatformEncryptionFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' expirationDate follows the same three-way rule. When present, its value is written as
        ''' XML dateTime text.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property expirationDate() As System.Nullable(Of Date)
            Get
                Return Me.expirationDateField
            End Get
            Set
                Me.expirationDateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property expirationDateSpecified() As Boolean
            Get
                Return Me.expirationDateFieldSpecified
            End Get
            Set
                Me.expirationDateFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' keySize is a plain Integer with a flag, not a Nullable. It can be omitted through
        ''' keySizeSpecified, but unlike the Nullable properties it cannot be written as nil.
        ''' </summary>
        Public Property keySize() As Integer
            Get
                Return Me.keySizeField
            End Get
            Set
                Me.keySizeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property keySizeSpecified() As Boolean
            Get
                Return Me.keySizeFieldSpecified
            End Get
            Set
                Me.keySizeFieldSpecified = value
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
        
        ''' <summary>
        ''' privateKeyExportable uses the same Nullable-plus-flag pattern as
        ''' encryptedWithPlatformEncryption. Setting the flag while leaving the value Nothing
        ''' produces a nil element rather than no element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property privateKeyExportable() As System.Nullable(Of Boolean)
            Get
                Return Me.privateKeyExportableField
            End Get
            Set
                Me.privateKeyExportableField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property privateKeyExportableSpecified() As Boolean
            Get
                Return Me.privateKeyExportableFieldSpecified
            End Get
            Set
                Me.privateKeyExportableFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' ApexTrigger has no apiVersionSpecified, so apiVersion is always written, as 0 when unset.
    ''' packageVersions flattens into repeated elements, and status has no flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ApexTrigger
        Inherits MetadataWithContent
        
        Private apiVersionField As Double
        
        Private packageVersionsField() As PackageVersion
        
        Private statusField As ApexCodeUnitStatus
        
        Public Property apiVersion() As Double
            Get
                Return Me.apiVersionField
            End Get
            Set
                Me.apiVersionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("packageVersions")>  _
        Public Property packageVersions() As PackageVersion()
            Get
                Return Me.packageVersionsField
            End Get
            Set
                Me.packageVersionsField = value
            End Set
        End Property
        
        Public Property status() As ApexCodeUnitStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' ApexPage always writes apiVersion. availableInTouch and confirmationTokenRequired are
    ''' optional Booleans that appear only when their own Specified flags are True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ApexPage
        Inherits MetadataWithContent
        
        Private apiVersionField As Double
        
        Private availableInTouchField As Boolean
        
        Private availableInTouchFieldSpecified As Boolean
        
        Private confirmationTokenRequiredField As Boolean
        
        Private confirmationTokenRequiredFieldSpecified As Boolean
        
        Private descriptionField As String
        
        Private labelField As String
        
        Private packageVersionsField() As PackageVersion
        
        Public Property apiVersion() As Double
            Get
                Return Me.apiVersionField
            End Get
            Set
                Me.apiVersionField = value
            End Set
        End Property
        
        Public Property availableInTouch() As Boolean
            Get
                Return Me.availableInTouchField
            End Get
            Set
                Me.availableInTouchField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This flag decides whether availableInTouch appears in the XML at all. It is set
        ''' automatically when the element is read and must be set by hand when building a page in
        ''' code.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property availableInTouchSpecified() As Boolean
            Get
                Return Me.availableInTouchFieldSpecified
            End Get
            Set
                Me.availableInTouchFieldSpecified = value
            End Set
        End Property
        
        Public Property confirmationTokenRequired() As Boolean
            Get
                Return Me.confirmationTokenRequiredField
            End Get
            Set
                Me.confirmationTokenRequiredField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property confirmationTokenRequiredSpecified() As Boolean
            Get
                Return Me.confirmationTokenRequiredFieldSpecified
            End Get
            Set
                Me.confirmationTokenRequiredFieldSpecified = value
            End Set
        End Property
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("packageVersions")>  _
        Public Property packageVersions() As PackageVersion()
            Get
                Return Me.packageVersionsField
            End Get
            Set
                Me.packageVersionsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' ApexComponent, unlike ApexPage, ApexTrigger and ApexClass, makes apiVersion optional through
    ''' apiVersionSpecified. Copying an apiVersion between these types must therefore also handle
    ''' the flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ApexComponent
        Inherits MetadataWithContent
        
        Private apiVersionField As Double
        
        Private apiVersionFieldSpecified As Boolean
        
        Private descriptionField As String
        
        Private labelField As String
        
        Private packageVersionsField() As PackageVersion
        
        Public Property apiVersion() As Double
            Get
                Return Me.apiVersionField
            End Get
            Set
                Me.apiVersionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property apiVersionSpecified() As Boolean
            Get
                Return Me.apiVersionFieldSpecified
            End Get
            Set
                Me.apiVersionFieldSpecified = value
            End Set
        End Property
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("packageVersions")>  _
        Public Property packageVersions() As PackageVersion()
            Get
                Return Me.packageVersionsField
            End Get
            Set
                Me.packageVersionsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' ApexClass has the same shape as ApexTrigger: apiVersion is always written, packageVersions
    ''' flattens into repeated elements, and status has no flag. A change made to one of the two
    ''' classes does not carry over to the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ApexClass
        Inherits MetadataWithContent
        
        Private apiVersionField As Double
        
        Private packageVersionsField() As PackageVersion
        
        Private statusField As ApexCodeUnitStatus
        
        Public Property apiVersion() As Double
            Get
                Return Me.apiVersionField
            End Get
            Set
                Me.apiVersionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("packageVersions")>  _
        Public Property packageVersions() As PackageVersion()
            Get
                Return Me.packageVersionsField
            End Get
            Set
                Me.packageVersionsField = value
            End Set
        End Property
        
        Public Property status() As ApexCodeUnitStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
    End Class
    
End Namespace
