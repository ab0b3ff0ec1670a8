' Defines plain data classes that XmlSerializer writes to XML, and reads back from it, in the
' namespace named on each XmlType attribute: profile login hours, address ranges, page, tab,
' record-type and permission entries, product, post-template, portal, cache-partition and person
' settings, and permission sets with their child entries. No class has logic of its own. Each
' property only reads or replaces its private backing field, so every behaviour comes from the
' serialization attributes. Container classes such as PermissionSet, PermissionSetGroup,
' PostTemplate and PlatformCachePartition hold arrays that the serializer writes as repeated
' sibling elements. Optional value members are paired with an ignored Specified flag that must be
' set before the value is written, and classes inheriting Metadata also carry that base type's
' members in their XML.
Namespace SalesforceMetaData_39
    
    ''' <summary>
    ''' Holds a start string and an end string for each of the seven weekdays. Serializable lets
    ''' field-copying serializers also copy the private backing fields. DebuggerStepThrough makes
    ''' the debugger step over these accessors, and DesignerCategory("code") makes Visual Studio
    ''' open the class in the code editor. XmlType qualifies the elements written for the members
    ''' with the namespace given there, and every class in this file shares that namespace. The same
    ''' attribute set is used on each class below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ProfileLoginHours
        
        ''' <summary>
        ''' Each time is kept as raw text. Nothing parses it as a time or checks that a day's start
        ''' precedes its end. A time left as Nothing is omitted from the XML, while any assigned
        ''' value, valid or not, is written as given.
        ''' </summary>
        Private fridayEndField As String
        
        Private fridayStartField As String
        
        Private mondayEndField As String
        
        Private mondayStartField As String
        
        Private saturdayEndField As String
        
        Private saturdayStartField As String
        
        Private sundayEndField As String
        
        Private sundayStartField As String
        
        Private thursdayEndField As String
        
        Private thursdayStartField As String
        
        Private tuesdayEndField As String
        
        Private tuesdayStartField As String
        
        Private wednesdayEndField As String
        
        Private wednesdayStartField As String
        
        ''' <summary>
        ''' Like every accessor in this file, the getter and setter only read or replace the backing
        ''' field, so there is no validation, normalization or change notification to rely on.
        ''' </summary>
        Public Property fridayEnd() As String
            Get
                Return Me.fridayEndField
            End Get
            Set
                Me.fridayEndField = value
            End Set
        End Property
        
        Public Property fridayStart() As String
            Get
                Return Me.fridayStartField
            End Get
            Set
                Me.fridayStartField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A day's start and end are independent. Setting mondayStart and leaving mondayEnd as
        ''' Nothing writes a mondayStart element with no mondayEnd beside it.
        ''' </summary>
        Public Property mondayEnd() As String
            Get
                Return Me.mondayEndField
            End Get
            Set
                Me.mondayEndField = value
            End Set
        End Property
        
        Public Property mondayStart() As String
            Get
                Return Me.mondayStartField
            End Get
            Set
                Me.mondayStartField = value
            End Set
        End Property
        
        Public Property saturdayEnd() As String
            Get
                Return Me.saturdayEndField
            End Get
            Set
                Me.saturdayEndField = value
            End Set
        End Property
        
        Public Property saturdayStart() As String
            Get
                Return Me.saturdayStartField
            End Get
            Set
                Me.saturdayStartField = value
            End Set
        End Property
        
        Public Property sundayEnd() As String
            Get
                Return Me.sundayEndField
            End Get
            Set
                Me.sundayEndField = value
            End Set
        End Property
        
        Public Property sundayStart() As String
            Get
                Return Me.sundayStartField
            End Get
            Set
                Me.sundayStartField = value
            End Set
        End Property
        
        Public Property thursdayEnd() As String
            Get
                Return Me.thursdayEndField
            End Get
            Set
                Me.thursdayEndField = value
            End Set
        End Property
        
        Public Property thursdayStart() As String
            Get
                Return Me.thursdayStartField
            End Get
            Set
                Me.thursdayStartField = value
            End Set
        End Property
        
        Public Property tuesdayEnd() As String
            Get
                Return Me.tuesdayEndField
            End Get
            Set
                Me.tuesdayEndField = value
            End Set
        End Property
        
        Public Property tuesdayStart() As String
            Get
                Return Me.tuesdayStartField
            End Get
            Set
                Me.tuesdayStartField = value
            End Set
        End Property
        
        Public Property wednesdayEnd() As String
            Get
                Return Me.wednesdayEndField
            End Get
            Set
                Me.wednesdayEndField = value
            End Set
        End Property
        
        Public Property wednesdayStart() As String
            Get
                Return Me.wednesdayStartField
            End Get
            Set
                Me.wednesdayStartField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one address range by a start address, an end address and a free-text description.
    ''' The addresses are stored as text with no parsing and no ordering check, so a start above the
    ''' end, or a malformed address, reaches the XML unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ProfileLoginIpRange
        
        Private descriptionField As String
        
        ''' <summary>
        ''' A range string left as Nothing is dropped from the written element rather than written
        ''' empty, so a range can be sent with only one end present.
        ''' </summary>
        Private endAddressField As String
        
        Private startAddressField As String
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property endAddress() As String
            Get
                Return Me.endAddressField
            End Get
            Set
                Me.endAddressField = value
            End Set
        End Property
        
        Public Property startAddress() As String
            Get
                Return Me.startAddressField
            End Get
            Set
                Me.startAddressField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a page name with an enabled flag. Because enabled is a plain Boolean with no Specified
    ''' partner, it is written every time, so an entry whose flag was never assigned serializes as
    ''' False rather than being left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ProfileApexPageAccess
        
        Private apexPageField As String
        
        ''' <summary>
        ''' When the enabled element is absent on read, this field keeps its default of False.
        ''' </summary>
        Private enabledField As Boolean
        
        Public Property apexPage() As String
            Get
                Return Me.apexPageField
            End Get
            Set
                Me.apexPageField = value
            End Set
        End Property
        
        Public Property enabled() As Boolean
            Get
                Return Me.enabledField
            End Get
            Set
                Me.enabledField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes an action override by action name, content, form factor, page-or-object type,
    ''' record type and override type. XmlInclude registers AppProfileActionOverride with the
    ''' serializer, so a subclass instance placed where this type is expected is written with an
    ''' xsi:type attribute naming the subclass and is read back as the subclass. Without that
    ''' registration, serializing such an instance raises an InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AppProfileActionOverride))>  _
    Public Class ProfileActionOverride
        
        Private actionNameField As String
        
        Private contentField As String
        
        ''' <summary>
        ''' formFactor and type are enum values with no Specified flag, so both are always written.
        ''' An unassigned one holds the enum's zero value, and the write succeeds only if that value
        ''' maps to a named member.
        ''' </summary>
        Private formFactorField As FormFactor
        
        Private pageOrSobjectTypeField As String
        
        Private recordTypeField As String
        
        Private typeField As ActionOverrideType
        
        Public Property actionName() As String
            Get
                Return Me.actionNameField
            End Get
            Set
                Me.actionNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' content and the other string members are written only when not Nothing. Nothing here
        ''' checks them against actionName or against each other.
        ''' </summary>
        Public Property content() As String
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
        
        Public Property formFactor() As FormFactor
            Get
                Return Me.formFactorField
            End Get
            Set
                Me.formFactorField = value
            End Set
        End Property
        
        Public Property pageOrSobjectType() As String
            Get
                Return Me.pageOrSobjectTypeField
            End Get
            Set
                Me.pageOrSobjectTypeField = value
            End Set
        End Property
        
        Public Property recordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no XmlElement attribute, the element name is the property name. Renaming type, or
        ''' any other property in this file, therefore changes the XML it reads and writes.
        ''' </summary>
        Public Property type() As ActionOverrideType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds a profile name to the inherited override members. The serializer writes the base
    ''' members first and profile after them. This type is only accepted in a ProfileActionOverride
    ''' slot because of the XmlInclude on the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AppProfileActionOverride
        Inherits ProfileActionOverride
        
        ''' <summary>
        ''' profile left as Nothing is omitted, which leaves an instance whose XML differs from the
        ''' base type's only in its xsi:type attribute.
        ''' </summary>
        Private profileField As String
        
        Public Property profile() As String
            Get
                Return Me.profileField
            End Get
            Set
                Me.profileField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Links a record type name to default, visible and personAccountDefault flags. Only
    ''' personAccountDefault is optional. default and visible are always written, False when unset,
    ''' while personAccountDefault is written only when personAccountDefaultSpecified is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ProfileRecordTypeVisibility
        
        Private defaultField As Boolean
        
        Private personAccountDefaultField As Boolean
        
        ''' <summary>
        ''' Backs the personAccountDefaultSpecified property. The serializer matches that public
        ''' property by name, the member name plus Specified, not this field, and sets it to True
        ''' when it reads the element.
        ''' </summary>
        Private personAccountDefaultFieldSpecified As Boolean
        
        Private recordTypeField As String
        
        Private visibleField As Boolean
        
        ''' <summary>
        ''' The brackets escape the Visual Basic keyword Default so it can be a property name. The
        ''' element is still named default.
        ''' </summary>
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set
                Me.defaultField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Worked case: setting personAccountDefault to True while personAccountDefaultSpecified
        ''' stays False writes no personAccountDefault element at all. Both must be set for the
        ''' value to be sent.
        ''' </summary>
        Public Property personAccountDefault() As Boolean
            Get
                Return Me.personAccountDefaultField
            End Get
            Set
                Me.personAccountDefaultField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. It only decides whether personAccountDefault
        ''' is written, and after a read it reports whether that element was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property personAccountDefaultSpecified() As Boolean
            Get
                Return Me.personAccountDefaultFieldSpecified
            End Get
            Set
                Me.personAccountDefaultFieldSpecified = value
            End Set
        End Property
        
        Public Property recordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' visible is always written. A receiver therefore cannot tell an entry that was meant to
        ''' be hidden from one whose flag was simply never assigned.
        ''' </summary>
        Public Property visible() As Boolean
            Get
                Return Me.visibleField
            End Get
            Set
                Me.visibleField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a tab name with a TabVisibility value. The visibility is a value type without a
    ''' Specified flag, so it is always written, and an entry built without assigning it carries the
    ''' enum's zero value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ProfileTabVisibility
        
        Private tabField As String
        
        Private visibilityField As TabVisibility
        
        ''' <summary>
        ''' The tab name is plain text. A Nothing name is omitted, leaving an element that holds
        ''' only the visibility.
        ''' </summary>
        Public Property tab() As String
            Get
                Return Me.tabField
            End Get
            Set
                Me.tabField = value
            End Set
        End Property
        
        Public Property visibility() As TabVisibility
            Get
                Return Me.visibilityField
            End Get
            Set
                Me.visibilityField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a permission name with an enabled flag. The flag is always written, and a Nothing name
    ''' is simply omitted, so an entry can be written that holds only enabled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ProfileUserPermission
        
        Private enabledField As Boolean
        
        Private nameField As String
        
        Public Property enabled() As Boolean
            Get
                Return Me.enabledField
            End Get
            Set
                Me.enabledField = value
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
    ''' Carries three optional Boolean settings, each paired with an ignored Specified flag, on top
    ''' of the members of the inherited Metadata type. A fresh instance writes none of the three,
    ''' because every Specified flag starts False. Each setting appears only after its own flag is
    ''' set to True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ProductSettings
        Inherits Metadata
        
        ''' <summary>
        ''' Each setting uses two fields: the value and its Specified flag. Both start False, and
        ''' neither setter touches the other field.
        ''' </summary>
        Private enableCascadeActivateToRelatedPricesField As Boolean
        
        Private enableCascadeActivateToRelatedPricesFieldSpecified As Boolean
        
        Private enableQuantityScheduleField As Boolean
        
        Private enableQuantityScheduleFieldSpecified As Boolean
        
        Private enableRevenueScheduleField As Boolean
        
        Private enableRevenueScheduleFieldSpecified As Boolean
        
        ''' <summary>
        ''' To send this setting as an explicit False, set the value to False and its Specified flag
        ''' to True. Leaving the flag False sends nothing, which the receiver sees as absent rather
        ''' than as False.
        ''' </summary>
        Public Property enableCascadeActivateToRelatedPrices() As Boolean
            Get
                Return Me.enableCascadeActivateToRelatedPricesField
            End Get
            Set
                Me.enableCascadeActivateToRelatedPricesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' On read the serializer sets this to True when the element is present. After
        ''' deserialization, a False value with this flag also False means the element was missing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableCascadeActivateToRelatedPricesSpecified() As Boolean
            Get
                Return Me.enableCascadeActivateToRelatedPricesFieldSpecified
            End Get
            Set
                Me.enableCascadeActivateToRelatedPricesFieldSpecified = value
            End Set
        End Property
        
        Public Property enableQuantitySchedule() As Boolean
            Get
                Return Me.enableQuantityScheduleField
            End Get
            Set
                Me.enableQuantityScheduleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gates enableQuantitySchedule only. Setting enableRevenueScheduleSpecified does not make
        ''' this setting appear.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableQuantityScheduleSpecified() As Boolean
            Get
                Return Me.enableQuantityScheduleFieldSpecified
            End Get
            Set
                Me.enableQuantityScheduleFieldSpecified = value
            End Set
        End Property
        
        Public Property enableRevenueSchedule() As Boolean
            Get
                Return Me.enableRevenueScheduleField
            End Get
            Set
                Me.enableRevenueScheduleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gates enableRevenueSchedule in the same way. Each Specified flag pairs with exactly one
        ''' setting by name.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableRevenueScheduleSpecified() As Boolean
            Get
                Return Me.enableRevenueScheduleFieldSpecified
            End Get
            Set
                Me.enableRevenueScheduleFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds a label, a description, an optional default flag and a list of field names. The names
    ''' array is written as one fields element per item with no enclosing wrapper. default is
    ''' written only when defaultSpecified is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PostTemplate
        Inherits Metadata
        
        Private defaultField As Boolean
        
        Private defaultFieldSpecified As Boolean
        
        Private descriptionField As String
        
        ''' <summary>
        ''' A new instance holds Nothing here until the array is assigned, so code that walks fields
        ''' must test for Nothing first. A Nothing array writes no fields elements.
        ''' </summary>
        Private fieldsField() As String
        
        Private labelField As String
        
        ''' <summary>
        ''' Bracketed because Default is a Visual Basic keyword. The element is still named default,
        ''' and its gate is the unbracketed defaultSpecified.
        ''' </summary>
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set
                Me.defaultField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set
                Me.defaultFieldSpecified = value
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
        
        ''' <summary>
        ''' Naming the element with XmlElement flattens the array. A two-item array writes two
        ''' sibling fields elements directly inside the template element, and a read gathers every
        ''' such sibling back into one array.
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
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries a portal's configuration: its active flag and type, administrator, language, sender
    ''' details, document and template references, URLs and self-registration defaults. Four members
    ''' are optional and gated by Specified flags. active and type are always written, and each
    ''' string is written only when it is not Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Portal
        Inherits Metadata
        
        ''' <summary>
        ''' active has no Specified partner. It is written on every serialization and reads as False
        ''' when the element is absent.
        ''' </summary>
        Private activeField As Boolean
        
        ''' <summary>
        ''' The administrator, document and template strings are stored as given. Nothing here
        ''' checks that they refer to anything, or that related ones, such as the self-registration
        ''' settings, are filled in together.
        ''' </summary>
        Private adminField As String
        
        Private defaultLanguageField As String
        
        Private descriptionField As String
        
        Private emailSenderAddressField As String
        
        Private emailSenderNameField As String
        
        Private enableSelfCloseCaseField As Boolean
        
        Private enableSelfCloseCaseFieldSpecified As Boolean
        
        Private footerDocumentField As String
        
        Private forgotPassTemplateField As String
        
        Private headerDocumentField As String
        
        Private isSelfRegistrationActivatedField As Boolean
        
        Private isSelfRegistrationActivatedFieldSpecified As Boolean
        
        Private loginHeaderDocumentField As String
        
        Private logoDocumentField As String
        
        ''' <summary>
        ''' logoutUrl and selfRegNewUserUrl are plain strings. Any text, well-formed or not, is
        ''' written unchanged.
        ''' </summary>
        Private logoutUrlField As String
        
        Private newCommentTemplateField As String
        
        Private newPassTemplateField As String
        
        Private newUserTemplateField As String
        
        Private ownerNotifyTemplateField As String
        
        Private selfRegNewUserUrlField As String
        
        Private selfRegUserDefaultProfileField As String
        
        ''' <summary>
        ''' An enum made optional by its Specified flag. Unlike type, which is always written, the
        ''' default role appears only when selfRegUserDefaultRoleSpecified is True, so its zero
        ''' default is never sent by accident.
        ''' </summary>
        Private selfRegUserDefaultRoleField As PortalRoles
        
        Private selfRegUserDefaultRoleFieldSpecified As Boolean
        
        Private selfRegUserTemplateField As String
        
        Private showActionConfirmationField As Boolean
        
        Private showActionConfirmationFieldSpecified As Boolean
        
        Private stylesheetDocumentField As String
        
        ''' <summary>
        ''' type is always written, so an instance whose type was never assigned sends the
        ''' PortalType zero value.
        ''' </summary>
        Private typeField As PortalType
        
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        Public Property admin() As String
            Get
                Return Me.adminField
            End Get
            Set
                Me.adminField = value
            End Set
        End Property
        
        Public Property defaultLanguage() As String
            Get
                Return Me.defaultLanguageField
            End Get
            Set
                Me.defaultLanguageField = value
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
        
        Public Property emailSenderAddress() As String
            Get
                Return Me.emailSenderAddressField
            End Get
            Set
                Me.emailSenderAddressField = value
            End Set
        End Property
        
        Public Property emailSenderName() As String
            Get
                Return Me.emailSenderNameField
            End Get
            Set
                Me.emailSenderNameField = value
            End Set
        End Property
        
        Public Property enableSelfCloseCase() As Boolean
            Get
                Return Me.enableSelfCloseCaseField
            End Get
            Set
                Me.enableSelfCloseCaseField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableSelfCloseCaseSpecified() As Boolean
            Get
                Return Me.enableSelfCloseCaseFieldSpecified
            End Get
            Set
                Me.enableSelfCloseCaseFieldSpecified = value
            End Set
        End Property
        
        Public Property footerDocument() As String
            Get
                Return Me.footerDocumentField
            End Get
            Set
                Me.footerDocumentField = value
            End Set
        End Property
        
        Public Property forgotPassTemplate() As String
            Get
                Return Me.forgotPassTemplateField
            End Get
            Set
                Me.forgotPassTemplateField = value
            End Set
        End Property
        
        Public Property headerDocument() As String
            Get
                Return Me.headerDocumentField
            End Get
            Set
                Me.headerDocumentField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting isSelfRegistrationActivated to True does not by itself write it. The matching
        ''' Specified flag below must also be True.
        ''' </summary>
        Public Property isSelfRegistrationActivated() As Boolean
            Get
                Return Me.isSelfRegistrationActivatedField
            End Get
            Set
                Me.isSelfRegistrationActivatedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isSelfRegistrationActivatedSpecified() As Boolean
            Get
                Return Me.isSelfRegistrationActivatedFieldSpecified
            End Get
            Set
                Me.isSelfRegistrationActivatedFieldSpecified = value
            End Set
        End Property
        
        Public Property loginHeaderDocument() As String
            Get
                Return Me.loginHeaderDocumentField
            End Get
            Set
                Me.loginHeaderDocumentField = value
            End Set
        End Property
        
        Public Property logoDocument() As String
            Get
                Return Me.logoDocumentField
            End Get
            Set
                Me.logoDocumentField = value
            End Set
        End Property
        
        Public Property logoutUrl() As String
            Get
                Return Me.logoutUrlField
            End Get
            Set
                Me.logoutUrlField = value
            End Set
        End Property
        
        Public Property newCommentTemplate() As String
            Get
                Return Me.newCommentTemplateField
            End Get
            Set
                Me.newCommentTemplateField = value
            End Set
        End Property
        
        Public Property newPassTemplate() As String
            Get
                Return Me.newPassTemplateField
            End Get
            Set
                Me.newPassTemplateField = value
            End Set
        End Property
        
        Public Property newUserTemplate() As String
            Get
                Return Me.newUserTemplateField
            End Get
            Set
                Me.newUserTemplateField = value
            End Set
        End Property
        
        Public Property ownerNotifyTemplate() As String
            Get
                Return Me.ownerNotifyTemplateField
            End Get
            Set
                Me.ownerNotifyTemplateField = value
            End Set
        End Property
        
        Public Property selfRegNewUserUrl() As String
            Get
                Return Me.selfRegNewUserUrlField
            End Get
            Set
                Me.selfRegNewUserUrlField = value
            End Set
        End Property
        
        Public Property selfRegUserDefaultProfile() As String
            Get
                Return Me.selfRegUserDefaultProfileField
            End Get
            Set
                Me.selfRegUserDefaultProfileField = value
            End Set
        End Property
        
        Public Property selfRegUserDefaultRole() As PortalRoles
            Get
                Return Me.selfRegUserDefaultRoleField
            End Get
            Set
                Me.selfRegUserDefaultRoleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gate for selfRegUserDefaultRole. Assigning a role does not set this flag, and clearing
        ''' the flag drops the role from the XML without resetting the stored value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property selfRegUserDefaultRoleSpecified() As Boolean
            Get
                Return Me.selfRegUserDefaultRoleFieldSpecified
            End Get
            Set
                Me.selfRegUserDefaultRoleFieldSpecified = value
            End Set
        End Property
        
        Public Property selfRegUserTemplate() As String
            Get
                Return Me.selfRegUserTemplateField
            End Get
            Set
                Me.selfRegUserTemplateField = value
            End Set
        End Property
        
        Public Property showActionConfirmation() As Boolean
            Get
                Return Me.showActionConfirmationField
            End Get
            Set
                Me.showActionConfirmationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showActionConfirmationSpecified() As Boolean
            Get
                Return Me.showActionConfirmationFieldSpecified
            End Get
            Set
                Me.showActionConfirmationFieldSpecified = value
            End Set
        End Property
        
        Public Property stylesheetDocument() As String
            Get
                Return Me.stylesheetDocumentField
            End Get
            Set
                Me.stylesheetDocumentField = value
            End Set
        End Property
        
        Public Property type() As PortalType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a cache partition with a label, a description, a default flag and a list of
    ''' per-type capacity entries. The entries are flattened into repeated
    ''' platformCachePartitionTypes elements, each written as a PlatformCachePartitionType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PlatformCachePartition
        Inherits Metadata
        
        Private descriptionField As String
        
        ''' <summary>
        ''' isDefaultPartition is always written, False unless assigned. Nothing here stops several
        ''' partitions from each being marked True.
        ''' </summary>
        Private isDefaultPartitionField As Boolean
        
        Private masterLabelField As String
        
        ''' <summary>
        ''' Holds Nothing until assigned. A Nothing or empty array writes no
        ''' platformCachePartitionTypes elements, and nothing checks for two entries with the same
        ''' cache type.
        ''' </summary>
        Private platformCachePartitionTypesField() As PlatformCachePartitionType
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property isDefaultPartition() As Boolean
            Get
                Return Me.isDefaultPartitionField
            End Get
            Set
                Me.isDefaultPartitionField = value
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
        
        <System.Xml.Serialization.XmlElementAttribute("platformCachePartitionTypes")>  _
        Public Property platformCachePartitionTypes() As PlatformCachePartitionType()
            Get
                Return Me.platformCachePartitionTypesField
            End Get
            Set
                Me.platformCachePartitionTypesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds three integer capacities for one cache type. All four members are value types without
    ''' Specified flags, so every one is written. An entry built with only allocatedCapacity set to
    ''' 5 still writes allocatedPurchasedCapacity and allocatedTrialCapacity as 0, and writes the
    ''' cache type as its zero value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PlatformCachePartitionType
        
        ''' <summary>
        ''' The capacities are independent Integers. Nothing checks their sign, an upper limit or
        ''' any sum among them, so a negative value is written as is.
        ''' </summary>
        Private allocatedCapacityField As Integer
        
        Private allocatedPurchasedCapacityField As Integer
        
        Private allocatedTrialCapacityField As Integer
        
        Private cacheTypeField As PlatformCacheType
        
        Public Property allocatedCapacity() As Integer
            Get
                Return Me.allocatedCapacityField
            End Get
            Set
                Me.allocatedCapacityField = value
            End Set
        End Property
        
        Public Property allocatedPurchasedCapacity() As Integer
            Get
                Return Me.allocatedPurchasedCapacityField
            End Get
            Set
                Me.allocatedPurchasedCapacityField = value
            End Set
        End Property
        
        Public Property allocatedTrialCapacity() As Integer
            Get
                Return Me.allocatedTrialCapacityField
            End Get
            Set
                Me.allocatedTrialCapacityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' cacheType is always written. Leaving it unassigned sends the PlatformCacheType zero
        ''' value, not an absent element.
        ''' </summary>
        Public Property cacheType() As PlatformCacheType
            Get
                Return Me.cacheTypeField
            End Get
            Set
                Me.cacheTypeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries one Boolean setting on top of the Metadata base members. The setting has no
    ''' Specified flag, so it is always written, False unless assigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PersonalJourneySettings
        Inherits Metadata
        
        Private enableExactTargetForSalesforceAppsField As Boolean
        
        Public Property enableExactTargetForSalesforceApps() As Boolean
            Get
                Return Me.enableExactTargetForSalesforceAppsField
            End Get
            Set
                Me.enableExactTargetForSalesforceAppsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One always-written Boolean on top of the Metadata base members. An instance read from XML
    ''' that lacks the element keeps False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PersonListSettings
        Inherits Metadata
        
        Private enablePersonListField As Boolean
        
        Public Property enablePersonList() As Boolean
            Get
                Return Me.enablePersonListField
            End Get
            Set
                Me.enablePersonListField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Names a group by label and description and lists its member permission sets by name.
    ''' isCalculatingChanges is written only when its Specified flag is True, and the names array
    ''' becomes repeated permissionSets elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PermissionSetGroup
        Inherits Metadata
        
        Private descriptionField As String
        
        Private isCalculatingChangesField As Boolean
        
        Private isCalculatingChangesFieldSpecified As Boolean
        
        Private labelField As String
        
        ''' <summary>
        ''' Holds names only, not PermissionSet objects. Nothing checks that the names match any
        ''' PermissionSet, and duplicates are written as repeated elements.
        ''' </summary>
        Private permissionSetsField() As String
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning this value without also setting isCalculatingChangesSpecified to True leaves
        ''' it out of the XML.
        ''' </summary>
        Public Property isCalculatingChanges() As Boolean
            Get
                Return Me.isCalculatingChangesField
            End Get
            Set
                Me.isCalculatingChangesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isCalculatingChangesSpecified() As Boolean
            Get
                Return Me.isCalculatingChangesFieldSpecified
            End Get
            Set
                Me.isCalculatingChangesFieldSpecified = value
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
        
        <System.Xml.Serialization.XmlElementAttribute("permissionSets")>  _
        Public Property permissionSets() As String()
            Get
                Return Me.permissionSetsField
            End Get
            Set
                Me.permissionSetsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Aggregates a permission set: label, description, license, an optional hasActivationRequired
    ''' flag and ten arrays of child entries. Each array is flattened into repeated elements named
    ''' after its property. Arrays have a fixed length, so adding an entry means assigning a new,
    ''' longer array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PermissionSet
        Inherits Metadata
        
        ''' <summary>
        ''' Every array field is Nothing on a new instance. The serializer skips Nothing arrays, so
        ''' a set with no entries of one kind simply omits those elements, and code reading the
        ''' arrays must test for Nothing.
        ''' </summary>
        Private applicationVisibilitiesField() As PermissionSetApplicationVisibility
        
        Private classAccessesField() As PermissionSetApexClassAccess
        
        Private customPermissionsField() As PermissionSetCustomPermissions
        
        Private descriptionField As String
        
        Private externalDataSourceAccessesField() As PermissionSetExternalDataSourceAccess
        
        Private fieldPermissionsField() As PermissionSetFieldPermissions
        
        ''' <summary>
        ''' hasActivationRequired and its Specified flag follow the same two-field pattern as the
        ''' settings classes above.
        ''' </summary>
        Private hasActivationRequiredField As Boolean
        
        Private hasActivationRequiredFieldSpecified As Boolean
        
        Private labelField As String
        
        Private licenseField As String
        
        Private objectPermissionsField() As PermissionSetObjectPermissions
        
        Private pageAccessesField() As PermissionSetApexPageAccess
        
        Private recordTypeVisibilitiesField() As PermissionSetRecordTypeVisibility
        
        Private tabSettingsField() As PermissionSetTabSetting
        
        Private userPermissionsField() As PermissionSetUserPermission
        
        ''' <summary>
        ''' The attribute names the repeated element. With it, a three-entry array writes three
        ''' applicationVisibilities siblings with no wrapper. Without it, the serializer would write
        ''' one applicationVisibilities element that wraps children named after the item type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("applicationVisibilities")>  _
        Public Property applicationVisibilities() As PermissionSetApplicationVisibility()
            Get
                Return Me.applicationVisibilitiesField
            End Get
            Set
                Me.applicationVisibilitiesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("classAccesses")>  _
        Public Property classAccesses() As PermissionSetApexClassAccess()
            Get
                Return Me.classAccessesField
            End Get
            Set
                Me.classAccessesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("customPermissions")>  _
        Public Property customPermissions() As PermissionSetCustomPermissions()
            Get
                Return Me.customPermissionsField
            End Get
            Set
                Me.customPermissionsField = value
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
        
        <System.Xml.Serialization.XmlElementAttribute("externalDataSourceAccesses")>  _
        Public Property externalDataSourceAccesses() As PermissionSetExternalDataSourceAccess()
            Get
                Return Me.externalDataSourceAccessesField
            End Get
            Set
                Me.externalDataSourceAccessesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each entry is a PermissionSetFieldPermissions, whose readable flag is optional while
        ''' editable is always written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fieldPermissions")>  _
        Public Property fieldPermissions() As PermissionSetFieldPermissions()
            Get
                Return Me.fieldPermissionsField
            End Get
            Set
                Me.fieldPermissionsField = value
            End Set
        End Property
        
        Public Property hasActivationRequired() As Boolean
            Get
                Return Me.hasActivationRequiredField
            End Get
            Set
                Me.hasActivationRequiredField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gate for hasActivationRequired. It is set to True by the serializer when that element is
        ''' read, and it is never set by the value's own setter.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property hasActivationRequiredSpecified() As Boolean
            Get
                Return Me.hasActivationRequiredFieldSpecified
            End Get
            Set
                Me.hasActivationRequiredFieldSpecified = value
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
        
        ''' <summary>
        ''' license is written only when not Nothing. Nothing here checks it against the permissions
        ''' the arrays grant.
        ''' </summary>
        Public Property license() As String
            Get
                Return Me.licenseField
            End Get
            Set
                Me.licenseField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("objectPermissions")>  _
        Public Property objectPermissions() As PermissionSetObjectPermissions()
            Get
                Return Me.objectPermissionsField
            End Get
            Set
                Me.objectPermissionsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("pageAccesses")>  _
        Public Property pageAccesses() As PermissionSetApexPageAccess()
            Get
                Return Me.pageAccessesField
            End Get
            Set
                Me.pageAccessesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("recordTypeVisibilities")>  _
        Public Property recordTypeVisibilities() As PermissionSetRecordTypeVisibility()
            Get
                Return Me.recordTypeVisibilitiesField
            End Get
            Set
                Me.recordTypeVisibilitiesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("tabSettings")>  _
        Public Property tabSettings() As PermissionSetTabSetting()
            Get
                Return Me.tabSettingsField
            End Get
            Set
                Me.tabSettingsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("userPermissions")>  _
        Public Property userPermissions() As PermissionSetUserPermission()
            Get
                Return Me.userPermissionsField
            End Get
            Set
                Me.userPermissionsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One application name with a visible flag that is always written, False unless assigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PermissionSetApplicationVisibility
        
        Private applicationField As String
        
        Private visibleField As Boolean
        
        Public Property application() As String
            Get
                Return Me.applicationField
            End Get
            Set
                Me.applicationField = value
            End Set
        End Property
        
        Public Property visible() As Boolean
            Get
                Return Me.visibleField
            End Get
            Set
                Me.visibleField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a class name with an enabled flag. As with the page access entry, the flag is always
    ''' written and the name is omitted when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PermissionSetApexClassAccess
        
        Private apexClassField As String
        
        Private enabledField As Boolean
        
        Public Property apexClass() As String
            Get
                Return Me.apexClassField
            End Get
            Set
                Me.apexClassField = value
            End Set
        End Property
        
        Public Property enabled() As Boolean
            Get
                Return Me.enabledField
            End Get
            Set
                Me.enabledField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a custom permission name with an always-written enabled flag. The containing
    ''' PermissionSet holds these as a flat array of repeated customPermissions elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PermissionSetCustomPermissions
        
        Private enabledField As Boolean
        
        Private nameField As String
        
        Public Property enabled() As Boolean
            Get
                Return Me.enabledField
            End Get
            Set
                Me.enabledField = value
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
    ''' Pairs an external data source name with an always-written enabled flag. The order of the two
    ''' elements follows the serializer's member order, not the order in which the values were
    ''' assigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PermissionSetExternalDataSourceAccess
        
        Private enabledField As Boolean
        
        Private externalDataSourceField As String
        
        Public Property enabled() As Boolean
            Get
                Return Me.enabledField
            End Get
            Set
                Me.enabledField = value
            End Set
        End Property
        
        Public Property externalDataSource() As String
            Get
                Return Me.externalDataSourceField
            End Get
            Set
                Me.externalDataSourceField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Gives editable and readable flags for one field name. editable is always written, but
    ''' readable is written only when readableSpecified is True. A fresh entry with editable set to
    ''' True therefore writes editable and field but no readable element, and nothing enforces any
    ''' link between the two flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PermissionSetFieldPermissions
        
        Private editableField As Boolean
        
        Private fieldField As String
        
        Private readableField As Boolean
        
        ''' <summary>
        ''' Backs readableSpecified. The serializer sets it to True when a readable element is read,
        ''' which lets callers tell an explicit False from a missing value.
        ''' </summary>
        Private readableFieldSpecified As Boolean
        
        Public Property editable() As Boolean
            Get
                Return Me.editableField
            End Get
            Set
                Me.editableField = value
            End Set
        End Property
        
        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting readable to True alone is not enough to send it; readableSpecified must be True
        ''' as well.
        ''' </summary>
        Public Property readable() As Boolean
            Get
                Return Me.readableField
            End Get
            Set
                Me.readableField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property readableSpecified() As Boolean
            Get
                Return Me.readableFieldSpecified
            End Get
            Set
                Me.readableFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
