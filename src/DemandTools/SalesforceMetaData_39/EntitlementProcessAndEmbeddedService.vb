' Holds the entitlement process, embedded service and email service metadata shapes as plain
' property bags that System.Xml.Serialization.XmlSerializer reads and writes in the SOAP metadata
' namespace. Nested types are reached only through array properties. EntitlementProcess holds
' EntitlementProcessMilestoneItem entries, and each of those holds
' EntitlementProcessMilestoneTimeTrigger entries. EmbeddedServiceLiveAgent holds
' EmbeddedServiceQuickAction entries, and EmailServicesFunction holds EmailServicesAddress
' entries. Many Boolean, Integer and enum members are paired with an XmlIgnore'd Specified flag
' that the serializer checks on write and sets on read. Members without such a flag are always
' written, using their default when never assigned. No accessor validates or transforms anything;
' each only stores or returns its backing field.
Namespace SalesforceMetaData_39
''' <remarks/>
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
Public Class EntitlementProcess
    Inherits Metadata

    ''' <summary>
    ''' Has no XmlElement override, so the serializer takes the element name from the property
    ''' spelling, SObjectType, with a capital S unlike its siblings. Renaming the property changes
    ''' the XML element name, and the same holds for every property in this namespace.
    ''' </summary>
    Private sObjectTypeField As String

    ''' <summary>
    ''' Written only when activeFieldSpecified is True. A False here with the flag also False means
    ''' the element is absent, not that it is false.
    ''' </summary>
    Private activeField As Boolean

    ''' <summary>
    ''' Follows the XmlSerializer naming rule "member name plus Specified". The serializer sets it
    ''' to True when an active element is read, and checks it before writing active.
    ''' </summary>
    Private activeFieldSpecified As Boolean

    Private businessHoursField As String

    Private descriptionField As String

    ''' <summary>
    ''' The doubled suffix arises because the property itself, entryStartDateField, already ends in
    ''' Field. The XML element is entryStartDateField.
    ''' </summary>
    Private entryStartDateFieldField As String

    Private exitCriteriaBooleanFilterField As String

    ''' <summary>
    ''' The XmlElement attribute on the property flattens this array. Two items become two sibling
    ''' exitCriteriaFilterItems elements directly under this element, with no wrapper. A Nothing
    ''' array writes no elements.
    ''' </summary>
    Private exitCriteriaFilterItemsField() As FilterItem

    ''' <summary>
    ''' Kept as raw text. Nothing in this class parses it, or checks it against
    ''' exitCriteriaFilterItems or exitCriteriaBooleanFilter.
    ''' </summary>
    Private exitCriteriaFormulaField As String

    ''' <summary>
    ''' Paired with isRecordTypeAppliedFieldSpecified. Assigning True here alone still leaves the
    ''' element out of serialized output.
    ''' </summary>
    Private isRecordTypeAppliedField As Boolean

    Private isRecordTypeAppliedFieldSpecified As Boolean

    ''' <summary>
    ''' Like the other flagged Booleans, it needs isVersionDefaultFieldSpecified set to True before
    ''' the serializer emits it.
    ''' </summary>
    Private isVersionDefaultField As Boolean

    Private isVersionDefaultFieldSpecified As Boolean

    ''' <summary>
    ''' Each EntitlementProcessMilestoneItem serializes as one milestones element, in array order,
    ''' and that item in turn carries its own time trigger array. The output therefore nests three
    ''' levels deep.
    ''' </summary>
    Private milestonesField() As EntitlementProcessMilestoneItem

    Private nameField As String

    Private recordTypeField As String

    Private versionMasterField As String

    Private versionNotesField As String

    ''' <summary>
    ''' Setting versionNumber = 3 while versionNumberSpecified stays False writes nothing. Setting
    ''' the flag True writes a versionNumber element containing 3. This is the only way to tell
    ''' "zero" apart from "not given".
    ''' </summary>
    Private versionNumberField As Integer

    ''' <summary>
    ''' An Integer cannot be Nothing, so this flag alone records whether versionNumber came from the
    ''' XML. The serializer sets it to True when it reads the element.
    ''' </summary>
    Private versionNumberFieldSpecified As Boolean

    ''' <remarks/>
    Public Property SObjectType() As String
        Get
            ' Returns the stored String as is. A property never assigned and never read from XML
            ' gives Nothing, and the serializer omits a Nothing string element.
            Return Me.sObjectTypeField
        End Get
        Set(ByVal value As String)
            Me.sObjectTypeField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property active() As Boolean
        Get
            Return Me.activeField
        End Get
        Set(ByVal value As Boolean)
            Me.activeField = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property activeSpecified() As Boolean
        Get
            ' XmlIgnore keeps this flag itself out of the XML. The serializer still looks it up by
            ' name to decide whether to write active.
            Return Me.activeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Setting this False on a deserialized object drops active from the next
            ' serialization, even though active still holds a value.
            Me.activeFieldSpecified = value
        End Set
    End Property

    ''' <remarks/>
    Public Property businessHours() As String
        Get
            Return Me.businessHoursField
        End Get
        Set(ByVal value As String)
            Me.businessHoursField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(ByVal value As String)
            Me.descriptionField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property entryStartDateField() As String
        Get
            Return Me.entryStartDateFieldField
        End Get
        Set(ByVal value As String)
            Me.entryStartDateFieldField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property exitCriteriaBooleanFilter() As String
        Get
            Return Me.exitCriteriaBooleanFilterField
        End Get
        Set(ByVal value As String)
            Me.exitCriteriaBooleanFilterField = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute("exitCriteriaFilterItems")>
    Public Property exitCriteriaFilterItems() As FilterItem()
        Get
            ' Returns the same array instance held in the field, so changing its elements through
            ' the returned reference changes this object too.
            Return Me.exitCriteriaFilterItemsField
        End Get
        Set(ByVal value As FilterItem())
            ' Stores the caller's array reference without copying, so later edits to that array by
            ' the caller show up here.
            Me.exitCriteriaFilterItemsField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property exitCriteriaFormula() As String
        Get
            Return Me.exitCriteriaFormulaField
        End Get
        Set(ByVal value As String)
            Me.exitCriteriaFormulaField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property isRecordTypeApplied() As Boolean
        Get
            Return Me.isRecordTypeAppliedField
        End Get
        Set(ByVal value As Boolean)
            Me.isRecordTypeAppliedField = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property isRecordTypeAppliedSpecified() As Boolean
        Get
            ' Checked by the serializer before writing isRecordTypeApplied. False suppresses the
            ' element whatever isRecordTypeApplied holds.
            Return Me.isRecordTypeAppliedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.isRecordTypeAppliedFieldSpecified = value
        End Set
    End Property

    ''' <remarks/>
    Public Property isVersionDefault() As Boolean
        Get
            Return Me.isVersionDefaultField
        End Get
        Set(ByVal value As Boolean)
            Me.isVersionDefaultField = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property isVersionDefaultSpecified() As Boolean
        Get
            ' Set to True by the serializer whenever an isVersionDefault element is read, so a
            ' read-then-write round trip keeps the element.
            Return Me.isVersionDefaultFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.isVersionDefaultFieldSpecified = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute("milestones")>
    Public Property milestones() As EntitlementProcessMilestoneItem()
        Get
            ' Returns Nothing when no milestones have been set. Callers iterating the result must
            ' allow for that.
            Return Me.milestonesField
        End Get
        Set(ByVal value As EntitlementProcessMilestoneItem())
            Me.milestonesField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property recordType() As String
        Get
            Return Me.recordTypeField
        End Get
        Set(ByVal value As String)
            Me.recordTypeField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property versionMaster() As String
        Get
            Return Me.versionMasterField
        End Get
        Set(ByVal value As String)
            Me.versionMasterField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property versionNotes() As String
        Get
            Return Me.versionNotesField
        End Get
        Set(ByVal value As String)
            Me.versionNotesField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property versionNumber() As Integer
        Get
            Return Me.versionNumberField
        End Get
        Set(ByVal value As Integer)
            ' Accepts any Integer, including zero and negatives. No range is enforced here.
            Me.versionNumberField = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property versionNumberSpecified() As Boolean
        Get
            ' Without this flag set to True, versionNumber is never written, however it was
            ' assigned.
            Return Me.versionNumberFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.versionNumberFieldSpecified = value
        End Set
    End Property
End Class

''' <remarks/>
<System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
Public Class EntitlementProcessMilestoneItem

    ''' <summary>
    ''' Written as a child element only when not Nothing. An empty string writes an empty element
    ''' instead of omitting it.
    ''' </summary>
    Private businessHoursField As String

    ''' <summary>
    ''' Stored as plain text alongside milestoneCriteriaFilterItems. No link between the two is
    ''' enforced in this class.
    ''' </summary>
    Private criteriaBooleanFilterField As String

    ''' <summary>
    ''' Uses the same FilterItem type as EntitlementProcess.exitCriteriaFilterItems, so both arrays
    ''' produce identical child markup. Flattened by the XmlElement attribute into repeated
    ''' milestoneCriteriaFilterItems elements.
    ''' </summary>
    Private milestoneCriteriaFilterItemsField() As FilterItem

    Private milestoneCriteriaFormulaField As String

    ''' <summary>
    ''' Kept as a plain string. Nothing here checks it against any other object.
    ''' </summary>
    Private milestoneNameField As String

    ''' <summary>
    ''' Held as text, independent of minutesToComplete. Both may be set at once, and the serializer
    ''' writes whichever are present.
    ''' </summary>
    Private minutesCustomClassField As String

    ''' <summary>
    ''' With minutesToComplete = 0 and minutesToCompleteFieldSpecified True, the output contains a
    ''' minutesToComplete element with 0. With the flag False, the element is omitted altogether.
    ''' </summary>
    Private minutesToCompleteField As Integer

    ''' <summary>
    ''' The serializer sets this to True when it reads the element. It must be set by hand when
    ''' building the object in code.
    ''' </summary>
    Private minutesToCompleteFieldSpecified As Boolean

    ''' <summary>
    ''' Each WorkflowActionReference becomes one successActions element. A Nothing array writes
    ''' none.
    ''' </summary>
    Private successActionsField() As WorkflowActionReference

    ''' <summary>
    ''' Holds this milestone's EntitlementProcessMilestoneTimeTrigger entries. They serialize as
    ''' repeated timeTriggers elements, in array order.
    ''' </summary>
    Private timeTriggersField() As EntitlementProcessMilestoneTimeTrigger

    ''' <summary>
    ''' Emitted only together with useCriteriaStartTimeFieldSpecified = True. Otherwise the Boolean
    ''' is ignored on output.
    ''' </summary>
    Private useCriteriaStartTimeField As Boolean

    Private useCriteriaStartTimeFieldSpecified As Boolean

    '''<remarks/>
    Public Property businessHours() As String
        Get
            Return Me.businessHoursField
        End Get
        Set(ByVal value As String)
            Me.businessHoursField = value
        End Set
    End Property

    '''<remarks/>
    Public Property criteriaBooleanFilter() As String
        Get
            Return Me.criteriaBooleanFilterField
        End Get
        Set(ByVal value As String)
            Me.criteriaBooleanFilterField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("milestoneCriteriaFilterItems")>
    Public Property milestoneCriteriaFilterItems() As FilterItem()
        Get
            ' Hands back the stored array itself, not a copy.
            Return Me.milestoneCriteriaFilterItemsField
        End Get
        Set(ByVal value As FilterItem())
            Me.milestoneCriteriaFilterItemsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property milestoneCriteriaFormula() As String
        Get
            Return Me.milestoneCriteriaFormulaField
        End Get
        Set(ByVal value As String)
            Me.milestoneCriteriaFormulaField = value
        End Set
    End Property

    '''<remarks/>
    Public Property milestoneName() As String
        Get
            Return Me.milestoneNameField
        End Get
        Set(ByVal value As String)
            Me.milestoneNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property minutesCustomClass() As String
        Get
            Return Me.minutesCustomClassField
        End Get
        Set(ByVal value As String)
            Me.minutesCustomClassField = value
        End Set
    End Property

    '''<remarks/>
    Public Property minutesToComplete() As Integer
        Get
            Return Me.minutesToCompleteField
        End Get
        Set(ByVal value As Integer)
            ' Stores the value unchecked; any Integer is accepted.
            Me.minutesToCompleteField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property minutesToCompleteSpecified() As Boolean
        Get
            ' False here means minutesToComplete is treated as missing, even if it holds a
            ' non-zero value.
            Return Me.minutesToCompleteFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.minutesToCompleteFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("successActions")>
    Public Property successActions() As WorkflowActionReference()
        Get
            Return Me.successActionsField
        End Get
        Set(ByVal value As WorkflowActionReference())
            Me.successActionsField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("timeTriggers")>
    Public Property timeTriggers() As EntitlementProcessMilestoneTimeTrigger()
        Get
            ' Returns Nothing until an array is assigned or timeTriggers elements are read.
            Return Me.timeTriggersField
        End Get
        Set(ByVal value As EntitlementProcessMilestoneTimeTrigger())
            Me.timeTriggersField = value
        End Set
    End Property

    '''<remarks/>
    Public Property useCriteriaStartTime() As Boolean
        Get
            Return Me.useCriteriaStartTimeField
        End Get
        Set(ByVal value As Boolean)
            Me.useCriteriaStartTimeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property useCriteriaStartTimeSpecified() As Boolean
        Get
            ' Checked by the serializer before writing useCriteriaStartTime.
            Return Me.useCriteriaStartTimeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.useCriteriaStartTimeFieldSpecified = value
        End Set
    End Property
End Class

''' <remarks/>
<System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
Public Class EntitlementProcessMilestoneTimeTrigger

    ''' <summary>
    ''' Each WorkflowActionReference is written as its own actions element. This is the same
    ''' reference type used by EntitlementProcessMilestoneItem.successActions.
    ''' </summary>
    Private actionsField() As WorkflowActionReference

    ''' <summary>
    ''' Has no unit of its own; it is stored next to workflowTimeTriggerUnit, and this class does no
    ''' conversion between them.
    ''' </summary>
    Private timeLengthField As Integer

    ''' <summary>
    ''' Needed because timeLength is an Integer. For example, timeLength = 30 with this flag False
    ''' writes no timeLength element.
    ''' </summary>
    Private timeLengthFieldSpecified As Boolean

    ''' <summary>
    ''' Has no Specified partner, so the serializer writes it on every pass. An instance whose unit
    ''' was never assigned emits the enum's zero value.
    ''' </summary>
    Private workflowTimeTriggerUnitField As MilestoneTimeUnits

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("actions")>
    Public Property actions() As WorkflowActionReference()
        Get
            ' Returns the held array reference directly.
            Return Me.actionsField
        End Get
        Set(ByVal value As WorkflowActionReference())
            Me.actionsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property timeLength() As Integer
        Get
            Return Me.timeLengthField
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is kept as given, with no check against the unit.
            Me.timeLengthField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property timeLengthSpecified() As Boolean
        Get
            Return Me.timeLengthFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.timeLengthFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property workflowTimeTriggerUnit() As MilestoneTimeUnits
        Get
            ' Always returns a MilestoneTimeUnits value, since an enum field cannot be Nothing.
            Return Me.workflowTimeTriggerUnitField
        End Get
        Set(ByVal value As MilestoneTimeUnits)
            Me.workflowTimeTriggerUnitField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
Public Class EmbeddedServiceLiveAgent
    Inherits Metadata

    ''' <summary>
    ''' This and the other image properties are plain strings. Nothing in the class checks or loads
    ''' what they hold.
    ''' </summary>
    Private avatarImgField As String

    Private customPrechatComponentField As String

    ''' <summary>
    ''' Stored as a string. Nothing here ties it to an EmbeddedServiceConfig instance.
    ''' </summary>
    Private embeddedServiceConfigField As String

    ''' <summary>
    ''' Written with the Global prefix, so name lookup starts from the root namespace instead of
    ''' relative to this one. Each entry serializes as an embeddedServiceQuickActions element.
    ''' </summary>
    Private embeddedServiceQuickActionsField() As Global.DemandTools.SalesforceMetaData_39.EmbeddedServiceQuickAction

    ''' <summary>
    ''' Has no Specified partner, so it is always written. A never-assigned instance emits false.
    ''' </summary>
    Private enabledField As Boolean

    ''' <summary>
    ''' Always serialized because it lacks a Specified flag. The enum's zero value appears when it
    ''' is never set.
    ''' </summary>
    Private fontSizeField As EmbeddedServiceFontSize

    Private headerBackgroundImgField As String

    ''' <summary>
    ''' Written only when isOfflineCaseEnabledFieldSpecified is True.
    ''' </summary>
    Private isOfflineCaseEnabledField As Boolean

    Private isOfflineCaseEnabledFieldSpecified As Boolean

    ''' <summary>
    ''' Paired with isQueuePositionEnabledFieldSpecified. On its own it has no effect on the output.
    ''' </summary>
    Private isQueuePositionEnabledField As Boolean

    Private isQueuePositionEnabledFieldSpecified As Boolean

    ''' <summary>
    ''' Stored as text, and the serializer escapes any XML-significant characters in it on write.
    ''' </summary>
    Private liveAgentChatUrlField As String

    Private liveAgentContentUrlField As String

    Private liveChatButtonField As String

    Private liveChatDeploymentField As String

    Private masterLabelField As String

    Private offlineCaseBackgroundImgField As String

    Private prechatBackgroundImgField As String

    ''' <summary>
    ''' Like enabled, it has no Specified flag and is therefore written on every serialization.
    ''' </summary>
    Private prechatEnabledField As Boolean

    ''' <summary>
    ''' Carried as opaque element text. The serializer escapes markup characters, and nothing in
    ''' this class parses the JSON.
    ''' </summary>
    Private prechatJsonField As String

    ''' <summary>
    ''' Lacks a Specified flag, so it always appears in output.
    ''' </summary>
    Private scenarioField As EmbeddedServiceScenario

    Private smallCompanyLogoImgField As String

    Private waitingStateBackgroundImgField As String

    '''<remarks/>
    Public Property avatarImg() As String
        Get
            Return Me.avatarImgField
        End Get
        Set(ByVal value As String)
            Me.avatarImgField = value
        End Set
    End Property

    '''<remarks/>
    Public Property customPrechatComponent() As String
        Get
            Return Me.customPrechatComponentField
        End Get
        Set(ByVal value As String)
            Me.customPrechatComponentField = value
        End Set
    End Property

    '''<remarks/>
    Public Property embeddedServiceConfig() As String
        Get
            Return Me.embeddedServiceConfigField
        End Get
        Set(ByVal value As String)
            Me.embeddedServiceConfigField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("embeddedServiceQuickActions")>
    Public Property embeddedServiceQuickActions() As Global.DemandTools.SalesforceMetaData_39.EmbeddedServiceQuickAction()
        Get
            ' Returns the stored array, so changes to its elements affect this object.
            Return Me.embeddedServiceQuickActionsField
        End Get
        Set(ByVal value As Global.DemandTools.SalesforceMetaData_39.EmbeddedServiceQuickAction())
            ' Stores the reference given. Assigning Nothing makes the serializer write no quick
            ' action elements.
            Me.embeddedServiceQuickActionsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property enabled() As Boolean
        Get
            ' Always holds True or False. There is no way to mark it absent.
            Return Me.enabledField
        End Get
        Set(ByVal value As Boolean)
            Me.enabledField = value
        End Set
    End Property

    '''<remarks/>
    Public Property fontSize() As EmbeddedServiceFontSize
        Get
            Return Me.fontSizeField
        End Get
        Set(ByVal value As EmbeddedServiceFontSize)
            Me.fontSizeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property headerBackgroundImg() As String
        Get
            Return Me.headerBackgroundImgField
        End Get
        Set(ByVal value As String)
            Me.headerBackgroundImgField = value
        End Set
    End Property

    '''<remarks/>
    Public Property isOfflineCaseEnabled() As Boolean
        Get
            Return Me.isOfflineCaseEnabledField
        End Get
        Set(ByVal value As Boolean)
            Me.isOfflineCaseEnabledField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property isOfflineCaseEnabledSpecified() As Boolean
        Get
            ' The serializer checks this before writing isOfflineCaseEnabled and sets it when
            ' reading.
            Return Me.isOfflineCaseEnabledFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.isOfflineCaseEnabledFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property isQueuePositionEnabled() As Boolean
        Get
            Return Me.isQueuePositionEnabledField
        End Get
        Set(ByVal value As Boolean)
            Me.isQueuePositionEnabledField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property isQueuePositionEnabledSpecified() As Boolean
        Get
            ' Set to False to omit isQueuePositionEnabled from output whatever its value.
            Return Me.isQueuePositionEnabledFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.isQueuePositionEnabledFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property liveAgentChatUrl() As String
        Get
            Return Me.liveAgentChatUrlField
        End Get
        Set(ByVal value As String)
            Me.liveAgentChatUrlField = value
        End Set
    End Property

    '''<remarks/>
    Public Property liveAgentContentUrl() As String
        Get
            Return Me.liveAgentContentUrlField
        End Get
        Set(ByVal value As String)
            Me.liveAgentContentUrlField = value
        End Set
    End Property

    '''<remarks/>
    Public Property liveChatButton() As String
        Get
            Return Me.liveChatButtonField
        End Get
        Set(ByVal value As String)
            Me.liveChatButtonField = value
        End Set
    End Property

    '''<remarks/>
    Public Property liveChatDeployment() As String
        Get
            Return Me.liveChatDeploymentField
        End Get
        Set(ByVal value As String)
            Me.liveChatDeploymentField = value
        End Set
    End Property

    '''<remarks/>
    Public Property masterLabel() As String
        Get
            Return Me.masterLabelField
        End Get
        Set(ByVal value As String)
            Me.masterLabelField = value
        End Set
    End Property

    '''<remarks/>
    Public Property offlineCaseBackgroundImg() As String
        Get
            Return Me.offlineCaseBackgroundImgField
        End Get
        Set(ByVal value As String)
            Me.offlineCaseBackgroundImgField = value
        End Set
    End Property

    '''<remarks/>
    Public Property prechatBackgroundImg() As String
        Get
            Return Me.prechatBackgroundImgField
        End Get
        Set(ByVal value As String)
            Me.prechatBackgroundImgField = value
        End Set
    End Property

    '''<remarks/>
    Public Property prechatEnabled() As Boolean
        Get
            Return Me.prechatEnabledField
        End Get
        Set(ByVal value As Boolean)
            Me.prechatEnabledField = value
        End Set
    End Property

    '''<remarks/>
    Public Property prechatJson() As String
        Get
            ' Gives back exactly what was stored or read. No JSON handling happens here.
            Return Me.prechatJsonField
        End Get
        Set(ByVal value As String)
            Me.prechatJsonField = value
        End Set
    End Property

    '''<remarks/>
    Public Property scenario() As EmbeddedServiceScenario
        Get
            Return Me.scenarioField
        End Get
        Set(ByVal value As EmbeddedServiceScenario)
            Me.scenarioField = value
        End Set
    End Property

    '''<remarks/>
    Public Property smallCompanyLogoImg() As String
        Get
            Return Me.smallCompanyLogoImgField
        End Get
        Set(ByVal value As String)
            Me.smallCompanyLogoImgField = value
        End Set
    End Property

    '''<remarks/>
    Public Property waitingStateBackgroundImg() As String
        Get
            Return Me.waitingStateBackgroundImgField
        End Get
        Set(ByVal value As String)
            Me.waitingStateBackgroundImgField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
Public Class EmbeddedServiceQuickAction

    ''' <summary>
    ''' Kept as a string; nothing in this class links it back to an EmbeddedServiceLiveAgent object.
    ''' </summary>
    Private embeddedServiceLiveAgentField As String

    ''' <summary>
    ''' Has no Specified flag, so it is always written, 0 when never set. Output order among array
    ''' entries follows the array itself, not this value.
    ''' </summary>
    Private orderField As Integer

    Private quickActionDefinitionField As String

    ''' <summary>
    ''' Written only when quickActionTypeFieldSpecified is True.
    ''' </summary>
    Private quickActionTypeField As EmbeddedServiceQuickActionType

    ''' <summary>
    ''' Lets quickActionType count as absent, since an enum field always holds some value.
    ''' </summary>
    Private quickActionTypeFieldSpecified As Boolean

    '''<remarks/>
    Public Property embeddedServiceLiveAgent() As String
        Get
            Return Me.embeddedServiceLiveAgentField
        End Get
        Set(ByVal value As String)
            Me.embeddedServiceLiveAgentField = value
        End Set
    End Property

    '''<remarks/>
    Public Property order() As Integer
        Get
            Return Me.orderField
        End Get
        Set(ByVal value As Integer)
            ' Stores any Integer, duplicates and negatives included. No uniqueness is checked
            ' across entries.
            Me.orderField = value
        End Set
    End Property

    '''<remarks/>
    Public Property quickActionDefinition() As String
        Get
            Return Me.quickActionDefinitionField
        End Get
        Set(ByVal value As String)
            Me.quickActionDefinitionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property quickActionType() As EmbeddedServiceQuickActionType
        Get
            Return Me.quickActionTypeField
        End Get
        Set(ByVal value As EmbeddedServiceQuickActionType)
            Me.quickActionTypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property quickActionTypeSpecified() As Boolean
        Get
            ' The serializer checks this flag to decide whether to write quickActionType.
            Return Me.quickActionTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.quickActionTypeFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
Public Class EmbeddedServiceFieldService
    Inherits Metadata

    ''' <summary>
    ''' This and the other flow-name properties are plain strings. A Nothing value writes no
    ''' element.
    ''' </summary>
    Private appointmentBookingFlowNameField As String

    Private cancelApptBookingFlowNameField As String

    ''' <summary>
    ''' A string held apart from any object reference. The same property appears on
    ''' EmbeddedServiceLiveAgent and EmbeddedServiceBranding.
    ''' </summary>
    Private embeddedServiceConfigField As String

    ''' <summary>
    ''' Without a Specified partner, it is serialized every time and defaults to false.
    ''' </summary>
    Private enabledField As Boolean

    ''' <summary>
    ''' Image properties here are stored as strings, with no check on their content.
    ''' </summary>
    Private fieldServiceConfirmCardImgField As String

    Private fieldServiceHomeImgField As String

    Private fieldServiceLogoImgField As String

    Private masterLabelField As String

    Private modifyApptBookingFlowNameField As String

    ''' <summary>
    ''' Output only when shouldShowExistingAppointmentFieldSpecified is True.
    ''' </summary>
    Private shouldShowExistingAppointmentField As Boolean

    ''' <summary>
    ''' The serializer sets it when reading and checks it when writing.
    ''' </summary>
    Private shouldShowExistingAppointmentFieldSpecified As Boolean

    ''' <summary>
    ''' Paired with shouldShowNewAppointmentFieldSpecified. Setting only this Boolean leaves the
    ''' element out.
    ''' </summary>
    Private shouldShowNewAppointmentField As Boolean

    Private shouldShowNewAppointmentFieldSpecified As Boolean

    '''<remarks/>
    Public Property appointmentBookingFlowName() As String
        Get
            Return Me.appointmentBookingFlowNameField
        End Get
        Set(ByVal value As String)
            Me.appointmentBookingFlowNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property cancelApptBookingFlowName() As String
        Get
            Return Me.cancelApptBookingFlowNameField
        End Get
        Set(ByVal value As String)
            Me.cancelApptBookingFlowNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property embeddedServiceConfig() As String
        Get
            Return Me.embeddedServiceConfigField
        End Get
        Set(ByVal value As String)
            Me.embeddedServiceConfigField = value
        End Set
    End Property

    '''<remarks/>
    Public Property enabled() As Boolean
        Get
            Return Me.enabledField
        End Get
        Set(ByVal value As Boolean)
            Me.enabledField = value
        End Set
    End Property

    '''<remarks/>
    Public Property fieldServiceConfirmCardImg() As String
        Get
            Return Me.fieldServiceConfirmCardImgField
        End Get
        Set(ByVal value As String)
            Me.fieldServiceConfirmCardImgField = value
        End Set
    End Property

    '''<remarks/>
    Public Property fieldServiceHomeImg() As String
        Get
            Return Me.fieldServiceHomeImgField
        End Get
        Set(ByVal value As String)
            Me.fieldServiceHomeImgField = value
        End Set
    End Property

    '''<remarks/>
    Public Property fieldServiceLogoImg() As String
        Get
            Return Me.fieldServiceLogoImgField
        End Get
        Set(ByVal value As String)
            Me.fieldServiceLogoImgField = value
        End Set
    End Property

    '''<remarks/>
    Public Property masterLabel() As String
        Get
            Return Me.masterLabelField
        End Get
        Set(ByVal value As String)
            Me.masterLabelField = value
        End Set
    End Property

    '''<remarks/>
    Public Property modifyApptBookingFlowName() As String
        Get
            Return Me.modifyApptBookingFlowNameField
        End Get
        Set(ByVal value As String)
            Me.modifyApptBookingFlowNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property shouldShowExistingAppointment() As Boolean
        Get
            Return Me.shouldShowExistingAppointmentField
        End Get
        Set(ByVal value As Boolean)
            Me.shouldShowExistingAppointmentField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property shouldShowExistingAppointmentSpecified() As Boolean
        Get
            ' False suppresses shouldShowExistingAppointment on write, even if it holds True.
            Return Me.shouldShowExistingAppointmentFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.shouldShowExistingAppointmentFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property shouldShowNewAppointment() As Boolean
        Get
            Return Me.shouldShowNewAppointmentField
        End Get
        Set(ByVal value As Boolean)
            Me.shouldShowNewAppointmentField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property shouldShowNewAppointmentSpecified() As Boolean
        Get
            ' Must be True for shouldShowNewAppointment to reach the XML.
            Return Me.shouldShowNewAppointmentFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.shouldShowNewAppointmentFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
Public Class EmbeddedServiceConfig
    Inherits Metadata

    ''' <summary>
    ''' Written only when authMethodFieldSpecified is True. Otherwise even a deliberately assigned
    ''' enum value is left out.
    ''' </summary>
    Private authMethodField As EmbeddedServiceAuthMethod

    ''' <summary>
    ''' Distinguishes a chosen authMethod from the enum's default, since both hold a value.
    ''' </summary>
    Private authMethodFieldSpecified As Boolean

    ''' <summary>
    ''' Stored as text and written when not Nothing.
    ''' </summary>
    Private customMinimizedComponentField As String

    Private masterLabelField As String

    ''' <summary>
    ''' Paired with shouldHideAuthDialogFieldSpecified, following the same Specified rule as the
    ''' other flagged Booleans.
    ''' </summary>
    Private shouldHideAuthDialogField As Boolean

    Private shouldHideAuthDialogFieldSpecified As Boolean

    ''' <summary>
    ''' Stored as a string; nothing here resolves or validates it.
    ''' </summary>
    Private siteField As String

    '''<remarks/>
    Public Property authMethod() As EmbeddedServiceAuthMethod
        Get
            Return Me.authMethodField
        End Get
        Set(ByVal value As EmbeddedServiceAuthMethod)
            Me.authMethodField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property authMethodSpecified() As Boolean
        Get
            ' Checked by the serializer before writing authMethod, and set to True when authMethod
            ' is read.
            Return Me.authMethodFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.authMethodFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property customMinimizedComponent() As String
        Get
            Return Me.customMinimizedComponentField
        End Get
        Set(ByVal value As String)
            Me.customMinimizedComponentField = value
        End Set
    End Property

    '''<remarks/>
    Public Property masterLabel() As String
        Get
            Return Me.masterLabelField
        End Get
        Set(ByVal value As String)
            Me.masterLabelField = value
        End Set
    End Property

    '''<remarks/>
    Public Property shouldHideAuthDialog() As Boolean
        Get
            Return Me.shouldHideAuthDialogField
        End Get
        Set(ByVal value As Boolean)
            Me.shouldHideAuthDialogField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property shouldHideAuthDialogSpecified() As Boolean
        Get
            Return Me.shouldHideAuthDialogFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Setting it False omits shouldHideAuthDialog from the next serialization.
            Me.shouldHideAuthDialogFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property site() As String
        Get
            Return Me.siteField
        End Get
        Set(ByVal value As String)
            Me.siteField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
Public Class EmbeddedServiceBranding
    Inherits Metadata

    ''' <summary>
    ''' The color properties are free strings. No color format is checked, so any text round-trips
    ''' unchanged.
    ''' </summary>
    Private contrastInvertedColorField As String

    Private contrastPrimaryColorField As String

    Private embeddedServiceConfigField As String

    ''' <summary>
    ''' Held as text, with no check against any list of values.
    ''' </summary>
    Private fontField As String

    ''' <summary>
    ''' With height = 400 and heightFieldSpecified True, the output contains a height element with
    ''' 400. With the flag False, no height element is written.
    ''' </summary>
    Private heightField As Integer

    ''' <summary>
    ''' Set to True by the serializer when height is read, so a read-then-write round trip keeps the
    ''' value.
    ''' </summary>
    Private heightFieldSpecified As Boolean

    Private masterLabelField As String

    Private navBarColorField As String

    Private primaryColorField As String

    Private secondaryColorField As String

    ''' <summary>
    ''' Works like height. It needs widthFieldSpecified set to True to be emitted.
    ''' </summary>
    Private widthField As Integer

    ''' <summary>
    ''' An Integer cannot signal absence, so this flag carries that state.
    ''' </summary>
    Private widthFieldSpecified As Boolean

    '''<remarks/>
    Public Property contrastInvertedColor() As String
        Get
            Return Me.contrastInvertedColorField
        End Get
        Set(ByVal value As String)
            Me.contrastInvertedColorField = value
        End Set
    End Property

    '''<remarks/>
    Public Property contrastPrimaryColor() As String
        Get
            Return Me.contrastPrimaryColorField
        End Get
        Set(ByVal value As String)
            Me.contrastPrimaryColorField = value
        End Set
    End Property

    '''<remarks/>
    Public Property embeddedServiceConfig() As String
        Get
            Return Me.embeddedServiceConfigField
        End Get
        Set(ByVal value As String)
            Me.embeddedServiceConfigField = value
        End Set
    End Property

    '''<remarks/>
    Public Property font() As String
        Get
            Return Me.fontField
        End Get
        Set(ByVal value As String)
            Me.fontField = value
        End Set
    End Property

    '''<remarks/>
    Public Property height() As Integer
        Get
            Return Me.heightField
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is accepted, including zero and negatives.
            Me.heightField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property heightSpecified() As Boolean
        Get
            Return Me.heightFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.heightFieldSpecified = value
        End Set
    End Property


    '''<remarks/>
    Public Property masterLabel() As String
        Get
            Return Me.masterLabelField
        End Get
        Set(ByVal value As String)
            Me.masterLabelField = value
        End Set
    End Property

    '''<remarks/>
    Public Property navBarColor() As String
        Get
            Return Me.navBarColorField
        End Get
        Set(ByVal value As String)
            Me.navBarColorField = value
        End Set
    End Property

    '''<remarks/>
    Public Property primaryColor() As String
        Get
            Return Me.primaryColorField
        End Get
        Set(ByVal value As String)
            Me.primaryColorField = value
        End Set
    End Property

    '''<remarks/>
    Public Property secondaryColor() As String
        Get
            Return Me.secondaryColorField
        End Get
        Set(ByVal value As String)
            Me.secondaryColorField = value
        End Set
    End Property

    '''<remarks/>
    Public Property width() As Integer
        Get
            Return Me.widthField
        End Get
        Set(ByVal value As Integer)
            ' Stored without checks; no relation to height is enforced.
            Me.widthField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property widthSpecified() As Boolean
        Get
            ' Must be True for width to appear in output.
            Return Me.widthFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.widthFieldSpecified = value
        End Set
    End Property
End Class


''' <remarks/>
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
Public Class EmailServicesFunction
    Inherits Metadata

    ''' <summary>
    ''' Stored as a string; this class neither looks up nor checks the class it names.
    ''' </summary>
    Private apexClassField As String

    ''' <summary>
    ''' Has no Specified partner, so it is written every time, as the enum's zero value when unset.
    ''' </summary>
    Private attachmentOptionField As EmailServicesAttOptions

    ''' <summary>
    ''' This, authorizationFailureAction, functionInactiveAction and overLimitAction share the
    ''' EmailServicesErrorAction type. None has a Specified flag, so all four are always written.
    ''' </summary>
    Private authenticationFailureActionField As EmailServicesErrorAction

    Private authorizationFailureActionField As EmailServicesErrorAction

    ''' <summary>
    ''' A single string. Nothing here splits it or checks its entries; EmailServicesAddress has its
    ''' own separate copy.
    ''' </summary>
    Private authorizedSendersField As String

    ''' <summary>
    ''' Global-qualified like the quick action array. Each EmailServicesAddress becomes one
    ''' emailServicesAddresses element, in array order.
    ''' </summary>
    Private emailServicesAddressesField() As Global.DemandTools.SalesforceMetaData_39.EmailServicesAddress

    ''' <summary>
    ''' Kept as text and emitted when not Nothing, whatever isErrorRoutingEnabled holds.
    ''' </summary>
    Private errorRoutingAddressField As String

    Private functionInactiveActionField As EmailServicesErrorAction

    Private functionNameField As String

    ''' <summary>
    ''' Output only when isActiveFieldSpecified is True.
    ''' </summary>
    Private isActiveField As Boolean

    Private isActiveFieldSpecified As Boolean

    ''' <summary>
    ''' Output only when isAuthenticationRequiredFieldSpecified is True.
    ''' </summary>
    Private isAuthenticationRequiredField As Boolean

    Private isAuthenticationRequiredFieldSpecified As Boolean

    ''' <summary>
    ''' Needs isErrorRoutingEnabledFieldSpecified set to True to be written. The class does not tie
    ''' it to errorRoutingAddress.
    ''' </summary>
    Private isErrorRoutingEnabledField As Boolean

    Private isErrorRoutingEnabledFieldSpecified As Boolean

    ''' <summary>
    ''' Governed by isTextAttachmentsAsBinaryFieldSpecified, like the other flagged Booleans.
    ''' </summary>
    Private isTextAttachmentsAsBinaryField As Boolean

    Private isTextAttachmentsAsBinaryFieldSpecified As Boolean

    ''' <summary>
    ''' With isTlsRequired = True but isTlsRequiredFieldSpecified False, no element is written.
    ''' Setting both to True writes an isTlsRequired element containing true.
    ''' </summary>
    Private isTlsRequiredField As Boolean

    Private isTlsRequiredFieldSpecified As Boolean

    ''' <summary>
    ''' Always serialized, and defaults to the enum's zero value like the other three error actions.
    ''' </summary>
    Private overLimitActionField As EmailServicesErrorAction

    '''<remarks/>
    Public Property apexClass() As String
        Get
            Return Me.apexClassField
        End Get
        Set(ByVal value As String)
            Me.apexClassField = value
        End Set
    End Property

    '''<remarks/>
    Public Property attachmentOption() As EmailServicesAttOptions
        Get
            Return Me.attachmentOptionField
        End Get
        Set(ByVal value As EmailServicesAttOptions)
            Me.attachmentOptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property authenticationFailureAction() As EmailServicesErrorAction
        Get
            Return Me.authenticationFailureActionField
        End Get
        Set(ByVal value As EmailServicesErrorAction)
            Me.authenticationFailureActionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property authorizationFailureAction() As EmailServicesErrorAction
        Get
            Return Me.authorizationFailureActionField
        End Get
        Set(ByVal value As EmailServicesErrorAction)
            Me.authorizationFailureActionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property authorizedSenders() As String
        Get
            Return Me.authorizedSendersField
        End Get
        Set(ByVal value As String)
            Me.authorizedSendersField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("emailServicesAddresses")>
    Public Property emailServicesAddresses() As Global.DemandTools.SalesforceMetaData_39.EmailServicesAddress()
        Get
            ' Returns the stored array, not a copy.
            Return Me.emailServicesAddressesField
        End Get
        Set(ByVal value As Global.DemandTools.SalesforceMetaData_39.EmailServicesAddress())
            Me.emailServicesAddressesField = value
        End Set
    End Property

    '''<remarks/>
    Public Property errorRoutingAddress() As String
        Get
            Return Me.errorRoutingAddressField
        End Get
        Set(ByVal value As String)
            Me.errorRoutingAddressField = value
        End Set
    End Property

    '''<remarks/>
    Public Property functionInactiveAction() As EmailServicesErrorAction
        Get
            Return Me.functionInactiveActionField
        End Get
        Set(ByVal value As EmailServicesErrorAction)
            Me.functionInactiveActionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property functionName() As String
        Get
            Return Me.functionNameField
        End Get
        Set(ByVal value As String)
            Me.functionNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property isActive() As Boolean
        Get
            Return Me.isActiveField
        End Get
        Set(ByVal value As Boolean)
            Me.isActiveField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property isActiveSpecified() As Boolean
        Get
            ' The serializer checks this before writing isActive and sets it on read.
            Return Me.isActiveFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.isActiveFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property isAuthenticationRequired() As Boolean
        Get
            Return Me.isAuthenticationRequiredField
        End Get
        Set(ByVal value As Boolean)
            Me.isAuthenticationRequiredField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property isAuthenticationRequiredSpecified() As Boolean
        Get
            Return Me.isAuthenticationRequiredFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.isAuthenticationRequiredFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property isErrorRoutingEnabled() As Boolean
        Get
            Return Me.isErrorRoutingEnabledField
        End Get
        Set(ByVal value As Boolean)
            Me.isErrorRoutingEnabledField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property isErrorRoutingEnabledSpecified() As Boolean
        Get
            Return Me.isErrorRoutingEnabledFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.isErrorRoutingEnabledFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property isTextAttachmentsAsBinary() As Boolean
        Get
            Return Me.isTextAttachmentsAsBinaryField
        End Get
        Set(ByVal value As Boolean)
            Me.isTextAttachmentsAsBinaryField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property isTextAttachmentsAsBinarySpecified() As Boolean
        Get
            Return Me.isTextAttachmentsAsBinaryFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.isTextAttachmentsAsBinaryFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property isTlsRequired() As Boolean
        Get
            Return Me.isTlsRequiredField
        End Get
        Set(ByVal value As Boolean)
            Me.isTlsRequiredField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property isTlsRequiredSpecified() As Boolean
        Get
            ' Set it to True whenever isTlsRequired is assigned in code; otherwise the assignment
            ' never reaches the XML.
            Return Me.isTlsRequiredFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.isTlsRequiredFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property overLimitAction() As EmailServicesErrorAction
        Get
            Return Me.overLimitActionField
        End Get
        Set(ByVal value As EmailServicesErrorAction)
            Me.overLimitActionField = value
        End Set
    End Property
End Class

''' <remarks/>
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
Public Class EmailServicesAddress

    ''' <summary>
    ''' Held per address, independently of the function-level authorizedSenders string.
    ''' </summary>
    Private authorizedSendersField As String

    ''' <summary>
    ''' Stored as a string. No uniqueness is checked across a function's address array.
    ''' </summary>
    Private developerNameField As String

    ''' <summary>
    ''' Written only when isActiveFieldSpecified is True.
    ''' </summary>
    Private isActiveField As Boolean

    ''' <summary>
    ''' Records whether isActive was present, since a Boolean cannot hold Nothing.
    ''' </summary>
    Private isActiveFieldSpecified As Boolean

    ''' <summary>
    ''' Plain text; nothing here checks its format.
    ''' </summary>
    Private localPartField As String

    ''' <summary>
    ''' Stored as a string; nothing in the class resolves it to a user.
    ''' </summary>
    Private runAsUserField As String

    '''<remarks/>
    Public Property authorizedSenders() As String
        Get
            Return Me.authorizedSendersField
        End Get
        Set(ByVal value As String)
            Me.authorizedSendersField = value
        End Set
    End Property

    '''<remarks/>
    Public Property developerName() As String
        Get
            Return Me.developerNameField
        End Get
        Set(ByVal value As String)
            Me.developerNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property isActive() As Boolean
        Get
            Return Me.isActiveField
        End Get
        Set(ByVal value As Boolean)
            Me.isActiveField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property isActiveSpecified() As Boolean
        Get
            ' Checked before isActive is written for this address.
            Return Me.isActiveFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.isActiveFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property localPart() As String
        Get
            Return Me.localPartField
        End Get
        Set(ByVal value As String)
            Me.localPartField = value
        End Set
    End Property

    '''<remarks/>
    Public Property runAsUser() As String
        Get
            Return Me.runAsUserField
        End Get
        Set(ByVal value As String)
            Me.runAsUserField = value
        End Set
    End Property
End Class
End Namespace
