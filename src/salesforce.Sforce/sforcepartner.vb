Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' StatusCode values are read from service replies by XmlSerializer. No member carries an
''' XmlEnumAttribute, so each member's name is itself the XML text it maps to. Matching is exact
''' and case-sensitive, so renaming, re-casing or removing a member breaks reading any reply
''' that carries that code. If a reply holds code text not listed here, XmlSerializer throws
''' InvalidOperationException while reading, and the call fails instead of returning a code. No
''' values are assigned, so members are numbered from 0 in listing order.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum StatusCode
    
    ''' <summary>
    ''' As the first member this is 0, which is also the value of any StatusCode field or
    ''' variable never set. A default StatusCode looks the same as a real report of this code.
    ''' </summary>
    ALL_OR_NONE_OPERATION_ROLLED_BACK
    
    ''' <summary>
    ''' This is 1 because it is second in the list. Adding a member above it would make it 2,
    ''' and every later member would move up by one as well. Any stored or compared integers
    ''' would then point at different codes, while the XML names would be unchanged.
    ''' </summary>
    ALREADY_IN_PROCESS
    
    ''' <summary>
    ''' Third in the list, so its value is 2, after the two members above take 0 and 1. Since no
    ''' attribute renames it, its ToString() result is the same text that appears in a reply.
    ''' </summary>
    APEX_DATA_ACCESS_RESTRICTION
    
    ASSIGNEE_TYPE_REQUIRED
    
    ''' <summary>
    ''' AURA_COMPILE_ERROR is 4, and VF_COMPILE_ERROR near the end is 349. These two compile-error
    ''' codes are unrelated values, so code that handles compile failures has to name both.
    ''' </summary>
    AURA_COMPILE_ERROR
    
    ''' <summary>
    ''' AUTH_PROVIDER_NEEDS_AUTH (5) and AUTH_PROVIDER_NOT_FOUND (6) sit far from NO_AUTH_PROVIDER
    ''' at 252. The list is ordered by spelling, not by topic, so related codes can be scattered.
    ''' </summary>
    AUTH_PROVIDER_NEEDS_AUTH
    
    AUTH_PROVIDER_NOT_FOUND
    
    BAD_CUSTOM_ENTITY_PARENT_DOMAIN
    
    BCC_NOT_ALLOWED_IF_BCC_COMPLIANCE_ENABLED
    
    ''' <summary>
    ''' The CANNOT_ members fill positions 9 through 30 without a gap. A range test such as value
    ''' &gt;= 9 And value &lt;= 30 depends on that block staying contiguous, and any member sorted
    ''' into or above it moves the bounds.
    ''' </summary>
    CANNOT_CASCADE_PRODUCT_ACTIVE
    
    CANNOT_CHANGE_FIELD_TYPE_OF_APEX_REFERENCED_FIELD
    
    CANNOT_CHANGE_FIELD_TYPE_OF_REFERENCED_FIELD
    
    CANNOT_CREATE_ANOTHER_MANAGED_PACKAGE
    
    CANNOT_DEACTIVATE_DIVISION
    
    CANNOT_DELETE_GLOBAL_ACTION_LIST
    
    CANNOT_DELETE_LAST_DATED_CONVERSION_RATE
    
    CANNOT_DELETE_MANAGED_OBJECT
    
    CANNOT_DISABLE_LAST_ADMIN
    
    CANNOT_ENABLE_IP_RESTRICT_REQUESTS
    
    CANNOT_EXECUTE_FLOW_TRIGGER
    
    CANNOT_FREEZE_SELF
    
    CANNOT_INSERT_UPDATE_ACTIVATE_ENTITY
    
    CANNOT_MODIFY_MANAGED_OBJECT
    
    CANNOT_PASSWORD_LOCKOUT
    
    CANNOT_POST_TO_ARCHIVED_GROUP
    
    CANNOT_RENAME_APEX_REFERENCED_FIELD
    
    ''' <summary>
    ''' The four CANNOT_RENAME_ members hold 25 to 28, alternating field and object, with and
    ''' without APEX_. A handler for rename failures needs all four names.
    ''' </summary>
    CANNOT_RENAME_APEX_REFERENCED_OBJECT
    
    ''' <summary>
    ''' This member is separate from CANNOT_RENAME_APEX_REFERENCED_FIELD; each arrives as its
    ''' own code.
    ''' </summary>
    CANNOT_RENAME_REFERENCED_FIELD
    
    CANNOT_RENAME_REFERENCED_OBJECT
    
    CANNOT_REPARENT_RECORD
    
    CANNOT_UPDATE_CONVERTED_LEAD
    
    ''' <summary>
    ''' This name is spelled CANT_, not CANNOT_, so it sorts after the CANNOT_ block at 31, and
    ''' CANT_UNSET_CORP_CURRENCY follows at 32. A string test for "CANNOT_" misses both.
    ''' </summary>
    CANT_DISABLE_CORP_CURRENCY
    
    CANT_UNSET_CORP_CURRENCY
    
    CHILD_SHARE_FAILS_PARENT
    
    CIRCULAR_DEPENDENCY
    
    ''' <summary>
    ''' CLEAN_SERVICE_ERROR is 35, while the XCLEAN_ members sit at 353 to 358. Because sorting goes
    ''' by first letter, nothing in the enum places them together.
    ''' </summary>
    CLEAN_SERVICE_ERROR
    
    COLLISION_DETECTED
    
    COMMERCIAL_CONTROL_ERROR
    
    COMMUNITY_NOT_ACCESSIBLE
    
    CONFLICTING_ENVIRONMENT_HUB_MEMBER
    
    CONFLICTING_SSO_USER_MAPPING
    
    CUSTOM_APEX_ERROR
    
    CUSTOM_CLOB_FIELD_LIMIT_EXCEEDED
    
    CUSTOM_ENTITY_OR_FIELD_LIMIT
    
    CUSTOM_FIELD_INDEX_LIMIT_EXCEEDED
    
    CUSTOM_INDEX_EXISTS
    
    CUSTOM_LINK_LIMIT_EXCEEDED
    
    CUSTOM_METADATA_LIMIT_EXCEEDED
    
    CUSTOM_METADATA_REL_FIELD_MANAGEABILITY
    
    CUSTOM_SETTINGS_LIMIT_EXCEEDED
    
    CUSTOM_TAB_LIMIT_EXCEEDED
    
    ''' <summary>
    ''' DATA and ASSESSMENT run together here with no underscore, and DATACLOUDADDRESS_ below does
    ''' the same. The XML text must match the member name exactly, so these spellings stay as
    ''' written.
    ''' </summary>
    DATAASSESSMENT_CONFIG_ASSESSMENT_IN_PROGRESS_ERROR
    
    DATAASSESSMENT_CONFIG_SERVICE_ERROR
    
    DATACLOUDADDRESS_NO_RECORDS_FOUND
    
    DATACLOUDADDRESS_PROCESSING_ERROR
    
    DATACLOUDADDRESS_SERVER_ERROR
    
    ''' <summary>
    ''' DELETE_FAILED, DELETE_NOT_ALLOWED, DELETE_OPERATION_TOO_LARGE and DELETE_REQUIRED_ON_CASCADE
    ''' are four separate values, 56 to 59. Code that reacts to failed deletes has to list each one
    ''' it cares about.
    ''' </summary>
    DELETE_FAILED
    
    DELETE_NOT_ALLOWED
    
    DELETE_OPERATION_TOO_LARGE
    
    DELETE_REQUIRED_ON_CASCADE
    
    DEPENDENCY_EXISTS
    
    ''' <summary>
    ''' This member sits ahead of DUPLICATE_CASE_SOLUTION because the list puts capital letters
    ''' before the underscore: the S in DUPLICATES sorts ahead of the _ in DUPLICATE_. Its value is
    ''' 61.
    ''' </summary>
    DUPLICATES_DETECTED
    
    DUPLICATE_CASE_SOLUTION
    
    DUPLICATE_COMM_NICKNAME
    
    DUPLICATE_CUSTOM_ENTITY_DEFINITION
    
    DUPLICATE_CUSTOM_TAB_MOTIF
    
    DUPLICATE_DEVELOPER_NAME
    
    DUPLICATE_EXTERNAL_ID
    
    DUPLICATE_MASTER_LABEL
    
    DUPLICATE_SENDER_DISPLAY_NAME
    
    DUPLICATE_USERNAME
    
    ''' <summary>
    ''' This member is separate from DUPLICATES_DETECTED; handling one of them leaves the other
    ''' unhandled.
    ''' </summary>
    DUPLICATE_VALUE
    
    ''' <summary>
    ''' Its value is 72, two above DUPLICATE_USERNAME at 70, because DUPLICATE_VALUE takes 71
    ''' between them.
    ''' </summary>
    EMAIL_ADDRESS_BOUNCED
    
    ''' <summary>
    ''' The five EMAIL_EXTERNAL_TRANSPORT_ members hold 73 through 77. The
    ''' SALESFORCE_INBOX_TRANSPORT_ members further down are a separate set at 309 to 311, so a
    ''' handler for transport errors needs both groups.
    ''' </summary>
    EMAIL_EXTERNAL_TRANSPORT_CONNECTION_ERROR
    
    EMAIL_EXTERNAL_TRANSPORT_PERMISSION_ERROR
    
    EMAIL_EXTERNAL_TRANSPORT_TOKEN_ERROR
    
    EMAIL_EXTERNAL_TRANSPORT_TOO_MANY_REQUESTS_ERROR
    
    EMAIL_EXTERNAL_TRANSPORT_UNKNOWN_ERROR
    
    EMAIL_NOT_PROCESSED_DUE_TO_PRIOR_ERROR
    
    EMAIL_OPTED_OUT
    
    ''' <summary>
    ''' The EMAIL_TEMPLATE_ members take 80 through 84. ENHANCED_EMAIL_TEMPLATE_COMPILATION_ERROR
    ''' begins with another word, so it sits at 86, and a prefix test on EMAIL_TEMPLATE_ does not
    ''' include it.
    ''' </summary>
    EMAIL_TEMPLATE_FORMULA_ERROR
    
    EMAIL_TEMPLATE_MERGEFIELD_ACCESS_ERROR
    
    EMAIL_TEMPLATE_MERGEFIELD_ERROR
    
    EMAIL_TEMPLATE_MERGEFIELD_VALUE_ERROR
    
    EMAIL_TEMPLATE_PROCESSING_ERROR
    
    EMPTY_SCONTROL_FILE_NAME
    
    ENHANCED_EMAIL_TEMPLATE_COMPILATION_ERROR
    
    ''' <summary>
    ''' The six ENTITY_ members take 87 through 92. ENTITY_IS_ARCHIVED, ENTITY_IS_DELETED and
    ''' ENTITY_IS_LOCKED are plain values, not flags. A StatusCode holds one of them at a time, and
    ''' combining them with Or yields an integer with no name.
    ''' </summary>
    ENTITY_FAILED_IFLASTMODIFIED_ON_UPDATE
    
    ENTITY_IS_ARCHIVED
    
    ENTITY_IS_DELETED
    
    ENTITY_IS_LOCKED
    
    ENTITY_SAVE_ERROR
    
    ENTITY_SAVE_VALIDATION_ERROR
    
    ''' <summary>
    ''' The four ENVIRONMENT_HUB_MEMBERSHIP_ members are 93 to 96. The similar names
    ''' CONFLICTING_ENVIRONMENT_HUB_MEMBER (39) and INVALID_ENVIRONMENT_HUB_MEMBER (148) sort
    ''' elsewhere because of their first word.
    ''' </summary>
    ENVIRONMENT_HUB_MEMBERSHIP_CONFLICT
    
    ENVIRONMENT_HUB_MEMBERSHIP_ERROR_JOINING_HUB
    
    ENVIRONMENT_HUB_MEMBERSHIP_USER_ALREADY_IN_HUB
    
    ENVIRONMENT_HUB_MEMBERSHIP_USER_NOT_ORG_ADMIN
    
    ERROR_IN_MAILER
    
    EXCHANGE_WEB_SERVICES_URL_INVALID
    
    EXTERNAL_RESOURCE_FORBIDDEN
    
    ''' <summary>
    ''' Its value is exactly 100: EMAIL_ADDRESS_BOUNCED is 72, and this member comes 28 places after
    ''' it.
    ''' </summary>
    FAILED_ACTIVATION
    
    FIELD_CUSTOM_VALIDATION_EXCEPTION
    
    FIELD_FILTER_VALIDATION_EXCEPTION
    
    FIELD_INTEGRITY_EXCEPTION
    
    FIELD_KEYWORD_LIST_MATCH_LIMIT
    
    FIELD_MAPPING_ERROR
    
    FIELD_MODERATION_RULE_BLOCK
    
    ''' <summary>
    ''' FIELD_NOT_UPDATABLE (107) and INVALID_FIELD_FOR_INSERT_UPDATE (154) are two separate codes
    ''' with no link in this enum, so matching one does not match the other.
    ''' </summary>
    FIELD_NOT_UPDATABLE
    
    FILE_EXTENSION_NOT_ALLOWED
    
    FILE_SIZE_LIMIT_EXCEEDED
    
    FILTERED_LOOKUP_LIMIT_EXCEEDED
    
    FIND_DUPLICATES_ERROR
    
    FLOW_EXCEPTION
    
    FUNCTIONALITY_NOT_ENABLED
    
    HAS_PUBLIC_REFERENCES
    
    HTML_FILE_UPLOAD_NOT_ALLOWED
    
    IMAGE_TOO_LARGE
    
    INACTIVE_OWNER_OR_USER
    
    INACTIVE_RULE_ERROR
    
    INSERT_UPDATE_DELETE_NOT_ALLOWED_DURING_MAINTENANCE
    
    INSUFFICIENT_ACCESS_ON_CROSS_REFERENCE_ENTITY
    
    INSUFFICIENT_ACCESS_OR_READONLY
    
    INSUFFICIENT_ACCESS_TO_INSIGHTSEXTERNALDATA
    
    ''' <summary>
    ''' With value 123, this is the last member before INTERNAL_ERROR at 124. The three
    ''' INSUFFICIENT_ACCESS_ members just above are 120 to 122.
    ''' </summary>
    INSUFFICIENT_CREDITS
    
    ''' <summary>
    ''' Its place in the list makes this 124: (its position counted from 0) = 124, since 124
    ''' members come before it. The number moves if any member is inserted above.
    ''' </summary>
    INTERNAL_ERROR
    
    ''' <summary>
    ''' This starts the INVALID_ run, which ends at INVALID_USERID with 197, so 73 values share that
    ''' prefix. Its own value is 125.
    ''' </summary>
    INVALID_ACCESS_LEVEL
    
    INVALID_ACCESS_TOKEN
    
    INVALID_API_INPUT
    
    INVALID_ARGUMENT_TYPE
    
    INVALID_ASSIGNEE_TYPE
    
    INVALID_ASSIGNMENT_RULE
    
    INVALID_AUTH_HEADER
    
    INVALID_BATCH_OPERATION
    
    INVALID_CONTENT_TYPE
    
    INVALID_CREDIT_CARD_INFO
    
    INVALID_CROSS_REFERENCE_KEY
    
    INVALID_CROSS_REFERENCE_TYPE_FOR_FIELD
    
    INVALID_CURRENCY_CONV_RATE
    
    INVALID_CURRENCY_CORP_RATE
    
    INVALID_CURRENCY_ISO
    
    INVALID_DATASET_REFERENCE_INPUT
    
    INVALID_DATA_CATEGORY_GROUP_REFERENCE
    
    INVALID_DATA_URI
    
    INVALID_EMAIL_ADDRESS
    
    INVALID_EMPTY_KEY_OWNER
    
    INVALID_ENTITY_FOR_MATCH_ENGINE_ERROR
    
    INVALID_ENTITY_FOR_MATCH_OPERATION_ERROR
    
    INVALID_ENTITY_FOR_UPSERT
    
    INVALID_ENVIRONMENT_HUB_MEMBER
    
    INVALID_EVENT_DELIVERY
    
    INVALID_EVENT_INPUT
    
    INVALID_EVENT_SUBSCRIPTION
    
    INVALID_EXTENSION_ID
    
    ''' <summary>
    ''' INVALID_FIELD is 153, with INVALID_FIELD_FOR_INSERT_UPDATE (154) and
    ''' INVALID_FIELD_WHEN_USING_TEMPLATE (155) right after it. A StartsWith test on the name
    ''' catches all three, while an equality test on the enum catches only this one.
    ''' </summary>
    INVALID_FIELD
    
    INVALID_FIELD_FOR_INSERT_UPDATE
    
    INVALID_FIELD_WHEN_USING_TEMPLATE
    
    INVALID_FILTER_ACTION
    
    INVALID_GOOGLE_DOCS_URL
    
    INVALID_ID_FIELD
    
    INVALID_INET_ADDRESS
    
    ''' <summary>
    ''' This member matches only its own text. INVALID_API_INPUT (127),
    ''' INVALID_DATASET_REFERENCE_INPUT (140), INVALID_EVENT_INPUT (150) and INVALID_KEY_FIELD_INPUT
    ''' (161) are all their own values, and this one is 160.
    ''' </summary>
    INVALID_INPUT
    
    INVALID_KEY_FIELD_INPUT
    
    INVALID_LINEITEM_CLONE_STATE
    
    INVALID_MARKUP
    
    INVALID_MASTER_OR_TRANSLATED_SOLUTION
    
    INVALID_MESSAGE_ID_REFERENCE
    
    INVALID_NAMESPACE_PREFIX
    
    INVALID_OAUTH_URL
    
    INVALID_OPERATION
    
    INVALID_OPERATOR
    
    INVALID_OR_NULL_FOR_RESTRICTED_PICKLIST
    
    INVALID_OWNER
    
    INVALID_PACKAGE_LICENSE
    
    INVALID_PACKAGE_VERSION
    
    INVALID_PARTNER_NETWORK_STATUS
    
    INVALID_PAYLOAD_VERSION
    
    INVALID_PERSON_ACCOUNT_OPERATION
    
    INVALID_PROVIDER_TYPE
    
    INVALID_QUERY_LOCATOR
    
    INVALID_READ_ONLY_USER_DML
    
    INVALID_REFRESH_TOKEN
    
    INVALID_RUNTIME_VALUE
    
    INVALID_SAVE_AS_ACTIVITY_FLAG
    
    INVALID_SCS_INBOUND_USER
    
    ''' <summary>
    ''' INVALID_SESSION_ID is 184. The token-related members INVALID_ACCESS_TOKEN (126),
    ''' INVALID_REFRESH_TOKEN (180), NO_ACCESS_TOKEN (248), NO_REFRESH_TOKEN (256) and
    ''' UNKNOWN_TOKEN_ERROR (340) are spread by spelling, so grouping them needs an explicit list.
    ''' </summary>
    INVALID_SESSION_ID
    
    INVALID_SETUP_OWNER
    
    INVALID_SIGNUP_COUNTRY
    
    INVALID_SIGNUP_OPTION
    
    INVALID_SITE_DELETE_EXCEPTION
    
    INVALID_SITE_FILE_IMPORTED_EXCEPTION
    
    INVALID_SITE_FILE_TYPE_EXCEPTION
    
    INVALID_STATUS
    
    INVALID_SUBDOMAIN
    
    INVALID_TEXT_REPRESENTATION
    
    INVALID_TYPE
    
    INVALID_TYPE_FOR_OPERATION
    
    INVALID_TYPE_ON_FIELD_IN_RECORD
    
    ''' <summary>
    ''' This is the last INVALID_ member, at 197. IP_RANGE_LIMIT_EXCEEDED follows at 198 because P
    ''' sorts after N.
    ''' </summary>
    INVALID_USERID
    
    IP_RANGE_LIMIT_EXCEEDED
    
    ITEM_NOT_FOUND
    
    JIGSAW_IMPORT_LIMIT_EXCEEDED
    
    LICENSE_LIMIT_EXCEEDED
    
    LIGHT_PORTAL_USER_EXCEPTION
    
    ''' <summary>
    ''' LIMIT_EXCEEDED is 203 and MAX_LIMIT_EXCEEDED is 235. Many other members end in
    ''' _LIMIT_EXCEEDED, such as LICENSE_LIMIT_EXCEEDED at 201, and each is its own value, so a
    ''' check for this one alone does not cover them.
    ''' </summary>
    LIMIT_EXCEEDED
    
    MALFORMED_ID
    
    MANAGER_NOT_DEFINED
    
    MASSMAIL_RETRY_LIMIT_EXCEEDED
    
    ''' <summary>
    ''' This member is separate from MASSMAIL_RETRY_LIMIT_EXCEEDED just above it, so a check for
    ''' one does not catch the other.
    ''' </summary>
    MASS_MAIL_LIMIT_EXCEEDED
    
    ''' <summary>
    ''' The MATCH_ members run from 208 here to MATCH_SERVICE_UNAVAILABLE_ERROR at 222. Within them,
    ''' the MATCH_OPERATION_ members take 209 to 217, and MATCH_PRECONDITION_FAILED is 218.
    ''' </summary>
    MATCH_DEFINITION_ERROR
    
    MATCH_OPERATION_ERROR
    
    MATCH_OPERATION_INVALID_ENGINE_ERROR
    
    MATCH_OPERATION_INVALID_RULE_ERROR
    
    MATCH_OPERATION_MISSING_ENGINE_ERROR
    
    MATCH_OPERATION_MISSING_OBJECT_TYPE_ERROR
    
    MATCH_OPERATION_MISSING_OPTIONS_ERROR
    
    MATCH_OPERATION_MISSING_RULE_ERROR
    
    MATCH_OPERATION_UNKNOWN_RULE_ERROR
    
    MATCH_OPERATION_UNSUPPORTED_VERSION_ERROR
    
    MATCH_PRECONDITION_FAILED
    
    MATCH_RUNTIME_ERROR
    
    MATCH_SERVICE_ERROR
    
    MATCH_SERVICE_TIMED_OUT
    
    MATCH_SERVICE_UNAVAILABLE_ERROR
    
    MAXIMUM_CCEMAILS_EXCEEDED
    
    MAXIMUM_DASHBOARD_COMPONENTS_EXCEEDED
    
    MAXIMUM_HIERARCHY_CHILDREN_REACHED
    
    MAXIMUM_HIERARCHY_LEVELS_REACHED
    
    MAXIMUM_HIERARCHY_TREE_SIZE_REACHED
    
    MAXIMUM_SIZE_OF_ATTACHMENT
    
    MAXIMUM_SIZE_OF_DOCUMENT
    
    MAX_ACTIONS_PER_RULE_EXCEEDED
    
    MAX_ACTIVE_RULES_EXCEEDED
    
    MAX_APPROVAL_STEPS_EXCEEDED
    
    MAX_DEPTH_IN_FLOW_EXECUTION
    
    MAX_FORMULAS_PER_RULE_EXCEEDED
    
    MAX_LIMIT_EXCEEDED
    
    MAX_RULES_EXCEEDED
    
    MAX_RULE_ENTRIES_EXCEEDED
    
    ''' <summary>
    ''' XmlSerializer matches this name letter for letter against the XML text, so keep it
    ''' exactly as written.
    ''' </summary>
    MAX_TASK_DESCRIPTION_EXCEEEDED
    
    ''' <summary>
    ''' Its value is 239, one past MAX_TASK_DESCRIPTION_EXCEEEDED at 238. It precedes
    ''' MAX_TM_RULE_ITEMS_EXCEEDED (240) because the S in RULES sorts before the _ in RULE_.
    ''' </summary>
    MAX_TM_RULES_EXCEEDED
    
    MAX_TM_RULE_ITEMS_EXCEEDED
    
    MAX_TRIGGERS_EXCEEDED
    
    MERGE_FAILED
    
    METADATA_FIELD_UPDATE_ERROR
    
    MISSING_ARGUMENT
    
    MISSING_RECORD
    
    MIXED_DML_OPERATION
    
    NONUNIQUE_SHIPPING_ADDRESS
    
    ''' <summary>
    ''' NO_ACCESS_TOKEN (248) and NO_ACCESS_TOKEN_FROM_REFRESH (249) are adjacent but separate. An
    ''' equality check on this one does not match the longer name.
    ''' </summary>
    NO_ACCESS_TOKEN
    
    NO_ACCESS_TOKEN_FROM_REFRESH
    
    NO_APPLICABLE_PROCESS
    
    NO_ATTACHMENT_PERMISSION
    
    NO_AUTH_PROVIDER
    
    NO_INACTIVE_DIVISION_MEMBERS
    
    NO_MASS_MAIL_PERMISSION
    
    NO_PARTNER_PERMISSION
    
    NO_REFRESH_TOKEN
    
    NO_SUCH_USER_EXISTS
    
    NO_TOKEN_ENDPOINT
    
    NUMBER_OUTSIDE_VALID_RANGE
    
    NUM_HISTORY_FIELDS_BY_SOBJECT_EXCEEDED
    
    OPTED_OUT_OF_MASS_MAIL
    
    OP_WITH_INVALID_USER_TYPE_EXCEPTION
    
    ORCHESTRATION_INVALID
    
    PACKAGE_LICENSE_REQUIRED
    
    PACKAGING_API_INSTALL_FAILED
    
    PACKAGING_API_UNINSTALL_FAILED
    
    ''' <summary>
    ''' Three prefixes share letters here: PALI_ (267 to 269), PAL_ (270 to 274) and PA_ (276 to
    ''' 282), with PAYLOAD_SIZE_EXCEEDED at 275 between them. A string test on "PA" or "PAL" catches
    ''' more than one group.
    ''' </summary>
    PALI_INVALID_ACTION_ID
    
    PALI_INVALID_ACTION_NAME
    
    PALI_INVALID_ACTION_TYPE
    
    PAL_INVALID_ASSISTANT_RECOMMENDATION_TYPE_ID
    
    PAL_INVALID_ENTITY_ID
    
    PAL_INVALID_FLEXIPAGE_ID
    
    PAL_INVALID_LAYOUT_ID
    
    PAL_INVALID_PARAMETERS
    
    PAYLOAD_SIZE_EXCEEDED
    
    PA_API_EXCEPTION
    
    PA_AXIS_FAULT
    
    PA_INVALID_ID_EXCEPTION
    
    PA_NO_ACCESS_EXCEPTION
    
    PA_NO_DATA_FOUND_EXCEPTION
    
    PA_URI_SYNTAX_EXCEPTION
    
    PA_VISIBLE_ACTIONS_FILTER_ORDERING_EXCEPTION
    
    PORTAL_NO_ACCESS
    
    PORTAL_USER_ALREADY_EXISTS_FOR_CONTACT
    
    PORTAL_USER_CREATION_RESTRICTED_WITH_ENCRYPTION
    
    PRIVATE_CONTACT_ON_ASSET
    
    PROCESSING_HALTED
    
    QA_INVALID_CREATE_FEED_ITEM
    
    QA_INVALID_SUCCESS_MESSAGE
    
    QUERY_TIMEOUT
    
    QUICK_ACTION_LIST_ITEM_NOT_ALLOWED
    
    QUICK_ACTION_LIST_NOT_ALLOWED
    
    RECORD_IN_USE_BY_WORKFLOW
    
    RELATED_ENTITY_FILTER_VALIDATION_EXCEPTION
    
    REL_FIELD_BAD_ACCESSIBILITY
    
    REPUTATION_MINIMUM_NUMBER_NOT_REACHED
    
    REQUEST_RUNNING_TOO_LONG
    
    REQUIRED_FEATURE_MISSING
    
    ''' <summary>
    ''' REQUIRED_FIELD_MISSING is 299, next to REQUIRED_FEATURE_MISSING at 298. REQUIRE_, without
    ''' the D, starts the next three members (300 to 302), which sort after because D comes before
    ''' the underscore.
    ''' </summary>
    REQUIRED_FIELD_MISSING
    
    REQUIRE_CONNECTED_APP_SCS
    
    REQUIRE_CONNECTED_APP_SESSION_SCS
    
    REQUIRE_RUNAS_USER
    
    RETRIEVE_EXCHANGE_ATTACHMENT_FAILED
    
    RETRIEVE_EXCHANGE_EMAIL_FAILED
    
    RETRIEVE_EXCHANGE_EVENT_FAILED
    
    RETRIEVE_GOOGLE_EMAIL_FAILED
    
    RETRIEVE_GOOGLE_EVENT_FAILED
    
    RETRIEVE_USER_CONFIG_ERROR
    
    SALESFORCE_INBOX_TRANSPORT_CONNECTION_ERROR
    
    SALESFORCE_INBOX_TRANSPORT_TOKEN_ERROR
    
    SALESFORCE_INBOX_TRANSPORT_UNKNOWN_ERROR
    
    ''' <summary>
    ''' SELF_REFERENCE_FROM_FLOW (312) and SELF_REFERENCE_FROM_TRIGGER (313) are separate codes. A
    ''' handler for self-reference failures needs both names.
    ''' </summary>
    SELF_REFERENCE_FROM_FLOW
    
    SELF_REFERENCE_FROM_TRIGGER
    
    SHARE_NEEDED_FOR_CHILD_OWNER
    
    SINGLE_EMAIL_LIMIT_EXCEEDED
    
    SOCIAL_ACCOUNT_NOT_FOUND
    
    SOCIAL_ACTION_INVALID
    
    SOCIAL_PERSONA_NOT_FOUND
    
    SOCIAL_POST_INVALID
    
    SOCIAL_POST_NOT_FOUND
    
    STANDARD_PRICE_NOT_DEFINED
    
    STORAGE_LIMIT_EXCEEDED
    
    ''' <summary>
    ''' Its value is 323. 239 (MAX_TM_RULES_EXCEEDED) plus the 84 members between them gives that
    ''' number, and it shifts if anything is inserted above.
    ''' </summary>
    STRING_TOO_LONG
    
    SUBDOMAIN_IN_USE
    
    TABSET_LIMIT_EXCEEDED
    
    TEMPLATE_NOT_ACTIVE
    
    TEMPLATE_NOT_FOUND
    
    TERMS_OF_SERVICE_UNREAD
    
    TERRITORY_REALIGN_IN_PROGRESS
    
    TEXT_DATA_OUTSIDE_SUPPORTED_CHARSET
    
    ''' <summary>
    ''' TOO_MANY_APEX_REQUESTS (331), TOO_MANY_ENUM_VALUE (332) and TOO_MANY_POSSIBLE_USERS_EXIST
    ''' (333) share a prefix but are independent values, like the rest of the list.
    ''' </summary>
    TOO_MANY_APEX_REQUESTS
    
    TOO_MANY_ENUM_VALUE
    
    TOO_MANY_POSSIBLE_USERS_EXIST
    
    TRANSFER_REQUIRES_READ
    
    UNABLE_TO_LOCK_ROW
    
    UNAVAILABLE_RECORDTYPE_EXCEPTION
    
    UNAVAILABLE_REF
    
    ''' <summary>
    ''' UNDELETE_FAILED is 338 and DELETE_FAILED is 56. The names differ only by the UN prefix, yet
    ''' they are unrelated values.
    ''' </summary>
    UNDELETE_FAILED
    
    ''' <summary>
    ''' This is an ordinary member, matched only by its own name. Code text missing from this
    ''' list does not fall back to it; it makes deserialization throw instead.
    ''' </summary>
    UNKNOWN_EXCEPTION
    
    ''' <summary>
    ''' Its value is 340, one past UNKNOWN_EXCEPTION at 339. Neither acts as a catch-all for text
    ''' not listed here.
    ''' </summary>
    UNKNOWN_TOKEN_ERROR
    
    UNSAFE_HTML_CONTENT
    
    UNSPECIFIED_EMAIL_ADDRESS
    
    ''' <summary>
    ''' XmlSerializer matches this name letter for letter against the XML text, so keep it
    ''' exactly as written.
    ''' </summary>
    UNSUPPORTED_APEX_TRIGGER_OPERATON
    
    ''' <summary>
    ''' Its value is 344, one past UNSUPPORTED_APEX_TRIGGER_OPERATON at 343.
    ''' </summary>
    UNSUPPORTED_SOCIAL_PROVIDER
    
    UNVERIFIED_SENDER_ADDRESS
    
    UPDATE_GOOGLE_EMAIL_LABEL_FAILED
    
    USER_OWNS_PORTAL_ACCOUNT_EXCEPTION
    
    USER_WITH_APEX_SHARES_EXCEPTION
    
    VF_COMPILE_ERROR
    
    WEBLINK_SIZE_LIMIT_EXCEEDED
    
    WEBLINK_URL_INVALID
    
    WRONG_CONTROLLER_TYPE
    
    ''' <summary>
    ''' The five XCLEAN_DJ_MATCH_ members hold 353 to 357. They are taken as they stand; only their
    ''' spelling and position define them here.
    ''' </summary>
    XCLEAN_DJ_MATCH_IGNORABLE_ERROR
    
    XCLEAN_DJ_MATCH_INTERNAL_DJ_ERROR
    
    XCLEAN_DJ_MATCH_NON_RETRIABLE_ERROR
    
    XCLEAN_DJ_MATCH_RETRIABLE_ERROR
    
    ''' <summary>
    ''' CType(500, StatusCode) is accepted without error and yields a value with no member name, so
    ''' ToString returns "500". Enum.IsDefined distinguishes such values from the 359 listed
    ''' members.
    ''' </summary>
    XCLEAN_DJ_MATCH_UNKNOWN_ERROR
    
    ''' <summary>
    ''' As the 359th member this is 358. New members added after it leave every existing integer
    ''' as it is, while inserting them in sorted order shifts all later values.
    ''' </summary>
    XCLEAN_UNEXPECTED_ERROR
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum TabOrderType
    
    '''<remarks/>
    LeftToRight
    
    '''<remarks/>
    TopToBottom
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum WebLinkPosition
    
    '''<remarks/>
    fullScreen
    
    '''<remarks/>
    none
    
    '''<remarks/>
    topLeft
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum WebLinkType
    
    '''<remarks/>
    url
    
    '''<remarks/>
    sControl
    
    '''<remarks/>
    javascript
    
    '''<remarks/>
    page
    
    '''<remarks/>
    flow
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum WebLinkWindowType
    
    '''<remarks/>
    newWindow
    
    '''<remarks/>
    sidebar
    
    '''<remarks/>
    noSidebar
    
    '''<remarks/>
    replace
    
    '''<remarks/>
    onClickJavaScript
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
Public Enum changeEventType
    
    '''<remarks/>
    CREATE
    
    '''<remarks/>
    UPDATE
    
    '''<remarks/>
    DELETE
    
    '''<remarks/>
    UNDELETE
    
    '''<remarks/>
    GAP_CREATE
    
    '''<remarks/>
    GAP_UPDATE
    
    '''<remarks/>
    GAP_DELETE
    
    '''<remarks/>
    GAP_UNDELETE
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub createCompletedEventHandler(ByVal sender As Object, ByVal e As createCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub convertLeadCompletedEventHandler(ByVal sender As Object, ByVal e As convertLeadCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub deleteCompletedEventHandler(ByVal sender As Object, ByVal e As deleteCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub deleteByExampleCompletedEventHandler(ByVal sender As Object, ByVal e As deleteByExampleCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeGlobalCompletedEventHandler(ByVal sender As Object, ByVal e As describeGlobalCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeAllTabsCompletedEventHandler(ByVal sender As Object, ByVal e As describeAllTabsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeAppMenuCompletedEventHandler(ByVal sender As Object, ByVal e As describeAppMenuCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeGlobalThemeCompletedEventHandler(ByVal sender As Object, ByVal e As describeGlobalThemeCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeSObjectCompletedEventHandler(ByVal sender As Object, ByVal e As describeSObjectCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeSObjectsCompletedEventHandler(ByVal sender As Object, ByVal e As describeSObjectsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeNounsCompletedEventHandler(ByVal sender As Object, ByVal e As describeNounsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeLayoutCompletedEventHandler(ByVal sender As Object, ByVal e As describeLayoutCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeCompactLayoutsCompletedEventHandler(ByVal sender As Object, ByVal e As describeCompactLayoutsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describePrimaryCompactLayoutsCompletedEventHandler(ByVal sender As Object, ByVal e As describePrimaryCompactLayoutsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeSearchLayoutsCompletedEventHandler(ByVal sender As Object, ByVal e As describeSearchLayoutsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeSearchScopeOrderCompletedEventHandler(ByVal sender As Object, ByVal e As describeSearchScopeOrderCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeSearchableEntitiesCompletedEventHandler(ByVal sender As Object, ByVal e As describeSearchableEntitiesCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeQuickActionsCompletedEventHandler(ByVal sender As Object, ByVal e As describeQuickActionsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeQuickActionsForRecordTypeCompletedEventHandler(ByVal sender As Object, ByVal e As describeQuickActionsForRecordTypeCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeAvailableQuickActionsCompletedEventHandler(ByVal sender As Object, ByVal e As describeAvailableQuickActionsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeDataCategoryGroupsCompletedEventHandler(ByVal sender As Object, ByVal e As describeDataCategoryGroupsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeDataCategoryGroupStructuresCompletedEventHandler(ByVal sender As Object, ByVal e As describeDataCategoryGroupStructuresCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeDataCategoryMappingsCompletedEventHandler(ByVal sender As Object, ByVal e As describeDataCategoryMappingsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeApprovalLayoutCompletedEventHandler(ByVal sender As Object, ByVal e As describeApprovalLayoutCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeKnowledgeSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As describeKnowledgeSettingsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describeSObjectListViewsCompletedEventHandler(ByVal sender As Object, ByVal e As describeSObjectListViewsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub changeOwnPasswordCompletedEventHandler(ByVal sender As Object, ByVal e As changeOwnPasswordCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
Public Delegate Sub describePathAssistantsCompletedEventHandler(ByVal sender As Object, ByVal e As describePathAssistantsCompletedEventArgs)
