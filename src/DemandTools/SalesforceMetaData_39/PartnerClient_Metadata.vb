' Plain data classes that XmlSerializer maps to and from elements in the Salesforce metadata SOAP
' namespace, covering integration hub settings, installed packages, ideas settings, home page
' layouts and components, groups, global value sets, forms and forecasting settings. Each property
' reads or writes exactly one private backing field, with no validation, conversion or side
' effect, so whatever a caller assigns is exactly what gets written. The top-level types inherit
' Metadata, while FormItem and the forecasting helper types are nested values that are reached
' only through a parent's array or object property. An optional value-type member is paired with
' an XmlIgnore'd ...Specified flag that decides whether its element is written at all. String,
' object and array members are simply omitted while they are Nothing.
Imports System.Xml

Namespace SalesforceMetaData_39

    ''' <summary>
    ''' XmlType places this type and its child elements in the metadata namespace, and the
    ''' serializer takes the element names from the property names, so renaming a property silently
    ''' changes the XML it produces or accepts. DebuggerStepThrough makes the debugger step over
    ''' these accessor bodies. Serializable enables formatter-based serialization, which works on
    ''' the private fields rather than the properties, so renaming a backing field matters for that
    ''' path even though XML output only sees property names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class IntegrationHubSettingsType
        Inherits Metadata

        ''' <summary>
        ''' Like every String member in these classes, this starts as Nothing, and XmlSerializer
        ''' omits the element entirely while it stays Nothing instead of writing an empty one;
        ''' assign an empty string if an empty element is required.
        ''' </summary>
        Private canonicalNameField As String

        ''' <summary>
        ''' Typed as String, so the code enforces no length or character set; any text assigned is
        ''' serialized unchanged.
        ''' </summary>
        Private canonicalNameBindingCharField As String

        Private descriptionField As String

        ''' <summary>
        ''' A Boolean defaults to False, and the serializer cannot tell an untouched False from a
        ''' deliberate one, which is why the next field exists.
        ''' </summary>
        Private isEnabledField As Boolean

        ''' <summary>
        ''' Controls output of isEnabled through the XmlSerializer ...Specified convention: while
        ''' False, no isEnabled element is written whatever its value, and on reading, the
        ''' serializer sets it True when the element was present. Example: isEnabled = True with
        ''' this left False produces no element, so the True never reaches the XML.
        ''' </summary>
        Private isEnabledFieldSpecified As Boolean

        Private isProtectedField As Boolean

        ''' <summary>
        ''' Same pairing as isEnabled; isProtected is written only when this flag is True.
        ''' </summary>
        Private isProtectedFieldSpecified As Boolean

        Private masterLabelField As String

        Private setupNamespaceField As String

        Private setupSimpleNameField As String

        ''' <summary>
        ''' Held as free text rather than a Guid, so no format is checked; the XML element name is
        ''' uUID with that exact casing, because XML names are case-sensitive.
        ''' </summary>
        Private uUIDField As String

        ''' <summary>
        ''' The text version and the three integer parts below are stored independently; setting
        ''' version does not update versionMajor, versionMinor or versionBuild, or the other way
        ''' round, so they can disagree.
        ''' </summary>
        Private versionField As String

        ''' <summary>
        ''' Integer parts default to 0, so each one needs its own Specified flag for a reader to
        ''' tell a real 0 from an absent value.
        ''' </summary>
        Private versionBuildField As Integer

        Private versionBuildFieldSpecified As Boolean

        Private versionMajorField As Integer

        ''' <summary>
        ''' Example: versionMajor = 2 and versionMinor = 0 with only versionMajorSpecified set to
        ''' True writes versionMajor 2 and no versionMinor element, so a reader finds no minor part
        ''' at all rather than 0.
        ''' </summary>
        Private versionMajorFieldSpecified As Boolean

        Private versionMinorField As Integer

        Private versionMinorFieldSpecified As Boolean

        Private versionSetUuidField As String

        '''<remarks/>
        Public Property canonicalName() As String
            Get
                ' Returns the stored reference directly; no default is substituted for Nothing, so
                ' callers must handle Nothing themselves.
                Return Me.canonicalNameField
            End Get
            Set(value As String)
                Me.canonicalNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property canonicalNameBindingChar() As String
            Get
                Return Me.canonicalNameBindingCharField
            End Get
            Set(value As String)
                Me.canonicalNameBindingCharField = value
            End Set
        End Property

        '''<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property isEnabled() As Boolean
            Get
                Return Me.isEnabledField
            End Get
            Set(value As Boolean)
                Me.isEnabledField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property isEnabledSpecified() As Boolean
            Get
                ' Reports only the flag and never inspects isEnabled, so it can return False while
                ' isEnabled is True.
                Return Me.isEnabledFieldSpecified
            End Get
            Set(value As Boolean)
                ' Assigning isEnabled never sets this flag, so setting the flag here is the only
                ' way to make isEnabled serialize; the same holds for every ...Specified property
                ' in this file.
                Me.isEnabledFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property isProtected() As Boolean
            Get
                Return Me.isProtectedField
            End Get
            Set(value As Boolean)
                Me.isProtectedField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property isProtectedSpecified() As Boolean
            Get
                Return Me.isProtectedFieldSpecified
            End Get
            Set(value As Boolean)
                Me.isProtectedFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(value As String)
                Me.masterLabelField = value
            End Set
        End Property

        '''<remarks/>
        Public Property setupNamespace() As String
            Get
                Return Me.setupNamespaceField
            End Get
            Set(value As String)
                Me.setupNamespaceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property setupSimpleName() As String
            Get
                Return Me.setupSimpleNameField
            End Get
            Set(value As String)
                Me.setupSimpleNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property uUID() As String
            Get
                Return Me.uUIDField
            End Get
            Set(value As String)
                Me.uUIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property version() As String
            Get
                Return Me.versionField
            End Get
            Set(value As String)
                Me.versionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property versionBuild() As Integer
            Get
                Return Me.versionBuildField
            End Get
            Set(value As Integer)
                Me.versionBuildField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versionBuildSpecified() As Boolean
            Get
                Return Me.versionBuildFieldSpecified
            End Get
            Set(value As Boolean)
                Me.versionBuildFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property versionMajor() As Integer
            Get
                Return Me.versionMajorField
            End Get
            Set(value As Integer)
                Me.versionMajorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versionMajorSpecified() As Boolean
            Get
                Return Me.versionMajorFieldSpecified
            End Get
            Set(value As Boolean)
                Me.versionMajorFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property versionMinor() As Integer
            Get
                Return Me.versionMinorField
            End Get
            Set(value As Integer)
                Me.versionMinorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versionMinorSpecified() As Boolean
            Get
                Return Me.versionMinorFieldSpecified
            End Get
            Set(value As Boolean)
                Me.versionMinorFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property versionSetUuid() As String
            Get
                Return Me.versionSetUuidField
            End Get
            Set(value As String)
                Me.versionSetUuidField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class IntegrationHubSettings
        Inherits Metadata

        ''' <summary>
        ''' Has the same members and mapping as IntegrationHubSettingsType plus setupData and
        ''' setupDefinition; the two classes share no member code, so a change to one mapping must
        ''' be repeated in both.
        ''' </summary>
        Private canonicalNameField As String

        Private canonicalNameBindingCharField As String

        Private descriptionField As String

        Private isEnabledField As Boolean

        ''' <summary>
        ''' Written only while isEnabledSpecified is True, exactly as in IntegrationHubSettingsType.
        ''' </summary>
        Private isEnabledFieldSpecified As Boolean

        Private isProtectedField As Boolean

        Private isProtectedFieldSpecified As Boolean

        Private masterLabelField As String

        ''' <summary>
        ''' Free-form text written as element content; the serializer escapes characters such as
        ''' &lt; and &amp;, so any markup placed here is carried as escaped text, not as child
        ''' elements.
        ''' </summary>
        Private setupDataField As String

        ''' <summary>
        ''' Same handling as setupData: written as escaped text when not Nothing and omitted when
        ''' Nothing.
        ''' </summary>
        Private setupDefinitionField As String

        Private setupNamespaceField As String

        Private setupSimpleNameField As String

        Private uUIDField As String

        Private versionField As String

        Private versionBuildField As Integer

        ''' <summary>
        ''' Like the other version parts, versionBuild stays out of the output until this flag is
        ''' set, even when the value is non-zero.
        ''' </summary>
        Private versionBuildFieldSpecified As Boolean

        Private versionMajorField As Integer

        Private versionMajorFieldSpecified As Boolean

        Private versionMinorField As Integer

        Private versionMinorFieldSpecified As Boolean

        Private versionSetUuidField As String

        '''<remarks/>
        Public Property canonicalName() As String
            Get
                ' Returns the field unchanged; the class keeps no derived or cached state, so the
                ' getters never disagree with what will be serialized.
                Return Me.canonicalNameField
            End Get
            Set(value As String)
                Me.canonicalNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property canonicalNameBindingChar() As String
            Get
                Return Me.canonicalNameBindingCharField
            End Get
            Set(value As String)
                Me.canonicalNameBindingCharField = value
            End Set
        End Property

        '''<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property isEnabled() As Boolean
            Get
                Return Me.isEnabledField
            End Get
            Set(value As Boolean)
                Me.isEnabledField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property isEnabledSpecified() As Boolean
            Get
                Return Me.isEnabledFieldSpecified
            End Get
            Set(value As Boolean)
                Me.isEnabledFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property isProtected() As Boolean
            Get
                Return Me.isProtectedField
            End Get
            Set(value As Boolean)
                Me.isProtectedField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property isProtectedSpecified() As Boolean
            Get
                Return Me.isProtectedFieldSpecified
            End Get
            Set(value As Boolean)
                Me.isProtectedFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(value As String)
                Me.masterLabelField = value
            End Set
        End Property

        '''<remarks/>
        Public Property setupData() As String
            Get
                Return Me.setupDataField
            End Get
            Set(value As String)
                Me.setupDataField = value
            End Set
        End Property

        '''<remarks/>
        Public Property setupDefinition() As String
            Get
                Return Me.setupDefinitionField
            End Get
            Set(value As String)
                Me.setupDefinitionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property setupNamespace() As String
            Get
                Return Me.setupNamespaceField
            End Get
            Set(value As String)
                Me.setupNamespaceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property setupSimpleName() As String
            Get
                Return Me.setupSimpleNameField
            End Get
            Set(value As String)
                Me.setupSimpleNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property uUID() As String
            Get
                Return Me.uUIDField
            End Get
            Set(value As String)
                Me.uUIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property version() As String
            Get
                Return Me.versionField
            End Get
            Set(value As String)
                Me.versionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property versionBuild() As Integer
            Get
                Return Me.versionBuildField
            End Get
            Set(value As Integer)
                Me.versionBuildField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versionBuildSpecified() As Boolean
            Get
                Return Me.versionBuildFieldSpecified
            End Get
            Set(value As Boolean)
                Me.versionBuildFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property versionMajor() As Integer
            Get
                Return Me.versionMajorField
            End Get
            Set(value As Integer)
                Me.versionMajorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versionMajorSpecified() As Boolean
            Get
                Return Me.versionMajorFieldSpecified
            End Get
            Set(value As Boolean)
                Me.versionMajorFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property versionMinor() As Integer
            Get
                Return Me.versionMinorField
            End Get
            Set(value As Integer)
                Me.versionMinorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versionMinorSpecified() As Boolean
            Get
                Return Me.versionMinorFieldSpecified
            End Get
            Set(value As Boolean)
                Me.versionMinorFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property versionSetUuid() As String
            Get
                Return Me.versionSetUuidField
            End Get
            Set(value As String)
                Me.versionSetUuidField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class InstalledPackage
        Inherits Metadata

        ''' <summary>
        ''' activateRSS has no Specified partner, so it is written on every serialization; a new
        ''' instance emits activateRSS false even if the caller never touched it.
        ''' </summary>
        Private activateRSSField As Boolean

        ''' <summary>
        ''' Kept as a plain String and written as element text whenever it is not Nothing; assign
        ''' Nothing before serializing if the output must not contain it.
        ''' </summary>
        Private passwordField As String

        ''' <summary>
        ''' Text only; no version format is parsed or checked.
        ''' </summary>
        Private versionNumberField As String

        '''<remarks/>
        Public Property activateRSS() As Boolean
            Get
                Return Me.activateRSSField
            End Get
            Set(value As Boolean)
                Me.activateRSSField = value
            End Set
        End Property

        '''<remarks/>
        Public Property password() As String
            Get
                ' Returns exactly the string last assigned, with no masking or transformation.
                Return Me.passwordField
            End Get
            Set(value As String)
                Me.passwordField = value
            End Set
        End Property

        '''<remarks/>
        Public Property versionNumber() As String
            Get
                Return Me.versionNumberField
            End Get
            Set(value As String)
                Me.versionNumberField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class IdeasSettings
        Inherits Metadata

        ''' <summary>
        ''' Every member except ideasProfilePage is a value type with a Specified partner, so a
        ''' freshly constructed instance serializes with only ideasProfilePage, and only if it was
        ''' set.
        ''' </summary>
        Private enableChatterProfileField As Boolean

        Private enableChatterProfileFieldSpecified As Boolean

        Private enableIdeaThemesField As Boolean

        Private enableIdeaThemesFieldSpecified As Boolean

        ''' <summary>
        ''' Example: enableIdeas = False with enableIdeasSpecified = True writes enableIdeas false,
        ''' while the same value with the flag left False writes nothing, letting the receiver keep
        ''' its existing setting.
        ''' </summary>
        Private enableIdeasField As Boolean

        Private enableIdeasFieldSpecified As Boolean

        Private enableIdeasReputationField As Boolean

        Private enableIdeasReputationFieldSpecified As Boolean

        ''' <summary>
        ''' A Double with no range check; negative values and NaN are stored and written as given,
        ''' and XmlSerializer formats it with invariant culture, so 7.5 is written as 7.5 even under
        ''' a comma-decimal locale.
        ''' </summary>
        Private halfLifeField As Double

        ''' <summary>
        ''' Example: halfLife = 7.5 with this flag still False writes no halfLife element;
        ''' deserializing a document containing halfLife 7.5 sets both the value and this flag.
        ''' </summary>
        Private halfLifeFieldSpecified As Boolean

        ''' <summary>
        ''' Plain string with no Specified partner; only a Nothing value keeps it out of the XML.
        ''' </summary>
        Private ideasProfilePageField As String

        '''<remarks/>
        Public Property enableChatterProfile() As Boolean
            Get
                Return Me.enableChatterProfileField
            End Get
            Set(value As Boolean)
                Me.enableChatterProfileField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableChatterProfileSpecified() As Boolean
            Get
                Return Me.enableChatterProfileFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableChatterProfileFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property enableIdeaThemes() As Boolean
            Get
                Return Me.enableIdeaThemesField
            End Get
            Set(value As Boolean)
                Me.enableIdeaThemesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableIdeaThemesSpecified() As Boolean
            Get
                Return Me.enableIdeaThemesFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableIdeaThemesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property enableIdeas() As Boolean
            Get
                Return Me.enableIdeasField
            End Get
            Set(value As Boolean)
                Me.enableIdeasField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableIdeasSpecified() As Boolean
            Get
                Return Me.enableIdeasFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableIdeasFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property enableIdeasReputation() As Boolean
            Get
                Return Me.enableIdeasReputationField
            End Get
            Set(value As Boolean)
                Me.enableIdeasReputationField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableIdeasReputationSpecified() As Boolean
            Get
                Return Me.enableIdeasReputationFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableIdeasReputationFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property halfLife() As Double
            Get
                ' Returns the stored Double; when halfLifeSpecified is False after deserialization
                ' this is still 0, not a value read from XML.
                Return Me.halfLifeField
            End Get
            Set(value As Double)
                Me.halfLifeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property halfLifeSpecified() As Boolean
            Get
                Return Me.halfLifeFieldSpecified
            End Get
            Set(value As Boolean)
                Me.halfLifeFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property ideasProfilePage() As String
            Get
                Return Me.ideasProfilePageField
            End Get
            Set(value As String)
                Me.ideasProfilePageField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class HomePageLayout
        Inherits Metadata

        ''' <summary>
        ''' The XmlElement attribute on the property flattens the array: each string becomes its own
        ''' narrowComponents element directly under the layout, with no wrapper. Example: {"a", "b"}
        ''' becomes two sibling narrowComponents elements, in array order.
        ''' </summary>
        Private narrowComponentsField() As String

        ''' <summary>
        ''' Flattened the same way as narrowComponents; the two arrays are independent, and a name
        ''' listed in both is written in both places without any check.
        ''' </summary>
        Private wideComponentsField() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("narrowComponents")>
        Public Property narrowComponents() As String()
            Get
                ' Returns the live array, not a copy, so changing its elements through the
                ' returned reference changes what this object later serializes.
                Return Me.narrowComponentsField
            End Get
            Set(value As String())
                ' Stores the caller's array reference as is; later edits the caller makes to that
                ' array show up here too.
                Me.narrowComponentsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("wideComponents")>
        Public Property wideComponents() As String()
            Get
                Return Me.wideComponentsField
            End Get
            Set(value As String())
                Me.wideComponentsField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class HomePageComponent
        Inherits Metadata

        ''' <summary>
        ''' height, showLabel, showScrollbars and width are optional through Specified flags, but
        ''' pageComponentType has none and is always written, even on a new instance where it holds
        ''' the enum's default value.
        ''' </summary>
        Private bodyField As String

        ''' <summary>
        ''' An Integer with no range check; 0 or a negative height is stored and, once
        ''' heightSpecified is True, written unchanged.
        ''' </summary>
        Private heightField As Integer

        Private heightFieldSpecified As Boolean

        ''' <summary>
        ''' Flattened like the layout arrays: each link is a separate links element directly under
        ''' the component, and Nothing or an empty array writes none.
        ''' </summary>
        Private linksField() As String

        Private pageField As String

        ''' <summary>
        ''' Always serialized because nothing gates it; set it explicitly before writing, otherwise
        ''' the enum's default value goes out.
        ''' </summary>
        Private pageComponentTypeField As PageComponentType

        Private showLabelField As Boolean

        Private showLabelFieldSpecified As Boolean

        Private showScrollbarsField As Boolean

        Private showScrollbarsFieldSpecified As Boolean

        ''' <summary>
        ''' The enum value is written only while widthFieldSpecified is True; assigning width alone
        ''' does not make it appear.
        ''' </summary>
        Private widthField As PageComponentWidth

        Private widthFieldSpecified As Boolean

        '''<remarks/>
        Public Property body() As String
            Get
                Return Me.bodyField
            End Get
            Set(value As String)
                Me.bodyField = value
            End Set
        End Property

        '''<remarks/>
        Public Property height() As Integer
            Get
                Return Me.heightField
            End Get
            Set(value As Integer)
                Me.heightField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property heightSpecified() As Boolean
            Get
                Return Me.heightFieldSpecified
            End Get
            Set(value As Boolean)
                Me.heightFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("links")>
        Public Property links() As String()
            Get
                ' Same live-reference behaviour as the layout arrays; the getter neither copies
                ' nor creates an array, so it returns Nothing until one is assigned.
                Return Me.linksField
            End Get
            Set(value As String())
                Me.linksField = value
            End Set
        End Property

        '''<remarks/>
        Public Property page() As String
            Get
                Return Me.pageField
            End Get
            Set(value As String)
                Me.pageField = value
            End Set
        End Property

        '''<remarks/>
        Public Property pageComponentType() As PageComponentType
            Get
                ' Returns the enum as stored; no check confirms the value is a defined member of
                ' PageComponentType.
                Return Me.pageComponentTypeField
            End Get
            Set(value As PageComponentType)
                Me.pageComponentTypeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property showLabel() As Boolean
            Get
                Return Me.showLabelField
            End Get
            Set(value As Boolean)
                Me.showLabelField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showLabelSpecified() As Boolean
            Get
                Return Me.showLabelFieldSpecified
            End Get
            Set(value As Boolean)
                Me.showLabelFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property showScrollbars() As Boolean
            Get
                Return Me.showScrollbarsField
            End Get
            Set(value As Boolean)
                Me.showScrollbarsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showScrollbarsSpecified() As Boolean
            Get
                Return Me.showScrollbarsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.showScrollbarsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property width() As PageComponentWidth
            Get
                Return Me.widthField
            End Get
            Set(value As PageComponentWidth)
                Me.widthField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property widthSpecified() As Boolean
            Get
                Return Me.widthFieldSpecified
            End Get
            Set(value As Boolean)
                Me.widthFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Group
        Inherits Metadata

        ''' <summary>
        ''' doesIncludeBosses is optional through its Specified flag, and name is a plain string
        ''' omitted when Nothing, so an untouched Group serializes with neither element.
        ''' </summary>
        Private doesIncludeBossesField As Boolean

        Private doesIncludeBossesFieldSpecified As Boolean

        ''' <summary>
        ''' Written as the name element when not Nothing; no format or uniqueness check is made.
        ''' </summary>
        Private nameField As String

        '''<remarks/>
        Public Property doesIncludeBosses() As Boolean
            Get
                Return Me.doesIncludeBossesField
            End Get
            Set(value As Boolean)
                Me.doesIncludeBossesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property doesIncludeBossesSpecified() As Boolean
            Get
                Return Me.doesIncludeBossesFieldSpecified
            End Get
            Set(value As Boolean)
                Me.doesIncludeBossesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(value As String)
                Me.nameField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class GlobalValueSetTranslation
        Inherits Metadata

        ''' <summary>
        ''' The only member: each ValueTranslation is written as its own valueTranslation element
        ''' under the translation, so a Nothing array yields an element with no children.
        ''' </summary>
        Private valueTranslationField() As ValueTranslation

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("valueTranslation")>
        Public Property valueTranslation() As ValueTranslation()
            Get
                ' Returns the stored array reference, which is Nothing until assigned; check
                ' before iterating.
                Return Me.valueTranslationField
            End Get
            Set(value As ValueTranslation())
                Me.valueTranslationField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class GlobalValueSet
        Inherits Metadata

        ''' <summary>
        ''' Each CustomValue is written as a separate customValue element, in the order the array
        ''' holds it; the sorted flag below does not reorder anything.
        ''' </summary>
        Private customValueField() As CustomValue

        ''' <summary>
        ''' Written only when not Nothing, with the usual string escaping.
        ''' </summary>
        Private descriptionField As String

        Private masterLabelField As String

        ''' <summary>
        ''' Always written, because it has no Specified partner, so a new instance emits sorted
        ''' false; it only records a setting and has no effect on customValue.
        ''' </summary>
        Private sortedField As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("customValue")>
        Public Property customValue() As CustomValue()
            Get
                ' Hands back the live array; sorting it in place changes the order in which values
                ' serialize.
                Return Me.customValueField
            End Get
            Set(value As CustomValue())
                Me.customValueField = value
            End Set
        End Property

        '''<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(value As String)
                Me.masterLabelField = value
            End Set
        End Property

        '''<remarks/>
        Public Property sorted() As Boolean
            Get
                Return Me.sortedField
            End Get
            Set(value As Boolean)
                Me.sortedField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FormSection
        Inherits Metadata

        ''' <summary>
        ''' Unlike the flattened arrays elsewhere here, this one uses XmlArrayItem: the array is
        ''' wrapped in a formColumns element and each entry becomes a formItems child. A Nothing
        ''' array omits the wrapper, an empty array writes an empty formColumns element, and
        ''' IsNullable:=False makes Nothing entries be skipped instead of written as nil elements.
        ''' </summary>
        Private formColumnsField() As FormItem

        Private masterLabelField As String

        ''' <summary>
        ''' No Specified partner, so it is always written, defaulting to the enum's default value
        ''' when never assigned.
        ''' </summary>
        Private tabOrderTypeField As FormSectionTabOrder

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("formItems", GetType(FormItem), IsNullable:=False)>
        Public Property formColumns() As FormItem()
            Get
                ' Example: an array of two FormItem objects serializes as one formColumns element
                ' holding two formItems children; the getter itself returns the stored reference.
                Return Me.formColumnsField
            End Get
            Set(value As FormItem())
                Me.formColumnsField = value
            End Set
        End Property

        '''<remarks/>
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(value As String)
                Me.masterLabelField = value
            End Set
        End Property

        '''<remarks/>
        Public Property tabOrderType() As FormSectionTabOrder
            Get
                Return Me.tabOrderTypeField
            End Get
            Set(value As FormSectionTabOrder)
                Me.tabOrderTypeField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FormItem

        ''' <summary>
        ''' Not derived from Metadata; in this document it appears as the element type of
        ''' FormSection.formColumns, written as a formItems child.
        ''' </summary>
        Private emptySpaceField As Boolean

        ''' <summary>
        ''' Gates emptySpace in the usual way, so an item that leaves both this and the strings
        ''' unset serializes as an empty formItems element.
        ''' </summary>
        Private emptySpaceFieldSpecified As Boolean

        ''' <summary>
        ''' Stored and written as raw text; nothing parses or evaluates the expression.
        ''' </summary>
        Private expressionField As String

        ''' <summary>
        ''' Plain reference text, omitted when Nothing; no check ties it to anything that exists.
        ''' </summary>
        Private formLayoutableItemField As String

        Private helpTextField As String

        '''<remarks/>
        Public Property emptySpace() As Boolean
            Get
                Return Me.emptySpaceField
            End Get
            Set(value As Boolean)
                Me.emptySpaceField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property emptySpaceSpecified() As Boolean
            Get
                Return Me.emptySpaceFieldSpecified
            End Get
            Set(value As Boolean)
                Me.emptySpaceFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property expression() As String
            Get
                Return Me.expressionField
            End Get
            Set(value As String)
                Me.expressionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property formLayoutableItem() As String
            Get
                Return Me.formLayoutableItemField
            End Get
            Set(value As String)
                Me.formLayoutableItemField = value
            End Set
        End Property

        '''<remarks/>
        Public Property helpText() As String
            Get
                Return Me.helpTextField
            End Get
            Set(value As String)
                Me.helpTextField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Form
        Inherits Metadata

        ''' <summary>
        ''' Form flattens its sections, while each FormSection wraps its items, so sections appear
        ''' as repeated formSections elements directly under the form, and items sit inside a
        ''' formColumns wrapper within each section.
        ''' </summary>
        Private descriptionField As String

        ''' <summary>
        ''' Written in array order as sibling formSections elements; a Nothing array writes no
        ''' sections.
        ''' </summary>
        Private formSectionsField() As FormSection

        Private masterLabelField As String

        '''<remarks/>
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("formSections")>
        Public Property formSections() As FormSection()
            Get
                ' Returns the live array; replacing one element in it changes which section
                ' serializes at that position.
                Return Me.formSectionsField
            End Get
            Set(value As FormSection())
                Me.formSectionsField = value
            End Set
        End Property

        '''<remarks/>
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(value As String)
                Me.masterLabelField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ForecastingSettings
        Inherits Metadata

        ''' <summary>
        ''' The enum is written only while displayCurrencyFieldSpecified is True; the three arrays
        ''' below have no flags and are omitted only when Nothing.
        ''' </summary>
        Private displayCurrencyField As DisplayCurrency

        Private displayCurrencyFieldSpecified As Boolean

        Private enableForecastsField As Boolean

        ''' <summary>
        ''' Example: enableForecasts = True without this flag set writes no enableForecasts element,
        ''' so the receiver sees no change to that setting.
        ''' </summary>
        Private enableForecastsFieldSpecified As Boolean

        ''' <summary>
        ''' Each mapping holds one category API name and its list of weighted source categories,
        ''' written as repeated forecastingCategoryMappings elements directly under the settings.
        ''' </summary>
        Private forecastingCategoryMappingsField() As ForecastingCategoryMapping

        ''' <summary>
        ''' Flattened into repeated forecastingDisplayedFamilySettings elements, each holding one
        ''' productFamily string.
        ''' </summary>
        Private forecastingDisplayedFamilySettingsField() As ForecastingDisplayedFamilySettings

        ''' <summary>
        ''' Flattened into repeated forecastingTypeSettings elements; each entry carries its own
        ''' nested settings objects.
        ''' </summary>
        Private forecastingTypeSettingsField() As ForecastingTypeSettings

        '''<remarks/>
        Public Property displayCurrency() As DisplayCurrency
            Get
                Return Me.displayCurrencyField
            End Get
            Set(value As DisplayCurrency)
                Me.displayCurrencyField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property displayCurrencySpecified() As Boolean
            Get
                Return Me.displayCurrencyFieldSpecified
            End Get
            Set(value As Boolean)
                Me.displayCurrencyFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property enableForecasts() As Boolean
            Get
                Return Me.enableForecastsField
            End Get
            Set(value As Boolean)
                Me.enableForecastsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableForecastsSpecified() As Boolean
            Get
                Return Me.enableForecastsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableForecastsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("forecastingCategoryMappings")>
        Public Property forecastingCategoryMappings() As ForecastingCategoryMapping()
            Get
                ' Returns the stored array reference without copying; Nothing until assigned or
                ' read.
                Return Me.forecastingCategoryMappingsField
            End Get
            Set(value As ForecastingCategoryMapping())
                Me.forecastingCategoryMappingsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("forecastingDisplayedFamilySettings")>
        Public Property forecastingDisplayedFamilySettings() As ForecastingDisplayedFamilySettings()
            Get
                Return Me.forecastingDisplayedFamilySettingsField
            End Get
            Set(value As ForecastingDisplayedFamilySettings())
                Me.forecastingDisplayedFamilySettingsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("forecastingTypeSettings")>
        Public Property forecastingTypeSettings() As ForecastingTypeSettings()
            Get
                Return Me.forecastingTypeSettingsField
            End Get
            Set(value As ForecastingTypeSettings())
                Me.forecastingTypeSettingsField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ForecastingCategoryMapping

        ''' <summary>
        ''' A nested value, not Metadata: it holds one target category name plus its weighted
        ''' sources, and it appears here only inside
        ''' ForecastingSettings.forecastingCategoryMappings.
        ''' </summary>
        Private forecastingItemCategoryApiNameField As String

        ''' <summary>
        ''' Flattened: each WeightedSourceCategory is its own weightedSourceCategories element. The
        ''' code neither checks nor normalizes the weights, so 0.5 and 0.7 are stored and written as
        ''' given, summing to 1.2.
        ''' </summary>
        Private weightedSourceCategoriesField() As WeightedSourceCategory

        '''<remarks/>
        Public Property forecastingItemCategoryApiName() As String
            Get
                Return Me.forecastingItemCategoryApiNameField
            End Get
            Set(value As String)
                Me.forecastingItemCategoryApiNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("weightedSourceCategories")>
        Public Property weightedSourceCategories() As WeightedSourceCategory()
            Get
                Return Me.weightedSourceCategoriesField
            End Get
            Set(value As WeightedSourceCategory())
                Me.weightedSourceCategoriesField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WeightedSourceCategory

        Private sourceCategoryApiNameField As String

        ''' <summary>
        ''' Always written, since it has no Specified partner, so a new instance emits weight 0; the
        ''' value is formatted in invariant culture, and NaN or negative values pass through
        ''' unchecked.
        ''' </summary>
        Private weightField As Double

        '''<remarks/>
        Public Property sourceCategoryApiName() As String
            Get
                Return Me.sourceCategoryApiNameField
            End Get
            Set(value As String)
                Me.sourceCategoryApiNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property weight() As Double
            Get
                ' Returns the stored Double unchanged; there is no rounding or clamping on either
                ' read or write.
                Return Me.weightField
            End Get
            Set(value As Double)
                Me.weightField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ForecastingDisplayedFamilySettings

        ''' <summary>
        ''' The only member of this class; an entry whose productFamily is Nothing serializes as an
        ''' empty forecastingDisplayedFamilySettings element.
        ''' </summary>
        Private productFamilyField As String

        '''<remarks/>
        Public Property productFamily() As String
            Get
                Return Me.productFamilyField
            End Get
            Set(value As String)
                Me.productFamilyField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ForecastingTypeSettings

        ''' <summary>
        ''' The five Booleans active, hasProductFamily, isAmount, isAvailable and isQuantity have no
        ''' Specified partners, so every serialization writes all five, false values included.
        ''' Nothing here makes isAmount and isQuantity exclusive; both can be True together.
        ''' </summary>
        Private activeField As Boolean

        ''' <summary>
        ''' A nested object written as a child element containing AdjustmentsSettings' members and
        ''' omitted when Nothing. Nothing creates it automatically, so reading
        ''' adjustmentsSettings.enableAdjustments on a new instance throws NullReferenceException.
        ''' </summary>
        Private adjustmentsSettingsField As AdjustmentsSettings

        ''' <summary>
        ''' Flattened into repeated displayedCategoryApiNames elements; these names are not checked
        ''' against forecastedCategoryApiNames or any other list.
        ''' </summary>
        Private displayedCategoryApiNamesField() As String

        ''' <summary>
        ''' Omitted when Nothing; like adjustmentsSettings, it must be created by the caller before
        ''' its members can be set.
        ''' </summary>
        Private forecastRangeSettingsField As ForecastRangeSettings

        Private forecastedCategoryApiNamesField() As String

        ''' <summary>
        ''' An enum with no Specified flag, so it is always written and falls back to the enum's
        ''' default value when never assigned.
        ''' </summary>
        Private forecastingDateTypeField As ForecastingDateType

        Private hasProductFamilyField As Boolean

        Private isAmountField As Boolean

        Private isAvailableField As Boolean

        Private isQuantityField As Boolean

        ''' <summary>
        ''' Flattened into repeated managerAdjustableCategoryApiNames elements; duplicates are
        ''' written as many times as they occur.
        ''' </summary>
        Private managerAdjustableCategoryApiNamesField() As String

        Private masterLabelField As String

        Private nameField As String

        ''' <summary>
        ''' Flattened into repeated opportunityListFieldsLabelMappings elements, in array order.
        ''' </summary>
        Private opportunityListFieldsLabelMappingsField() As OpportunityListFieldsLabelMapping

        ''' <summary>
        ''' Wrapped via XmlArrayItem: {"Amount", "CloseDate"} writes one
        ''' opportunityListFieldsSelectedSettings element containing two field children. An empty
        ''' array writes the wrapper alone, Nothing writes nothing, and Nothing entries are skipped.
        ''' </summary>
        Private opportunityListFieldsSelectedSettingsField() As String

        ''' <summary>
        ''' Same wrapped shape with field children as the selected list; nothing stops a name from
        ''' appearing in both lists.
        ''' </summary>
        Private opportunityListFieldsUnselectedSettingsField() As String

        Private opportunitySplitNameField As String

        ''' <summary>
        ''' Flattened like managerAdjustableCategoryApiNames and kept fully independent of it; a
        ''' category can appear in both.
        ''' </summary>
        Private ownerAdjustableCategoryApiNamesField() As String

        ''' <summary>
        ''' Nested object omitted when Nothing; it must be assigned before any quota member can be
        ''' set through it.
        ''' </summary>
        Private quotasSettingsField As QuotasSettings

        ''' <summary>
        ''' Plain string written when not Nothing; no check ties it to any existing model.
        ''' </summary>
        Private territory2ModelNameField As String

        '''<remarks/>
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set(value As Boolean)
                Me.activeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property adjustmentsSettings() As AdjustmentsSettings
            Get
                ' Returns the nested object by reference, so setting its members through the
                ' returned value changes this instance's output directly.
                Return Me.adjustmentsSettingsField
            End Get
            Set(value As AdjustmentsSettings)
                Me.adjustmentsSettingsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("displayedCategoryApiNames")>
        Public Property displayedCategoryApiNames() As String()
            Get
                Return Me.displayedCategoryApiNamesField
            End Get
            Set(value As String())
                Me.displayedCategoryApiNamesField = value
            End Set
        End Property

        '''<remarks/>
        Public Property forecastRangeSettings() As ForecastRangeSettings
            Get
                Return Me.forecastRangeSettingsField
            End Get
            Set(value As ForecastRangeSettings)
                Me.forecastRangeSettingsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("forecastedCategoryApiNames")>
        Public Property forecastedCategoryApiNames() As String()
            Get
                Return Me.forecastedCategoryApiNamesField
            End Get
            Set(value As String())
                Me.forecastedCategoryApiNamesField = value
            End Set
        End Property

        '''<remarks/>
        Public Property forecastingDateType() As ForecastingDateType
            Get
                Return Me.forecastingDateTypeField
            End Get
            Set(value As ForecastingDateType)
                Me.forecastingDateTypeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property hasProductFamily() As Boolean
            Get
                Return Me.hasProductFamilyField
            End Get
            Set(value As Boolean)
                Me.hasProductFamilyField = value
            End Set
        End Property

        '''<remarks/>
        Public Property isAmount() As Boolean
            Get
                Return Me.isAmountField
            End Get
            Set(value As Boolean)
                Me.isAmountField = value
            End Set
        End Property

        '''<remarks/>
        Public Property isAvailable() As Boolean
            Get
                Return Me.isAvailableField
            End Get
            Set(value As Boolean)
                Me.isAvailableField = value
            End Set
        End Property

        '''<remarks/>
        Public Property isQuantity() As Boolean
            Get
                Return Me.isQuantityField
            End Get
            Set(value As Boolean)
                Me.isQuantityField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("managerAdjustableCategoryApiNames")>
        Public Property managerAdjustableCategoryApiNames() As String()
            Get
                Return Me.managerAdjustableCategoryApiNamesField
            End Get
            Set(value As String())
                Me.managerAdjustableCategoryApiNamesField = value
            End Set
        End Property

        '''<remarks/>
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set(value As String)
                Me.masterLabelField = value
            End Set
        End Property

        '''<remarks/>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(value As String)
                Me.nameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("opportunityListFieldsLabelMappings")>
        Public Property opportunityListFieldsLabelMappings() As OpportunityListFieldsLabelMapping()
            Get
                Return Me.opportunityListFieldsLabelMappingsField
            End Get
            Set(value As OpportunityListFieldsLabelMapping())
                Me.opportunityListFieldsLabelMappingsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("field", IsNullable:=False)>
        Public Property opportunityListFieldsSelectedSettings() As String()
            Get
                ' Returns the live array; adding a name requires assigning a new, longer array,
                ' because .NET arrays cannot grow in place.
                Return Me.opportunityListFieldsSelectedSettingsField
            End Get
            Set(value As String())
                Me.opportunityListFieldsSelectedSettingsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("field", IsNullable:=False)>
        Public Property opportunityListFieldsUnselectedSettings() As String()
            Get
                Return Me.opportunityListFieldsUnselectedSettingsField
            End Get
            Set(value As String())
                Me.opportunityListFieldsUnselectedSettingsField = value
            End Set
        End Property

        '''<remarks/>
        Public Property opportunitySplitName() As String
            Get
                Return Me.opportunitySplitNameField
            End Get
            Set(value As String)
                Me.opportunitySplitNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ownerAdjustableCategoryApiNames")>
        Public Property ownerAdjustableCategoryApiNames() As String()
            Get
                Return Me.ownerAdjustableCategoryApiNamesField
            End Get
            Set(value As String())
                Me.ownerAdjustableCategoryApiNamesField = value
            End Set
        End Property

        '''<remarks/>
        Public Property quotasSettings() As QuotasSettings
            Get
                Return Me.quotasSettingsField
            End Get
            Set(value As QuotasSettings)
                Me.quotasSettingsField = value
            End Set
        End Property

        '''<remarks/>
        Public Property territory2ModelName() As String
            Get
                Return Me.territory2ModelNameField
            End Get
            Set(value As String)
                Me.territory2ModelNameField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AdjustmentsSettings

        ''' <summary>
        ''' Both Booleans lack Specified partners, so any serialized AdjustmentsSettings always
        ''' carries both elements, false values included.
        ''' </summary>
        Private enableAdjustmentsField As Boolean

        ''' <summary>
        ''' Stored independently of enableAdjustments; no code prevents this from being True while
        ''' enableAdjustments is False.
        ''' </summary>
        Private enableOwnerAdjustmentsField As Boolean

        '''<remarks/>
        Public Property enableAdjustments() As Boolean
            Get
                Return Me.enableAdjustmentsField
            End Get
            Set(value As Boolean)
                Me.enableAdjustmentsField = value
            End Set
        End Property

        '''<remarks/>
        Public Property enableOwnerAdjustments() As Boolean
            Get
                ' Returns the stored flag; a new instance reports False, and that False is what
                ' gets serialized.
                Return Me.enableOwnerAdjustmentsField
            End Get
            Set(value As Boolean)
                Me.enableOwnerAdjustmentsField = value
            End Set
        End Property
    End Class

End Namespace
