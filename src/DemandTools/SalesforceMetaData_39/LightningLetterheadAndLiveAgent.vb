' Defines plain data classes that the .NET XmlSerializer maps to and from elements in one XML
' metadata namespace. They cover live-chat agent configuration and settings, a UI theme, component
' and bolt records, license definitions, letterheads and lead-conversion mappings. Each class
' keeps private backing fields behind properties that only store and return values, so all
' behaviour comes from the serialization attributes. Top-level records derive from Metadata and
' own nested helper objects or arrays of them; for example, LeadConvertSettings holds
' ObjectMapping entries, and each of those holds ObjectMappingField pairs. Optional value-type
' members come with a Boolean ...Specified flag, and callers must set that flag along with the
' value because the serializer checks the flag, not the value, when deciding whether to write the
' element.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39

    ''' <summary>
    ''' Agent-level chat configuration record. Every Integer, Boolean and enum-like member here has
    ''' a companion Specified flag, so none of them reach the XML unless the caller opts in. String,
    ''' object and array members have no flag; for those, Nothing means no element. The class
    ''' attributes allow runtime serialization of the fields, make the debugger step over the
    ''' trivial accessors, and place this type's child elements in the metadata namespace named on
    ''' XmlType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LiveChatAgentConfig
        Inherits Metadata

        ''' <summary>
        ''' Nested assignment lists. When this is Nothing the whole assignments element is left out.
        ''' Otherwise the serializer writes one assignments element containing the profiles and
        ''' users wrappers defined by AgentConfigAssignments.
        ''' </summary>
        Private assignmentsField As AgentConfigAssignments

        ''' <summary>
        ''' A Nothing string writes no element, while an empty string writes an empty autoGreeting
        ''' element. The two cases therefore produce different XML, and a maintainer should not
        ''' treat them as interchangeable.
        ''' </summary>
        Private autoGreetingField As String

        ''' <summary>
        ''' An Integer defaults to 0, so the value alone cannot tell "set to zero" apart from "never
        ''' set". The flag below carries that distinction.
        ''' </summary>
        Private capacityField As Integer

        ''' <summary>
        ''' Defaults to False. A freshly constructed object therefore writes no capacity element,
        ''' even after capacity has been given a value.
        ''' </summary>
        Private capacityFieldSpecified As Boolean

        Private criticalWaitTimeField As Integer

        Private criticalWaitTimeFieldSpecified As Boolean

        Private customAgentNameField As String

        Private enableAgentFileTransferField As Boolean

        Private enableAgentFileTransferFieldSpecified As Boolean

        Private enableAgentSneakPeekField As Boolean

        Private enableAgentSneakPeekFieldSpecified As Boolean

        Private enableAssistanceFlagField As Boolean

        Private enableAssistanceFlagFieldSpecified As Boolean

        Private enableAutoAwayOnDeclineField As Boolean

        Private enableAutoAwayOnDeclineFieldSpecified As Boolean

        Private enableAutoAwayOnPushTimeoutField As Boolean

        Private enableAutoAwayOnPushTimeoutFieldSpecified As Boolean

        Private enableChatConferencingField As Boolean

        Private enableChatConferencingFieldSpecified As Boolean

        Private enableChatMonitoringField As Boolean

        Private enableChatMonitoringFieldSpecified As Boolean

        Private enableChatTransferToAgentField As Boolean

        Private enableChatTransferToAgentFieldSpecified As Boolean

        Private enableChatTransferToButtonField As Boolean

        Private enableChatTransferToButtonFieldSpecified As Boolean

        Private enableChatTransferToSkillField As Boolean

        Private enableChatTransferToSkillFieldSpecified As Boolean

        Private enableLogoutSoundField As Boolean

        Private enableLogoutSoundFieldSpecified As Boolean

        Private enableNotificationsField As Boolean

        Private enableNotificationsFieldSpecified As Boolean

        Private enableRequestSoundField As Boolean

        Private enableRequestSoundFieldSpecified As Boolean

        Private enableSneakPeekField As Boolean

        Private enableSneakPeekFieldSpecified As Boolean

        Private enableVisitorBlockingField As Boolean

        Private enableVisitorBlockingFieldSpecified As Boolean

        Private enableWhisperMessageField As Boolean

        Private enableWhisperMessageFieldSpecified As Boolean

        Private labelField As String

        Private supervisorDefaultAgentStatusFilterField As SupervisorAgentStatusFilter

        Private supervisorDefaultAgentStatusFilterFieldSpecified As Boolean

        Private supervisorDefaultButtonFilterField As String

        Private supervisorDefaultSkillFilterField As String

        Private supervisorSkillsField() As String

        Private transferableButtonsField() As String

        Private transferableSkillsField() As String

        Public Property assignments() As AgentConfigAssignments
            Get
                Return Me.assignmentsField
            End Get
            Set(ByVal value As AgentConfigAssignments)
                Me.assignmentsField = value
            End Set
        End Property

        Public Property autoGreeting() As String
            Get
                Return Me.autoGreetingField
            End Get
            Set(ByVal value As String)
                Me.autoGreetingField = value
            End Set
        End Property

        ''' <summary>
        ''' The setter only stores the number and leaves capacitySpecified untouched. For example,
        ''' capacity = 4 with the flag still False serializes with no capacity element at all.
        ''' Setting both properties writes &lt;capacity&gt;4&lt;/capacity&gt;.
        ''' </summary>
        Public Property capacity() As Integer
            Get
                Return Me.capacityField
            End Get
            Set(ByVal value As Integer)
                Me.capacityField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore stops the flag itself from becoming an element. The serializer still
        ''' recognises it by the member-name-plus-Specified pattern and uses it to gate capacity.
        ''' When reading, the serializer sets it True only if a capacity element was present. After
        ''' reading a document without one, capacity is 0 and this flag is False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property capacitySpecified() As Boolean
            Get
                Return Me.capacityFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.capacityFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same value-plus-flag pairing as capacity. A wait time of 0 is only sent when
        ''' criticalWaitTimeSpecified is True; otherwise no element is written, whatever the stored
        ''' number.
        ''' </summary>
        Public Property criticalWaitTime() As Integer
            Get
                Return Me.criticalWaitTimeField
            End Get
            Set(ByVal value As Integer)
                Me.criticalWaitTimeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property criticalWaitTimeSpecified() As Boolean
            Get
                Return Me.criticalWaitTimeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.criticalWaitTimeFieldSpecified = value
            End Set
        End Property

        Public Property customAgentName() As String
            Get
                Return Me.customAgentNameField
            End Get
            Set(ByVal value As String)
                Me.customAgentNameField = value
            End Set
        End Property

        ''' <summary>
        ''' A Boolean that is False is written as the text false only when
        ''' enableAgentFileTransferSpecified is True. With the flag False no element is written at
        ''' all, which is a different document from one that states false explicitly.
        ''' </summary>
        Public Property enableAgentFileTransfer() As Boolean
            Get
                Return Me.enableAgentFileTransferField
            End Get
            Set(ByVal value As Boolean)
                Me.enableAgentFileTransferField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableAgentFileTransferSpecified() As Boolean
            Get
                Return Me.enableAgentFileTransferFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableAgentFileTransferFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' This and the other enable* members through enableWhisperMessage follow the same
        ''' value-plus-Specified pairing. Each pair is independent, so marking one as specified
        ''' marks no other, and a maintainer adding a setting must add and set its own flag.
        ''' </summary>
        Public Property enableAgentSneakPeek() As Boolean
            Get
                Return Me.enableAgentSneakPeekField
            End Get
            Set(ByVal value As Boolean)
                Me.enableAgentSneakPeekField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableAgentSneakPeekSpecified() As Boolean
            Get
                Return Me.enableAgentSneakPeekFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableAgentSneakPeekFieldSpecified = value
            End Set
        End Property

        Public Property enableAssistanceFlag() As Boolean
            Get
                Return Me.enableAssistanceFlagField
            End Get
            Set(ByVal value As Boolean)
                Me.enableAssistanceFlagField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableAssistanceFlagSpecified() As Boolean
            Get
                Return Me.enableAssistanceFlagFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableAssistanceFlagFieldSpecified = value
            End Set
        End Property

        Public Property enableAutoAwayOnDecline() As Boolean
            Get
                Return Me.enableAutoAwayOnDeclineField
            End Get
            Set(ByVal value As Boolean)
                Me.enableAutoAwayOnDeclineField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableAutoAwayOnDeclineSpecified() As Boolean
            Get
                Return Me.enableAutoAwayOnDeclineFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableAutoAwayOnDeclineFieldSpecified = value
            End Set
        End Property

        Public Property enableAutoAwayOnPushTimeout() As Boolean
            Get
                Return Me.enableAutoAwayOnPushTimeoutField
            End Get
            Set(ByVal value As Boolean)
                Me.enableAutoAwayOnPushTimeoutField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableAutoAwayOnPushTimeoutSpecified() As Boolean
            Get
                Return Me.enableAutoAwayOnPushTimeoutFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableAutoAwayOnPushTimeoutFieldSpecified = value
            End Set
        End Property

        Public Property enableChatConferencing() As Boolean
            Get
                Return Me.enableChatConferencingField
            End Get
            Set(ByVal value As Boolean)
                Me.enableChatConferencingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableChatConferencingSpecified() As Boolean
            Get
                Return Me.enableChatConferencingFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableChatConferencingFieldSpecified = value
            End Set
        End Property

        Public Property enableChatMonitoring() As Boolean
            Get
                Return Me.enableChatMonitoringField
            End Get
            Set(ByVal value As Boolean)
                Me.enableChatMonitoringField = value
            End Set
        End Property

        ''' <summary>
        ''' Reading a document that contains enableChatMonitoring sets both this value and the flag
        ''' below. Code that later copies the value to another instance must copy the flag as well,
        ''' or the value is dropped on the next write.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableChatMonitoringSpecified() As Boolean
            Get
                Return Me.enableChatMonitoringFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableChatMonitoringFieldSpecified = value
            End Set
        End Property

        Public Property enableChatTransferToAgent() As Boolean
            Get
                Return Me.enableChatTransferToAgentField
            End Get
            Set(ByVal value As Boolean)
                Me.enableChatTransferToAgentField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableChatTransferToAgentSpecified() As Boolean
            Get
                Return Me.enableChatTransferToAgentFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableChatTransferToAgentFieldSpecified = value
            End Set
        End Property

        Public Property enableChatTransferToButton() As Boolean
            Get
                Return Me.enableChatTransferToButtonField
            End Get
            Set(ByVal value As Boolean)
                Me.enableChatTransferToButtonField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableChatTransferToButtonSpecified() As Boolean
            Get
                Return Me.enableChatTransferToButtonFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableChatTransferToButtonFieldSpecified = value
            End Set
        End Property

        Public Property enableChatTransferToSkill() As Boolean
            Get
                Return Me.enableChatTransferToSkillField
            End Get
            Set(ByVal value As Boolean)
                Me.enableChatTransferToSkillField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableChatTransferToSkillSpecified() As Boolean
            Get
                Return Me.enableChatTransferToSkillFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableChatTransferToSkillFieldSpecified = value
            End Set
        End Property

        Public Property enableLogoutSound() As Boolean
            Get
                Return Me.enableLogoutSoundField
            End Get
            Set(ByVal value As Boolean)
                Me.enableLogoutSoundField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableLogoutSoundSpecified() As Boolean
            Get
                Return Me.enableLogoutSoundFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableLogoutSoundFieldSpecified = value
            End Set
        End Property

        Public Property enableNotifications() As Boolean
            Get
                Return Me.enableNotificationsField
            End Get
            Set(ByVal value As Boolean)
                Me.enableNotificationsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableNotificationsSpecified() As Boolean
            Get
                Return Me.enableNotificationsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableNotificationsFieldSpecified = value
            End Set
        End Property

        Public Property enableRequestSound() As Boolean
            Get
                Return Me.enableRequestSoundField
            End Get
            Set(ByVal value As Boolean)
                Me.enableRequestSoundField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableRequestSoundSpecified() As Boolean
            Get
                Return Me.enableRequestSoundFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableRequestSoundFieldSpecified = value
            End Set
        End Property

        Public Property enableSneakPeek() As Boolean
            Get
                Return Me.enableSneakPeekField
            End Get
            Set(ByVal value As Boolean)
                Me.enableSneakPeekField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableSneakPeekSpecified() As Boolean
            Get
                Return Me.enableSneakPeekFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableSneakPeekFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Declared in alphabetical position like the other members. XmlSerializer writes elements
        ''' in declaration order, so moving a property changes the element order of the output.
        ''' </summary>
        Public Property enableVisitorBlocking() As Boolean
            Get
                Return Me.enableVisitorBlockingField
            End Get
            Set(ByVal value As Boolean)
                Me.enableVisitorBlockingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableVisitorBlockingSpecified() As Boolean
            Get
                Return Me.enableVisitorBlockingFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableVisitorBlockingFieldSpecified = value
            End Set
        End Property

        Public Property enableWhisperMessage() As Boolean
            Get
                Return Me.enableWhisperMessageField
            End Get
            Set(ByVal value As Boolean)
                Me.enableWhisperMessageField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableWhisperMessageSpecified() As Boolean
            Get
                Return Me.enableWhisperMessageFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableWhisperMessageFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Plain text member with no flag. Nothing omits the label element, and any other value,
        ''' including an empty string, is written.
        ''' </summary>
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set(ByVal value As String)
                Me.labelField = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when supervisorDefaultAgentStatusFilterSpecified is True. Otherwise the
        ''' stored value, including its default, never appears in the output.
        ''' </summary>
        Public Property supervisorDefaultAgentStatusFilter() As SupervisorAgentStatusFilter
            Get
                Return Me.supervisorDefaultAgentStatusFilterField
            End Get
            Set(ByVal value As SupervisorAgentStatusFilter)
                Me.supervisorDefaultAgentStatusFilterField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property supervisorDefaultAgentStatusFilterSpecified() As Boolean
            Get
                Return Me.supervisorDefaultAgentStatusFilterFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.supervisorDefaultAgentStatusFilterFieldSpecified = value
            End Set
        End Property

        Public Property supervisorDefaultButtonFilter() As String
            Get
                Return Me.supervisorDefaultButtonFilterField
            End Get
            Set(ByVal value As String)
                Me.supervisorDefaultButtonFilterField = value
            End Set
        End Property

        Public Property supervisorDefaultSkillFilter() As String
            Get
                Return Me.supervisorDefaultSkillFilterField
            End Get
            Set(ByVal value As String)
                Me.supervisorDefaultSkillFilterField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlArrayItem wraps the array. Two entries give
        ''' &lt;supervisorSkills&gt;&lt;skill&gt;A&lt;/skill&gt;&lt;skill&gt;B&lt;/skill&gt;&lt;/supervisorSkills&gt;.
        ''' IsNullable False means a Nothing entry is skipped instead of written as a nil element. A
        ''' Nothing array omits the wrapper, while an empty array writes an empty wrapper element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("skill", IsNullable:=False)>
        Public Property supervisorSkills() As String()
            Get
                Return Me.supervisorSkillsField
            End Get
            Set(ByVal value As String())
                Me.supervisorSkillsField = value
            End Set
        End Property

        ''' <summary>
        ''' Same wrapping as supervisorSkills, but each entry becomes a button element inside
        ''' transferableButtons.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("button", IsNullable:=False)>
        Public Property transferableButtons() As String()
            Get
                Return Me.transferableButtonsField
            End Get
            Set(ByVal value As String())
                Me.transferableButtonsField = value
            End Set
        End Property

        ''' <summary>
        ''' Reuses the item name skill. The serializer tells transferableSkills and supervisorSkills
        ''' apart only by their wrapper elements, so renaming a wrapper would mix the two lists on
        ''' read.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("skill", IsNullable:=False)>
        Public Property transferableSkills() As String()
            Get
                Return Me.transferableSkillsField
            End Get
            Set(ByVal value As String())
                Me.transferableSkillsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the profile and user name lists for LiveChatAgentConfig.assignments. It does not
    ''' derive from Metadata, so it serializes as an ordinary nested element inside its owner, in
    ''' the same namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AgentConfigAssignments

        Private profilesField() As String

        Private usersField() As String

        ''' <summary>
        ''' Written as a profiles wrapper with one profile child per entry. Nothing omits the
        ''' wrapper, and Nothing entries are skipped because IsNullable is False.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("profile", IsNullable:=False)>
        Public Property profiles() As String()
            Get
                Return Me.profilesField
            End Get
            Set(ByVal value As String())
                Me.profilesField = value
            End Set
        End Property

        ''' <summary>
        ''' Same shape as profiles, using user as the item element name. The order of entries in the
        ''' array is the order of the child elements.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("user", IsNullable:=False)>
        Public Property users() As String()
            Get
                Return Me.usersField
            End Get
            Set(ByVal value As String())
                Me.usersField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Settings record carrying a single optional switch. With the flag left False the record
    ''' serializes with none of its own elements beyond what Metadata contributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LiveAgentSettings
        Inherits Metadata

        Private enableLiveAgentField As Boolean

        Private enableLiveAgentFieldSpecified As Boolean

        ''' <summary>
        ''' Example: enableLiveAgent True with enableLiveAgentSpecified True writes
        ''' &lt;enableLiveAgent&gt;true&lt;/enableLiveAgent&gt;. With the flag False nothing is
        ''' written, whatever the value.
        ''' </summary>
        Public Property enableLiveAgent() As Boolean
            Get
                Return Me.enableLiveAgentField
            End Get
            Set(ByVal value As Boolean)
                Me.enableLiveAgentField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableLiveAgentSpecified() As Boolean
            Get
                Return Me.enableLiveAgentFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.enableLiveAgentFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Theme record made of three text members and one optional Boolean. Only the Boolean needs the
    ''' Specified flag, because the strings already use Nothing to mean absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LightningExperienceTheme
        Inherits Metadata

        Private defaultBrandingSetField As String

        Private descriptionField As String

        Private masterLabelField As String

        Private shouldOverrideLoadingImageField As Boolean

        Private shouldOverrideLoadingImageFieldSpecified As Boolean

        ''' <summary>
        ''' Holds the branding set as text only. The shown code resolves nothing from it, so any
        ''' reference check happens outside these classes.
        ''' </summary>
        Public Property defaultBrandingSet() As String
            Get
                Return Me.defaultBrandingSetField
            End Get
            Set(ByVal value As String)
                Me.defaultBrandingSetField = value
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

        ''' <summary>
        ''' Paired with shouldOverrideLoadingImageSpecified below, which must be set True for either
        ''' True or False to appear in the output.
        ''' </summary>
        Public Property shouldOverrideLoadingImage() As Boolean
            Get
                Return Me.shouldOverrideLoadingImageField
            End Get
            Set(ByVal value As Boolean)
                Me.shouldOverrideLoadingImageField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property shouldOverrideLoadingImageSpecified() As Boolean
            Get
                Return Me.shouldOverrideLoadingImageFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.shouldOverrideLoadingImageFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Component bundle record mixing optional numeric and Boolean members, free text, a raw byte
    ''' payload and a wrapped list of tag names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LightningComponentBundle
        Inherits Metadata

        ''' <summary>
        ''' Written through the serializer's double formatting, so 39.0 appears as 39 and 39.5 as
        ''' 39.5. It is sent only when apiVersionSpecified is True, and 0 is the unread default.
        ''' </summary>
        Private apiVersionField As Double

        Private apiVersionFieldSpecified As Boolean

        Private descriptionField As String

        Private isExposedField As Boolean

        Private isExposedFieldSpecified As Boolean

        Private masterLabelField As String

        ''' <summary>
        ''' Raw bytes, not text. The base64Binary data type on the property makes the serializer
        ''' encode the whole array into one element's text and decode it back on read.
        ''' </summary>
        Private tagConfigsField() As Byte

        Private tagsField() As String

        Public Property apiVersion() As Double
            Get
                Return Me.apiVersionField
            End Get
            Set(ByVal value As Double)
                Me.apiVersionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property apiVersionSpecified() As Boolean
            Get
                Return Me.apiVersionFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.apiVersionFieldSpecified = value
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

        ''' <summary>
        ''' Optional like the other flagged members. isExposedSpecified must be True for the value
        ''' to be written, and reading sets that flag only when the element is present.
        ''' </summary>
        Public Property isExposed() As Boolean
            Get
                Return Me.isExposedField
            End Get
            Set(ByVal value As Boolean)
                Me.isExposedField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property isExposedSpecified() As Boolean
            Get
                Return Me.isExposedFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.isExposedFieldSpecified = value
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

        ''' <summary>
        ''' Example: the bytes 65, 66, 67 are written as the text QUJD inside a single tagConfigs
        ''' element. A Nothing array writes no element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>
        Public Property tagConfigs() As Byte()
            Get
                Return Me.tagConfigsField
            End Get
            Set(ByVal value As Byte())
                Me.tagConfigsField = value
            End Set
        End Property

        ''' <summary>
        ''' Wrapped list: &lt;tags&gt;&lt;tag&gt;x&lt;/tag&gt;&lt;/tags&gt;. Nothing entries are
        ''' skipped, and an empty array still writes an empty tags wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("tag", IsNullable:=False)>
        Public Property tags() As String()
            Get
                Return Me.tagsField
            End Get
            Set(ByVal value As String())
                Me.tagsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Bolt record holding a category, three flattened lists of child objects and some descriptive
    ''' text. None of its members has a Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LightningBolt
        Inherits Metadata

        ''' <summary>
        ''' Has no companion Specified flag, so the serializer does no flag check for it.
        ''' </summary>
        Private categoryField As LightningBoltCategory

        Private lightningBoltFeaturesField() As LightningBoltFeatures

        Private lightningBoltImagesField() As LightningBoltImages

        Private lightningBoltItemsField() As LightningBoltItems

        Private masterLabelField As String

        Private publisherField As String

        Private summaryField As String

        Public Property category() As LightningBoltCategory
            Get
                Return Me.categoryField
            End Get
            Set(ByVal value As LightningBoltCategory)
                Me.categoryField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on an array flattens it. Each entry becomes its own lightningBoltFeatures
        ''' element directly under the parent, with no wrapper. Two entries give two sibling
        ''' elements, and both Nothing and an empty array write none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("lightningBoltFeatures")>
        Public Property lightningBoltFeatures() As LightningBoltFeatures()
            Get
                Return Me.lightningBoltFeaturesField
            End Get
            Set(ByVal value As LightningBoltFeatures())
                Me.lightningBoltFeaturesField = value
            End Set
        End Property

        ''' <summary>
        ''' Flattened in the same way as lightningBoltFeatures. Each LightningBoltImages entry is a
        ''' sibling element named lightningBoltImages.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("lightningBoltImages")>
        Public Property lightningBoltImages() As LightningBoltImages()
            Get
                Return Me.lightningBoltImagesField
            End Get
            Set(ByVal value As LightningBoltImages())
                Me.lightningBoltImagesField = value
            End Set
        End Property

        ''' <summary>
        ''' Flattened list of name and type pairs, one lightningBoltItems element per entry, in
        ''' array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("lightningBoltItems")>
        Public Property lightningBoltItems() As LightningBoltItems()
            Get
                Return Me.lightningBoltItemsField
            End Get
            Set(ByVal value As LightningBoltItems())
                Me.lightningBoltItemsField = value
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

        Public Property publisher() As String
            Get
                Return Me.publisherField
            End Get
            Set(ByVal value As String)
                Me.publisherField = value
            End Set
        End Property

        Public Property summary() As String
            Get
                Return Me.summaryField
            End Get
            Set(ByVal value As String)
                Me.summaryField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One feature entry of a bolt. Because order is an Integer with no flag, it is always written,
    ''' and an entry whose order was never set is sent as 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LightningBoltFeatures

        Private descriptionField As String

        Private orderField As Integer

        Private titleField As String

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(ByVal value As String)
                Me.descriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing here sorts by this number. The serializer writes entries in array position, so
        ''' an array holding orders 2 then 1 is written in that sequence.
        ''' </summary>
        Public Property order() As Integer
            Get
                Return Me.orderField
            End Get
            Set(ByVal value As Integer)
                Me.orderField = value
            End Set
        End Property

        Public Property title() As String
            Get
                Return Me.titleField
            End Get
            Set(ByVal value As String)
                Me.titleField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LightningBoltImages

        ''' <summary>
        ''' Stored as text. Nothing omits the image element, and no check is made on its contents.
        ''' </summary>
        Private imageField As String

        Private orderField As Integer

        Public Property image() As String
            Get
                Return Me.imageField
            End Get
            Set(ByVal value As String)
                Me.imageField = value
            End Set
        End Property

        ''' <summary>
        ''' Always written, like LightningBoltFeatures.order. Two images left unset both carry 0.
        ''' </summary>
        Public Property order() As Integer
            Get
                Return Me.orderField
            End Get
            Set(ByVal value As Integer)
                Me.orderField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LightningBoltItems

        ''' <summary>
        ''' Pairs a name with a type string. Either one can be Nothing independently, which leaves
        ''' out just that element.
        ''' </summary>
        Private nameField As String

        Private typeField As String

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
            End Set
        End Property

        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set(ByVal value As String)
                Me.typeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' License record in which isPublished, minPlatformVersion, revision, trialLicenseDuration and
    ''' trialLicenseQuantity have no Specified flags. A new instance therefore always sends false
    ''' and zeros for them unless the caller assigns other values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LicenseDefinition
        Inherits Metadata

        Private aggregationGroupField As String

        Private descriptionField As String

        ''' <summary>
        ''' Always written, so leaving it unset sends false rather than omitting the element.
        ''' </summary>
        Private isPublishedField As Boolean

        Private labelField As String

        Private licensedCustomPermissionsField() As LicensedCustomPermissions

        Private licensingAuthorityField As String

        Private licensingAuthorityProviderField As String

        ''' <summary>
        ''' Always written. A version the caller never assigned goes out as 0.
        ''' </summary>
        Private minPlatformVersionField As Integer

        Private originField As String

        Private revisionField As Integer

        Private trialLicenseDurationField As Integer

        Private trialLicenseQuantityField As Integer

        Public Property aggregationGroup() As String
            Get
                Return Me.aggregationGroupField
            End Get
            Set(ByVal value As String)
                Me.aggregationGroupField = value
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

        Public Property isPublished() As Boolean
            Get
                Return Me.isPublishedField
            End Get
            Set(ByVal value As Boolean)
                Me.isPublishedField = value
            End Set
        End Property

        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set(ByVal value As String)
                Me.labelField = value
            End Set
        End Property

        ''' <summary>
        ''' Flattened list, so each permission becomes its own licensedCustomPermissions element
        ''' directly under this record, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("licensedCustomPermissions")>
        Public Property licensedCustomPermissions() As LicensedCustomPermissions()
            Get
                Return Me.licensedCustomPermissionsField
            End Get
            Set(ByVal value As LicensedCustomPermissions())
                Me.licensedCustomPermissionsField = value
            End Set
        End Property

        Public Property licensingAuthority() As String
            Get
                Return Me.licensingAuthorityField
            End Get
            Set(ByVal value As String)
                Me.licensingAuthorityField = value
            End Set
        End Property

        Public Property licensingAuthorityProvider() As String
            Get
                Return Me.licensingAuthorityProviderField
            End Get
            Set(ByVal value As String)
                Me.licensingAuthorityProviderField = value
            End Set
        End Property

        Public Property minPlatformVersion() As Integer
            Get
                Return Me.minPlatformVersionField
            End Get
            Set(ByVal value As Integer)
                Me.minPlatformVersionField = value
            End Set
        End Property

        Public Property origin() As String
            Get
                Return Me.originField
            End Get
            Set(ByVal value As String)
                Me.originField = value
            End Set
        End Property

        ''' <summary>
        ''' Always written. After reading, a document that lacked revision still leaves 0 here,
        ''' indistinguishable from an explicit 0.
        ''' </summary>
        Public Property revision() As Integer
            Get
                Return Me.revisionField
            End Get
            Set(ByVal value As Integer)
                Me.revisionField = value
            End Set
        End Property

        ''' <summary>
        ''' Plain Integer with no range check. Negative or zero values are stored and written as
        ''' given.
        ''' </summary>
        Public Property trialLicenseDuration() As Integer
            Get
                Return Me.trialLicenseDurationField
            End Get
            Set(ByVal value As Integer)
                Me.trialLicenseDurationField = value
            End Set
        End Property

        Public Property trialLicenseQuantity() As Integer
            Get
                Return Me.trialLicenseQuantityField
            End Get
            Set(ByVal value As Integer)
                Me.trialLicenseQuantityField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Links a custom permission name to a license definition name. Both are plain strings, not
    ''' object references, so nothing ties this entry to the LicenseDefinition that contains it;
    ''' keeping the names consistent is the caller's job.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LicensedCustomPermissions

        Private customPermissionField As String

        Private licenseDefinitionField As String

        Public Property customPermission() As String
            Get
                Return Me.customPermissionField
            End Get
            Set(ByVal value As String)
                Me.customPermissionField = value
            End Set
        End Property

        Public Property licenseDefinition() As String
            Get
                Return Me.licenseDefinitionField
            End Get
            Set(ByVal value As String)
                Me.licenseDefinitionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Letterhead record built from three LetterheadLine members, two LetterheadHeaderFooter
    ''' members, colours, text and an available flag. Because available has no Specified flag, it is
    ''' always written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Letterhead
        Inherits Metadata

        ''' <summary>
        ''' Always written. An unset letterhead is sent with available false.
        ''' </summary>
        Private availableField As Boolean

        Private backgroundColorField As String

        Private bodyColorField As String

        ''' <summary>
        ''' Nothing leaves out the bottomLine element. The same LetterheadLine instance may be
        ''' assigned to several line properties, and it is then written once under each of them.
        ''' </summary>
        Private bottomLineField As LetterheadLine

        Private descriptionField As String

        ''' <summary>
        ''' Shares the LetterheadHeaderFooter type with header, so any change to that class alters
        ''' both elements' shape.
        ''' </summary>
        Private footerField As LetterheadHeaderFooter

        Private headerField As LetterheadHeaderFooter

        Private middleLineField As LetterheadLine

        Private nameField As String

        Private topLineField As LetterheadLine

        Public Property available() As Boolean
            Get
                Return Me.availableField
            End Get
            Set(ByVal value As Boolean)
                Me.availableField = value
            End Set
        End Property

        Public Property backgroundColor() As String
            Get
                Return Me.backgroundColorField
            End Get
            Set(ByVal value As String)
                Me.backgroundColorField = value
            End Set
        End Property

        Public Property bodyColor() As String
            Get
                Return Me.bodyColorField
            End Get
            Set(ByVal value As String)
                Me.bodyColorField = value
            End Set
        End Property

        Public Property bottomLine() As LetterheadLine
            Get
                Return Me.bottomLineField
            End Get
            Set(ByVal value As LetterheadLine)
                Me.bottomLineField = value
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

        Public Property footer() As LetterheadHeaderFooter
            Get
                Return Me.footerField
            End Get
            Set(ByVal value As LetterheadHeaderFooter)
                Me.footerField = value
            End Set
        End Property

        Public Property header() As LetterheadHeaderFooter
            Get
                Return Me.headerField
            End Get
            Set(ByVal value As LetterheadHeaderFooter)
                Me.headerField = value
            End Set
        End Property

        Public Property middleLine() As LetterheadLine
            Get
                Return Me.middleLineField
            End Get
            Set(ByVal value As LetterheadLine)
                Me.middleLineField = value
            End Set
        End Property

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
            End Set
        End Property

        ''' <summary>
        ''' Declared last because the members follow alphabetical order. The output lists bottomLine
        ''' before topLine and does not follow the visual layout.
        ''' </summary>
        Public Property topLine() As LetterheadLine
            Get
                Return Me.topLineField
            End Get
            Set(ByVal value As LetterheadLine)
                Me.topLineField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One rule line of a letterhead. color is text and may be Nothing to omit it, while height is
    ''' always written, so an unset line sends height 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LetterheadLine

        Private colorField As String

        Private heightField As Integer

        Public Property color() As String
            Get
                Return Me.colorField
            End Get
            Set(ByVal value As String)
                Me.colorField = value
            End Set
        End Property

        Public Property height() As Integer
            Get
                Return Me.heightField
            End Get
            Set(ByVal value As Integer)
                Me.heightField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Header or footer block. backgroundColor and logo are optional text, height is always
    ''' written, and the two alignments are optional through their Specified flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LetterheadHeaderFooter

        Private backgroundColorField As String

        Private heightField As Integer

        Private horizontalAlignmentField As LetterheadHorizontalAlignment

        Private horizontalAlignmentFieldSpecified As Boolean

        Private logoField As String

        Private verticalAlignmentField As LetterheadVerticalAlignment

        Private verticalAlignmentFieldSpecified As Boolean

        Public Property backgroundColor() As String
            Get
                Return Me.backgroundColorField
            End Get
            Set(ByVal value As String)
                Me.backgroundColorField = value
            End Set
        End Property

        Public Property height() As Integer
            Get
                Return Me.heightField
            End Get
            Set(ByVal value As Integer)
                Me.heightField = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when horizontalAlignmentSpecified is True. verticalAlignment follows the
        ''' same rule through its own flag, and the two flags do not affect each other.
        ''' </summary>
        Public Property horizontalAlignment() As LetterheadHorizontalAlignment
            Get
                Return Me.horizontalAlignmentField
            End Get
            Set(ByVal value As LetterheadHorizontalAlignment)
                Me.horizontalAlignmentField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property horizontalAlignmentSpecified() As Boolean
            Get
                Return Me.horizontalAlignmentFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.horizontalAlignmentFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Text member with no flag. Nothing omits the logo element, and no check ties the value to
        ''' anything else.
        ''' </summary>
        Public Property logo() As String
            Get
                Return Me.logoField
            End Get
            Set(ByVal value As String)
                Me.logoField = value
            End Set
        End Property

        Public Property verticalAlignment() As LetterheadVerticalAlignment
            Get
                Return Me.verticalAlignmentField
            End Get
            Set(ByVal value As LetterheadVerticalAlignment)
                Me.verticalAlignmentField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verticalAlignmentSpecified() As Boolean
            Get
                Return Me.verticalAlignmentFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verticalAlignmentFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Lead-conversion settings holding an optional owner-change switch, a flattened list of object
    ''' mappings and an optional creation option. Both value-type members need their Specified flags
    ''' set to be sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class LeadConvertSettings
        Inherits Metadata

        Private allowOwnerChangeField As Boolean

        Private allowOwnerChangeFieldSpecified As Boolean

        ''' <summary>
        ''' Flattened list: each ObjectMapping is written as its own objectMapping element, in array
        ''' order, with no wrapper.
        ''' </summary>
        Private objectMappingField() As ObjectMapping

        Private opportunityCreationOptionsField As VisibleOrRequired

        Private opportunityCreationOptionsFieldSpecified As Boolean

        Public Property allowOwnerChange() As Boolean
            Get
                Return Me.allowOwnerChangeField
            End Get
            Set(ByVal value As Boolean)
                Me.allowOwnerChangeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property allowOwnerChangeSpecified() As Boolean
            Get
                Return Me.allowOwnerChangeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.allowOwnerChangeFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("objectMapping")>
        Public Property objectMapping() As ObjectMapping()
            Get
                Return Me.objectMappingField
            End Get
            Set(ByVal value As ObjectMapping())
                Me.objectMappingField = value
            End Set
        End Property

        ''' <summary>
        ''' Sent only when opportunityCreationOptionsSpecified is True. Assigning a value alone
        ''' leaves the element out.
        ''' </summary>
        Public Property opportunityCreationOptions() As VisibleOrRequired
            Get
                Return Me.opportunityCreationOptionsField
            End Get
            Set(ByVal value As VisibleOrRequired)
                Me.opportunityCreationOptionsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property opportunityCreationOptionsSpecified() As Boolean
            Get
                Return Me.opportunityCreationOptionsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.opportunityCreationOptionsFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Maps one input object to one output object through a list of field pairs. Example: one
    ''' mapping with two field pairs writes inputObject, then two mappingFields elements, then
    ''' outputObject, in declaration order inside one objectMapping element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ObjectMapping

        Private inputObjectField As String

        Private mappingFieldsField() As ObjectMappingField

        Private outputObjectField As String

        Public Property inputObject() As String
            Get
                Return Me.inputObjectField
            End Get
            Set(ByVal value As String)
                Me.inputObjectField = value
            End Set
        End Property

        ''' <summary>
        ''' Flattened, so each ObjectMappingField becomes a mappingFields sibling placed between
        ''' inputObject and outputObject. A Nothing array writes no mappingFields elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("mappingFields")>
        Public Property mappingFields() As ObjectMappingField()
            Get
                Return Me.mappingFieldsField
            End Get
            Set(ByVal value As ObjectMappingField())
                Me.mappingFieldsField = value
            End Set
        End Property

        Public Property outputObject() As String
            Get
                Return Me.outputObjectField
            End Get
            Set(ByVal value As String)
                Me.outputObjectField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One source-to-target field name pair. If either side is Nothing, only that side's element is
    ''' left out; the other is still written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ObjectMappingField

        Private inputFieldField As String

        Private outputFieldField As String

        Public Property inputField() As String
            Get
                Return Me.inputFieldField
            End Get
            Set(ByVal value As String)
                Me.inputFieldField = value
            End Set
        End Property

        Public Property outputField() As String
            Get
                Return Me.outputFieldField
            End Get
            Set(ByVal value As String)
                Me.outputFieldField = value
            End Set
        End Property
    End Class

End Namespace
