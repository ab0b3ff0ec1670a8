' Plain data classes that XmlSerializer maps to and from elements in the metadata SOAP namespace
' named by each XmlType attribute. They cover password policy, session settings, search settings
' with per-object entries, a SAML sign-on configuration, and a role or territory. No member does
' more than store and return a backing field, so all behavior comes from the serializer reading
' the attributes. Optional value-typed members pair with an XmlIgnore Boolean ending in Specified,
' which decides whether the element is written and is set when one is read. String and array
' members need no flag, since Nothing is simply left out.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39

    ''' <summary>
    ''' Groups password rules for serialization. It does not inherit Metadata, so it cannot be
    ''' passed where a Metadata is expected. Of its twelve members, the seven that are not Strings
    ''' each pair with a Specified flag. Because Boolean fields start False, a new instance writes
    ''' only the Strings it was given. For example, setting expiration and expirationSpecified =
    ''' True and nothing else yields output with that single element. DebuggerStepThrough makes the
    ''' debugger step over these accessors, and Serializable lets runtime serializers copy every
    ''' private field, flags included.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PasswordPolicies

        ''' <summary>
        ''' Free text with no check here that it is a well-formed URL; leaving it Nothing keeps the
        ''' element out of the output.
        ''' </summary>
        Private apiOnlyUserHomePageURLField As String

        ''' <summary>
        ''' Written by the serializer only while complexityFieldSpecified is True; otherwise
        ''' whatever it holds stays in memory and never reaches the XML.
        ''' </summary>
        Private complexityField As Complexity

        ''' <summary>
        ''' Companion flag for complexityField. The serializer sets it when it reads a complexity
        ''' element, but the complexity setter never touches it.
        ''' </summary>
        Private complexityFieldSpecified As Boolean

        ''' <summary>
        ''' Same pairing as complexity: without expirationFieldSpecified, the stored value is
        ''' neither written nor distinguishable from one that was never read.
        ''' </summary>
        Private expirationField As Expiration

        Private expirationFieldSpecified As Boolean

        ''' <summary>
        ''' Kept as a String rather than a number, so any text is stored and sent unchanged and this
        ''' class enforces no range.
        ''' </summary>
        Private historyRestrictionField As String

        ''' <summary>
        ''' Emitted only when lockoutIntervalFieldSpecified is True.
        ''' </summary>
        Private lockoutIntervalField As LockoutInterval

        Private lockoutIntervalFieldSpecified As Boolean

        ''' <summary>
        ''' Paired with maxLoginAttemptsFieldSpecified, the flag that decides whether this value is
        ''' written at all.
        ''' </summary>
        Private maxLoginAttemptsField As MaxLoginAttempts

        Private maxLoginAttemptsFieldSpecified As Boolean

        ''' <summary>
        ''' Also a String, so a value such as 8 is carried as the text typed. This class does no
        ''' parsing, so a non-numeric entry passes straight through to the output.
        ''' </summary>
        Private minimumPasswordLengthField As String

        ''' <summary>
        ''' A flagged Boolean has three outcomes in the XML: absent while the flag is False, and an
        ''' explicit true or false once the flag is True. Sending false therefore needs
        ''' minimumPasswordLifetimeFieldSpecified set to True.
        ''' </summary>
        Private minimumPasswordLifetimeField As Boolean

        Private minimumPasswordLifetimeFieldSpecified As Boolean

        ''' <summary>
        ''' Same three-outcome pattern as minimumPasswordLifetimeField, controlled by
        ''' obscureSecretAnswerFieldSpecified.
        ''' </summary>
        Private obscureSecretAnswerField As Boolean

        Private obscureSecretAnswerFieldSpecified As Boolean

        ''' <summary>
        ''' Free text with no length or content check; Nothing omits it.
        ''' </summary>
        Private passwordAssistanceMessageField As String

        ''' <summary>
        ''' Another unchecked String that is left out when Nothing, like
        ''' apiOnlyUserHomePageURLField.
        ''' </summary>
        Private passwordAssistanceURLField As String

        ''' <summary>
        ''' Emitted only together with questionRestrictionFieldSpecified = True.
        ''' </summary>
        Private questionRestrictionField As QuestionRestriction

        Private questionRestrictionFieldSpecified As Boolean

        ''' <summary>
        ''' The property name becomes the XML element name because no XmlElement attribute overrides
        ''' it. Renaming any property in this file changes the serialized name and breaks
        ''' round-trips with existing documents.
        ''' </summary>
        Public Property apiOnlyUserHomePageURL() As String
            Get
                Return Me.apiOnlyUserHomePageURLField
            End Get
            Set
                Me.apiOnlyUserHomePageURLField = value
            End Set
        End Property

        ''' <summary>
        ''' Set complexitySpecified = True alongside this, or the value is dropped when the object
        ''' is serialized.
        ''' </summary>
        Public Property complexity() As Complexity
            Get
                Return Me.complexityField
            End Get
            Set
                ' Only the value is stored here; the Specified flag keeps whatever it held before.
                Me.complexityField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag itself out of the XML. The serializer links it to complexity
        ''' purely by the pattern member name plus Specified, so both names must change together.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property complexitySpecified() As Boolean
            Get
                Return Me.complexityFieldSpecified
            End Get
            Set
                Me.complexityFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' After reading XML with no expiration element, this returns the field default and
        ''' expirationSpecified is False, so check the flag before trusting the value.
        ''' </summary>
        Public Property expiration() As Expiration
            Get
                Return Me.expirationField
            End Get
            Set
                Me.expirationField = value
            End Set
        End Property

        ''' <summary>
        ''' Clearing this to False after a read makes the next serialization drop expiration, even
        ''' though the value is still stored.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property expirationSpecified() As Boolean
            Get
                Return Me.expirationFieldSpecified
            End Get
            Set
                Me.expirationFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Has no flag, so Nothing is the only way to omit it.
        ''' </summary>
        Public Property historyRestriction() As String
            Get
                Return Me.historyRestrictionField
            End Get
            Set
                Me.historyRestrictionField = value
            End Set
        End Property

        ''' <summary>
        ''' Trace: assign lockoutInterval, leave lockoutIntervalSpecified False, then serialize, and
        ''' the output has no lockoutInterval element.
        ''' </summary>
        Public Property lockoutInterval() As LockoutInterval
            Get
                Return Me.lockoutIntervalField
            End Get
            Set
                Me.lockoutIntervalField = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer sets this to True when it reads a lockoutInterval element and leaves it
        ''' False otherwise.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lockoutIntervalSpecified() As Boolean
            Get
                Return Me.lockoutIntervalFieldSpecified
            End Get
            Set
                Me.lockoutIntervalFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same value-plus-flag rule as complexity.
        ''' </summary>
        Public Property maxLoginAttempts() As MaxLoginAttempts
            Get
                Return Me.maxLoginAttemptsField
            End Get
            Set
                Me.maxLoginAttemptsField = value
            End Set
        End Property

        ''' <summary>
        ''' Controls whether maxLoginAttempts is written; XmlIgnore hides the flag itself.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property maxLoginAttemptsSpecified() As Boolean
            Get
                Return Me.maxLoginAttemptsFieldSpecified
            End Get
            Set
                Me.maxLoginAttemptsFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Returns exactly the text stored, so a caller that compares or computes with it must
        ''' parse it first.
        ''' </summary>
        Public Property minimumPasswordLength() As String
            Get
                Return Me.minimumPasswordLengthField
            End Get
            Set
                Me.minimumPasswordLengthField = value
            End Set
        End Property

        ''' <summary>
        ''' Reading False here is ambiguous until minimumPasswordLifetimeSpecified is checked,
        ''' because it may be an explicit false or an absent element.
        ''' </summary>
        Public Property minimumPasswordLifetime() As Boolean
            Get
                Return Me.minimumPasswordLifetimeField
            End Get
            Set
                Me.minimumPasswordLifetimeField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True for an explicit false to reach the output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property minimumPasswordLifetimeSpecified() As Boolean
            Get
                Return Me.minimumPasswordLifetimeFieldSpecified
            End Get
            Set
                Me.minimumPasswordLifetimeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' As with minimumPasswordLifetime, a False read here needs the flag to tell an explicit
        ''' false from a missing element.
        ''' </summary>
        Public Property obscureSecretAnswer() As Boolean
            Get
                Return Me.obscureSecretAnswerField
            End Get
            Set
                Me.obscureSecretAnswerField = value
            End Set
        End Property

        ''' <summary>
        ''' Set on read when an obscureSecretAnswer element is present; assign it yourself before
        ''' writing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property obscureSecretAnswerSpecified() As Boolean
            Get
                Return Me.obscureSecretAnswerFieldSpecified
            End Get
            Set
                Me.obscureSecretAnswerFieldSpecified = value
            End Set
        End Property

        Public Property passwordAssistanceMessage() As String
            Get
                Return Me.passwordAssistanceMessageField
            End Get
            Set
                Me.passwordAssistanceMessageField = value
            End Set
        End Property

        ''' <summary>
        ''' Stored and returned without validation; Nothing omits the element.
        ''' </summary>
        Public Property passwordAssistanceURL() As String
            Get
                Return Me.passwordAssistanceURLField
            End Get
            Set
                Me.passwordAssistanceURLField = value
            End Set
        End Property

        ''' <summary>
        ''' The last flagged member of this class, under the same value-plus-flag rule.
        ''' </summary>
        Public Property questionRestriction() As QuestionRestriction
            Get
                Return Me.questionRestrictionField
            End Get
            Set
                Me.questionRestrictionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property questionRestrictionSpecified() As Boolean
            Get
                Return Me.questionRestrictionFieldSpecified
            End Get
            Set
                Me.questionRestrictionFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Session and browser-security switches, again not derived from Metadata. Every member except
    ''' logoutURL carries a Specified flag: 27 Booleans plus sessionTimeout. With logoutURL left
    ''' Nothing, a new instance serializes with no child elements. To turn only requireHttps off,
    ''' set requireHttps = False and requireHttpsSpecified = True. The output then holds that one
    ''' element, while the other 27 flagged settings stay absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class SessionSettings

        ''' <summary>
        ''' Each setting below is a value field followed by its Specified companion. Keep them
        ''' together, because the serializer pairs them by name, not by position.
        ''' </summary>
        Private disableTimeoutWarningField As Boolean

        Private disableTimeoutWarningFieldSpecified As Boolean

        ''' <summary>
        ''' Defaults to False and is not sent until enableCSPOnEmailFieldSpecified is True.
        ''' </summary>
        Private enableCSPOnEmailField As Boolean

        Private enableCSPOnEmailFieldSpecified As Boolean

        ''' <summary>
        ''' The GET and POST variants are independent fields with independent flags.
        ''' </summary>
        Private enableCSRFOnGetField As Boolean

        Private enableCSRFOnGetFieldSpecified As Boolean

        Private enableCSRFOnPostField As Boolean

        Private enableCSRFOnPostFieldSpecified As Boolean

        Private enableCacheAndAutocompleteField As Boolean

        Private enableCacheAndAutocompleteFieldSpecified As Boolean

        ''' <summary>
        ''' The four clickjack fields are independent; setting one flag does not imply any of the
        ''' others.
        ''' </summary>
        Private enableClickjackNonsetupSFDCField As Boolean

        Private enableClickjackNonsetupSFDCFieldSpecified As Boolean

        Private enableClickjackNonsetupUserField As Boolean

        Private enableClickjackNonsetupUserFieldSpecified As Boolean

        Private enableClickjackNonsetupUserHeaderlessField As Boolean

        Private enableClickjackNonsetupUserHeaderlessFieldSpecified As Boolean

        Private enableClickjackSetupField As Boolean

        Private enableClickjackSetupFieldSpecified As Boolean

        ''' <summary>
        ''' Sent only with its flag, like every Boolean in this class.
        ''' </summary>
        Private enableContentSniffingProtectionField As Boolean

        Private enableContentSniffingProtectionFieldSpecified As Boolean

        Private enablePostForSessionsField As Boolean

        Private enablePostForSessionsFieldSpecified As Boolean

        Private enableSMSIdentityField As Boolean

        Private enableSMSIdentityFieldSpecified As Boolean

        Private enableUpgradeInsecureRequestsField As Boolean

        Private enableUpgradeInsecureRequestsFieldSpecified As Boolean

        Private enableXssProtectionField As Boolean

        Private enableXssProtectionFieldSpecified As Boolean

        Private enforceIpRangesEveryRequestField As Boolean

        Private enforceIpRangesEveryRequestFieldSpecified As Boolean

        ''' <summary>
        ''' Independent of sessionTimeoutField; each has its own flag, so either can be sent without
        ''' the other.
        ''' </summary>
        Private forceLogoutOnSessionTimeoutField As Boolean

        Private forceLogoutOnSessionTimeoutFieldSpecified As Boolean

        Private forceReloginField As Boolean

        Private forceReloginFieldSpecified As Boolean

        Private hstsOnForcecomSitesField As Boolean

        Private hstsOnForcecomSitesFieldSpecified As Boolean

        Private identityConfirmationOnEmailChangeField As Boolean

        Private identityConfirmationOnEmailChangeFieldSpecified As Boolean

        ''' <summary>
        ''' Its flag is found by appending Specified to this long name, so any rename must be
        ''' applied to both.
        ''' </summary>
        Private identityConfirmationOnTwoFactorRegistrationEnabledField As Boolean

        Private identityConfirmationOnTwoFactorRegistrationEnabledFieldSpecified As Boolean

        ''' <summary>
        ''' The domain and IP locks are separate switches with separate flags.
        ''' </summary>
        Private lockSessionsToDomainField As Boolean

        Private lockSessionsToDomainFieldSpecified As Boolean

        Private lockSessionsToIpField As Boolean

        Private lockSessionsToIpFieldSpecified As Boolean

        ''' <summary>
        ''' The only member of this class without a flag; being a String, it is omitted when
        ''' Nothing.
        ''' </summary>
        Private logoutURLField As String

        Private redirectionWarningField As Boolean

        Private redirectionWarningFieldSpecified As Boolean

        ''' <summary>
        ''' Stored as a Boolean, so only on or off can be expressed for this setting.
        ''' </summary>
        Private referrerPolicyField As Boolean

        Private referrerPolicyFieldSpecified As Boolean

        Private requireHttpOnlyField As Boolean

        Private requireHttpOnlyFieldSpecified As Boolean

        Private requireHttpsField As Boolean

        Private requireHttpsFieldSpecified As Boolean

        Private securityCentralKillSessionField As Boolean

        Private securityCentralKillSessionFieldSpecified As Boolean

        ''' <summary>
        ''' The only flagged setting in this class that is not Boolean; written only when
        ''' sessionTimeoutFieldSpecified is True.
        ''' </summary>
        Private sessionTimeoutField As SessionTimeout

        Private sessionTimeoutFieldSpecified As Boolean

        ''' <summary>
        ''' Like every Boolean here, False is sent only when disableTimeoutWarningSpecified is True;
        ''' otherwise the element is absent.
        ''' </summary>
        Public Property disableTimeoutWarning() As Boolean
            Get
                Return Me.disableTimeoutWarningField
            End Get
            Set
                Me.disableTimeoutWarningField = value
            End Set
        End Property

        ''' <summary>
        ''' Hidden from the XML by XmlIgnore; matched to disableTimeoutWarning by name.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property disableTimeoutWarningSpecified() As Boolean
            Get
                Return Me.disableTimeoutWarningFieldSpecified
            End Get
            Set
                Me.disableTimeoutWarningFieldSpecified = value
            End Set
        End Property

        Public Property enableCSPOnEmail() As Boolean
            Get
                Return Me.enableCSPOnEmailField
            End Get
            Set
                Me.enableCSPOnEmailField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableCSPOnEmailSpecified() As Boolean
            Get
                Return Me.enableCSPOnEmailFieldSpecified
            End Get
            Set
                Me.enableCSPOnEmailFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Setting this leaves enableCSRFOnPost unsent unless that member's own flag is set too.
        ''' </summary>
        Public Property enableCSRFOnGet() As Boolean
            Get
                Return Me.enableCSRFOnGetField
            End Get
            Set
                Me.enableCSRFOnGetField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableCSRFOnGetSpecified() As Boolean
            Get
                Return Me.enableCSRFOnGetFieldSpecified
            End Get
            Set
                Me.enableCSRFOnGetFieldSpecified = value
            End Set
        End Property

        Public Property enableCSRFOnPost() As Boolean
            Get
                Return Me.enableCSRFOnPostField
            End Get
            Set
                Me.enableCSRFOnPostField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableCSRFOnPostSpecified() As Boolean
            Get
                Return Me.enableCSRFOnPostFieldSpecified
            End Get
            Set
                Me.enableCSRFOnPostFieldSpecified = value
            End Set
        End Property

        Public Property enableCacheAndAutocomplete() As Boolean
            Get
                Return Me.enableCacheAndAutocompleteField
            End Get
            Set
                Me.enableCacheAndAutocompleteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableCacheAndAutocompleteSpecified() As Boolean
            Get
                Return Me.enableCacheAndAutocompleteFieldSpecified
            End Get
            Set
                Me.enableCacheAndAutocompleteFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' One of four clickjack members, each sent only with its own flag.
        ''' </summary>
        Public Property enableClickjackNonsetupSFDC() As Boolean
            Get
                Return Me.enableClickjackNonsetupSFDCField
            End Get
            Set
                Me.enableClickjackNonsetupSFDCField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableClickjackNonsetupSFDCSpecified() As Boolean
            Get
                Return Me.enableClickjackNonsetupSFDCFieldSpecified
            End Get
            Set
                Me.enableClickjackNonsetupSFDCFieldSpecified = value
            End Set
        End Property

        Public Property enableClickjackNonsetupUser() As Boolean
            Get
                Return Me.enableClickjackNonsetupUserField
            End Get
            Set
                Me.enableClickjackNonsetupUserField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableClickjackNonsetupUserSpecified() As Boolean
            Get
                Return Me.enableClickjackNonsetupUserFieldSpecified
            End Get
            Set
                Me.enableClickjackNonsetupUserFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Reading XML without this element leaves both the value and its flag False.
        ''' </summary>
        Public Property enableClickjackNonsetupUserHeaderless() As Boolean
            Get
                Return Me.enableClickjackNonsetupUserHeaderlessField
            End Get
            Set
                Me.enableClickjackNonsetupUserHeaderlessField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableClickjackNonsetupUserHeaderlessSpecified() As Boolean
            Get
                Return Me.enableClickjackNonsetupUserHeaderlessFieldSpecified
            End Get
            Set
                Me.enableClickjackNonsetupUserHeaderlessFieldSpecified = value
            End Set
        End Property

        Public Property enableClickjackSetup() As Boolean
            Get
                Return Me.enableClickjackSetupField
            End Get
            Set
                Me.enableClickjackSetupField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableClickjackSetupSpecified() As Boolean
            Get
                Return Me.enableClickjackSetupFieldSpecified
            End Get
            Set
                Me.enableClickjackSetupFieldSpecified = value
            End Set
        End Property

        Public Property enableContentSniffingProtection() As Boolean
            Get
                Return Me.enableContentSniffingProtectionField
            End Get
            Set
                Me.enableContentSniffingProtectionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableContentSniffingProtectionSpecified() As Boolean
            Get
                Return Me.enableContentSniffingProtectionFieldSpecified
            End Get
            Set
                Me.enableContentSniffingProtectionFieldSpecified = value
            End Set
        End Property

        Public Property enablePostForSessions() As Boolean
            Get
                Return Me.enablePostForSessionsField
            End Get
            Set
                Me.enablePostForSessionsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enablePostForSessionsSpecified() As Boolean
            Get
                Return Me.enablePostForSessionsFieldSpecified
            End Get
            Set
                Me.enablePostForSessionsFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Value and flag are stored separately, so assigning True here alone has no effect on the
        ''' output.
        ''' </summary>
        Public Property enableSMSIdentity() As Boolean
            Get
                Return Me.enableSMSIdentityField
            End Get
            Set
                Me.enableSMSIdentityField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableSMSIdentitySpecified() As Boolean
            Get
                Return Me.enableSMSIdentityFieldSpecified
            End Get
            Set
                Me.enableSMSIdentityFieldSpecified = value
            End Set
        End Property

        Public Property enableUpgradeInsecureRequests() As Boolean
            Get
                Return Me.enableUpgradeInsecureRequestsField
            End Get
            Set
                Me.enableUpgradeInsecureRequestsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableUpgradeInsecureRequestsSpecified() As Boolean
            Get
                Return Me.enableUpgradeInsecureRequestsFieldSpecified
            End Get
            Set
                Me.enableUpgradeInsecureRequestsFieldSpecified = value
            End Set
        End Property

        Public Property enableXssProtection() As Boolean
            Get
                Return Me.enableXssProtectionField
            End Get
            Set
                Me.enableXssProtectionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableXssProtectionSpecified() As Boolean
            Get
                Return Me.enableXssProtectionFieldSpecified
            End Get
            Set
                Me.enableXssProtectionFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A read sets enforceIpRangesEveryRequestSpecified whenever the element is present, so
        ''' True with the flag False can only come from an assignment in code.
        ''' </summary>
        Public Property enforceIpRangesEveryRequest() As Boolean
            Get
                Return Me.enforceIpRangesEveryRequestField
            End Get
            Set
                Me.enforceIpRangesEveryRequestField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enforceIpRangesEveryRequestSpecified() As Boolean
            Get
                Return Me.enforceIpRangesEveryRequestFieldSpecified
            End Get
            Set
                Me.enforceIpRangesEveryRequestFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Sent independently of sessionTimeout.
        ''' </summary>
        Public Property forceLogoutOnSessionTimeout() As Boolean
            Get
                Return Me.forceLogoutOnSessionTimeoutField
            End Get
            Set
                Me.forceLogoutOnSessionTimeoutField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property forceLogoutOnSessionTimeoutSpecified() As Boolean
            Get
                Return Me.forceLogoutOnSessionTimeoutFieldSpecified
            End Get
            Set
                Me.forceLogoutOnSessionTimeoutFieldSpecified = value
            End Set
        End Property

        Public Property forceRelogin() As Boolean
            Get
                Return Me.forceReloginField
            End Get
            Set
                Me.forceReloginField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property forceReloginSpecified() As Boolean
            Get
                Return Me.forceReloginFieldSpecified
            End Get
            Set
                Me.forceReloginFieldSpecified = value
            End Set
        End Property

        Public Property hstsOnForcecomSites() As Boolean
            Get
                Return Me.hstsOnForcecomSitesField
            End Get
            Set
                Me.hstsOnForcecomSitesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property hstsOnForcecomSitesSpecified() As Boolean
            Get
                Return Me.hstsOnForcecomSitesFieldSpecified
            End Get
            Set
                Me.hstsOnForcecomSitesFieldSpecified = value
            End Set
        End Property

        Public Property identityConfirmationOnEmailChange() As Boolean
            Get
                Return Me.identityConfirmationOnEmailChangeField
            End Get
            Set
                Me.identityConfirmationOnEmailChangeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property identityConfirmationOnEmailChangeSpecified() As Boolean
            Get
                Return Me.identityConfirmationOnEmailChangeFieldSpecified
            End Get
            Set
                Me.identityConfirmationOnEmailChangeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same value-plus-flag rule as the other identity-confirmation switch above.
        ''' </summary>
        Public Property identityConfirmationOnTwoFactorRegistrationEnabled() As Boolean
            Get
                Return Me.identityConfirmationOnTwoFactorRegistrationEnabledField
            End Get
            Set
                Me.identityConfirmationOnTwoFactorRegistrationEnabledField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property identityConfirmationOnTwoFactorRegistrationEnabledSpecified() As Boolean
            Get
                Return Me.identityConfirmationOnTwoFactorRegistrationEnabledFieldSpecified
            End Get
            Set
                Me.identityConfirmationOnTwoFactorRegistrationEnabledFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Setting this does not set lockSessionsToIp or its flag.
        ''' </summary>
        Public Property lockSessionsToDomain() As Boolean
            Get
                Return Me.lockSessionsToDomainField
            End Get
            Set
                Me.lockSessionsToDomainField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lockSessionsToDomainSpecified() As Boolean
            Get
                Return Me.lockSessionsToDomainFieldSpecified
            End Get
            Set
                Me.lockSessionsToDomainFieldSpecified = value
            End Set
        End Property

        Public Property lockSessionsToIp() As Boolean
            Get
                Return Me.lockSessionsToIpField
            End Get
            Set
                Me.lockSessionsToIpField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lockSessionsToIpSpecified() As Boolean
            Get
                Return Me.lockSessionsToIpFieldSpecified
            End Get
            Set
                Me.lockSessionsToIpFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored and returned without validation.
        ''' </summary>
        Public Property logoutURL() As String
            Get
                Return Me.logoutURLField
            End Get
            Set
                Me.logoutURLField = value
            End Set
        End Property

        Public Property redirectionWarning() As Boolean
            Get
                Return Me.redirectionWarningField
            End Get
            Set
                Me.redirectionWarningField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property redirectionWarningSpecified() As Boolean
            Get
                Return Me.redirectionWarningFieldSpecified
            End Get
            Set
                Me.redirectionWarningFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Reading False needs referrerPolicySpecified to tell an explicit false from a missing
        ''' element.
        ''' </summary>
        Public Property referrerPolicy() As Boolean
            Get
                Return Me.referrerPolicyField
            End Get
            Set
                Me.referrerPolicyField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property referrerPolicySpecified() As Boolean
            Get
                Return Me.referrerPolicyFieldSpecified
            End Get
            Set
                Me.referrerPolicyFieldSpecified = value
            End Set
        End Property

        Public Property requireHttpOnly() As Boolean
            Get
                Return Me.requireHttpOnlyField
            End Get
            Set
                Me.requireHttpOnlyField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property requireHttpOnlySpecified() As Boolean
            Get
                Return Me.requireHttpOnlyFieldSpecified
            End Get
            Set
                Me.requireHttpOnlyFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The worked example in the class comment shows this member: False here plus
        ''' requireHttpsSpecified = True writes an explicit false.
        ''' </summary>
        Public Property requireHttps() As Boolean
            Get
                Return Me.requireHttpsField
            End Get
            Set
                Me.requireHttpsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property requireHttpsSpecified() As Boolean
            Get
                Return Me.requireHttpsFieldSpecified
            End Get
            Set
                Me.requireHttpsFieldSpecified = value
            End Set
        End Property

        Public Property securityCentralKillSession() As Boolean
            Get
                Return Me.securityCentralKillSessionField
            End Get
            Set
                Me.securityCentralKillSessionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property securityCentralKillSessionSpecified() As Boolean
            Get
                Return Me.securityCentralKillSessionFieldSpecified
            End Get
            Set
                Me.securityCentralKillSessionFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Setting this without sessionTimeoutSpecified = True leaves the timeout out of the
        ''' output.
        ''' </summary>
        Public Property sessionTimeout() As SessionTimeout
            Get
                Return Me.sessionTimeoutField
            End Get
            Set
                Me.sessionTimeoutField = value
            End Set
        End Property

        ''' <summary>
        ''' Last flag in the class; the serializer matches it to sessionTimeout by name.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sessionTimeoutSpecified() As Boolean
            Get
                Return Me.sessionTimeoutFieldSpecified
            End Get
            Set
                Me.sessionTimeoutFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Search settings, derived from Metadata. Unlike the two classes above, none of its eight
    ''' Booleans has a Specified flag, so every one is always written and an unset one goes out as
    ''' false. For example, a new instance with only documentContentSearchEnabled = True still emits
    ''' seven false elements. searchSettingsByObject is the only member that can be left out, by
    ''' keeping it Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class SearchSettings
        Inherits Metadata

        ''' <summary>
        ''' No Specified companion, so False here is always written as an explicit false element.
        ''' </summary>
        Private documentContentSearchEnabledField As Boolean

        Private optimizeSearchForCJKEnabledField As Boolean

        Private recentlyViewedUsersForBlankLookupEnabledField As Boolean

        ''' <summary>
        ''' Nothing omits the whole collection. It is the only member of this class that can be left
        ''' out.
        ''' </summary>
        Private searchSettingsByObjectField() As ObjectSearchSetting

        Private sidebarAutoCompleteEnabledField As Boolean

        Private sidebarDropDownListEnabledField As Boolean

        Private sidebarLimitToItemsIOwnCheckboxEnabledField As Boolean

        Private singleSearchResultShortcutEnabledField As Boolean

        Private spellCorrectKnowledgeSearchEnabledField As Boolean

        ''' <summary>
        ''' Always serialized. After reading XML without this element, it simply stays False, with
        ''' no flag to show it was missing.
        ''' </summary>
        Public Property documentContentSearchEnabled() As Boolean
            Get
                Return Me.documentContentSearchEnabledField
            End Get
            Set
                Me.documentContentSearchEnabledField = value
            End Set
        End Property

        Public Property optimizeSearchForCJKEnabled() As Boolean
            Get
                Return Me.optimizeSearchForCJKEnabledField
            End Get
            Set
                Me.optimizeSearchForCJKEnabledField = value
            End Set
        End Property

        Public Property recentlyViewedUsersForBlankLookupEnabled() As Boolean
            Get
                Return Me.recentlyViewedUsersForBlankLookupEnabledField
            End Get
            Set
                Me.recentlyViewedUsersForBlankLookupEnabledField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as one searchSettingsByObject wrapper holding a child element of the same name
        ''' per ObjectSearchSetting. Nothing omits the wrapper, while an empty array still writes an
        ''' empty one. IsNullable false means entries that are Nothing get no xsi:nil marker.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("searchSettingsByObject", IsNullable:=false)>  _
        Public Property searchSettingsByObject() As ObjectSearchSetting()
            Get
                ' Returns the stored array itself, so changes a caller makes to its elements show
                ' up in this object.
                Return Me.searchSettingsByObjectField
            End Get
            Set
                Me.searchSettingsByObjectField = value
            End Set
        End Property

        Public Property sidebarAutoCompleteEnabled() As Boolean
            Get
                Return Me.sidebarAutoCompleteEnabledField
            End Get
            Set
                Me.sidebarAutoCompleteEnabledField = value
            End Set
        End Property

        Public Property sidebarDropDownListEnabled() As Boolean
            Get
                Return Me.sidebarDropDownListEnabledField
            End Get
            Set
                Me.sidebarDropDownListEnabledField = value
            End Set
        End Property

        ''' <summary>
        ''' Always written, like the other seven Booleans.
        ''' </summary>
        Public Property sidebarLimitToItemsIOwnCheckboxEnabled() As Boolean
            Get
                Return Me.sidebarLimitToItemsIOwnCheckboxEnabledField
            End Get
            Set
                Me.sidebarLimitToItemsIOwnCheckboxEnabledField = value
            End Set
        End Property

        Public Property singleSearchResultShortcutEnabled() As Boolean
            Get
                Return Me.singleSearchResultShortcutEnabledField
            End Get
            Set
                Me.singleSearchResultShortcutEnabledField = value
            End Set
        End Property

        ''' <summary>
        ''' Last of the eight Booleans; a read that lacks it leaves False.
        ''' </summary>
        Public Property spellCorrectKnowledgeSearchEnabled() As Boolean
            Get
                Return Me.spellCorrectKnowledgeSearchEnabledField
            End Get
            Set
                Me.spellCorrectKnowledgeSearchEnabledField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One entry in SearchSettings.searchSettingsByObject. It is not derived from Metadata and has
    ''' no Specified flags, so both Booleans and resultsPerPageCount are always written. Only name
    ''' can be omitted, by leaving it Nothing. A new instance therefore writes false, false and 0
    ''' even when nothing was set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ObjectSearchSetting

        Private enhancedLookupEnabledField As Boolean

        Private lookupAutoCompleteEnabledField As Boolean

        ''' <summary>
        ''' Nothing here produces an entry with no name element while the other three are still
        ''' written.
        ''' </summary>
        Private nameField As String

        ''' <summary>
        ''' An Integer with no range check; its default 0 is written as 0, not omitted.
        ''' </summary>
        Private resultsPerPageCountField As Integer

        Public Property enhancedLookupEnabled() As Boolean
            Get
                Return Me.enhancedLookupEnabledField
            End Get
            Set
                Me.enhancedLookupEnabledField = value
            End Set
        End Property

        Public Property lookupAutoCompleteEnabled() As Boolean
            Get
                Return Me.lookupAutoCompleteEnabledField
            End Get
            Set
                Me.lookupAutoCompleteEnabledField = value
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
        ''' Zero or negative values pass through unchanged.
        ''' </summary>
        Public Property resultsPerPageCount() As Integer
            Get
                Return Me.resultsPerPageCountField
            End Get
            Set
                Me.resultsPerPageCountField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' SAML sign-on settings, derived from Metadata. Only redirectBinding, singleLogoutBinding and
    ''' userProvisioning carry Specified flags. identityLocation, identityMapping and samlVersion
    ''' have none, so they are always written, using the field default when never assigned. The
    ''' remaining seventeen members are Strings, omitted when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class SamlSsoConfig
        Inherits Metadata

        Private attributeNameField As String

        Private attributeNameIdFormatField As String

        ''' <summary>
        ''' Held as plain text; this class neither decodes nor validates certificate content.
        ''' </summary>
        Private decryptionCertificateField As String

        Private errorUrlField As String

        Private executionUserIdField As String

        ''' <summary>
        ''' Has no Specified flag, so it is always written and an unassigned field still sends its
        ''' default value.
        ''' </summary>
        Private identityLocationField As SamlIdentityLocationType

        ''' <summary>
        ''' Same as identityLocationField: no flag, always written.
        ''' </summary>
        Private identityMappingField As SamlIdentityType

        Private issuerField As String

        Private loginUrlField As String

        Private logoutUrlField As String

        Private nameField As String

        Private oauthTokenEndpointField As String

        ''' <summary>
        ''' Written only when redirectBindingFieldSpecified is True.
        ''' </summary>
        Private redirectBindingField As Boolean

        Private redirectBindingFieldSpecified As Boolean

        Private requestSignatureMethodField As String

        Private requestSigningCertIdField As String

        Private salesforceLoginUrlField As String

        Private samlEntityIdField As String

        Private samlJitHandlerIdField As String

        ''' <summary>
        ''' Has no flag, so the serializer sends this even when the caller never set it.
        ''' </summary>
        Private samlVersionField As SamlType

        ''' <summary>
        ''' Written only when singleLogoutBindingFieldSpecified is True.
        ''' </summary>
        Private singleLogoutBindingField As SamlSpSLOBinding

        Private singleLogoutBindingFieldSpecified As Boolean

        Private singleLogoutUrlField As String

        ''' <summary>
        ''' Flagged like redirectBindingField, so false can be sent only with its flag set.
        ''' </summary>
        Private userProvisioningField As Boolean

        Private userProvisioningFieldSpecified As Boolean

        ''' <summary>
        ''' Another certificate held as an unchecked String.
        ''' </summary>
        Private validationCertField As String

        Public Property attributeName() As String
            Get
                Return Me.attributeNameField
            End Get
            Set
                Me.attributeNameField = value
            End Set
        End Property

        Public Property attributeNameIdFormat() As String
            Get
                Return Me.attributeNameIdFormatField
            End Get
            Set
                Me.attributeNameIdFormatField = value
            End Set
        End Property

        Public Property decryptionCertificate() As String
            Get
                Return Me.decryptionCertificateField
            End Get
            Set
                Me.decryptionCertificateField = value
            End Set
        End Property

        Public Property errorUrl() As String
            Get
                Return Me.errorUrlField
            End Get
            Set
                Me.errorUrlField = value
            End Set
        End Property

        Public Property executionUserId() As String
            Get
                Return Me.executionUserIdField
            End Get
            Set
                Me.executionUserIdField = value
            End Set
        End Property

        ''' <summary>
        ''' Reading XML that lacks identityLocation leaves the default in place, with no flag to
        ''' show it was missing.
        ''' </summary>
        Public Property identityLocation() As SamlIdentityLocationType
            Get
                Return Me.identityLocationField
            End Get
            Set
                Me.identityLocationField = value
            End Set
        End Property

        Public Property identityMapping() As SamlIdentityType
            Get
                Return Me.identityMappingField
            End Get
            Set
                Me.identityMappingField = value
            End Set
        End Property

        Public Property issuer() As String
            Get
                Return Me.issuerField
            End Get
            Set
                Me.issuerField = value
            End Set
        End Property

        Public Property loginUrl() As String
            Get
                Return Me.loginUrlField
            End Get
            Set
                Me.loginUrlField = value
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

        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

        Public Property oauthTokenEndpoint() As String
            Get
                Return Me.oauthTokenEndpointField
            End Get
            Set
                Me.oauthTokenEndpointField = value
            End Set
        End Property

        ''' <summary>
        ''' Three outcomes, decided by redirectBindingSpecified: absent, true or false.
        ''' </summary>
        Public Property redirectBinding() As Boolean
            Get
                Return Me.redirectBindingField
            End Get
            Set
                Me.redirectBindingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property redirectBindingSpecified() As Boolean
            Get
                Return Me.redirectBindingFieldSpecified
            End Get
            Set
                Me.redirectBindingFieldSpecified = value
            End Set
        End Property

        Public Property requestSignatureMethod() As String
            Get
                Return Me.requestSignatureMethodField
            End Get
            Set
                Me.requestSignatureMethodField = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text; nothing here checks that it refers to an existing certificate.
        ''' </summary>
        Public Property requestSigningCertId() As String
            Get
                Return Me.requestSigningCertIdField
            End Get
            Set
                Me.requestSigningCertIdField = value
            End Set
        End Property

        Public Property salesforceLoginUrl() As String
            Get
                Return Me.salesforceLoginUrlField
            End Get
            Set
                Me.salesforceLoginUrlField = value
            End Set
        End Property

        Public Property samlEntityId() As String
            Get
                Return Me.samlEntityIdField
            End Get
            Set
                Me.samlEntityIdField = value
            End Set
        End Property

        Public Property samlJitHandlerId() As String
            Get
                Return Me.samlJitHandlerIdField
            End Get
            Set
                Me.samlJitHandlerIdField = value
            End Set
        End Property

        ''' <summary>
        ''' Always written; assign it before serializing if the default is not wanted.
        ''' </summary>
        Public Property samlVersion() As SamlType
            Get
                Return Me.samlVersionField
            End Get
            Set
                Me.samlVersionField = value
            End Set
        End Property

        ''' <summary>
        ''' The code does not tie this to singleLogoutUrl, so either can be sent without the other.
        ''' </summary>
        Public Property singleLogoutBinding() As SamlSpSLOBinding
            Get
                Return Me.singleLogoutBindingField
            End Get
            Set
                Me.singleLogoutBindingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property singleLogoutBindingSpecified() As Boolean
            Get
                Return Me.singleLogoutBindingFieldSpecified
            End Get
            Set
                Me.singleLogoutBindingFieldSpecified = value
            End Set
        End Property

        Public Property singleLogoutUrl() As String
            Get
                Return Me.singleLogoutUrlField
            End Get
            Set
                Me.singleLogoutUrlField = value
            End Set
        End Property

        ''' <summary>
        ''' Needs userProvisioningSpecified = True for either true or false to reach the output.
        ''' </summary>
        Public Property userProvisioning() As Boolean
            Get
                Return Me.userProvisioningField
            End Get
            Set
                Me.userProvisioningField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property userProvisioningSpecified() As Boolean
            Get
                Return Me.userProvisioningFieldSpecified
            End Get
            Set
                Me.userProvisioningFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Returned exactly as stored.
        ''' </summary>
        Public Property validationCert() As String
            Get
                Return Me.validationCertField
            End Get
            Set
                Me.validationCertField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Shared base for Territory and Role, itself derived from Metadata. The two XmlInclude
    ''' attributes let the serializer accept a Territory or Role wherever RoleOrTerritory is the
    ''' declared type. It writes an xsi:type naming the subclass and reads that marker back to
    ''' create the right class. A new subclass needs its own XmlInclude here, or serializing it
    ''' through this type fails.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Territory)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Role))>  _
    Public Class RoleOrTerritory
        Inherits Metadata

        ''' <summary>
        ''' Access levels are free-text Strings; nothing here restricts them to a fixed set of
        ''' values.
        ''' </summary>
        Private caseAccessLevelField As String

        Private contactAccessLevelField As String

        Private descriptionField As String

        ''' <summary>
        ''' The only flagged member of this class; false is sent only when
        ''' mayForecastManagerShareFieldSpecified is True.
        ''' </summary>
        Private mayForecastManagerShareField As Boolean

        Private mayForecastManagerShareFieldSpecified As Boolean

        ''' <summary>
        ''' Omitted when Nothing, like the other Strings here.
        ''' </summary>
        Private nameField As String

        Private opportunityAccessLevelField As String

        Public Property caseAccessLevel() As String
            Get
                Return Me.caseAccessLevelField
            End Get
            Set
                Me.caseAccessLevelField = value
            End Set
        End Property

        Public Property contactAccessLevel() As String
            Get
                Return Me.contactAccessLevelField
            End Get
            Set
                Me.contactAccessLevelField = value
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
        ''' Assign mayForecastManagerShareSpecified = True as well, or this value is dropped on
        ''' serialization.
        ''' </summary>
        Public Property mayForecastManagerShare() As Boolean
            Get
                Return Me.mayForecastManagerShareField
            End Get
            Set
                Me.mayForecastManagerShareField = value
            End Set
        End Property

        ''' <summary>
        ''' Set by the serializer when the element is read; XmlIgnore keeps it out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property mayForecastManagerShareSpecified() As Boolean
            Get
                Return Me.mayForecastManagerShareFieldSpecified
            End Get
            Set
                Me.mayForecastManagerShareFieldSpecified = value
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
        ''' Stored as text without validation, like the other access levels.
        ''' </summary>
        Public Property opportunityAccessLevel() As String
            Get
                Return Me.opportunityAccessLevelField
            End Get
            Set
                Me.opportunityAccessLevelField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds two String members to RoleOrTerritory; the serializer writes the inherited elements
    ''' first, then these two.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Territory
        Inherits RoleOrTerritory

        ''' <summary>
        ''' Role has no counterpart to this member.
        ''' </summary>
        Private accountAccessLevelField As String

        ''' <summary>
        ''' A name held as text, not a reference to a Territory object, so the hierarchy exists only
        ''' as Strings copied verbatim. Nothing here checks that the named territory exists.
        ''' </summary>
        Private parentTerritoryField As String

        Public Property accountAccessLevel() As String
            Get
                Return Me.accountAccessLevelField
            End Get
            Set
                Me.accountAccessLevelField = value
            End Set
        End Property

        Public Property parentTerritory() As String
            Get
                Return Me.parentTerritoryField
            End Get
            Set
                Me.parentTerritoryField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds only parentRole to RoleOrTerritory. When handled through the base type, it is
    ''' recognized by the XmlInclude on RoleOrTerritory.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Role
        Inherits RoleOrTerritory

        ''' <summary>
        ''' A parent held as plain text rather than a Role object; nothing here checks that it names
        ''' an existing role.
        ''' </summary>
        Private parentRoleField As String

        Public Property parentRole() As String
            Get
                Return Me.parentRoleField
            End Get
            Set
                Me.parentRoleField = value
            End Set
        End Property
    End Class

End Namespace
