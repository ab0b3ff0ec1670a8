Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace SalesforceMetaData_39

    ''' <summary>
    ''' Settings object in the metadata namespace. Every Boolean here is optional in the XML. A new
    ''' instance has all flags False, so it serializes with none of these settings written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ActivitiesSettings
        Inherits DemandTools.SalesforceMetaData_39.Metadata

        ''' <summary>
        ''' XmlSerializer never touches this private field directly; it reads and writes through the
        ''' public property below. The private fields are the state that SerializableAttribute
        ''' exposes to runtime serializers, so renaming one changes that stored form but not the
        ''' XML.
        ''' </summary>
        Private allowUsersToRelateMultipleContactsToTasksAndEventsField As Boolean

        ''' <summary>
        ''' Every FieldSpecified member in this class pairs with the value field just above it and
        ''' gates that value's element. After a read, a False value with a False flag means the
        ''' element was absent. A False value with a True flag means it was sent as false.
        ''' </summary>
        Private allowUsersToRelateMultipleContactsToTasksAndEventsFieldSpecified As Boolean

        ''' <summary>
        ''' Worked case for this pair: value True with flag True writes
        ''' &lt;autoRelateEventAttendees&gt;true&lt;/autoRelateEventAttendees&gt;. Value True with
        ''' flag False writes nothing, and reading that output back yields False for both the value
        ''' and the flag, so the True does not survive the round trip.
        ''' </summary>
        Private autoRelateEventAttendeesField As Boolean

        Private autoRelateEventAttendeesFieldSpecified As Boolean

        ''' <summary>
        ''' Setting only the flag, with the value left at its starting False, still writes an
        ''' element: &lt;enableActivityReminders&gt;false&lt;/enableActivityReminders&gt;. That is
        ''' an explicit false rather than an omitted setting, so set a flag only for settings that
        ''' are meant to be sent.
        ''' </summary>
        Private enableActivityRemindersField As Boolean

        Private enableActivityRemindersFieldSpecified As Boolean

        ''' <summary>
        ''' On read, the element text is parsed as an XML Boolean, which accepts true, false, 1 and
        ''' 0. So &lt;enableClickCreateEvents&gt;1&lt;/enableClickCreateEvents&gt; gives value True
        ''' and flag True, while text such as yes makes Deserialize throw InvalidOperationException.
        ''' </summary>
        Private enableClickCreateEventsField As Boolean

        Private enableClickCreateEventsFieldSpecified As Boolean

        ''' <summary>
        ''' Writing always produces the words true or false, never 1 or 0. A value read from the
        ''' text 1 therefore goes back out as true on the next write; the stored Boolean keeps no
        ''' trace of the original spelling.
        ''' </summary>
        Private enableDragAndDropSchedulingField As Boolean

        Private enableDragAndDropSchedulingFieldSpecified As Boolean

        ''' <summary>
        ''' Value and flag are two separate fields, and nothing ties them together except the
        ''' serializer on read. Copying enableEmailTracking from one instance to another without
        ''' also copying enableEmailTrackingSpecified leaves the target's flag at whatever it held
        ''' before; if that was False, the copied value is not written.
        ''' </summary>
        Private enableEmailTrackingField As Boolean

        Private enableEmailTrackingFieldSpecified As Boolean

        ''' <summary>
        ''' To stop sending enableGroupTasks, clearing the flag is enough. The value can stay as it
        ''' is, because only the flag decides whether the element is written.
        ''' </summary>
        Private enableGroupTasksField As Boolean

        Private enableGroupTasksFieldSpecified As Boolean

        ''' <summary>
        ''' On read, elements are matched by exact, case-sensitive name in the metadata namespace.
        ''' An element spelled EnableListViewScheduling, or placed in another namespace, is treated
        ''' as unknown and skipped without error, so both fields of this pair stay False.
        ''' </summary>
        Private enableListViewSchedulingField As Boolean

        Private enableListViewSchedulingFieldSpecified As Boolean

        ''' <summary>
        ''' A read that finds no enableLogNote element leaves both fields as a new instance has
        ''' them, False and False. A missing optional element never raises an error.
        ''' </summary>
        Private enableLogNoteField As Boolean

        Private enableLogNoteFieldSpecified As Boolean

        ''' <summary>
        ''' Pairing depends on names alone: enableMultidayEvents is linked with
        ''' enableMultidayEventsSpecified because the second name is the first plus Specified.
        ''' Renaming either one so the names no longer line up breaks the pairing, and the value is
        ''' then written on every serialize.
        ''' </summary>
        Private enableMultidayEventsField As Boolean

        Private enableMultidayEventsFieldSpecified As Boolean

        ''' <summary>
        ''' enableRecurringEvents and enableRecurringTasks are independent pairs. Setting one
        ''' implies nothing about the other, and each needs its own flag set before it is written.
        ''' </summary>
        Private enableRecurringEventsField As Boolean

        Private enableRecurringEventsFieldSpecified As Boolean

        ''' <summary>
        ''' For a partial update, set only the pairs to be changed and leave every other flag False.
        ''' The output then holds just those elements, plus any inherited members.
        ''' </summary>
        Private enableRecurringTasksField As Boolean

        Private enableRecurringTasksFieldSpecified As Boolean

        Private enableSidebarCalendarShortcutField As Boolean

        Private enableSidebarCalendarShortcutFieldSpecified As Boolean

        Private enableSimpleTaskCreateUIField As Boolean

        Private enableSimpleTaskCreateUIFieldSpecified As Boolean

        ''' <summary>
        ''' Keep the capitals in enableUNSTaskDelegatedToNotifications exactly as they are. The
        ''' property name is the element name, and matching is case-sensitive, so any change of case
        ''' would stop the element from matching on read.
        ''' </summary>
        Private enableUNSTaskDelegatedToNotificationsField As Boolean

        Private enableUNSTaskDelegatedToNotificationsFieldSpecified As Boolean

        ''' <summary>
        ''' Has no Specified flag because a String can already be Nothing. Nothing omits the
        ''' element; an empty string writes an empty element.
        ''' </summary>
        Private meetingRequestsLogoField As String

        ''' <summary>
        ''' showCustomLogoMeetingRequests has its own flag and is not linked in code to
        ''' meetingRequestsLogo. Setting the logo string does not set this pair, and setting this
        ''' pair does not require the string.
        ''' </summary>
        Private showCustomLogoMeetingRequestsField As Boolean

        Private showCustomLogoMeetingRequestsFieldSpecified As Boolean

        Private showEventDetailsMultiUserCalendarField As Boolean

        Private showEventDetailsMultiUserCalendarFieldSpecified As Boolean

        ''' <summary>
        ''' showHomePageHoverLinksForEvents and showMyTasksHoverLinks are separate pairs; each is
        ''' written or omitted according to its own flag alone.
        ''' </summary>
        Private showHomePageHoverLinksForEventsField As Boolean

        Private showHomePageHoverLinksForEventsFieldSpecified As Boolean

        Private showMyTasksHoverLinksField As Boolean

        Private showMyTasksHoverLinksFieldSpecified As Boolean

        ''' <summary>
        ''' Each property name is also its XML element name, because no XmlElement name is given.
        ''' Renaming a property in any of these classes changes what is written and what is matched
        ''' on read.
        ''' </summary>
        Public Property allowUsersToRelateMultipleContactsToTasksAndEvents() As Boolean
            Get
                Return Me.allowUsersToRelateMultipleContactsToTasksAndEventsField
            End Get
            Set(value As Boolean)
                Me.allowUsersToRelateMultipleContactsToTasksAndEventsField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer writes the allowUsersToRelateMultipleContactsToTasksAndEvents element only
        ''' when this flag is True. It sets the flag to True when it reads that element. XmlIgnore
        ''' keeps the flag itself out of the XML. The value setter above never touches the flag, so
        ''' a caller that sets the value must also set this to True, or the value is dropped without
        ''' any error.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property allowUsersToRelateMultipleContactsToTasksAndEventsSpecified() As Boolean
            Get
                Return Me.allowUsersToRelateMultipleContactsToTasksAndEventsFieldSpecified
            End Get
            Set(value As Boolean)
                ' Setting this to False after a read keeps the value in memory but drops its
                ' element from the next write. This lets selected settings be sent back while the
                ' rest stay out of the output.
                Me.allowUsersToRelateMultipleContactsToTasksAndEventsFieldSpecified = value
            End Set
        End Property

        Public Property autoRelateEventAttendees() As Boolean
            Get
                Return Me.autoRelateEventAttendeesField
            End Get
            Set(value As Boolean)
                Me.autoRelateEventAttendeesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property autoRelateEventAttendeesSpecified() As Boolean
            Get
                Return Me.autoRelateEventAttendeesFieldSpecified
            End Get
            Set(value As Boolean)
                Me.autoRelateEventAttendeesFieldSpecified = value
            End Set
        End Property

        Public Property enableActivityReminders() As Boolean
            Get
                Return Me.enableActivityRemindersField
            End Get
            Set(value As Boolean)
                Me.enableActivityRemindersField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableActivityRemindersSpecified() As Boolean
            Get
                Return Me.enableActivityRemindersFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableActivityRemindersFieldSpecified = value
            End Set
        End Property

        Public Property enableClickCreateEvents() As Boolean
            Get
                Return Me.enableClickCreateEventsField
            End Get
            Set(value As Boolean)
                Me.enableClickCreateEventsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableClickCreateEventsSpecified() As Boolean
            Get
                Return Me.enableClickCreateEventsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableClickCreateEventsFieldSpecified = value
            End Set
        End Property

        Public Property enableDragAndDropScheduling() As Boolean
            Get
                Return Me.enableDragAndDropSchedulingField
            End Get
            Set(value As Boolean)
                Me.enableDragAndDropSchedulingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableDragAndDropSchedulingSpecified() As Boolean
            Get
                Return Me.enableDragAndDropSchedulingFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableDragAndDropSchedulingFieldSpecified = value
            End Set
        End Property

        Public Property enableEmailTracking() As Boolean
            Get
                Return Me.enableEmailTrackingField
            End Get
            Set(value As Boolean)
                Me.enableEmailTrackingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableEmailTrackingSpecified() As Boolean
            Get
                Return Me.enableEmailTrackingFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableEmailTrackingFieldSpecified = value
            End Set
        End Property

        Public Property enableGroupTasks() As Boolean
            Get
                Return Me.enableGroupTasksField
            End Get
            Set(value As Boolean)
                Me.enableGroupTasksField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableGroupTasksSpecified() As Boolean
            Get
                Return Me.enableGroupTasksFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableGroupTasksFieldSpecified = value
            End Set
        End Property

        Public Property enableListViewScheduling() As Boolean
            Get
                Return Me.enableListViewSchedulingField
            End Get
            Set(value As Boolean)
                Me.enableListViewSchedulingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableListViewSchedulingSpecified() As Boolean
            Get
                Return Me.enableListViewSchedulingFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableListViewSchedulingFieldSpecified = value
            End Set
        End Property

        Public Property enableLogNote() As Boolean
            Get
                Return Me.enableLogNoteField
            End Get
            Set(value As Boolean)
                Me.enableLogNoteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableLogNoteSpecified() As Boolean
            Get
                Return Me.enableLogNoteFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableLogNoteFieldSpecified = value
            End Set
        End Property

        Public Property enableMultidayEvents() As Boolean
            Get
                Return Me.enableMultidayEventsField
            End Get
            Set(value As Boolean)
                Me.enableMultidayEventsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableMultidayEventsSpecified() As Boolean
            Get
                Return Me.enableMultidayEventsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableMultidayEventsFieldSpecified = value
            End Set
        End Property

        Public Property enableRecurringEvents() As Boolean
            Get
                Return Me.enableRecurringEventsField
            End Get
            Set(value As Boolean)
                Me.enableRecurringEventsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableRecurringEventsSpecified() As Boolean
            Get
                Return Me.enableRecurringEventsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableRecurringEventsFieldSpecified = value
            End Set
        End Property

        Public Property enableRecurringTasks() As Boolean
            Get
                Return Me.enableRecurringTasksField
            End Get
            Set(value As Boolean)
                Me.enableRecurringTasksField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableRecurringTasksSpecified() As Boolean
            Get
                Return Me.enableRecurringTasksFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableRecurringTasksFieldSpecified = value
            End Set
        End Property

        Public Property enableSidebarCalendarShortcut() As Boolean
            Get
                Return Me.enableSidebarCalendarShortcutField
            End Get
            Set(value As Boolean)
                Me.enableSidebarCalendarShortcutField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableSidebarCalendarShortcutSpecified() As Boolean
            Get
                Return Me.enableSidebarCalendarShortcutFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableSidebarCalendarShortcutFieldSpecified = value
            End Set
        End Property

        Public Property enableSimpleTaskCreateUI() As Boolean
            Get
                Return Me.enableSimpleTaskCreateUIField
            End Get
            Set(value As Boolean)
                Me.enableSimpleTaskCreateUIField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableSimpleTaskCreateUISpecified() As Boolean
            Get
                Return Me.enableSimpleTaskCreateUIFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableSimpleTaskCreateUIFieldSpecified = value
            End Set
        End Property

        Public Property enableUNSTaskDelegatedToNotifications() As Boolean
            Get
                Return Me.enableUNSTaskDelegatedToNotificationsField
            End Get
            Set(value As Boolean)
                Me.enableUNSTaskDelegatedToNotificationsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableUNSTaskDelegatedToNotificationsSpecified() As Boolean
            Get
                Return Me.enableUNSTaskDelegatedToNotificationsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableUNSTaskDelegatedToNotificationsFieldSpecified = value
            End Set
        End Property

        Public Property meetingRequestsLogo() As String
            Get
                ' Returns Nothing until the property is set or an element is read. Reading
                ' <meetingRequestsLogo/> stores an empty string, not Nothing, so that value is
                ' written back out as an empty element.
                Return Me.meetingRequestsLogoField
            End Get
            Set(value As String)
                ' Characters such as < and & are escaped on write and unescaped on read, so the
                ' field holds the plain text rather than its XML form.
                Me.meetingRequestsLogoField = value
            End Set
        End Property

        Public Property showCustomLogoMeetingRequests() As Boolean
            Get
                Return Me.showCustomLogoMeetingRequestsField
            End Get
            Set(value As Boolean)
                Me.showCustomLogoMeetingRequestsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showCustomLogoMeetingRequestsSpecified() As Boolean
            Get
                Return Me.showCustomLogoMeetingRequestsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.showCustomLogoMeetingRequestsFieldSpecified = value
            End Set
        End Property

        Public Property showEventDetailsMultiUserCalendar() As Boolean
            Get
                Return Me.showEventDetailsMultiUserCalendarField
            End Get
            Set(value As Boolean)
                Me.showEventDetailsMultiUserCalendarField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showEventDetailsMultiUserCalendarSpecified() As Boolean
            Get
                Return Me.showEventDetailsMultiUserCalendarFieldSpecified
            End Get
            Set(value As Boolean)
                Me.showEventDetailsMultiUserCalendarFieldSpecified = value
            End Set
        End Property

        Public Property showHomePageHoverLinksForEvents() As Boolean
            Get
                Return Me.showHomePageHoverLinksForEventsField
            End Get
            Set(value As Boolean)
                Me.showHomePageHoverLinksForEventsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showHomePageHoverLinksForEventsSpecified() As Boolean
            Get
                Return Me.showHomePageHoverLinksForEventsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.showHomePageHoverLinksForEventsFieldSpecified = value
            End Set
        End Property

        Public Property showMyTasksHoverLinks() As Boolean
            Get
                Return Me.showMyTasksHoverLinksField
            End Get
            Set(value As Boolean)
                Me.showMyTasksHoverLinksField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showMyTasksHoverLinksSpecified() As Boolean
            Get
                Return Me.showMyTasksHoverLinksFieldSpecified
            End Get
            Set(value As Boolean)
                Me.showMyTasksHoverLinksFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Groups action link templates. Only hoursUntilExpiration is optional. category,
    ''' executionsAllowed and isPublished have no flag and are always written, as the enum's zero
    ''' value or False when never set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ActionLinkGroupTemplate
        Inherits DemandTools.SalesforceMetaData_39.Metadata

        ''' <summary>
        ''' Written as one actionLinkTemplates element per entry, with no wrapper element, in array
        ''' order. The field starts as Nothing, so check for Nothing before iterating.
        ''' </summary>
        Private actionLinkTemplatesField() As ActionLinkTemplate

        ''' <summary>
        ''' Written on every serialize, as the enum member's name. A value cast from a number that
        ''' names no member makes Serialize throw InvalidOperationException, and element text that
        ''' names no member makes Deserialize throw.
        ''' </summary>
        Private categoryField As PlatformActionGroupCategory

        ''' <summary>
        ''' The same enum rules apply as for category. A new instance holds the enum's zero value
        ''' here, and that value is what goes out if nothing sets it.
        ''' </summary>
        Private executionsAllowedField As ActionLinkExecutionsAllowed

        ''' <summary>
        ''' 0 is a valid stored value here. Only hoursUntilExpirationSpecified says whether the
        ''' element is present.
        ''' </summary>
        Private hoursUntilExpirationField As Integer

        ''' <summary>
        ''' Worked case: hoursUntilExpiration 24 with this flag True writes
        ''' &lt;hoursUntilExpiration&gt;24&lt;/hoursUntilExpiration&gt;. With the flag False nothing
        ''' is written, whatever number the value holds.
        ''' </summary>
        Private hoursUntilExpirationFieldSpecified As Boolean

        ''' <summary>
        ''' On read, a missing isPublished element is not an error. The field keeps False, and that
        ''' cannot be told apart from an explicit false.
        ''' </summary>
        Private isPublishedField As Boolean

        ''' <summary>
        ''' Nothing omits the name element; an empty string writes an empty one.
        ''' </summary>
        Private nameField As String

        <System.Xml.Serialization.XmlElementAttribute("actionLinkTemplates")>
        Public Property actionLinkTemplates() As ActionLinkTemplate()
            Get
                ' Returns the stored array itself, not a copy, so changes made to its elements are
                ' seen by this object and by the next serialize.
                Return Me.actionLinkTemplatesField
            End Get
            Set(value As ActionLinkTemplate())
                ' Stores the caller's array reference, so later edits the caller makes to that
                ' array show up here too. Assigning Nothing removes every actionLinkTemplates
                ' element from the output.
                Me.actionLinkTemplatesField = value
            End Set
        End Property

        Public Property category() As PlatformActionGroupCategory
            Get
                Return Me.categoryField
            End Get
            Set(value As PlatformActionGroupCategory)
                Me.categoryField = value
            End Set
        End Property

        Public Property executionsAllowed() As ActionLinkExecutionsAllowed
            Get
                Return Me.executionsAllowedField
            End Get
            Set(value As ActionLinkExecutionsAllowed)
                Me.executionsAllowedField = value
            End Set
        End Property

        ''' <summary>
        ''' Set hoursUntilExpirationSpecified to True along with this, or the value is not written.
        ''' </summary>
        Public Property hoursUntilExpiration() As Integer
            Get
                ' The element is read as an XML int: text 24 gives 24, while 1.5, or a number
                ' beyond the Integer range such as 3000000000, makes Deserialize throw. Negative
                ' numbers are accepted, since nothing in this class rejects them.
                Return Me.hoursUntilExpirationField
            End Get
            Set(value As Integer)
                Me.hoursUntilExpirationField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property hoursUntilExpirationSpecified() As Boolean
            Get
                Return Me.hoursUntilExpirationFieldSpecified
            End Get
            Set(value As Boolean)
                Me.hoursUntilExpirationFieldSpecified = value
            End Set
        End Property

        Public Property isPublished() As Boolean
            Get
                Return Me.isPublishedField
            End Get
            Set(value As Boolean)
                Me.isPublishedField = value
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
    End Class

    ''' <summary>
    ''' One link in a group template. It has no Specified flags: the Boolean, Integer and enum
    ''' members are always written, so their defaults go out as real values. String members are
    ''' omitted when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ActionLinkTemplate

        ''' <summary>
        ''' ActionLinkTemplate does not derive from Metadata, so its twelve properties make up all
        ''' of its XML. Each template becomes one actionLinkTemplates element inside
        ''' ActionLinkGroupTemplate.
        ''' </summary>
        Private actionUrlField As String

        ''' <summary>
        ''' headers and requestBody are plain strings. Markup characters are escaped on write, so
        ''' text containing &lt; or &amp; is kept as text rather than being turned into child
        ''' elements.
        ''' </summary>
        Private headersField As String

        ''' <summary>
        ''' isConfirmationRequired and isGroupDefault are always written. Nothing in this class
        ''' compares isGroupDefault across the templates of one group.
        ''' </summary>
        Private isConfirmationRequiredField As Boolean

        Private isGroupDefaultField As Boolean

        Private labelField As String

        Private labelKeyField As String

        ''' <summary>
        ''' linkType, method and userVisibility are enums written by member name on every serialize.
        ''' If any of them holds a number that names no member, Serialize throws
        ''' InvalidOperationException.
        ''' </summary>
        Private linkTypeField As ActionLinkType

        Private methodField As ActionLinkHttpMethod

        ''' <summary>
        ''' Always written, so templates never given a position all serialize as 0.
        ''' </summary>
        Private positionField As Integer

        Private requestBodyField As String

        Private userAliasField As String

        Private userVisibilityField As ActionLinkUserVisibility

        Public Property actionUrl() As String
            Get
                Return Me.actionUrlField
            End Get
            Set(value As String)
                Me.actionUrlField = value
            End Set
        End Property

        Public Property headers() As String
            Get
                Return Me.headersField
            End Get
            Set(value As String)
                Me.headersField = value
            End Set
        End Property

        Public Property isConfirmationRequired() As Boolean
            Get
                Return Me.isConfirmationRequiredField
            End Get
            Set(value As Boolean)
                Me.isConfirmationRequiredField = value
            End Set
        End Property

        Public Property isGroupDefault() As Boolean
            Get
                Return Me.isGroupDefaultField
            End Get
            Set(value As Boolean)
                Me.isGroupDefaultField = value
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

        Public Property labelKey() As String
            Get
                Return Me.labelKeyField
            End Get
            Set(value As String)
                Me.labelKeyField = value
            End Set
        End Property

        Public Property linkType() As ActionLinkType
            Get
                Return Me.linkTypeField
            End Get
            Set(value As ActionLinkType)
                Me.linkTypeField = value
            End Set
        End Property

        Public Property method() As ActionLinkHttpMethod
            Get
                Return Me.methodField
            End Get
            Set(value As ActionLinkHttpMethod)
                Me.methodField = value
            End Set
        End Property

        Public Property position() As Integer
            Get
                ' Order is not enforced here. Two templates that were never given a position both
                ' serialize as 0, and only their order in the actionLinkTemplates array tells them
                ' apart.
                Return Me.positionField
            End Get
            Set(value As Integer)
                Me.positionField = value
            End Set
        End Property

        Public Property requestBody() As String
            Get
                Return Me.requestBodyField
            End Get
            Set(value As String)
                Me.requestBodyField = value
            End Set
        End Property

        ''' <summary>
        ''' userAlias is omitted when Nothing, like every String member of this class.
        ''' </summary>
        Public Property userAlias() As String
            Get
                Return Me.userAliasField
            End Get
            Set(value As String)
                Me.userAliasField = value
            End Set
        End Property

        Public Property userVisibility() As ActionLinkUserVisibility
            Get
                Return Me.userVisibilityField
            End Get
            Set(value As ActionLinkUserVisibility)
                Me.userVisibilityField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Account settings. The same rule applies as in ActivitiesSettings: each Boolean is written
    ''' only when its Specified flag is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AccountSettings
        Inherits DemandTools.SalesforceMetaData_39.Metadata

        ''' <summary>
        ''' Any serializable members inherited from Metadata are written before the three settings
        ''' declared here, because base-class members are placed first.
        ''' </summary>
        Private enableAccountOwnerReportField As Boolean

        Private enableAccountOwnerReportFieldSpecified As Boolean

        ''' <summary>
        ''' Worked case: enableAccountTeams True with its flag True, and the other two pairs
        ''' untouched, writes exactly one element of its own,
        ''' &lt;enableAccountTeams&gt;true&lt;/enableAccountTeams&gt;.
        ''' </summary>
        Private enableAccountTeamsField As Boolean

        Private enableAccountTeamsFieldSpecified As Boolean

        ''' <summary>
        ''' showViewHierarchyLink reads like the others: the text 0 gives False with the flag True,
        ''' so the flag marks that the element was present even when the value is False.
        ''' </summary>
        Private showViewHierarchyLinkField As Boolean

        Private showViewHierarchyLinkFieldSpecified As Boolean

        Public Property enableAccountOwnerReport() As Boolean
            Get
                Return Me.enableAccountOwnerReportField
            End Get
            Set(value As Boolean)
                Me.enableAccountOwnerReportField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be set to True alongside enableAccountOwnerReport, or the value is not written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableAccountOwnerReportSpecified() As Boolean
            Get
                Return Me.enableAccountOwnerReportFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableAccountOwnerReportFieldSpecified = value
            End Set
        End Property

        Public Property enableAccountTeams() As Boolean
            Get
                Return Me.enableAccountTeamsField
            End Get
            Set(value As Boolean)
                Me.enableAccountTeamsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enableAccountTeamsSpecified() As Boolean
            Get
                Return Me.enableAccountTeamsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enableAccountTeamsFieldSpecified = value
            End Set
        End Property

        Public Property showViewHierarchyLink() As Boolean
            Get
                Return Me.showViewHierarchyLinkField
            End Get
            Set(value As Boolean)
                Me.showViewHierarchyLinkField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property showViewHierarchyLinkSpecified() As Boolean
            Get
                Return Me.showViewHierarchyLinkFieldSpecified
            End Get
            Set(value As Boolean)
                Me.showViewHierarchyLinkFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Query for listing metadata components. Both strings are omitted when Nothing, so an unset
    ''' folder sends no folder element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ListMetadataQuery

        ''' <summary>
        ''' ListMetadataQuery does not derive from Metadata. Worked case: type set and folder left
        ''' Nothing writes only a type element, while setting folder to an empty string writes an
        ''' empty folder element instead.
        ''' </summary>
        Private folderField As String

        Private typeField As String

        Public Property folder() As String
            Get
                Return Me.folderField
            End Get
            Set(value As String)
                Me.folderField = value
            End Set
        End Property

        Public Property type() As String
            Get
                ' The property named type produces an element named type, since no attribute
                ' renames it.
                Return Me.typeField
            End Get
            Set(value As String)
                Me.typeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One picklist value. active and defaultValue are always written. label, validFor and value
    ''' are omitted when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PicklistEntry

        ''' <summary>
        ''' A new entry writes &lt;active&gt;false&lt;/active&gt; and
        ''' &lt;defaultValue&gt;false&lt;/defaultValue&gt;, because neither Boolean can be left out.
        ''' An entry becomes active in the XML only once active is set to True.
        ''' </summary>
        Private activeField As Boolean

        Private defaultValueField As Boolean

        Private labelField As String

        ''' <summary>
        ''' validFor is held as an opaque string; this class neither parses nor checks its contents.
        ''' </summary>
        Private validForField As String

        Private valueField As String

        Public Property active() As Boolean
            Get
                ' On read, an absent active element leaves False, so the class cannot tell an
                ' omitted element from an explicit false.
                Return Me.activeField
            End Get
            Set(value As Boolean)
                Me.activeField = value
            End Set
        End Property

        Public Property defaultValue() As Boolean
            Get
                Return Me.defaultValueField
            End Get
            Set(value As Boolean)
                Me.defaultValueField = value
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

        Public Property validFor() As String
            Get
                Return Me.validForField
            End Get
            Set(value As String)
                Me.validForField = value
            End Set
        End Property

        ''' <summary>
        ''' Inside the setter, value means the parameter, not this property. The Me qualifier on the
        ''' field keeps the assignment aimed at the backing field.
        ''' </summary>
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set(value As String)
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Refers to itself: fields holds child ValueTypeField nodes, so one description forms a tree.
    ''' XmlSerializer walks it recursively. A node that reaches itself again through fields makes
    ''' serialization throw rather than loop.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ValueTypeField

        ''' <summary>
        ''' The field starts as Nothing; leaf nodes may keep it that way, so check before walking
        ''' children.
        ''' </summary>
        Private fieldsField() As ValueTypeField

        ''' <summary>
        ''' The string array is stored by reference, and the getter hands out that same array, so
        ''' edits made through it change this object.
        ''' </summary>
        Private foreignKeyDomainField() As String

        ''' <summary>
        ''' isForeignKey, isNameField and valueRequired are always written, so each node in the tree
        ''' carries all three even when they are False.
        ''' </summary>
        Private isForeignKeyField As Boolean

        ''' <summary>
        ''' The field is named isNameFieldField because it backs the property isNameField. The
        ''' element name comes from the property, not from the field.
        ''' </summary>
        Private isNameFieldField As Boolean

        ''' <summary>
        ''' No Specified flag, so 0 is always written and cannot stand for an absent value.
        ''' </summary>
        Private minOccursField As Integer

        ''' <summary>
        ''' The name element is omitted when Nothing. Nothing here requires the names of sibling
        ''' nodes under one parent to differ.
        ''' </summary>
        Private nameField As String

        Private picklistValuesField() As PicklistEntry

        ''' <summary>
        ''' soapType is free text to this class; nothing maps it to a .NET type or checks it.
        ''' </summary>
        Private soapTypeField As String

        Private valueRequiredField As Boolean

        ''' <summary>
        ''' Each child is written as its own fields element directly inside the parent, with no
        ''' wrapper element. Nothing or an empty array writes no children.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fields")>
        Public Property fields() As ValueTypeField()
            Get
                Return Me.fieldsField
            End Get
            Set(value As ValueTypeField())
                Me.fieldsField = value
            End Set
        End Property

        ''' <summary>
        ''' One foreignKeyDomain element per string, with no wrapper element. Starts as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("foreignKeyDomain")>
        Public Property foreignKeyDomain() As String()
            Get
                Return Me.foreignKeyDomainField
            End Get
            Set(value As String())
                Me.foreignKeyDomainField = value
            End Set
        End Property

        Public Property isForeignKey() As Boolean
            Get
                Return Me.isForeignKeyField
            End Get
            Set(value As Boolean)
                Me.isForeignKeyField = value
            End Set
        End Property

        Public Property isNameField() As Boolean
            Get
                Return Me.isNameFieldField
            End Get
            Set(value As Boolean)
                Me.isNameFieldField = value
            End Set
        End Property

        Public Property minOccurs() As Integer
            Get
                ' The element is read as an XML int: text 1 gives 1, while text that is not an
                ' integer, or lies outside the Integer range, makes Deserialize throw.
                Return Me.minOccursField
            End Get
            Set(value As Integer)
                ' The setter also accepts negative values; nothing here limits the range.
                Me.minOccursField = value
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
        ''' One picklistValues element per entry, with no wrapper element. Starts as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("picklistValues")>
        Public Property picklistValues() As PicklistEntry()
            Get
                Return Me.picklistValuesField
            End Get
            Set(value As PicklistEntry())
                ' Each PicklistEntry in the array is written as one picklistValues element that
                ' holds that entry's own child elements.
                Me.picklistValuesField = value
            End Set
        End Property

        Public Property soapType() As String
            Get
                Return Me.soapTypeField
            End Get
            Set(value As String)
                Me.soapTypeField = value
            End Set
        End Property

        Public Property valueRequired() As Boolean
            Get
                Return Me.valueRequiredField
            End Get
            Set(value As Boolean)
                Me.valueRequiredField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Description of a value type. parentField is a single nested element, written only when not
    ''' Nothing. valueTypeFields repeats as sibling elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DescribeValueTypeResult

        ''' <summary>
        ''' The four api flags are independent Booleans with no Specified flags. All four are
        ''' written every time, and a read that lacks one leaves it False.
        ''' </summary>
        Private apiCreatableField As Boolean

        Private apiDeletableField As Boolean

        Private apiReadableField As Boolean

        Private apiUpdatableField As Boolean

        ''' <summary>
        ''' A single ValueTypeField, not an array. It can carry its own fields subtree, which is
        ''' written in full beneath the parentField element.
        ''' </summary>
        Private parentFieldField As ValueTypeField

        Private valueTypeFieldsField() As ValueTypeField

        Public Property apiCreatable() As Boolean
            Get
                Return Me.apiCreatableField
            End Get
            Set(value As Boolean)
                Me.apiCreatableField = value
            End Set
        End Property

        Public Property apiDeletable() As Boolean
            Get
                Return Me.apiDeletableField
            End Get
            Set(value As Boolean)
                Me.apiDeletableField = value
            End Set
        End Property

        Public Property apiReadable() As Boolean
            Get
                Return Me.apiReadableField
            End Get
            Set(value As Boolean)
                Me.apiReadableField = value
            End Set
        End Property

        Public Property apiUpdatable() As Boolean
            Get
                Return Me.apiUpdatableField
            End Get
            Set(value As Boolean)
                Me.apiUpdatableField = value
            End Set
        End Property

        Public Property parentField() As ValueTypeField
            Get
                ' Returns Nothing when no parentField element was read, so code walking it needs
                ' that check.
                Return Me.parentFieldField
            End Get
            Set(value As ValueTypeField)
                Me.parentFieldField = value
            End Set
        End Property

        ''' <summary>
        ''' One valueTypeFields element per entry, with no wrapper element. Starts as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("valueTypeFields")>
        Public Property valueTypeFields() As ValueTypeField()
            Get
                Return Me.valueTypeFieldsField
            End Get
            Set(value As ValueTypeField())
                ' Stores the reference as given. The same ValueTypeField object can sit both here
                ' and under parentField, and it is then written once in each place.
                Me.valueTypeFieldsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one metadata type. inFolder and metaFile have no flag and are always written,
    ''' False when unset.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DescribeMetadataObject

        ''' <summary>
        ''' childXmlNames, like every array member in these classes, is replaced as a whole by its
        ''' setter. There is no add method, so appending a name means building a new array.
        ''' </summary>
        Private childXmlNamesField() As String

        ''' <summary>
        ''' directoryName, suffix and xmlName are plain strings omitted when Nothing; nothing here
        ''' checks their format.
        ''' </summary>
        Private directoryNameField As String

        ''' <summary>
        ''' A read that lacks inFolder leaves False, the same as an explicit false.
        ''' </summary>
        Private inFolderField As Boolean

        Private metaFileField As Boolean

        Private suffixField As String

        Private xmlNameField As String

        ''' <summary>
        ''' One childXmlNames element per string, with no wrapper element. Starts as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("childXmlNames")>
        Public Property childXmlNames() As String()
            Get
                Return Me.childXmlNamesField
            End Get
            Set(value As String())
                Me.childXmlNamesField = value
            End Set
        End Property

        Public Property directoryName() As String
            Get
                Return Me.directoryNameField
            End Get
            Set(value As String)
                Me.directoryNameField = value
            End Set
        End Property

        Public Property inFolder() As Boolean
            Get
                Return Me.inFolderField
            End Get
            Set(value As Boolean)
                Me.inFolderField = value
            End Set
        End Property

        Public Property metaFile() As Boolean
            Get
                Return Me.metaFileField
            End Get
            Set(value As Boolean)
                Me.metaFileField = value
            End Set
        End Property

        Public Property suffix() As String
            Get
                Return Me.suffixField
            End Get
            Set(value As String)
                Me.suffixField = value
            End Set
        End Property

        Public Property xmlName() As String
            Get
                Return Me.xmlNameField
            End Get
            Set(value As String)
                Me.xmlNameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Result of describing the available metadata types. partialSaveAllowed and testRequired are
    ''' always written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DescribeMetadataResult

        ''' <summary>
        ''' Each entry becomes one metadataObjects element whose children are that
        ''' DescribeMetadataObject's members.
        ''' </summary>
        Private metadataObjectsField() As DescribeMetadataObject

        ''' <summary>
        ''' Omitted when Nothing; an empty string writes an empty organizationNamespace element.
        ''' </summary>
        Private organizationNamespaceField As String

        Private partialSaveAllowedField As Boolean

        ''' <summary>
        ''' Both Booleans start False, so a result object that never sets them writes false for
        ''' each.
        ''' </summary>
        Private testRequiredField As Boolean

        ''' <summary>
        ''' One metadataObjects element per entry, with no wrapper element. Check for Nothing before
        ''' iterating.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("metadataObjects")>
        Public Property metadataObjects() As DescribeMetadataObject()
            Get
                Return Me.metadataObjectsField
            End Get
            Set(value As DescribeMetadataObject())
                ' Stores the caller's array as given. Assigning Nothing or an empty array writes
                ' no metadataObjects elements.
                Me.metadataObjectsField = value
            End Set
        End Property

        Public Property organizationNamespace() As String
            Get
                Return Me.organizationNamespaceField
            End Get
            Set(value As String)
                Me.organizationNamespaceField = value
            End Set
        End Property

        Public Property partialSaveAllowed() As Boolean
            Get
                Return Me.partialSaveAllowedField
            End Get
            Set(value As Boolean)
                Me.partialSaveAllowedField = value
            End Set
        End Property

        Public Property testRequired() As Boolean
            Get
                Return Me.testRequiredField
            End Get
            Set(value As Boolean)
                Me.testRequiredField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Status of an asynchronous job. done, id, message and state are written whenever set. Only
    ''' statusCode is optional.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AsyncResult

        ''' <summary>
        ''' done is always written. A read with no done element leaves False, which reads the same
        ''' as done set to False.
        ''' </summary>
        Private doneField As Boolean

        ''' <summary>
        ''' id and message are omitted when Nothing; nothing here checks that id is set before the
        ''' object is used.
        ''' </summary>
        Private idField As String

        Private messageField As String

        ''' <summary>
        ''' state is written by enum member name every time, and a new instance holds the enum's
        ''' zero value. Text that names no member of AsyncRequestState makes Deserialize throw
        ''' InvalidOperationException.
        ''' </summary>
        Private stateField As AsyncRequestState

        Private statusCodeField As StatusCode

        ''' <summary>
        ''' Worked case: reading a response with no statusCode element leaves statusCode at the zero
        ''' value and this flag False. Reading one that has a statusCode element sets both.
        ''' </summary>
        Private statusCodeFieldSpecified As Boolean

        Public Property done() As Boolean
            Get
                Return Me.doneField
            End Get
            Set(value As Boolean)
                Me.doneField = value
            End Set
        End Property

        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property

        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set(value As String)
                Me.messageField = value
            End Set
        End Property

        Public Property state() As AsyncRequestState
            Get
                Return Me.stateField
            End Get
            Set(value As AsyncRequestState)
                Me.stateField = value
            End Set
        End Property

        ''' <summary>
        ''' Set statusCodeSpecified as well when setting this, or the code is not written.
        ''' </summary>
        Public Property statusCode() As StatusCode
            Get
                Return Me.statusCodeField
            End Get
            Set(value As StatusCode)
                Me.statusCodeField = value
            End Set
        End Property

        ''' <summary>
        ''' Check this before trusting statusCode. When it is False, statusCode holds the enum's
        ''' zero value, and that cannot be told apart from a real code with the same value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property statusCodeSpecified() As Boolean
            Get
                Return Me.statusCodeFieldSpecified
            End Get
            Set(value As Boolean)
                ' Clearing the flag drops statusCode from the next write without changing the
                ' stored code.
                Me.statusCodeFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Deployment options. No member has a Specified flag, so every Boolean and testLevel is
    ''' written on every request. An option never set goes out as False, or as the enum's zero value
    ''' for testLevel, rather than being left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DeployOptions

        ''' <summary>
        ''' Worked case: a new DeployOptions with only checkOnly set True still writes all eight
        ''' Booleans, seven of them as false, plus testLevel as the enum's zero value. Only runTests
        ''' is left out, and only while it is Nothing.
        ''' </summary>
        Private allowMissingFilesField As Boolean

        Private autoUpdatePackageField As Boolean

        Private checkOnlyField As Boolean

        Private ignoreWarningsField As Boolean

        Private performRetrieveField As Boolean

        Private purgeOnDeleteField As Boolean

        Private rollbackOnErrorField As Boolean

        ''' <summary>
        ''' Test names are stored as given. The setter does not trim, deduplicate or check them, so
        ''' a name listed twice is written twice.
        ''' </summary>
        Private runTestsField() As String

        Private singlePackageField As Boolean

        ''' <summary>
        ''' testLevel has no flag, so there is no way to leave it out of the XML; its lowest setting
        ''' is the enum's zero value.
        ''' </summary>
        Private testLevelField As TestLevel

        Public Property allowMissingFiles() As Boolean
            Get
                Return Me.allowMissingFilesField
            End Get
            Set(value As Boolean)
                Me.allowMissingFilesField = value
            End Set
        End Property

        Public Property autoUpdatePackage() As Boolean
            Get
                Return Me.autoUpdatePackageField
            End Get
            Set(value As Boolean)
                Me.autoUpdatePackageField = value
            End Set
        End Property

        Public Property checkOnly() As Boolean
            Get
                Return Me.checkOnlyField
            End Get
            Set(value As Boolean)
                Me.checkOnlyField = value
            End Set
        End Property

        Public Property ignoreWarnings() As Boolean
            Get
                Return Me.ignoreWarningsField
            End Get
            Set(value As Boolean)
                Me.ignoreWarningsField = value
            End Set
        End Property

        Public Property performRetrieve() As Boolean
            Get
                Return Me.performRetrieveField
            End Get
            Set(value As Boolean)
                Me.performRetrieveField = value
            End Set
        End Property

        Public Property purgeOnDelete() As Boolean
            Get
                Return Me.purgeOnDeleteField
            End Get
            Set(value As Boolean)
                Me.purgeOnDeleteField = value
            End Set
        End Property

        Public Property rollbackOnError() As Boolean
            Get
                Return Me.rollbackOnErrorField
            End Get
            Set(value As Boolean)
                Me.rollbackOnErrorField = value
            End Set
        End Property

        ''' <summary>
        ''' One runTests element per test name, with no wrapper element, in array order. Nothing
        ''' writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("runTests")>
        Public Property runTests() As String()
            Get
                ' Returns the same array that was assigned, so changing an element through it
                ' changes what the next serialize writes.
                Return Me.runTestsField
            End Get
            Set(value As String())
                Me.runTestsField = value
            End Set
        End Property

        Public Property singlePackage() As Boolean
            Get
                Return Me.singlePackageField
            End Get
            Set(value As Boolean)
                Me.singlePackageField = value
            End Set
        End Property

        Public Property testLevel() As TestLevel
            Get
                Return Me.testLevelField
            End Get
            Set(value As TestLevel)
                ' Accepts any TestLevel value. One that names no member makes Serialize throw
                ' InvalidOperationException.
                Me.testLevelField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Outcome of deleting one component. success is always written, even when left False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DeleteResult

        ''' <summary>
        ''' The brackets escape the Visual Basic keyword Error; the type and element names are
        ''' unchanged.
        ''' </summary>
        Private errorsField() As [Error]

        ''' <summary>
        ''' Omitted when Nothing. Nothing ties fullName to whether errors holds entries.
        ''' </summary>
        Private fullNameField As String

        ''' <summary>
        ''' success and errors are separate members, and this class does not keep them consistent:
        ''' success True alongside a non-empty errors array can be stored and written.
        ''' </summary>
        Private successField As Boolean

        ''' <summary>
        ''' One errors element per entry, with no wrapper element. The field starts as Nothing, so
        ''' check for Nothing before iterating.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("errors")>
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set(value As [Error]())
                ' Stores the caller's array. Assigning an empty array writes no errors elements,
                ' the same output as Nothing.
                Me.errorsField = value
            End Set
        End Property

        Public Property fullName() As String
            Get
                Return Me.fullNameField
            End Get
            Set(value As String)
                Me.fullNameField = value
            End Set
        End Property

        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set(value As Boolean)
                Me.successField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Outcome of saving one component. Same layout as DeleteResult: success is always written, and
    ''' errors repeats per entry.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class SaveResult

        ''' <summary>
        ''' Uses the same element name, errors, and the same [Error] item type as DeleteResult, so
        ''' code that reads errors can handle both result kinds the same way.
        ''' </summary>
        Private errorsField() As [Error]

        Private fullNameField As String

        ''' <summary>
        ''' A read with no success element leaves False.
        ''' </summary>
        Private successField As Boolean

        ''' <summary>
        ''' One errors element per entry, with no wrapper element. Check for Nothing before
        ''' iterating.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("errors")>
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set(value As [Error]())
                Me.errorsField = value
            End Set
        End Property

        Public Property fullName() As String
            Get
                Return Me.fullNameField
            End Get
            Set(value As String)
                Me.fullNameField = value
            End Set
        End Property

        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set(value As Boolean)
                Me.successField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One passing test. time and the strings are written whenever set. seeAllData is written only
    ''' when its flag is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class RunTestSuccess

        ''' <summary>
        ''' id, methodName and name are omitted when Nothing. Among the strings, only namespace
        ''' writes an element for Nothing.
        ''' </summary>
        Private idField As String

        Private methodNameField As String

        Private nameField As String

        Private namespaceField As String

        ''' <summary>
        ''' Worked case: seeAllData True with this flag True writes
        ''' &lt;seeAllData&gt;true&lt;/seeAllData&gt;, while seeAllData True with the flag False
        ''' writes nothing.
        ''' </summary>
        Private seeAllDataField As Boolean

        ''' <summary>
        ''' Gates the seeAllData element the same way as the other Specified flags. A read with no
        ''' seeAllData element leaves it False.
        ''' </summary>
        Private seeAllDataFieldSpecified As Boolean

        ''' <summary>
        ''' No flag, so 0 is written when unset and cannot mean that no time was reported.
        ''' </summary>
        Private timeField As Double

        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property

        Public Property methodName() As String
            Get
                Return Me.methodNameField
            End Get
            Set(value As String)
                Me.methodNameField = value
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
        ''' IsNullable makes Nothing write an empty namespace element marked xsi:nil instead of
        ''' omitting it, and such an element reads back as Nothing. The brackets on the property
        ''' name only escape the Visual Basic keyword; the element name stays namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>
        Public Property [namespace]() As String
            Get
                Return Me.namespaceField
            End Get
            Set(value As String)
                Me.namespaceField = value
            End Set
        End Property

        Public Property seeAllData() As Boolean
            Get
                Return Me.seeAllDataField
            End Get
            Set(value As Boolean)
                Me.seeAllDataField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property seeAllDataSpecified() As Boolean
            Get
                Return Me.seeAllDataFieldSpecified
            End Get
            Set(value As Boolean)
                Me.seeAllDataFieldSpecified = value
            End Set
        End Property

        Public Property time() As Double
            Get
                ' Written as an XML double in invariant form: 1.5 goes out as 1.5 whatever the
                ' machine's culture, NaN as NaN and infinity as INF. Reading 1,5 makes Deserialize
                ' throw, because a comma is not accepted as a decimal separator.
                Return Me.timeField
            End Get
            Set(value As Double)
                ' Any Double is stored, including negative values and NaN; nothing here checks the
                ' range.
                Me.timeField = value
            End Set
        End Property
    End Class
End Namespace
