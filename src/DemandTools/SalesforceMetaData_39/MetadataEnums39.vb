Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum AccessMethod
        ''' <summary>
        ''' Get is the first member, so it has value 0 and is what any AccessMethod field holds
        ''' until it is set. The brackets only escape the VB keyword. With no XmlEnumAttribute,
        ''' XmlSerializer reads and writes the bare member name, so the XML text is "Get", and Post
        ''' is 1.
        ''' </summary>
        [Get]
        ''' <summary>
        ''' Option Strict Off lets an Integer such as 5 be assigned to an AccessMethod variable
        ''' without a cast. The result is an undefined value, and XmlSerializer throws when asked to
        ''' write an enum value that matches no member, so values should come from the named
        ''' members.
        ''' </summary>
        Post
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ACPStatus
        ''' <summary>
        ''' Active is 0 and Inactive 1 here, the reverse of ApexCodeUnitStatus, where Inactive is 0
        ''' and Active 1. An integer conversion between the two types turns Active into Inactive;
        ''' converting through the member name keeps the meaning.
        ''' </summary>
        Active
        Inactive
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ActionEmailRecipientTypes
        group
        ''' <summary>
        ''' The first member, group, has value 0, so role is 1 and user 2. The XML text is the
        ''' member name exactly, lowercase first letter included, and XmlSerializer fails to read
        ''' "Role" or "User".
        ''' </summary>
        role
        ''' <summary>
        ''' user is 2 here but 0 in ActionTaskAssignedToTypes, where 2 is opportunityTeam. An
        ''' integer cast of ActionEmailRecipientTypes.user into that type therefore yields
        ''' opportunityTeam, while parsing its ToString text yields user.
        ''' </summary>
        user
        opportunityTeam
        accountTeam
        roleSubordinates
        owner
        creator
        partnerUser
        accountOwner
        customerPortalUser
        portalRole
        portalRoleSubordinates
        contactLookup
        userLookup
        ''' <summary>
        ''' roleSubordinatesInternal is 15, far from roleSubordinates at 5. Members are not grouped
        ''' by meaning, so a test on a range of values rather than on single members takes in
        ''' unrelated entries.
        ''' </summary>
        roleSubordinatesInternal
        email
        caseTeam
        ''' <summary>
        ''' campaignMemberDerivedOwner is the last of nineteen members and so has value 18. Adding a
        ''' member after it keeps every existing value, while inserting one earlier shifts all later
        ''' values by one.
        ''' </summary>
        campaignMemberDerivedOwner
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ActionEmailSenderType
        ''' <summary>
        ''' CurrentUser is 0, OrgWideEmailAddress 1 and DefaultWorkflowUser 2, so an unset field of
        ''' this type reads as CurrentUser.
        ''' </summary>
        CurrentUser
        OrgWideEmailAddress
        DefaultWorkflowUser
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ActionLinkExecutionsAllowed
        ''' <summary>
        ''' Once is 0, OncePerUser 1 and Unlimited 2. Nothing but list position sets each value, so
        ''' reordering these lines changes the stored numbers even though the XML text stays the
        ''' same.
        ''' </summary>
        Once
        OncePerUser
        Unlimited
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ActionLinkHttpMethod
        ''' <summary>
        ''' Every member carries an Http prefix that is part of the expected text, so the XML value
        ''' is "HttpGet", not "Get". HttpDelete is 0 and HttpPut 5, in alphabetical order rather
        ''' than AccessMethod's order.
        ''' </summary>
        HttpDelete
        HttpHead
        HttpGet
        HttpPatch
        HttpPost
        HttpPut
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ActionLinkType
        ''' <summary>
        ''' API is 0, APIAsync 1, Download 2 and UI 3, and the capitals in each name are kept
        ''' exactly in the XML text.
        ''' </summary>
        API
        APIAsync
        Download
        UI
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ActionLinkUserVisibility
        ''' <summary>
        ''' Everyone is 0 through CustomExcludedUser at 5, so an unset field of this type reads as
        ''' Everyone.
        ''' </summary>
        Everyone
        Creator
        EveryoneButCreator
        Manager
        CustomUser
        CustomExcludedUser
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ActionOverrideType
        ''' <summary>
        ''' Default needs brackets because it is a VB keyword. ToString and XmlSerializer both give
        ''' "Default" without them, and at value 0 it is also what an unset ActionOverrideType field
        ''' holds.
        ''' </summary>
        [Default]
        Standard
        Scontrol
        Visualforce
        ''' <summary>
        ''' Flexipage is spelled here with a lowercase p, while PlatformActionListContext has
        ''' FlexiPage. Because matching is by exact name, text that one type accepts the other
        ''' rejects.
        ''' </summary>
        Flexipage
        LightningComponent
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ActionTaskAssignedToTypes
        ''' <summary>
        ''' user is 0 and role 1 here, the reverse of ActionEmailRecipientTypes, so enums sharing
        ''' member names still disagree on values. portalRole ends the list at 9.
        ''' </summary>
        user
        role
        opportunityTeam
        accountTeam
        owner
        accountOwner
        creator
        accountCreator
        partnerUser
        portalRole
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ApexCodeUnitStatus
        ''' <summary>
        ''' Inactive is 0, Active 1 and Deleted 2, so a default ApexCodeUnitStatus is Inactive,
        ''' whereas ACPStatus's 0 is Active.
        ''' </summary>
        Inactive
        Active
        Deleted
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum APIAccessLevel
        ''' <summary>
        ''' Unrestricted is 0 and Restricted 1, so an unset value reads as Unrestricted.
        ''' </summary>
        Unrestricted
        Restricted
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum Article
        ''' <summary>
        ''' None is 0, Indefinite 1 and Definite 2. None here is an ordinary member, not Nothing,
        ''' and is written out as the text "None".
        ''' </summary>
        None
        Indefinite
        Definite
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum AssignToLookupValueType
        ''' <summary>
        ''' User is 0 and Queue 1.
        ''' </summary>
        User
        Queue
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum AsyncRequestState
        ''' <summary>
        ''' Queued is 0, InProgress 1, Completed 2 and Error 3. A new field starts at 0, so a state
        ''' that was never filled in cannot be told apart from Queued; reading 0 alone does not show
        ''' that a state was received.
        ''' </summary>
        Queued
        InProgress
        Completed
        ''' <summary>
        ''' Error is bracketed only because it is a VB keyword; its XML text is "Error".
        ''' </summary>
        [Error]
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum AudienceCriteriaType
        ''' <summary>
        ''' CustomList is 0, MaxDaysInactive 1 and MaxRecommendationCount 2.
        ''' </summary>
        CustomList
        MaxDaysInactive
        MaxRecommendationCount
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum AuraBundleType
        ''' <summary>
        ''' Application is 0, Component 1, Event 2, Interface 3 and Tokens 4. Event and Interface
        ''' carry brackets as VB keywords but serialize as plain "Event" and "Interface".
        ''' </summary>
        Application
        Component
        [Event]
        [Interface]
        Tokens
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum AuthenticationProtocol
        ''' <summary>
        ''' NoAuthentication is 0, Oauth 1 and Password 2. Oauth keeps its exact casing, so "OAuth"
        ''' in an XML document would not match it.
        ''' </summary>
        NoAuthentication
        Oauth
        Password
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum AuthProviderType
        ''' <summary>
        ''' The ten members run from 0 to 9, with Custom last at 9. Inserting a new member anywhere
        ''' before Custom would renumber it.
        ''' </summary>
        Facebook
        Janrain
        Salesforce
        OpenIdConnect
        MicrosoftACS
        LinkedIn
        Twitter
        Google
        GitHub
        Custom
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum BlankValueBehavior
        ''' <summary>
        ''' MatchBlanks is 0 and NullNotAllowed 1.
        ''' </summary>
        MatchBlanks
        NullNotAllowed
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum BotInvocationMappingType
        ''' <summary>
        ''' Input is 0 and Output 1.
        ''' </summary>
        Input
        Output
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum BotNavigationType
        ''' <summary>
        ''' Call is bracketed as a VB keyword and has value 0; Redirect is 1.
        ''' </summary>
        [Call]
        Redirect
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum BotQuickReplyType
        ''' <summary>
        ''' Static is bracketed as a VB keyword and has value 0; Dynamic is 1.
        ''' </summary>
        [Static]
        Dynamic
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum BotStepConditionOperatorType
        Equals
        ''' <summary>
        ''' The first member, Equals, is 0, so NotEquals is 1, IsSet 2 and IsNotSet 3.
        ''' </summary>
        NotEquals
        IsSet
        IsNotSet
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum BotStepType
        ''' <summary>
        ''' Navigation is 0, Invocation 1, VariableOperation 2 and Wait 3, followed by Group at 4,
        ''' Message at 5 and SystemMessage at 6.
        ''' </summary>
        Navigation
        Invocation
        VariableOperation
        Wait
        Group
        Message
        SystemMessage
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum BotVariableOperandType
        ''' <summary>
        ''' StandardMlSlotClass is 0, ConversationVariable 1, Value 2, MlSlotClass 3 and
        ''' ContextVariable 4. The two slot-class members are not adjacent in value.
        ''' </summary>
        StandardMlSlotClass
        ConversationVariable
        Value
        MlSlotClass
        ContextVariable
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum BotVariableOperationType
        ''' <summary>
        ''' Set is bracketed as a VB keyword and has value 0; Unset is 1 and Collect 2.
        ''' </summary>
        [Set]
        Unset
        Collect
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum BotWidgetType
        ''' <summary>
        ''' Buttons is 0 and Menu 1.
        ''' </summary>
        Buttons
        Menu
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum BusinessHoursSourceType
        ''' <summary>
        ''' None is 0. Case and Static are bracketed keywords at 1 and 2 whose XML text has no
        ''' brackets.
        ''' </summary>
        None
        [Case]
        [Static]
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum CanvasLocationOptions
        ''' <summary>
        ''' None is 0 and the last member, PageLayout, is 11. There is no FlagsAttribute, so values
        ''' are not bits: combining the 1 and 2 members with Or gives 3, which is simply the fourth
        ''' member, not both locations.
        ''' </summary>
        None
        Chatter
        UserProfile
        Visualforce
        Aura
        Publisher
        ChatterFeed
        ServiceDesk
        OpenCTI
        AppLauncher
        MobileNav
        PageLayout
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum CanvasOptions
        ''' <summary>
        ''' HideShare is 0, HideHeader 1 and PersonalEnabled 2, with no FlagsAttribute. HideHeader
        ''' Or PersonalEnabled is 3, which matches no member, so XmlSerializer throws on writing it.
        ''' HideShare Or any value leaves that value unchanged because HideShare is 0.
        ''' </summary>
        HideShare
        HideHeader
        PersonalEnabled
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum CaseSubjectOption
        ''' <summary>
        ''' SocialPostSource is 0, SocialPostContent 1 and BuildCustom 2.
        ''' </summary>
        SocialPostSource
        SocialPostContent
        BuildCustom
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum CaseSubjectParticleType
        ''' <summary>
        ''' The eleven members run from ProvidedString at 0 to HyphenSeparator at 10, and the three
        ''' separator members take the last three values, 8 to 10.
        ''' </summary>
        ProvidedString
        Source
        MessageType
        SocialHandle
        SocialNetwork
        Sentiment
        RealName
        Content
        PipeSeparator
        ColonSeparator
        HyphenSeparator
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum CMSConnectionSourceType
        ''' <summary>
        ''' The six sources run from 0 to 5 in alphabetical order, which puts Other at 2 between
        ''' named sources rather than last.
        ''' </summary>
        AEM
        Drupal
        Other
        SDL
        Sitecore
        WordPress
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum CMSConnectionStatus
        ''' <summary>
        ''' ACTIVE and INACTIVE are all capitals, so their XML text differs from ACPStatus's Active
        ''' and Inactive even though the values, 0 and 1, line up.
        ''' </summary>
        ACTIVE
        INACTIVE
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum CMSSourceConnectionType
        ''' <summary>
        ''' Public is bracketed as a VB keyword and has value 0; Authenticated is 1.
        ''' </summary>
        [Public]
        Authenticated
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum PeriodTypes
        ''' <summary>
        ''' Month is 0, Quarter 1, Week 2 and Year 3, an alphabetical order, so values do not rise
        ''' with period length. UserDateGranularity uses 0 for None, so PeriodTypes.Month cast to
        ''' that type gives None.
        ''' </summary>
        Month
        Quarter
        Week
        Year
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum PermissionSetTabVisibility
        ''' <summary>
        ''' None is 0, Available 1 and Visible 2. TabVisibility uses different names for its three
        ''' values, so the two types do not convert into each other by name.
        ''' </summary>
        None
        Available
        Visible
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum PlatformActionGroupCategory
        ''' <summary>
        ''' Primary is 0 and Overflow 1.
        ''' </summary>
        Primary
        Overflow
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum PlatformActionListContext
        ''' <summary>
        ''' The sixteen contexts run from ListView at 0 to Assistant at 15. FlexiPage here has a
        ''' capital P, unlike Flexipage in ActionOverrideType.
        ''' </summary>
        ListView
        RelatedList
        ListViewRecord
        RelatedListRecord
        Record
        FeedElement
        Chatter
        GlobalPublisher
        Photo
        FlexiPage
        MruList
        MruRow
        RecordEdit
        Dockable
        Lookup
        Assistant
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum PlatformActionType
        ''' <summary>
        ''' QuickAction is 0, StandardButton 1, CustomButton 2, ProductivityAction 3, ActionLink 4
        ''' and InvocableAction 5.
        ''' </summary>
        QuickAction
        StandardButton
        CustomButton
        ProductivityAction
        ActionLink
        InvocableAction
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum PlatformCacheType
        ''' <summary>
        ''' Session is 0 and Organization 1.
        ''' </summary>
        Session
        Organization
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum PlatformEventType
        ''' <summary>
        ''' HighVolume is 0 and StandardVolume 1, so an unset field of this type reads as
        ''' HighVolume.
        ''' </summary>
        HighVolume
        StandardVolume
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum PortalRoles
        ''' <summary>
        ''' Executive is 0, Manager 1, Worker 2 and PersonAccount 3. Manager is 3 in
        ''' ActionLinkUserVisibility, so the shared name does not mean a shared value.
        ''' </summary>
        Executive
        Manager
        Worker
        PersonAccount
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum PortalType
        ''' <summary>
        ''' CustomerSuccess is 0, Partner 1 and Network 2.
        ''' </summary>
        CustomerSuccess
        Partner
        Network
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum Possessive
        ''' <summary>
        ''' None is 0, Plural 1 and Singular 2.
        ''' </summary>
        None
        Plural
        Singular
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ProcessSubmitterType
        group
        ''' <summary>
        ''' The first member, group, is 0, so role is 1 and user 2, matching
        ''' ActionEmailRecipientTypes for these three. From roleSubordinates on, the two types part
        ''' ways, with roleSubordinates at 3 here and 5 there.
        ''' </summary>
        role
        user
        roleSubordinates
        roleSubordinatesInternal
        owner
        creator
        partnerUser
        customerPortalUser
        portalRole
        portalRoleSubordinates
        ''' <summary>
        ''' allInternalUsers is the last member at 11 and has no counterpart in
        ''' ActionEmailRecipientTypes, so parsing its name as that type throws.
        ''' </summary>
        allInternalUsers
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum PublicFolderAccess
        ''' <summary>
        ''' ReadOnly is bracketed as a VB keyword and serializes as "ReadOnly" with a capital O,
        ''' unlike UiBehavior's Readonly; ReadWrite is 1.
        ''' </summary>
        [ReadOnly]
        ReadWrite
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum QuestionRestriction
        ''' <summary>
        ''' None is 0 and DoesNotContainPassword 1.
        ''' </summary>
        None
        DoesNotContainPassword
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum RateLimitTimePeriod
        ''' <summary>
        ''' Short is bracketed as a VB keyword and has value 0; Medium is 1.
        ''' </summary>
        [Short]
        Medium
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum RecommendationChannel
        ''' <summary>
        ''' DefaultChannel is 0, and CustomChannel1 through CustomChannel5 take values 1 to 5. The
        ''' digit in each name equals its value only while no member is inserted ahead of them.
        ''' </summary>
        DefaultChannel
        CustomChannel1
        CustomChannel2
        CustomChannel3
        CustomChannel4
        CustomChannel5
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum RecordEditabilityType
        ''' <summary>
        ''' AdminOnly is 0 and AdminOrCurrentApprover 1, so an unset field reads as AdminOnly.
        ''' </summary>
        AdminOnly
        AdminOrCurrentApprover
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum RegionFlagStatus
        ''' <summary>
        ''' disabled is 0 and enabled 1, both lowercase in the XML text, so an unset field reads as
        ''' disabled.
        ''' </summary>
        disabled
        enabled
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ReportAggregateDatatype
        ''' <summary>
        ''' currency, percent and number are lowercase text at 0, 1 and 2. number is 2 here but 1 in
        ''' ReportBucketFieldType.
        ''' </summary>
        currency
        percent
        number
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ReportAggrType
        ''' <summary>
        ''' Sum 0, Average 1, Maximum 2 and Minimum 3 match ReportSummaryType value for value. The
        ''' fifth member differs: RowCount is 4 here, while 4 there is Unique.
        ''' </summary>
        Sum
        Average
        Maximum
        Minimum
        RowCount
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ReportBucketFieldType
        ''' <summary>
        ''' text is 0, number 1 and picklist 2, all lowercase.
        ''' </summary>
        text
        number
        picklist
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ReportChartComponentSize
        ''' <summary>
        ''' SMALL, MEDIUM and LARGE are capitals at 0, 1 and 2. ReportChartSize spells Small, Medium
        ''' and Large in mixed case at 1, 2 and 3, so neither text nor value carries over between
        ''' the two.
        ''' </summary>
        SMALL
        MEDIUM
        LARGE
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ReportChartSize
        ''' <summary>
        ''' Tiny is 0 and Huge 4, so values rise with size; a comparison such as size &gt; Medium
        ''' holds for Large and Huge only.
        ''' </summary>
        Tiny
        Small
        Medium
        Large
        Huge
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ReportFormat
        ''' <summary>
        ''' MultiBlock is 0, Matrix 1, Summary 2 and Tabular 3. ReportJobSourceTypes spells summary
        ''' and tabular in lowercase, so text does not carry across.
        ''' </summary>
        MultiBlock
        Matrix
        Summary
        Tabular
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ReportFormulaNullTreatment
        ''' <summary>
        ''' Zero is 0 and Null 1; Null is an ordinary member name here, not a null reference.
        ''' </summary>
        Zero
        Null
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ReportJobSourceTypes
        ''' <summary>
        ''' tabular is 0, summary 1 and snapshot 2, all lowercase.
        ''' </summary>
        tabular
        summary
        snapshot
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ReportSortType
        ''' <summary>
        ''' Column is 0, Aggregate 1 and CustomSummaryFormula 2.
        ''' </summary>
        Column
        Aggregate
        CustomSummaryFormula
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ReportSummaryType
        ''' <summary>
        ''' Sum through Minimum share values 0 to 3 with ReportAggrType, then Unique is 4 and None
        ''' 5. None is not the default here: an unset field reads as Sum.
        ''' </summary>
        Sum
        Average
        Maximum
        Minimum
        Unique
        None
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ReportTypeCategory
        ''' <summary>
        ''' Category text is lowercase and matched exactly. accounts is 0, territory is 10, and
        ''' territory2 ends the list at 16 as a separate member.
        ''' </summary>
        accounts
        opportunities
        forecasts
        cases
        leads
        campaigns
        activities
        busop
        products
        admin
        territory
        other
        content
        ''' <summary>
        ''' The underscore is part of both the name and the XML text; usage_entitlement has value
        ''' 13.
        ''' </summary>
        usage_entitlement
        wdc
        calibration
        territory2
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum RetrieveStatus
        ''' <summary>
        ''' Pending is 0, InProgress 1, Succeeded 2 and Failed 3. The two end states hold the two
        ''' highest values, so a test of status &gt;= Succeeded picks out both.
        ''' </summary>
        Pending
        InProgress
        Succeeded
        Failed
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum RoutingType
        ''' <summary>
        ''' Unanimous is 0 and FirstResponse 1.
        ''' </summary>
        Unanimous
        FirstResponse
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SamlEncryptionType
        ''' <summary>
        ''' AES_128 is 0, AES_256 1 and TripleDes 2, and the underscores stay in the text.
        ''' </summary>
        AES_128
        AES_256
        TripleDes
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SamlIdentityLocationType
        ''' <summary>
        ''' SubjectNameId is 0 and Attribute 1.
        ''' </summary>
        SubjectNameId
        Attribute
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SamlIdentityType
        ''' <summary>
        ''' Username 0, FederationId 1 and UserId 2 match the first three members of SamlSubjectType
        ''' in both name and value.
        ''' </summary>
        Username
        FederationId
        UserId
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SamlIdpSLOBinding
        ''' <summary>
        ''' RedirectBinding 0 and PostBinding 1 have the same names and values as in
        ''' SamlSpSLOBinding, but the two are distinct types.
        ''' </summary>
        RedirectBinding
        PostBinding
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SamlInitiationMethod
        ''' <summary>
        ''' None is 0, IdpInitiated 1 and SpInitiated 2.
        ''' </summary>
        None
        IdpInitiated
        SpInitiated
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SamlNameIdFormatType
        ''' <summary>
        ''' Unspecified is 0, EmailAddress 1, Persistent 2 and Transient 3.
        ''' </summary>
        Unspecified
        EmailAddress
        Persistent
        Transient
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SamlSpSLOBinding
        ''' <summary>
        ''' RedirectBinding is 0 and PostBinding 1, the same names and values as in
        ''' SamlIdpSLOBinding.
        ''' </summary>
        RedirectBinding
        PostBinding
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SamlSubjectType
        ''' <summary>
        ''' The first three members match SamlIdentityType. SpokeId 3, CustomAttribute 4 and
        ''' PersistentId 5 have no counterpart there, so casting those values into SamlIdentityType
        ''' gives undefined numbers.
        ''' </summary>
        Username
        FederationId
        UserId
        SpokeId
        CustomAttribute
        PersistentId
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SamlType
        ''' <summary>
        ''' SAML1_1 is 0 and SAML2_0 1, and the underscores are literal parts of the text.
        ''' </summary>
        SAML1_1
        SAML2_0
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SControlContentSource
        ''' <summary>
        ''' HTML is 0, URL 1 and Snippet 2, with capitals kept in the text.
        ''' </summary>
        HTML
        URL
        Snippet
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SecurityClassification
        ''' <summary>
        ''' Public is bracketed as a VB keyword; values run from Public at 0 to MissionCritical at
        ''' 4.
        ''' </summary>
        [Public]
        Internal
        Confidential
        Restricted
        MissionCritical
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SendAction
        ''' <summary>
        ''' Send is the only member, with value 0. Every SendAction created by default already holds
        ''' Send, and "Send" is the only text XmlSerializer accepts for this type.
        ''' </summary>
        Send
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SensitiveDataActionType
        ''' <summary>
        ''' Remove is 0 and Replace 1.
        ''' </summary>
        Remove
        Replace
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SessionTimeout
        ''' <summary>
        ''' TwentyFourHours is 0 and FifteenMinutes 7, so values rise as durations fall.
        ''' FifteenMinutes &gt; TwelveHours is True because 7 &gt; 1, and sorting by value puts the
        ''' longest timeout first.
        ''' </summary>
        TwentyFourHours
        TwelveHours
        EightHours
        FourHours
        TwoHours
        SixtyMinutes
        ThirtyMinutes
        FifteenMinutes
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SetupObjectVisibility
        ''' <summary>
        ''' Protected and Public are bracketed keywords at 0 and 1, and their text is plain.
        ''' </summary>
        [Protected]
        [Public]
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SharingModel
        ''' <summary>
        ''' Private is bracketed and has value 0, so an unset field reads as Private. The nine
        ''' members end with ControlledByLeadOrContact at 8.
        ''' </summary>
        [Private]
        Read
        ReadSelect
        ReadWrite
        ReadWriteTransfer
        FullAccess
        ControlledByParent
        ControlledByCampaign
        ControlledByLeadOrContact
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SiteClickjackProtectionLevel
        ''' <summary>
        ''' AllowAllFraming is 0, SameOriginOnly 1 and NoFraming 2.
        ''' </summary>
        AllowAllFraming
        SameOriginOnly
        NoFraming
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SiteRedirect
        ''' <summary>
        ''' Permanent is 0 and Temporary 1.
        ''' </summary>
        Permanent
        Temporary
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SiteType
        ''' <summary>
        ''' The five site types run from Siteforce at 0 to ChatterNetworkPicasso at 4.
        ''' </summary>
        Siteforce
        Visualforce
        User
        ChatterNetwork
        ChatterNetworkPicasso
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SortOrder
        ''' <summary>
        ''' Asc is 0 and Desc 1, and only the exact texts "Asc" and "Desc" are read.
        ''' </summary>
        Asc
        Desc
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum StartsWith
        ''' <summary>
        ''' Consonant is 0, Vowel 1 and Special 2.
        ''' </summary>
        Consonant
        Vowel
        Special
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum StaticResourceCacheControl
        ''' <summary>
        ''' Private 0 and Public 1 are bracketed keywords whose XML text has no brackets.
        ''' </summary>
        [Private]
        [Public]
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum StatusCode
        ''' <summary>
        ''' This first code is 0, and the list ends with XCLEAN_UNEXPECTED_ERROR at 358, 359 codes
        ''' in all. Incoming text must match a member name exactly, so a code absent from the list
        ''' fails deserialization rather than mapping to any catch-all member.
        ''' </summary>
        ALL_OR_NONE_OPERATION_ROLLED_BACK
        ALREADY_IN_PROCESS
        APEX_DATA_ACCESS_RESTRICTION
        ASSIGNEE_TYPE_REQUIRED
        AURA_COMPILE_ERROR
        AUTH_PROVIDER_NEEDS_AUTH
        AUTH_PROVIDER_NOT_FOUND
        BAD_CUSTOM_ENTITY_PARENT_DOMAIN
        BCC_NOT_ALLOWED_IF_BCC_COMPLIANCE_ENABLED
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
        CANNOT_RENAME_APEX_REFERENCED_OBJECT
        CANNOT_RENAME_REFERENCED_FIELD
        CANNOT_RENAME_REFERENCED_OBJECT
        CANNOT_REPARENT_RECORD
        CANNOT_UPDATE_CONVERTED_LEAD
        CANT_DISABLE_CORP_CURRENCY
        CANT_UNSET_CORP_CURRENCY
        CHILD_SHARE_FAILS_PARENT
        CIRCULAR_DEPENDENCY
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
        DATAASSESSMENT_CONFIG_ASSESSMENT_IN_PROGRESS_ERROR
        DATAASSESSMENT_CONFIG_SERVICE_ERROR
        DATACLOUDADDRESS_NO_RECORDS_FOUND
        DATACLOUDADDRESS_PROCESSING_ERROR
        DATACLOUDADDRESS_SERVER_ERROR
        DELETE_FAILED
        DELETE_NOT_ALLOWED
        DELETE_OPERATION_TOO_LARGE
        DELETE_REQUIRED_ON_CASCADE
        DEPENDENCY_EXISTS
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
        DUPLICATE_VALUE
        EMAIL_ADDRESS_BOUNCED
        EMAIL_EXTERNAL_TRANSPORT_CONNECTION_ERROR
        EMAIL_EXTERNAL_TRANSPORT_PERMISSION_ERROR
        EMAIL_EXTERNAL_TRANSPORT_TOKEN_ERROR
        EMAIL_EXTERNAL_TRANSPORT_TOO_MANY_REQUESTS_ERROR
        EMAIL_EXTERNAL_TRANSPORT_UNKNOWN_ERROR
        EMAIL_NOT_PROCESSED_DUE_TO_PRIOR_ERROR
        EMAIL_OPTED_OUT
        EMAIL_TEMPLATE_FORMULA_ERROR
        EMAIL_TEMPLATE_MERGEFIELD_ACCESS_ERROR
        EMAIL_TEMPLATE_MERGEFIELD_ERROR
        EMAIL_TEMPLATE_MERGEFIELD_VALUE_ERROR
        EMAIL_TEMPLATE_PROCESSING_ERROR
        EMPTY_SCONTROL_FILE_NAME
        ENHANCED_EMAIL_TEMPLATE_COMPILATION_ERROR
        ENTITY_FAILED_IFLASTMODIFIED_ON_UPDATE
        ENTITY_IS_ARCHIVED
        ENTITY_IS_DELETED
        ENTITY_IS_LOCKED
        ENTITY_SAVE_ERROR
        ENTITY_SAVE_VALIDATION_ERROR
        ENVIRONMENT_HUB_MEMBERSHIP_CONFLICT
        ENVIRONMENT_HUB_MEMBERSHIP_ERROR_JOINING_HUB
        ENVIRONMENT_HUB_MEMBERSHIP_USER_ALREADY_IN_HUB
        ENVIRONMENT_HUB_MEMBERSHIP_USER_NOT_ORG_ADMIN
        ERROR_IN_MAILER
        EXCHANGE_WEB_SERVICES_URL_INVALID
        EXTERNAL_RESOURCE_FORBIDDEN
        FAILED_ACTIVATION
        FIELD_CUSTOM_VALIDATION_EXCEPTION
        FIELD_FILTER_VALIDATION_EXCEPTION
        FIELD_INTEGRITY_EXCEPTION
        FIELD_KEYWORD_LIST_MATCH_LIMIT
        FIELD_MAPPING_ERROR
        FIELD_MODERATION_RULE_BLOCK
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
        INSUFFICIENT_CREDITS
        INTERNAL_ERROR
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
        INVALID_FIELD
        INVALID_FIELD_FOR_INSERT_UPDATE
        INVALID_FIELD_WHEN_USING_TEMPLATE
        INVALID_FILTER_ACTION
        INVALID_GOOGLE_DOCS_URL
        INVALID_ID_FIELD
        INVALID_INET_ADDRESS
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
        ''' INVALID_SESSION_ID has value 184; any integer stored for it stays right only while every
        ''' member above it stays in place.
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
        INVALID_USERID
        IP_RANGE_LIMIT_EXCEEDED
        ITEM_NOT_FOUND
        JIGSAW_IMPORT_LIMIT_EXCEEDED
        LICENSE_LIMIT_EXCEEDED
        LIGHT_PORTAL_USER_EXCEPTION
        LIMIT_EXCEEDED
        MALFORMED_ID
        MANAGER_NOT_DEFINED
        MASSMAIL_RETRY_LIMIT_EXCEEDED
        MASS_MAIL_LIMIT_EXCEEDED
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
        ''' The spelling of this name is the exact text matched on input, so any change to it makes
        ''' that incoming code unreadable.
        ''' </summary>
        MAX_TASK_DESCRIPTION_EXCEEEDED
        MAX_TM_RULES_EXCEEDED
        MAX_TM_RULE_ITEMS_EXCEEDED
        MAX_TRIGGERS_EXCEEDED
        MERGE_FAILED
        METADATA_FIELD_UPDATE_ERROR
        MISSING_ARGUMENT
        MISSING_RECORD
        MIXED_DML_OPERATION
        NONUNIQUE_SHIPPING_ADDRESS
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
        STRING_TOO_LONG
        SUBDOMAIN_IN_USE
        TABSET_LIMIT_EXCEEDED
        TEMPLATE_NOT_ACTIVE
        TEMPLATE_NOT_FOUND
        TERMS_OF_SERVICE_UNREAD
        TERRITORY_REALIGN_IN_PROGRESS
        TEXT_DATA_OUTSIDE_SUPPORTED_CHARSET
        TOO_MANY_APEX_REQUESTS
        TOO_MANY_ENUM_VALUE
        TOO_MANY_POSSIBLE_USERS_EXIST
        TRANSFER_REQUIRES_READ
        UNABLE_TO_LOCK_ROW
        UNAVAILABLE_RECORDTYPE_EXCEPTION
        UNAVAILABLE_REF
        UNDELETE_FAILED
        ''' <summary>
        ''' UNKNOWN_EXCEPTION is an ordinary member at value 339 and is not used automatically for
        ''' texts missing from the list.
        ''' </summary>
        UNKNOWN_EXCEPTION
        UNKNOWN_TOKEN_ERROR
        UNSAFE_HTML_CONTENT
        UNSPECIFIED_EMAIL_ADDRESS
        ''' <summary>
        ''' Like every name here, UNSUPPORTED_APEX_TRIGGER_OPERATON is matched letter for letter
        ''' against the XML text.
        ''' </summary>
        UNSUPPORTED_APEX_TRIGGER_OPERATON
        UNSUPPORTED_SOCIAL_PROVIDER
        UNVERIFIED_SENDER_ADDRESS
        UPDATE_GOOGLE_EMAIL_LABEL_FAILED
        USER_OWNS_PORTAL_ACCOUNT_EXCEPTION
        USER_WITH_APEX_SHARES_EXCEPTION
        VF_COMPILE_ERROR
        WEBLINK_SIZE_LIMIT_EXCEEDED
        WEBLINK_URL_INVALID
        WRONG_CONTROLLER_TYPE
        XCLEAN_DJ_MATCH_IGNORABLE_ERROR
        XCLEAN_DJ_MATCH_INTERNAL_DJ_ERROR
        XCLEAN_DJ_MATCH_NON_RETRIABLE_ERROR
        XCLEAN_DJ_MATCH_RETRIABLE_ERROR
        XCLEAN_DJ_MATCH_UNKNOWN_ERROR
        ''' <summary>
        ''' XCLEAN_UNEXPECTED_ERROR is the last code at 358. Appending new codes after it leaves
        ''' every existing value unchanged.
        ''' </summary>
        XCLEAN_UNEXPECTED_ERROR
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum StepCriteriaNotMetType
        ''' <summary>
        ''' ApproveRecord is 0, RejectRecord 1 and GotoNextStep 2, so an unset field reads as
        ''' ApproveRecord.
        ''' </summary>
        ApproveRecord
        RejectRecord
        GotoNextStep
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum StepRejectBehaviorType
        ''' <summary>
        ''' RejectRequest is 0 and BackToPrevious 1.
        ''' </summary>
        RejectRequest
        BackToPrevious
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum StrategyReactionType
        ''' <summary>
        ''' Accepted is 0 and Rejected 1.
        ''' </summary>
        Accepted
        Rejected
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SummaryLayoutStyle
        ''' <summary>
        ''' Default is bracketed as a keyword and has value 0; PathAssistant ends the nine members
        ''' at 8.
        ''' </summary>
        [Default]
        QuoteTemplate
        DefaultQuoteTemplate
        ServiceReport
        ChildServiceReport
        CaseInteraction
        QuickActionLayoutLeftRight
        QuickActionLayoutTopDown
        PathAssistant
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SummaryOperations
        ''' <summary>
        ''' count, sum, min and max are lowercase at 0 to 3. ReportAggrType's Sum is capitalised, so
        ''' texts do not carry over between them.
        ''' </summary>
        count
        sum
        min
        max
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum SupervisorAgentStatusFilter
        ''' <summary>
        ''' Online is 0, Away 1 and Offline 2.
        ''' </summary>
        Online
        Away
        Offline
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum TabVisibility
        ''' <summary>
        ''' DefaultOff is 0, DefaultOn 1 and Hidden 2, so an unset field reads as DefaultOff rather
        ''' than Hidden.
        ''' </summary>
        DefaultOff
        DefaultOn
        Hidden
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum Template
        ''' <summary>
        ''' Page is 0, Tab 1 and Toc 2.
        ''' </summary>
        Page
        Tab
        Toc
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum TestLevel
        ''' <summary>
        ''' NoTestRun is 0 and RunAllTestsInOrg 3. Values rise from running no tests to running all,
        ''' and an unset field means NoTestRun.
        ''' </summary>
        NoTestRun
        RunSpecifiedTests
        RunLocalTests
        RunAllTestsInOrg
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum TransactionSecurityEventName
        ''' <summary>
        ''' Login is 0, Entity 1, DataExport 2 and AccessResource 3.
        ''' </summary>
        Login
        Entity
        DataExport
        AccessResource
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum TreatBlanksAs
        ''' <summary>
        ''' BlankAsBlank is 0 and BlankAsZero 1.
        ''' </summary>
        BlankAsBlank
        BlankAsZero
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum TxnSecurityPolicyType
        ''' <summary>
        ''' CustomApexPolicy is the only member, at 0, so every value of this type created by
        ''' default already holds it.
        ''' </summary>
        CustomApexPolicy
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum UiBehavior
        ''' <summary>
        ''' Edit is 0 and Required 1. Readonly is bracketed as a keyword, and its text has a
        ''' lowercase o, so "ReadOnly" as written for PublicFolderAccess does not match it.
        ''' </summary>
        Edit
        Required
        [Readonly]
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum UiType
        ''' <summary>
        ''' Aloha is 0 and Lightning 1.
        ''' </summary>
        Aloha
        Lightning
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum UserDateGranularity
        ''' <summary>
        ''' The twelve members run from None at 0 to FiscalWeek at 11. Week is 2 and Month 3 here,
        ''' against 2 and 0 in PeriodTypes.
        ''' </summary>
        None
        Day
        Week
        Month
        Quarter
        Year
        FiscalQuarter
        FiscalYear
        MonthInYear
        DayInMonth
        FiscalPeriod
        FiscalWeek
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum UserDateInterval
        ''' <summary>
        ''' Sixty-four members run from INTERVAL_CURRENT at 0 to
        ''' CURRENT_AND_PREVIOUS_TWO_ENTITLEMENT_PERIODS at 63. Most carry the INTERVAL_ prefix in
        ''' their text, but the fiscal-week, fiscal-period and entitlement members do not.
        ''' </summary>
        INTERVAL_CURRENT
        INTERVAL_CURNEXT1
        INTERVAL_CURPREV1
        INTERVAL_NEXT1
        INTERVAL_PREV1
        INTERVAL_CURNEXT3
        INTERVAL_CURFY
        INTERVAL_PREVFY
        INTERVAL_PREV2FY
        INTERVAL_AGO2FY
        INTERVAL_NEXTFY
        INTERVAL_PREVCURFY
        INTERVAL_PREVCUR2FY
        INTERVAL_CURNEXTFY
        ''' <summary>
        ''' INTERVAL_CUSTOM is 14, in the middle of the list rather than at either end.
        ''' </summary>
        INTERVAL_CUSTOM
        INTERVAL_YESTERDAY
        INTERVAL_TODAY
        INTERVAL_TOMORROW
        INTERVAL_LASTWEEK
        INTERVAL_THISWEEK
        INTERVAL_NEXTWEEK
        INTERVAL_LASTMONTH
        INTERVAL_THISMONTH
        INTERVAL_NEXTMONTH
        INTERVAL_LASTTHISMONTH
        INTERVAL_THISNEXTMONTH
        INTERVAL_CURRENTQ
        INTERVAL_CURNEXTQ
        INTERVAL_CURPREVQ
        INTERVAL_NEXTQ
        INTERVAL_PREVQ
        INTERVAL_CURNEXT3Q
        INTERVAL_CURY
        INTERVAL_PREVY
        INTERVAL_PREV2Y
        INTERVAL_AGO2Y
        INTERVAL_NEXTY
        INTERVAL_PREVCURY
        INTERVAL_PREVCUR2Y
        INTERVAL_CURNEXTY
        ''' <summary>
        ''' INTERVAL_LAST7 to INTERVAL_LAST120 take values 40 to 44, and INTERVAL_NEXT7 to
        ''' INTERVAL_NEXT120 follow at 45 to 49. The number in each name is not its value.
        ''' </summary>
        INTERVAL_LAST7
        INTERVAL_LAST30
        INTERVAL_LAST60
        INTERVAL_LAST90
        INTERVAL_LAST120
        INTERVAL_NEXT7
        INTERVAL_NEXT30
        INTERVAL_NEXT60
        INTERVAL_NEXT90
        INTERVAL_NEXT120
        ''' <summary>
        ''' LAST_FISCALWEEK is 50 and drops the INTERVAL_ prefix, so its XML text starts with LAST_.
        ''' </summary>
        LAST_FISCALWEEK
        THIS_FISCALWEEK
        NEXT_FISCALWEEK
        LAST_FISCALPERIOD
        THIS_FISCALPERIOD
        NEXT_FISCALPERIOD
        LASTTHIS_FISCALPERIOD
        THISNEXT_FISCALPERIOD
        ''' <summary>
        ''' CURRENT_ENTITLEMENT_PERIOD is 58, and the six entitlement members fill the last values,
        ''' 58 to 63.
        ''' </summary>
        CURRENT_ENTITLEMENT_PERIOD
        PREVIOUS_ENTITLEMENT_PERIOD
        PREVIOUS_TWO_ENTITLEMENT_PERIODS
        TWO_ENTITLEMENT_PERIODS_AGO
        CURRENT_AND_PREVIOUS_ENTITLEMENT_PERIOD
        CURRENT_AND_PREVIOUS_TWO_ENTITLEMENT_PERIODS
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum VisibleOrRequired
        ''' <summary>
        ''' VisibleOptional is 0, VisibleRequired 1 and NotVisible 2, so an unset field reads as
        ''' VisibleOptional.
        ''' </summary>
        VisibleOptional
        VisibleRequired
        NotVisible
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum VisualizationResourceType
        ''' <summary>
        ''' js is 0 and css 1, both lowercase in the text.
        ''' </summary>
        js
        css
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum WebLinkAvailability
        ''' <summary>
        ''' online is 0 and offline 1, both lowercase.
        ''' </summary>
        online
        offline
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum WebLinkDisplayType
        ''' <summary>
        ''' link is 0, button 1 and massActionButton 2, with the camel case of massActionButton kept
        ''' in the text.
        ''' </summary>
        link
        button
        massActionButton
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum WebLinkPosition
        ''' <summary>
        ''' fullScreen is 0, none 1 and topLeft 2. none here is lowercase and is not the default
        ''' value, unlike None in several other enums in this namespace.
        ''' </summary>
        fullScreen
        none
        topLeft
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum WebLinkType
        ''' <summary>
        ''' url is 0, sControl 1, javascript 2, page 3 and flow 4, and sControl keeps its capital C.
        ''' </summary>
        url
        sControl
        javascript
        page
        flow
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum WebLinkWindowType
        ''' <summary>
        ''' newWindow is 0, sidebar 1, noSidebar 2, replace 3 and onClickJavaScript 4.
        ''' </summary>
        newWindow
        sidebar
        noSidebar
        replace
        onClickJavaScript
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum WorkflowActionType
        ''' <summary>
        ''' FieldUpdate is 0 and FlowAction 6. Send is 4 here, though SendAction's only member Send
        ''' is 0.
        ''' </summary>
        FieldUpdate
        KnowledgePublish
        Task
        Alert
        Send
        OutboundMessage
        FlowAction
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum WorkflowTimeUnits
        ''' <summary>
        ''' Hours is 0 and Days 1. The unit carries no count of its own.
        ''' </summary>
        Hours
        Days
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum WorkflowTriggerTypes
        ''' <summary>
        ''' onCreateOnly is 0, onCreateOrTriggeringUpdate 1 and onAllChanges 2. OnRecursiveUpdate,
        ''' at 3, starts with a capital O, so with exact matching the text "onRecursiveUpdate" would
        ''' not be read.
        ''' </summary>
        onCreateOnly
        onCreateOrTriggeringUpdate
        onAllChanges
        OnRecursiveUpdate
    End Enum

End Namespace
