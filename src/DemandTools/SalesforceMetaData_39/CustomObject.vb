' Holds part of an XML-serializable object model for platform metadata: CustomObject describes one
' custom object definition, and ArticleTypeTemplate, BusinessProcess and CompactLayout describe
' records nested inside it. Each class is a set of private backing fields exposed through public
' properties, and the properties carry System.Xml.Serialization attributes that tell XmlSerializer
' which element names to read and write in the metadata XML namespace. When a document is read,
' XmlSerializer fills the properties, and when one is written it reads them back. No member does
' more than store or return a value. Optional value-typed members come in pairs with an ignored
' Boolean ...Specified property that decides whether the element appears at all, so callers must
' set both halves of a pair.
Namespace SalesforceMetaData_39

    ''' <summary>
    ''' Root type for one custom object's metadata. Because it inherits Metadata, the base members
    ''' are serialized alongside the ones declared here. Every accessor only stores or returns a
    ''' reference, so an instance can be filled in any order before serializing, and nothing here
    ''' checks that combinations of settings make sense together. DebuggerStepThroughAttribute makes
    ''' the debugger step over these accessors instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomObject
        Inherits Metadata

        ''' <summary>
        ''' Array of repeated children. The XmlElementAttribute on its property makes each item its
        ''' own sibling actionOverrides element, with no wrapper element. A Nothing array writes no
        ''' elements. When a document without such elements is read, this field stays Nothing rather
        ''' than becoming an empty array.
        ''' </summary>
        Private actionOverridesField() As ActionOverride

        ''' <summary>
        ''' Value half of an optional Boolean pair. Its default of False cannot be told apart from
        ''' an explicit false unless the companion flag in the next field is also checked.
        ''' </summary>
        Private allowInChatterGroupsField As Boolean

        ''' <summary>
        ''' Companion flag that follows XmlSerializer's memberSpecified convention. When it is
        ''' False, no allowInChatterGroups element is written, whatever the value is. On read, the
        ''' serializer sets it to True when the element is present. Example: allowInChatterGroups =
        ''' True with this flag False writes nothing, while allowInChatterGroups = False with this
        ''' flag True writes an element containing false.
        ''' </summary>
        Private allowInChatterGroupsFieldSpecified As Boolean

        ''' <summary>
        ''' Unlike the other arrays in this class, this one is written inside a single wrapper
        ''' element, with one child element per item, as set by the XmlArrayItemAttribute on its
        ''' property.
        ''' </summary>
        Private articleTypeChannelDisplayField() As ArticleTypeTemplate

        Private businessProcessesField() As BusinessProcess

        ''' <summary>
        ''' Plain string element. Strings need no Specified flag because a Nothing value already
        ''' leaves the element out.
        ''' </summary>
        Private compactLayoutAssignmentField As String

        Private compactLayoutsField() As CompactLayout

        Private customHelpField As String

        Private customHelpPageField As String

        ''' <summary>
        ''' Optional value, written only when customSettingsTypeFieldSpecified is True. Otherwise
        ''' its default value is never emitted, and it stays at that default after reading a
        ''' document without the element.
        ''' </summary>
        Private customSettingsTypeField As CustomSettingsType

        Private customSettingsTypeFieldSpecified As Boolean

        Private dataStewardGroupField As String

        Private dataStewardUserField As String

        ''' <summary>
        ''' Optional value paired with the flag below, following the same Specified rule as the
        ''' other paired members.
        ''' </summary>
        Private deploymentStatusField As DeploymentStatus

        Private deploymentStatusFieldSpecified As Boolean

        Private deprecatedField As Boolean

        Private deprecatedFieldSpecified As Boolean

        Private descriptionField As String

        Private enableActivitiesField As Boolean

        Private enableActivitiesFieldSpecified As Boolean

        Private enableBulkApiField As Boolean

        Private enableBulkApiFieldSpecified As Boolean

        Private enableChangeDataCaptureField As Boolean

        Private enableChangeDataCaptureFieldSpecified As Boolean

        Private enableDivisionsField As Boolean

        Private enableDivisionsFieldSpecified As Boolean

        Private enableEnhancedLookupField As Boolean

        Private enableEnhancedLookupFieldSpecified As Boolean

        Private enableFeedsField As Boolean

        Private enableFeedsFieldSpecified As Boolean

        Private enableHistoryField As Boolean

        Private enableHistoryFieldSpecified As Boolean

        Private enableReportsField As Boolean

        Private enableReportsFieldSpecified As Boolean

        Private enableSearchField As Boolean

        Private enableSearchFieldSpecified As Boolean

        Private enableSharingField As Boolean

        Private enableSharingFieldSpecified As Boolean

        Private enableStreamingApiField As Boolean

        Private enableStreamingApiFieldSpecified As Boolean

        ''' <summary>
        ''' Paired with eventTypeFieldSpecified. If that flag is left False, no eventType element is
        ''' written.
        ''' </summary>
        Private eventTypeField As PlatformEventType

        Private eventTypeFieldSpecified As Boolean

        Private externalDataSourceField As String

        Private externalNameField As String

        Private externalRepositoryField As String

        ''' <summary>
        ''' A SharingModel value kept apart from sharingModelField, with its own Specified flag, so
        ''' either one can be sent without the other.
        ''' </summary>
        Private externalSharingModelField As SharingModel

        Private externalSharingModelFieldSpecified As Boolean

        Private fieldSetsField() As FieldSet

        ''' <summary>
        ''' Each CustomField in this array becomes a sibling fields element. nameFieldField below
        ''' holds a single CustomField under a different element name and is not part of this array.
        ''' </summary>
        Private fieldsField() As CustomField

        Private genderField As Gender

        Private genderFieldSpecified As Boolean

        ''' <summary>
        ''' Reference-typed member with no Specified flag. Nothing leaves the element out, and any
        ''' instance is written as a nested element.
        ''' </summary>
        Private historyRetentionPolicyField As HistoryRetentionPolicy

        Private householdField As Boolean

        Private householdFieldSpecified As Boolean

        Private indexesField() As Index

        Private labelField As String

        Private listViewsField() As ListView

        ''' <summary>
        ''' A single CustomField, not an array, so at most one nameField element is read or written.
        ''' Nothing leaves it out.
        ''' </summary>
        Private nameFieldField As CustomField

        Private pluralLabelField As String

        Private recordTypeTrackFeedHistoryField As Boolean

        Private recordTypeTrackFeedHistoryFieldSpecified As Boolean

        Private recordTypeTrackHistoryField As Boolean

        Private recordTypeTrackHistoryFieldSpecified As Boolean

        Private recordTypesField() As RecordType

        ''' <summary>
        ''' A single nested object. Nothing means no searchLayouts element is written.
        ''' </summary>
        Private searchLayoutsField As SearchLayouts

        Private sharingModelField As SharingModel

        Private sharingModelFieldSpecified As Boolean

        Private sharingReasonsField() As SharingReason

        Private sharingRecalculationsField() As SharingRecalculation

        ''' <summary>
        ''' Optional value whose element is written only when startsWithFieldSpecified below is
        ''' True.
        ''' </summary>
        Private startsWithField As StartsWith

        Private startsWithFieldSpecified As Boolean

        Private validationRulesField() As ValidationRule

        ''' <summary>
        ''' Optional value paired with visibilityFieldSpecified, following the same rule as the
        ''' other pairs.
        ''' </summary>
        Private visibilityField As SetupObjectVisibility

        Private visibilityFieldSpecified As Boolean

        Private webLinksField() As WebLink

        ''' <summary>
        ''' Element names default to property names. Here the XmlElementAttribute keeps that name
        ''' but makes the array serialize as flat repeated elements. The getter returns the stored
        ''' array itself, not a copy, so changing items through the returned reference changes what
        ''' will be serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("actionOverrides")>  _
        Public Property actionOverrides() As ActionOverride()
            Get
                Return Me.actionOverridesField
            End Get
            Set
                Me.actionOverridesField = value
            End Set
        End Property

        ''' <summary>
        ''' Has no XML attribute, so it is serialized as an element named after the property, but
        ''' only when allowInChatterGroupsSpecified is True.
        ''' </summary>
        Public Property allowInChatterGroups() As Boolean
            Get
                Return Me.allowInChatterGroupsField
            End Get
            Set
                Me.allowInChatterGroupsField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnoreAttribute keeps this flag out of the XML. XmlSerializer finds it by its name,
        ''' the member name plus Specified, and only consults it. Renaming either property therefore
        ''' breaks the pairing without any compile error.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property allowInChatterGroupsSpecified() As Boolean
            Get
                Return Me.allowInChatterGroupsFieldSpecified
            End Get
            Set
                Me.allowInChatterGroupsFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Example: an array of two templates writes one articleTypeChannelDisplay element
        ''' containing two articleTypeTemplates elements. With IsNullable:=false, Nothing entries
        ''' are not written as nil elements, and a Nothing array writes no wrapper at all.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("articleTypeTemplates", IsNullable:=false)>  _
        Public Property articleTypeChannelDisplay() As ArticleTypeTemplate()
            Get
                Return Me.articleTypeChannelDisplayField
            End Get
            Set
                Me.articleTypeChannelDisplayField = value
            End Set
        End Property

        ''' <summary>
        ''' Each BusinessProcess item becomes its own businessProcesses element. BusinessProcess is
        ''' declared further down in this file and also inherits Metadata.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("businessProcesses")>  _
        Public Property businessProcesses() As BusinessProcess()
            Get
                Return Me.businessProcessesField
            End Get
            Set
                Me.businessProcessesField = value
            End Set
        End Property

        ''' <summary>
        ''' String property with no companion flag. Assigning Nothing is the way to leave it out of
        ''' the output.
        ''' </summary>
        Public Property compactLayoutAssignment() As String
            Get
                Return Me.compactLayoutAssignmentField
            End Get
            Set
                Me.compactLayoutAssignmentField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("compactLayouts")>  _
        Public Property compactLayouts() As CompactLayout()
            Get
                Return Me.compactLayoutsField
            End Get
            Set
                Me.compactLayoutsField = value
            End Set
        End Property

        Public Property customHelp() As String
            Get
                Return Me.customHelpField
            End Get
            Set
                Me.customHelpField = value
            End Set
        End Property

        Public Property customHelpPage() As String
            Get
                Return Me.customHelpPageField
            End Get
            Set
                Me.customHelpPageField = value
            End Set
        End Property

        ''' <summary>
        ''' The setter does not touch customSettingsTypeSpecified. Assigning a value here alone
        ''' therefore does not change the serialized XML, so set the flag as well.
        ''' </summary>
        Public Property customSettingsType() As CustomSettingsType
            Get
                Return Me.customSettingsTypeField
            End Get
            Set
                Me.customSettingsTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True for customSettingsType to be written. XmlSerializer sets it to True when it
        ''' reads a customSettingsType element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property customSettingsTypeSpecified() As Boolean
            Get
                Return Me.customSettingsTypeFieldSpecified
            End Get
            Set
                Me.customSettingsTypeFieldSpecified = value
            End Set
        End Property

        Public Property dataStewardGroup() As String
            Get
                Return Me.dataStewardGroupField
            End Get
            Set
                Me.dataStewardGroupField = value
            End Set
        End Property

        Public Property dataStewardUser() As String
            Get
                Return Me.dataStewardUserField
            End Get
            Set
                Me.dataStewardUserField = value
            End Set
        End Property

        ''' <summary>
        ''' Same rule as the other paired values: assign deploymentStatusSpecified too, or this
        ''' value is dropped on write.
        ''' </summary>
        Public Property deploymentStatus() As DeploymentStatus
            Get
                Return Me.deploymentStatusField
            End Get
            Set
                Me.deploymentStatusField = value
            End Set
        End Property

        ''' <summary>
        ''' Ignored in the XML itself. It only controls whether deploymentStatus is emitted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property deploymentStatusSpecified() As Boolean
            Get
                Return Me.deploymentStatusFieldSpecified
            End Get
            Set
                Me.deploymentStatusFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean value written only when deprecatedSpecified is True. Setting False with the flag
        ''' True still writes an explicit false element.
        ''' </summary>
        Public Property deprecated() As Boolean
            Get
                Return Me.deprecatedField
            End Get
            Set
                Me.deprecatedField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property deprecatedSpecified() As Boolean
            Get
                Return Me.deprecatedFieldSpecified
            End Get
            Set
                Me.deprecatedFieldSpecified = value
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

        Public Property enableActivities() As Boolean
            Get
                Return Me.enableActivitiesField
            End Get
            Set
                Me.enableActivitiesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableActivitiesSpecified() As Boolean
            Get
                Return Me.enableActivitiesFieldSpecified
            End Get
            Set
                Me.enableActivitiesFieldSpecified = value
            End Set
        End Property

        Public Property enableBulkApi() As Boolean
            Get
                Return Me.enableBulkApiField
            End Get
            Set
                Me.enableBulkApiField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableBulkApiSpecified() As Boolean
            Get
                Return Me.enableBulkApiFieldSpecified
            End Get
            Set
                Me.enableBulkApiFieldSpecified = value
            End Set
        End Property

        Public Property enableChangeDataCapture() As Boolean
            Get
                Return Me.enableChangeDataCaptureField
            End Get
            Set
                Me.enableChangeDataCaptureField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableChangeDataCaptureSpecified() As Boolean
            Get
                Return Me.enableChangeDataCaptureFieldSpecified
            End Get
            Set
                Me.enableChangeDataCaptureFieldSpecified = value
            End Set
        End Property

        Public Property enableDivisions() As Boolean
            Get
                Return Me.enableDivisionsField
            End Get
            Set
                Me.enableDivisionsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableDivisionsSpecified() As Boolean
            Get
                Return Me.enableDivisionsFieldSpecified
            End Get
            Set
                Me.enableDivisionsFieldSpecified = value
            End Set
        End Property

        Public Property enableEnhancedLookup() As Boolean
            Get
                Return Me.enableEnhancedLookupField
            End Get
            Set
                Me.enableEnhancedLookupField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableEnhancedLookupSpecified() As Boolean
            Get
                Return Me.enableEnhancedLookupFieldSpecified
            End Get
            Set
                Me.enableEnhancedLookupFieldSpecified = value
            End Set
        End Property

        Public Property enableFeeds() As Boolean
            Get
                Return Me.enableFeedsField
            End Get
            Set
                Me.enableFeedsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableFeedsSpecified() As Boolean
            Get
                Return Me.enableFeedsFieldSpecified
            End Get
            Set
                Me.enableFeedsFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Example of a pair in use: to send history tracking as off, set this to False and
        ''' enableHistorySpecified to True. Leaving the flag False writes no element, so the
        ''' receiving side sees the setting as absent rather than false.
        ''' </summary>
        Public Property enableHistory() As Boolean
            Get
                Return Me.enableHistoryField
            End Get
            Set
                Me.enableHistoryField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer reads this flag, and sets it on input, only for enableHistory. It never
        ''' affects the other enable... members, each of which has its own flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableHistorySpecified() As Boolean
            Get
                Return Me.enableHistoryFieldSpecified
            End Get
            Set
                Me.enableHistoryFieldSpecified = value
            End Set
        End Property

        Public Property enableReports() As Boolean
            Get
                Return Me.enableReportsField
            End Get
            Set
                Me.enableReportsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableReportsSpecified() As Boolean
            Get
                Return Me.enableReportsFieldSpecified
            End Get
            Set
                Me.enableReportsFieldSpecified = value
            End Set
        End Property

        Public Property enableSearch() As Boolean
            Get
                Return Me.enableSearchField
            End Get
            Set
                Me.enableSearchField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableSearchSpecified() As Boolean
            Get
                Return Me.enableSearchFieldSpecified
            End Get
            Set
                Me.enableSearchFieldSpecified = value
            End Set
        End Property

        Public Property enableSharing() As Boolean
            Get
                Return Me.enableSharingField
            End Get
            Set
                Me.enableSharingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableSharingSpecified() As Boolean
            Get
                Return Me.enableSharingFieldSpecified
            End Get
            Set
                Me.enableSharingFieldSpecified = value
            End Set
        End Property

        Public Property enableStreamingApi() As Boolean
            Get
                Return Me.enableStreamingApiField
            End Get
            Set
                Me.enableStreamingApiField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableStreamingApiSpecified() As Boolean
            Get
                Return Me.enableStreamingApiFieldSpecified
            End Get
            Set
                Me.enableStreamingApiFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning eventType alone is not enough. eventTypeSpecified must also be True for the
        ''' value to reach the XML.
        ''' </summary>
        Public Property eventType() As PlatformEventType
            Get
                Return Me.eventTypeField
            End Get
            Set
                Me.eventTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eventTypeSpecified() As Boolean
            Get
                Return Me.eventTypeFieldSpecified
            End Get
            Set
                Me.eventTypeFieldSpecified = value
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

        Public Property externalName() As String
            Get
                Return Me.externalNameField
            End Get
            Set
                Me.externalNameField = value
            End Set
        End Property

        Public Property externalRepository() As String
            Get
                Return Me.externalRepositoryField
            End Get
            Set
                Me.externalRepositoryField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as externalSharingModel only when externalSharingModelSpecified is True. It is
        ''' independent of sharingModel, even though both share the SharingModel type.
        ''' </summary>
        Public Property externalSharingModel() As SharingModel
            Get
                Return Me.externalSharingModelField
            End Get
            Set
                Me.externalSharingModelField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property externalSharingModelSpecified() As Boolean
            Get
                Return Me.externalSharingModelFieldSpecified
            End Get
            Set
                Me.externalSharingModelFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each FieldSet becomes its own fieldSets element. The stored array is returned as is.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fieldSets")>  _
        Public Property fieldSets() As FieldSet()
            Get
                Return Me.fieldSetsField
            End Get
            Set
                Me.fieldSetsField = value
            End Set
        End Property

        ''' <summary>
        ''' Flat list of CustomField elements named fields, written in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fields")>  _
        Public Property fields() As CustomField()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property

        Public Property gender() As Gender
            Get
                Return Me.genderField
            End Get
            Set
                Me.genderField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property genderSpecified() As Boolean
            Get
                Return Me.genderFieldSpecified
            End Get
            Set
                Me.genderFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' No Specified flag, because Nothing already leaves the element out. A non-Nothing
        ''' instance is always written as a nested element.
        ''' </summary>
        Public Property historyRetentionPolicy() As HistoryRetentionPolicy
            Get
                Return Me.historyRetentionPolicyField
            End Get
            Set
                Me.historyRetentionPolicyField = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean value written only when householdSpecified is True.
        ''' </summary>
        Public Property household() As Boolean
            Get
                Return Me.householdField
            End Get
            Set
                Me.householdField = value
            End Set
        End Property

        ''' <summary>
        ''' Ignored in XML. It decides whether household is emitted, and XmlSerializer sets it when
        ''' the household element is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property householdSpecified() As Boolean
            Get
                Return Me.householdFieldSpecified
            End Get
            Set
                Me.householdFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each Index item becomes its own indexes element. A Nothing array writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("indexes")>  _
        Public Property indexes() As Index()
            Get
                Return Me.indexesField
            End Get
            Set
                Me.indexesField = value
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

        <System.Xml.Serialization.XmlElementAttribute("listViews")>  _
        Public Property listViews() As ListView()
            Get
                Return Me.listViewsField
            End Get
            Set
                Me.listViewsField = value
            End Set
        End Property

        ''' <summary>
        ''' Holds one CustomField under the element name nameField. It is separate from the fields
        ''' array above, so a field placed here is not also found in fields unless the caller adds
        ''' it there.
        ''' </summary>
        Public Property nameField() As CustomField
            Get
                Return Me.nameFieldField
            End Get
            Set
                Me.nameFieldField = value
            End Set
        End Property

        Public Property pluralLabel() As String
            Get
                Return Me.pluralLabelField
            End Get
            Set
                Me.pluralLabelField = value
            End Set
        End Property

        Public Property recordTypeTrackFeedHistory() As Boolean
            Get
                Return Me.recordTypeTrackFeedHistoryField
            End Get
            Set
                Me.recordTypeTrackFeedHistoryField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property recordTypeTrackFeedHistorySpecified() As Boolean
            Get
                Return Me.recordTypeTrackFeedHistoryFieldSpecified
            End Get
            Set
                Me.recordTypeTrackFeedHistoryFieldSpecified = value
            End Set
        End Property

        Public Property recordTypeTrackHistory() As Boolean
            Get
                Return Me.recordTypeTrackHistoryField
            End Get
            Set
                Me.recordTypeTrackHistoryField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property recordTypeTrackHistorySpecified() As Boolean
            Get
                Return Me.recordTypeTrackHistoryFieldSpecified
            End Get
            Set
                Me.recordTypeTrackHistoryFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each RecordType becomes a recordTypes element. The setter stores the caller's array
        ''' reference directly.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("recordTypes")>  _
        Public Property recordTypes() As RecordType()
            Get
                Return Me.recordTypesField
            End Get
            Set
                Me.recordTypesField = value
            End Set
        End Property

        ''' <summary>
        ''' A single nested object, omitted when Nothing.
        ''' </summary>
        Public Property searchLayouts() As SearchLayouts
            Get
                Return Me.searchLayoutsField
            End Get
            Set
                Me.searchLayoutsField = value
            End Set
        End Property

        ''' <summary>
        ''' The object's own sharing setting. Like the other paired values, it is written only when
        ''' sharingModelSpecified is True.
        ''' </summary>
        Public Property sharingModel() As SharingModel
            Get
                Return Me.sharingModelField
            End Get
            Set
                Me.sharingModelField = value
            End Set
        End Property

        ''' <summary>
        ''' Set this to True whenever sharingModel is assigned, or the assignment has no effect on
        ''' the output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sharingModelSpecified() As Boolean
            Get
                Return Me.sharingModelFieldSpecified
            End Get
            Set
                Me.sharingModelFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("sharingReasons")>  _
        Public Property sharingReasons() As SharingReason()
            Get
                Return Me.sharingReasonsField
            End Get
            Set
                Me.sharingReasonsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("sharingRecalculations")>  _
        Public Property sharingRecalculations() As SharingRecalculation()
            Get
                Return Me.sharingRecalculationsField
            End Get
            Set
                Me.sharingRecalculationsField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as a startsWith element only when startsWithSpecified is True.
        ''' </summary>
        Public Property startsWith() As StartsWith
            Get
                Return Me.startsWithField
            End Get
            Set
                Me.startsWithField = value
            End Set
        End Property

        ''' <summary>
        ''' Controls emission of startsWith only, and is never written itself.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property startsWithSpecified() As Boolean
            Get
                Return Me.startsWithFieldSpecified
            End Get
            Set
                Me.startsWithFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("validationRules")>  _
        Public Property validationRules() As ValidationRule()
            Get
                Return Me.validationRulesField
            End Get
            Set
                Me.validationRulesField = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when visibilitySpecified is True.
        ''' </summary>
        Public Property visibility() As SetupObjectVisibility
            Get
                Return Me.visibilityField
            End Get
            Set
                Me.visibilityField = value
            End Set
        End Property

        ''' <summary>
        ''' Ignored in XML, and paired by name with visibility.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property visibilitySpecified() As Boolean
            Get
                Return Me.visibilityFieldSpecified
            End Get
            Set
                Me.visibilityFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Last of the repeated-element arrays. Each WebLink becomes a webLinks element, and a
        ''' Nothing array writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("webLinks")>  _
        Public Property webLinks() As WebLink()
            Get
                Return Me.webLinksField
            End Get
            Set
                Me.webLinksField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Does not inherit Metadata, so it carries only the three members below. In this file it is
    ''' used as the item type of CustomObject.articleTypeChannelDisplay, where each instance is
    ''' written as an articleTypeTemplates element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ArticleTypeTemplate

        ''' <summary>
        ''' No Specified companion exists for channel or template. Nothing here lets a caller
        ''' suppress them except leaving them Nothing, where their types allow that.
        ''' </summary>
        Private channelField As Channel

        ''' <summary>
        ''' String element. Nothing leaves it out of the XML.
        ''' </summary>
        Private pageField As String

        Private templateField As Template

        Public Property channel() As Channel
            Get
                Return Me.channelField
            End Get
            Set
                Me.channelField = value
            End Set
        End Property

        Public Property page() As String
            Get
                Return Me.pageField
            End Get
            Set
                Me.pageField = value
            End Set
        End Property

        Public Property template() As Template
            Get
                Return Me.templateField
            End Get
            Set
                Me.templateField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A business process nested in CustomObject.businessProcesses. It inherits Metadata, so base
    ''' members are serialized along with its description, active flag and picklist values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class BusinessProcess
        Inherits Metadata

        Private descriptionField As String

        ''' <summary>
        ''' Value half of an optional pair. It is written only when isActiveFieldSpecified is True.
        ''' </summary>
        Private isActiveField As Boolean

        Private isActiveFieldSpecified As Boolean

        Private valuesField() As PicklistValue

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' Assign isActiveSpecified as well, or a value set here is not serialized.
        ''' </summary>
        Public Property isActive() As Boolean
            Get
                Return Me.isActiveField
            End Get
            Set
                Me.isActiveField = value
            End Set
        End Property

        ''' <summary>
        ''' Ignored in XML. XmlSerializer uses it only to decide about isActive and sets it when
        ''' reading an isActive element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isActiveSpecified() As Boolean
            Get
                Return Me.isActiveFieldSpecified
            End Get
            Set
                Me.isActiveFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each PicklistValue becomes a sibling values element, in array order. Reading a document
        ''' without values elements leaves this Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("values")>  _
        Public Property values() As PicklistValue()
            Get
                Return Me.valuesField
            End Get
            Set
                Me.valuesField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A compact layout nested in CustomObject.compactLayouts. It inherits Metadata and adds only a
    ''' list of field references and a label.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CompactLayout
        Inherits Metadata

        ''' <summary>
        ''' Plain strings rather than objects. Each entry is written as its own fields element
        ''' containing that text, in array order.
        ''' </summary>
        Private fieldsField() As String

        Private labelField As String

        ''' <summary>
        ''' Example: an array holding two strings writes two fields elements, one per string, with
        ''' no wrapper. A Nothing array writes none.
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
        ''' String element, omitted when Nothing.
        ''' </summary>
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
    End Class

End Namespace
