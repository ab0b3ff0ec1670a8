' Defines enumerations that XmlSerializer uses to turn text values in the Salesforce metadata SOAP
' namespace into typed .NET values and back. Each enum carries an XmlTypeAttribute naming that
' namespace. When a serialized field is typed with one of these enums, the serializer writes the
' member's name as the element or attribute text and parses that name back on read. No member has
' an XmlEnumAttribute, so the text on the wire is exactly the member identifier, with its case.
' The implicit integers (0, 1, 2 in declaration order) never appear in the XML. The enums hold no
' state and call nothing.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39

    ''' <summary>
    ''' Lists the validation error codes as 281 members, with implicit values 0 through 280 in
    ''' declaration order. The serializer matches incoming text against the member names with exact
    ''' case. A code string that has no member here makes deserialization throw instead of mapping
    ''' to a fallback, so new server codes must be added here under the exact same spelling.
    ''' GeneratedCodeAttribute marks the type as tool-generated, and SerializableAttribute lets the
    ''' runtime serializers handle it as well.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ExtendedErrorCode
        ''' <summary>
        ''' As the first member, this one has value 0. A field of this enum type that is never
        ''' assigned therefore holds this code, not an "unset" marker. Each following member is one
        ''' higher: the next line is 1, and UNEXPECTED_ERROR further down is 246.
        ''' </summary>
        ACTIONCALL_DUPLICATE_INPUT_PARAM
        ACTIONCALL_DUPLICATE_OUTPUT_PARAM
        ACTIONCALL_MISSING_NAME
        ACTIONCALL_MISSING_REQUIRED_PARAM
        ACTIONCALL_MISSING_REQUIRED_TYPE
        ACTIONCALL_NOT_FOUND_WITH_NAME_AND_TYPE
        ACTIONCALL_NOT_SUPPORTED_FOR_PROCESSTYPE
        APEXCALLOUT_INPUT_DUPLICATE
        APEXCALLOUT_INPUT_INCOMPATIBLE_DATATYPE
        APEXCALLOUT_INVALID
        APEXCALLOUT_MISSING_CLASSNAME
        APEXCALLOUT_NOT_FOUND
        APEXCALLOUT_OUTPUT_INCOMPATIBLE_DATATYPE
        APEXCALLOUT_OUTPUT_NOT_FOUND
        APEXCALLOUT_REQUIRED_INPUT_MISSING
        APEXCLASS_MISSING_INTERFACE
        ASSIGNMENTITEM_ELEMENT_MISSING_DATATYPE
        ASSIGNMENTITEM_ELEMENT_NOT_SUPPORTED
        ASSIGNMENTITEM_FIELD_INVALID_DATATYPE
        ASSIGNMENTITEM_FIELD_INVALID_DATATYPE_WITH_ELEMENT
        ASSIGNMENTITEM_INCOMPATIBLE_DATATYPES
        ASSIGNMENTITEM_INVALID_COLLECTION
        ASSIGNMENTITEM_INVALID_DATATYPE_IN_ELEMENT
        ASSIGNMENTITEM_INVALID_REFERENCE
        ASSIGNMENTITEM_LEFT_DATATYPE_INVALID_FOR_OPERATOR
        ASSIGNMENTITEM_MODIFIES_NONVARIABLE
        ASSIGNMENTITEM_NONEXISTENT_REFERENCE
        ASSIGNMENTITEM_REQUIRED
        ASSIGNMENTITEM_RIGHT_DATATYPE_INVALID_FOR_OPERATOR
        AUTOLAUNCHED_CHOICELOOKUP_NOT_SUPPORTED
        AUTOLAUNCHED_CHOICE_NOT_SUPPORTED
        AUTOLAUNCHED_SCREEN_NOT_SUPPORTED
        AUTOLAUNCHED_STEP_NOT_SUPPORTED
        AUTOLAUNCHED_SUBFLOW_INCOMPATIBLE_FLOWTYPE
        AUTOLAUNCHED_WAIT_NOT_SUPPORTED
        CHOICEFIELD_DEFAULT_CHOICE_NOT_FOUND
        CHOICEFIELD_MISSING_CHOICE
        CHOICELOOKUP_DATATYPE_INCOMPATIBLE_WITH_CHOICEFIELD
        CHOICE_DATATYPE_INCOMPATIBLE_WITH_CHOICEFIELD
        CHOICE_NOT_SUPPORTED_FOR_SCREENFIELDTYPE
        CHOICE_USED_MULTIPLE_TIMES_IN_SAME_FIELD
        CONDITION_DATATYPE_INCOMPATIBLE
        CONDITION_DATATYPE_INCOMPATIBLE_WITH_ELEMENT
        CONDITION_ELEMENT_DATATYPES_INCOMPATIBLE
        CONDITION_INVALID_LEFTOPERAND
        CONDITION_INVALID_LEFT_ELEMENT
        CONDITION_LOGIC_EXCEEDS_LIMIT
        CONDITION_LOGIC_INVALID
        CONDITION_LOGIC_MISSING
        CONDITION_MISSING_DATATYPE
        CONDITION_MISSING_OPERATOR
        CONDITION_REFERENCED_ELEMENT_NOT_FOUND
        CONDITION_RIGHTOPERAND_NULL
        CONNECTOR_MISSING_TARGET
        CONSTANT_INCLUDES_REFERENCES
        CUSTOMEVENTS_NOT_ENABLED
        CUSTOMEVENT_MISSING_PROCESSMETADATAVALUES
        CUSTOMEVENT_OBJECTTYPE_NOT_FOUND
        CUSTOMEVENT_OBJECTTYPE_NOT_SUPPORTED
        CUSTOMEVENT_PROCESSMETADATAVALUES_MISSING_NAME
        CUSTOMEVENT_PROCESSMETADATAVALUES_MORE_THAN_ONE_NAME
        DATATYPE_INVALID
        DATATYPE_MISSING
        DECISION_DEFAULT_CONNECTOR_MISSING_LABEL
        DECISION_MISSING_OUTCOME
        ELEMENT_CONNECTS_TO_SELF
        ELEMENT_COORDINATES_INVALID
        ELEMENT_INVALID_CONNECTOR
        ELEMENT_INVALID_REFERENCE
        ELEMENT_MISSING_CONNECTOR
        ELEMENT_MISSING_LABEL
        ELEMENT_MISSING_NAME
        ELEMENT_MISSING_REFERENCE
        ELEMENT_MORE_THAN_ONE_FIELD
        ELEMENT_NAME_INVALID
        ELEMENT_NEVER_USED
        ELEMENT_SCALE_SMALLER_THAN_DEFAULTVALUE
        EXTERNAL_OBJECTS_NOT_SUPPORTED
        EXTERNAL_OBJECT_FIELDS_NOT_SUPPORTED
        FIELDASSIGNMENT_FIELD_INCOMPATIBLE_DATATYPE
        FIELDASSIGNMENT_INVALID_DATATYPE
        FIELDASSIGNMENT_INVALID_ELEMENT
        FIELDASSIGNMENT_INVALID_REFERENCE
        FIELDASSIGNMENT_MULTIPLE_REFERENCES_SAME_FIELD
        FIELDASSIGNMENT_PICKLISTFIELD_INCOMPATIBLE_DATATYPE
        FIELDASSIGNMENT_REFERENCED_ELEMENT_MISSING_DATATYPE
        FIELDSERVICE_UNSUPPORTED_FIELD_TYPE
        FIELD_INVALID_VALUE
        FIELD_NOT_FOUND
        FIELD_RELATIONSHIP_NOT_SUPPORTED
        FLEXIPAGE_COMPONENT_ATTRIBUTE_EXPRESSION_EXCEPTION
        FLEXIPAGE_COMPONENT_ATTRIBUTE_GENERIC_EXCEPTION
        FLEXIPAGE_COMPONENT_ATTRIBUTE_MISSING_REQUIRED
        FLEXIPAGE_COMPONENT_ATTRIBUTE_TOO_LONG
        FLEXIPAGE_COMPONENT_MAX_LIMIT_EXCEPTION
        FLEXIPAGE_COMPONENT_RULE_VALIDATION_EXCEPTION
        FLEXIPAGE_PICKLIST_INVALID_VALUE_EXCEPTION
        FLOW_ELEMENT_SCALE_LESS_THAN_ZERO
        FLOW_INCLUDES_STEP
        FLOW_INVALID_NAME
        FLOW_NAME_USED_IN_OTHER_CLIENT
        FLOW_STAGE_INCLUDES_REFERENCES
        FLOW_STAGE_ORDER_DUPLICATE
        FLOW_STAGE_ORDER_OUT_OF_RANGE
        FORMULA_EXPRESSION_INVALID
        INPUTPARAM_INCOMPATIBLE_DATATYPE
        INPUTPARAM_INCOMPATIBLE_WITH_COLLECTION_VARIABLE
        INPUTPARAM_INCOMPATIBLE_WITH_NONCOLLECTION_VARIABLE
        INPUTPARAM_MISMATCHED_OBJECTTYPE
        INVALID_FLOW
        INVALID_SURVEY_VARIABLE_NAME_OR_TYPE
        LOOP_ASSIGNNEXTVALUETO_MISMATCHED_DATATYPE
        LOOP_ASSIGNNEXTVALUETO_MISMATCHED_OBJECTTYPE
        LOOP_ASSIGNNEXTVALUETO_MISSING
        LOOP_ASSIGNNEXTVALUETO_MISSING_VARIABLE
        LOOP_ASSIGNNEXTVALUETO_REFERENCE_NOT_FOUND
        LOOP_COLLECTION_ELEMENT_NOT_FOUND
        LOOP_COLLECTION_NOT_FOUND
        LOOP_COLLECTION_NOT_SUPPORTED_FOR_FIELD
        LOOP_MISSING_COLLECTION
        OBJECTTYPE_INVALID
        OBJECT_CANNOT_BE_CREATED
        OBJECT_CANNOT_BE_DELETED
        OBJECT_CANNOT_BE_QUERIED
        OBJECT_CANNOT_BE_UPDATED
        OBJECT_ENCRYPTED_FIELDS_NOT_SUPPORTED
        OBJECT_NOT_FOUND
        OUTPUTPARAM_ASSIGNTOREFERENCE_NOTFOUND
        OUTPUTPARAM_INCOMPATIBLE_DATATYPE
        OUTPUTPARAM_MISMATCHED_OBJECTTYPE
        OUTPUTPARAM_MISMATCHED_WITH_COLLECTION_VARIABLE
        OUTPUTPARAM_MISSING_ASSIGNTOREFERENCE
        ''' <summary>
        ''' The serializer compares this identifier letter for letter against the incoming text, so
        ''' its spelling here must stay exactly as it is for the value to round-trip.
        ''' </summary>
        OUTPUTPARAM_MISTMATCHED_WITH_NONCOLLECTION_VARIABLE
        PARAM_DATATYPE_NOT_SUPPORTED
        PROCESSMETADATAVALUES_NOT_SUPPORTED_FOR_PROCESSTYPE
        PROCESSMETADATAVALUE_NONEXISTENT_ELEMENT
        PROCESSTYPE_ELEMENT_NOT_SUPPORTED
        PROCESSTYPE_NOT_SUPPORTED
        PROCESS_TYPE_INCOMPATIBLE
        RECORDFILTER_ENCRYPTED_FIELDS_NOT_SUPPORTED
        RECORDFILTER_GEOLOCATION_FIELDS_NOT_SUPPORTED
        RECORDFILTER_INVALID_DATATYPE
        RECORDFILTER_INVALID_ELEMENT
        RECORDFILTER_INVALID_OPERATOR
        RECORDFILTER_INVALID_REFERENCE
        RECORDFILTER_MISSING_DATATYPE
        RECORDFILTER_MULTIPLE_QUERIES_SAME_FIELD
        RECORDLOOKUP_IDASSIGNMENT_VARIABLE_INCOMPATIBLE_DATATYPE
        RECORDLOOKUP_IDASSIGNMENT_VARIABLE_NOT_FOUND
        RECORDUPDATE_MISSING_FILTERS
        REFERENCED_ELEMENT_NOT_FOUND
        RULE_MISSING_CONDITION
        SCREENFIELD_API_VERSION_NOT_SUPPORTED
        SCREENFIELD_BOOLEAN_ISREQUIRED_IS_FALSE
        SCREENFIELD_DEFAULTVALUE_NOT_SUPPORTED
        SCREENFIELD_EXTENSION_COMPONENT_NOT_GLOBAL
        SCREENFIELD_EXTENSION_DUPLICATE_INPUT_PARAM
        SCREENFIELD_EXTENSION_DUPLICATE_OUTPUT_PARAM
        SCREENFIELD_EXTENSION_IMPLEMENTATION_INVALID
        SCREENFIELD_EXTENSION_INPUT_ATTRIBUTE_INVALID
        SCREENFIELD_EXTENSION_NAME_INVALID
        SCREENFIELD_EXTENSION_NAME_MISSING
        SCREENFIELD_EXTENSION_NAME_NOT_SUPPORTED
        SCREENFIELD_EXTENSION_OUTPUT_ATTRIBUTE_INVALID
        SCREENFIELD_EXTENSION_REQUIRED_INPUT_MISSING
        SCREENFIELD_INPUTS_NOT_SUPPORTED
        SCREENFIELD_INVALID_DATATYPE
        SCREENFIELD_MULTISELECTCHOICE_SEMICOLON_NOT_SUPPORTED
        SCREENFIELD_OUTPUTS_NOT_SUPPORTED
        SCREENFIELD_TYPE_NOT_SUPPORTED
        SCREENFIELD_USERINPUT_NOT_SUPPORTED_FOR_CHOICETYPE
        SCREENFIELD_VALIDATIONRULE_NOT_SUPPORTED
        SCREENRULE_ACTION_INVALID_ATTRIBUTE
        SCREENRULE_ACTION_INVALID_ATTRIBUTE_FOR_API_VERSION
        SCREENRULE_ACTION_INVALID_VALUE
        SCREENRULE_ACTION_MISSING_ATTRIBUTE
        SCREENRULE_ACTION_MISSING_FIELDREFERENCE
        SCREENRULE_ACTION_MISSING_VALUE
        SCREENRULE_ATTRIBUTE_NOT_SUPPORTED_FOR_SCREENFIELD
        SCREENRULE_FIELD_NOT_FOUND_ON_SCREEN
        SCREENRULE_MISSING_ACTION
        SCREENRULE_NOT_SUPPORTED_IN_ORG
        SCREENRULE_SCREENFIELD_NOT_VISIBLE
        SCREENRULE_VISIBILITY_NOT_SUPPORTED_IN_ORG
        SCREEN_ALLOWBACK_ALLOWFINISH_BOTH_FALSE
        SCREEN_CONTAINS_LIGHTNING_COMPONENT
        SCREEN_MISSING_FOOTER_AND_LIGHTNING_COMPONENT
        SCREEN_MISSING_LABEL
        SCREEN_MULTISELECTFIELD_DOESNT_SUPPORT_CHOICE_WITH_USERINPUT
        SCREEN_PAUSEDTEXT_NOT_SHOWN_WHEN_ALLOWPAUSE_IS_FALSE
        SETTING_FIELD_MAKES_OTHER_FIELD_REQUIRED
        SETTING_FIELD_MAKES_OTHER_FIELD_UNSUPPORTED
        SOBJECT_ELEMENT_INCOMPATIBLE_DATATYPE
        SOBJECT_ELEMENT_MISMATCHED_OBJECTTYPE
        SORT_ENCRYPTED_FIELDS_NOT_SUPPORTED
        SORT_FIELD_MISSING
        SORT_FIELD_NOT_SUPPORTED
        SORT_GEOLOCATION_FIELDS_NOT_SUPPORTED
        SORT_LIMIT_INVALID
        SORT_ORDER_MISSING
        SPECIFIC_FIELD_VALUE_MAKES_OTHER_FIELD_REQUIRED
        START_ELEMENT_MISSING
        SUBFLOW_DESKTOP_DESIGNER_FLOWS_NOT_SUPPORTED
        SUBFLOW_INPUT_ELEMENT_INCOMPATIBLE_DATATYPES
        SUBFLOW_INPUT_INVALID_VALUE
        SUBFLOW_INPUT_MISMATCHED_COLLECTIONTYPES
        SUBFLOW_INPUT_MISMATCHED_OBJECTS
        SUBFLOW_INPUT_MISSING_NAME
        SUBFLOW_INPUT_MULTIPLE_ASSIGNMENTS_TO_ONE_VARIABLE
        SUBFLOW_INPUT_REFERENCES_FIELD_ON_SOBJECT_VARIABLE
        SUBFLOW_INPUT_VALUE_INCOMPATIBLE_DATATYPES
        SUBFLOW_INPUT_VARIABLE_NOT_FOUND_IN_MASTERFLOW
        SUBFLOW_INPUT_VARIABLE_NOT_FOUND_IN_REFERENCEDFLOW
        SUBFLOW_INPUT_VARIABLE_NO_INPUT_ACCESS
        SUBFLOW_INVALID_NAME
        SUBFLOW_INVALID_REFERENCE
        SUBFLOW_MASTER_FLOW_TYPE_NOT_AUTOLAUNCHED
        SUBFLOW_MISSING_NAME
        SUBFLOW_NO_ACTIVE_VERSION
        SUBFLOW_OUTPUT_INCOMPATIBLE_DATATYPES
        SUBFLOW_OUTPUT_MISMATCHED_COLLECTIONTYPES
        SUBFLOW_OUTPUT_MISMATCHED_OBJECTS
        SUBFLOW_OUTPUT_MISSING_ASSIGNTOREFERENCE
        SUBFLOW_OUTPUT_MISSING_NAME
        SUBFLOW_OUTPUT_MULTIPLE_ASSIGNMENTS_TO_ONE_VARIABLE
        SUBFLOW_OUTPUT_REFERENCES_FIELD_ON_SOBJECT_VARIABLE
        SUBFLOW_OUTPUT_TARGET_DOES_NOT_EXIST_IN_MASTER_FLOW
        SUBFLOW_OUTPUT_VARIABLE_NOT_FOUND_IN_MASTERFLOW
        SUBFLOW_OUTPUT_VARIABLE_NOT_FOUND_IN_REFERENCEDFLOW
        SUBFLOW_OUTPUT_VARIABLE_NO_OUTPUT_ACCESS
        SUBFLOW_PROCESS_TYPE_INCOMPATIBLE
        SUBFLOW_REFERENCES_MASTERFLOW
        SURVEY_ADVANCED_CONDITION_LOGIC_NOT_SUPPORTED
        SURVEY_CHOICE_NOT_REFERENCED_BY_A_QUESTION
        SURVEY_CHOICE_REFERENCED_BY_MULTIPLE_QUESTIONS
        SURVEY_ELEMENT_NEVER_REACHED
        SURVEY_INACTIVE_SUBFLOWS
        SURVEY_MISSING_QUESTION_OR_SUBFLOW
        SURVEY_MISSING_REQUIRED_VARIABLES
        SURVEY_MULTIPLE_SCREENS_CANNOT_CONNECT_TO_SAME_DECISION
        SURVEY_NESTED_SUBFLOWS
        SURVEY_NONSURVEY_SUBFLOWS
        SURVEY_RULE_INVALID_RIGHT_OPERAND
        SURVEY_SCREENFIELD_TYPE_NOT_SUPPORTED_FOR_QUESTION
        SURVEY_START_ELEMENT_INVALID
        SURVEY_VARIABLE_ACCESS_INVALID
        ''' <summary>
        ''' Holds value 246 (its position counted from 0). It is matched by name like every other
        ''' member, so code that casts it to an integer relies on the declaration order staying
        ''' fixed.
        ''' </summary>
        UNEXPECTED_ERROR
        VALUE_CHAR_LIMIT_EXCEEDED
        VARIABLE_FIELD_NOT_SUPPORTED_FOR_DATATYPE
        VARIABLE_FIELD_NOT_SUPPORTED_FOR_DATATYPE_AND_COLLECTION
        VARIABLE_FIELD_REQUIRED_FOR_DATATYPE
        VARIABLE_SCALE_EXCEEDS_LIMIT
        VARIABLE_SCALE_NEGATIVE_INTEGER
        VARIABLE_SCALE_NULL
        WAITEVENT_DEFAULT_CONNECTOR_MISSING_LABEL
        WAITEVENT_DUPLICATE_INPUT_PARAM
        WAITEVENT_INPUT_NOT_SUPPORTED_FOR_EVENTTYPE
        WAITEVENT_INPUT_REQUIRES_LITERAL_VALUE
        WAITEVENT_INVALID_CONDITION_LOGIC
        WAITEVENT_MISSING
        WAITEVENT_MISSING_CONNECTOR
        WAITEVENT_MISSING_EVENTTYPE
        WAITEVENT_OBJECT_NOT_SUPPORTED_FOR_EVENTTYPE
        WAITEVENT_OUTPUT_NOT_SUPPORTED_FOR_EVENTTYPE
        WAITEVENT_RELATIVEALARM_INVALID_DATETIME_FIELD
        WAITEVENT_RELATIVEALARM_INVALID_FIELD
        WAITEVENT_RELATIVEALARM_INVALID_OBJECTTYPE
        WAITEVENT_RELATIVEALARM_INVALID_OFFSETNUMBER
        WAITEVENT_RELATIVEALARM_INVALID_OFFSETUNIT
        WAITEVENT_REQUIRED_INPUT_MISSING
        WAITEVENT_TYPE_INVALID_OR_NOT_SUPPORTED
        WORKFLOW_MISSING_PROCESSMETADATAVALUES
        WORKFLOW_OBJECTTYPE_NOT_FOUND
        WORKFLOW_OBJECTTYPE_NOT_SUPPORTED
        WORKFLOW_OBJECTVARIABLE_AND_OLDOBJECTVARIABLE_REFERENCE_SAME_SOBJECT_VARIABLE
        WORKFLOW_OBJECTVARIABLE_DOESNT_SUPPORT_INPUT
        WORKFLOW_OLDOBJECTVARIABLE_DOESNT_SUPPORT_INPUT
        WORKFLOW_PROCESSMETADATAVALUES_MORE_THAN_ONE_NAME
        WORKFLOW_PROCESS_METADATAVALUES_MISSING_NAME
        WORKFLOW_RECURSIVECOUNTVARIABLE_DOESNT_SUPPORT_INPUT
        ''' <summary>
        ''' The last member, value 280. Inserting any code above it by name shifts its integer and
        ''' those of every later member. The XML text is unaffected.
        ''' </summary>
        WORKFLOW_TRIGGERTYPE_INVALID_VALUE
    End Enum

    ''' <summary>
    ''' Maps the external data source kind. There are seven members, valued 0 to 6. The mixed casing
    ''' is part of the wire format, because each identifier is written and read verbatim.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ExternalDataSourceType
        Datajourney
        OpenSearch
        Identity
        ''' <summary>
        ''' The serializer matches this lowercase name case-sensitively, so the text "OutgoingEmail"
        ''' would not map to it. The same holds for recommendation below.
        ''' </summary>
        outgoingemail
        recommendation
        SimpleURL
        Wrapper
    End Enum

    ''' <summary>
    ''' Maps how an external principal is identified, with three members: Anonymous is 0, PerUser is
    ''' 1 and NamedUser is 2. An unassigned field of this type reads as Anonymous, because that
    ''' member is value 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ExternalPrincipalType
        ''' <summary>
        ''' Value 0, so it is also what a freshly created field of this type holds.
        ''' </summary>
        Anonymous
        PerUser
        NamedUser
    End Enum

    ''' <summary>
    ''' Picks how a feed item is displayed, with two members valued 0 and 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FeedItemDisplayFormat
        ''' <summary>
        ''' The brackets only escape the Visual Basic keyword Default. They are not part of the
        ''' name, so the serializer writes and reads the plain text "Default".
        ''' </summary>
        [Default]
        HideBlankLines
    End Enum

    ''' <summary>
    ''' Names the feed item kinds: 29 members valued 0 through 28, from TrackedChange to
    ''' AnnouncementPost. Each name is the exact text the serializer expects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FeedItemType
        ''' <summary>
        ''' Value 0, and therefore the default for any unassigned field of this type.
        ''' </summary>
        TrackedChange
        UserStatus
        TextPost
        AdvancedTextPost
        LinkPost
        ContentPost
        PollPost
        RypplePost
        ProfileSkillPost
        DashboardComponentSnapshot
        ApprovalPost
        CaseCommentPost
        ReplyPost
        EmailMessageEvent
        CallLogPost
        ChangeStatusPost
        AttachArticleEvent
        MilestoneEvent
        ActivityEvent
        ChatTranscriptPost
        CollaborationGroupCreated
        CollaborationGroupUnarchived
        SocialPost
        QuestionPost
        FacebookPost
        BasicTemplateFeedItem
        CreateRecordEvent
        CanvasPost
        AnnouncementPost
    End Enum

    ''' <summary>
    ''' Two-member visibility setting: AllUsers is 0 and InternalUsers is 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FeedItemVisibility
        AllUsers
        InternalUsers
    End Enum

    ''' <summary>
    ''' Lists the component kinds a feed layout can show. There are nine members valued 0 to 8, each
    ''' serialized as its name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FeedLayoutComponentType
        HelpAndToolLinks
        CustomButtons
        Following
        Followers
        CustomLinks
        Milestones
        Topics
        CaseUnifiedFiles
        Visualforce
    End Enum

    ''' <summary>
    ''' Three filter placement choices, valued 0 to 2 in declaration order. CenterDropDown is the
    ''' default because it is first.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FeedLayoutFilterPosition
        CenterDropDown
        LeftFixed
        LeftFloat
    End Enum

    ''' <summary>
    ''' Three filter kinds valued 0 to 2, serialized by name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FeedLayoutFilterType
        AllUpdates
        ''' <summary>
        ''' This member shares its name with the FeedItemType enum declared above, but it is only a
        ''' member of this enum. It serializes as the text "FeedItemType", and code must qualify it
        ''' as FeedLayoutFilterType.FeedItemType.
        ''' </summary>
        FeedItemType
        Custom
    End Enum

    ''' <summary>
    ''' Three levels of who may change a field, valued 0 to 2. Locked is value 2; any value reaches
    ''' the XML only as its name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FieldManageability
        DeveloperControlled
        SubscriberControlled
        Locked
    End Enum

    ''' <summary>
    ''' Names the field data types: 28 members valued 0 through 27. For example, AutoNumber is 0,
    ''' Text is 13 and Time is 27. Each is written as its identifier. Reordering members changes the
    ''' stored integers, which matters only to code that casts or persists them as numbers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FieldType
        ''' <summary>
        ''' Value 0, so an unassigned field of this type reads as AutoNumber.
        ''' </summary>
        AutoNumber
        Lookup
        MasterDetail
        Checkbox
        Currency
        ''' <summary>
        ''' The brackets escape the Visual Basic keyword Date. They are not part of the name, so the
        ''' wire text is "Date". A plain Date reference inside this namespace would mean the
        ''' built-in type, not this member.
        ''' </summary>
        [Date]
        DateTime
        Email
        Number
        Percent
        Phone
        Picklist
        MultiselectPicklist
        Text
        TextArea
        LongTextArea
        Html
        Url
        EncryptedText
        Summary
        Hierarchy
        File
        MetadataRelationship
        Location
        ExternalLookup
        IndirectLookup
        CustomDataType
        Time
    End Enum

    ''' <summary>
    ''' Names how a field update computes its new value: six members valued 0 to 5, with Formula
    ''' first and therefore the default.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FieldUpdateOperation
        Formula
        Literal
        ''' <summary>
        ''' Null is not a reserved word in Visual Basic, so it needs no brackets. It is serialized
        ''' as the literal text "Null", not as an absent element.
        ''' </summary>
        Null
        NextValue
        PreviousValue
        LookupValue
    End Enum

    ''' <summary>
    ''' Three download handling choices valued 0 to 2, each serialized exactly as written,
    ''' underscores included.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FileDownloadBehavior
        ''' <summary>
        ''' Value 0, so an unassigned field of this type reads as DOWNLOAD.
        ''' </summary>
        DOWNLOAD
        EXECUTE_IN_BROWSER
        HYBRID
    End Enum

End Namespace
