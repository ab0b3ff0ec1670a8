' Declares the closed value sets that the metadata SOAP proxy uses for fixed-choice fields. Each
' enum carries an XmlType attribute that places it in the metadata XML namespace under its own
' type name. None has XmlEnum attributes, so XmlSerializer writes a value as the bare member name
' and reads text back by exact, case-sensitive name match. Nothing here holds state or runs code;
' the spelling of each member is what crosses the wire. Declared position still fixes the Integer
' value: the first member is 0 and is what an unassigned field holds, so reordering leaves the XML
' alone but changes the numbers.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39

    ''' <summary>
    ''' Locale-style codes such as en_US and pt_BR, sent with their underscores exactly as written.
    ''' en_US is at position 0, so an unassigned Language field holds it; de is 1, es 2, fr 3. The
    ''' bracketed members [in] and [is] only escape VB keywords, and they serialize as "in" and
    ''' "is". With Option Strict Off, an Integer such as 999 converts to Language without a cast,
    ''' and XmlSerializer then throws InvalidOperationException on write because no member has that
    ''' value. New codes belong at the end so existing numbers stay put.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum Language
        
        '''<remarks/>
        en_US
        
        '''<remarks/>
        de
        
        '''<remarks/>
        es
        
        '''<remarks/>
        fr
        
        '''<remarks/>
        it
        
        '''<remarks/>
        ja
        
        '''<remarks/>
        sv
        
        '''<remarks/>
        ko
        
        '''<remarks/>
        zh_TW
        
        '''<remarks/>
        zh_CN
        
        '''<remarks/>
        pt_BR
        
        '''<remarks/>
        nl_NL
        
        '''<remarks/>
        da
        
        '''<remarks/>
        th
        
        '''<remarks/>
        fi
        
        '''<remarks/>
        ru
        
        '''<remarks/>
        es_MX
        
        '''<remarks/>
        no
        
        '''<remarks/>
        hu
        
        '''<remarks/>
        pl
        
        '''<remarks/>
        cs
        
        '''<remarks/>
        tr
        
        '''<remarks/>
        [in]
        
        '''<remarks/>
        ro
        
        '''<remarks/>
        vi
        
        '''<remarks/>
        uk
        
        '''<remarks/>
        iw
        
        '''<remarks/>
        el
        
        '''<remarks/>
        bg
        
        '''<remarks/>
        en_GB
        
        '''<remarks/>
        ar
        
        '''<remarks/>
        sk
        
        '''<remarks/>
        pt_PT
        
        '''<remarks/>
        hr
        
        '''<remarks/>
        sl
        
        '''<remarks/>
        fr_CA
        
        '''<remarks/>
        ka
        
        '''<remarks/>
        sr
        
        '''<remarks/>
        sh
        
        '''<remarks/>
        en_AU
        
        '''<remarks/>
        en_MY
        
        '''<remarks/>
        en_IN
        
        '''<remarks/>
        en_PH
        
        '''<remarks/>
        en_CA
        
        '''<remarks/>
        ro_MD
        
        '''<remarks/>
        bs
        
        '''<remarks/>
        mk
        
        '''<remarks/>
        lv
        
        '''<remarks/>
        lt
        
        '''<remarks/>
        et
        
        '''<remarks/>
        sq
        
        '''<remarks/>
        sh_ME
        
        '''<remarks/>
        mt
        
        '''<remarks/>
        ga
        
        '''<remarks/>
        eu
        
        '''<remarks/>
        cy
        
        '''<remarks/>
        [is]
        
        '''<remarks/>
        ms
        
        '''<remarks/>
        tl
        
        '''<remarks/>
        lb
        
        '''<remarks/>
        rm
        
        '''<remarks/>
        hy
        
        '''<remarks/>
        hi
        
        '''<remarks/>
        ur
        
        '''<remarks/>
        bn
        
        '''<remarks/>
        de_AT
        
        '''<remarks/>
        de_CH
        
        '''<remarks/>
        ta
        
        '''<remarks/>
        ar_DZ
        
        '''<remarks/>
        ar_BH
        
        '''<remarks/>
        ar_EG
        
        '''<remarks/>
        ar_IQ
        
        '''<remarks/>
        ar_JO
        
        '''<remarks/>
        ar_KW
        
        '''<remarks/>
        ar_LB
        
        '''<remarks/>
        ar_LY
        
        '''<remarks/>
        ar_MA
        
        '''<remarks/>
        ar_OM
        
        '''<remarks/>
        ar_QA
        
        '''<remarks/>
        ar_SA
        
        '''<remarks/>
        ar_SD
        
        '''<remarks/>
        ar_SY
        
        '''<remarks/>
        ar_TN
        
        '''<remarks/>
        ar_AE
        
        '''<remarks/>
        ar_YE
        
        '''<remarks/>
        zh_SG
        
        '''<remarks/>
        zh_HK
        
        '''<remarks/>
        en_HK
        
        '''<remarks/>
        en_IE
        
        '''<remarks/>
        en_SG
        
        '''<remarks/>
        en_ZA
        
        '''<remarks/>
        fr_BE
        
        '''<remarks/>
        fr_LU
        
        '''<remarks/>
        fr_CH
        
        '''<remarks/>
        de_BE
        
        '''<remarks/>
        de_LU
        
        '''<remarks/>
        it_CH
        
        '''<remarks/>
        nl_BE
        
        '''<remarks/>
        es_AR
        
        '''<remarks/>
        es_BO
        
        '''<remarks/>
        es_CL
        
        '''<remarks/>
        es_CO
        
        '''<remarks/>
        es_CR
        
        '''<remarks/>
        es_DO
        
        '''<remarks/>
        es_EC
        
        '''<remarks/>
        es_SV
        
        '''<remarks/>
        es_GT
        
        '''<remarks/>
        es_HN
        
        '''<remarks/>
        es_NI
        
        '''<remarks/>
        es_PA
        
        '''<remarks/>
        es_PY
        
        '''<remarks/>
        es_PE
        
        '''<remarks/>
        es_PR
        
        '''<remarks/>
        es_US
        
        '''<remarks/>
        es_UY
        
        '''<remarks/>
        es_VE
        
        '''<remarks/>
        ca
        
        '''<remarks/>
        eo
        
        '''<remarks/>
        iw_EO
    End Enum

    ''' <summary>
    ''' UNKNOWN is 0 and the default, and PDF is 1. The Office-style names come in runs of four:
    ''' POWER_POINT to POWER_POINT_T are 2 to 5, WORD to WORD_T are 6 to 9, and EXCEL to EXCEL_T are
    ''' 12 to 15. Look-alike names are separate members with their own values and wire strings:
    ''' WORD_T and WORDT, POWER_POINT_T and POWER_POINTT, EXCEL_T and EXCELT, and JPEG, JPE, PJP,
    ''' PJPEG, JFIF and JPG. Matching is exact, so "jpg" or "Word_T" in a response fails to parse.
    ''' [TEXT] is written as "TEXT".
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FileType
        
        '''<remarks/>
        UNKNOWN
        
        '''<remarks/>
        PDF
        
        '''<remarks/>
        POWER_POINT
        
        '''<remarks/>
        POWER_POINT_X
        
        '''<remarks/>
        POWER_POINT_M
        
        '''<remarks/>
        POWER_POINT_T
        
        '''<remarks/>
        WORD
        
        '''<remarks/>
        WORD_X
        
        '''<remarks/>
        WORD_M
        
        '''<remarks/>
        WORD_T
        
        '''<remarks/>
        PPS
        
        '''<remarks/>
        PPSX
        
        '''<remarks/>
        EXCEL
        
        '''<remarks/>
        EXCEL_X
        
        '''<remarks/>
        EXCEL_M
        
        '''<remarks/>
        EXCEL_T
        
        '''<remarks/>
        GOOGLE_DOCUMENT
        
        '''<remarks/>
        GOOGLE_PRESENTATION
        
        '''<remarks/>
        GOOGLE_SPREADSHEET
        
        '''<remarks/>
        GOOGLE_DRAWING
        
        '''<remarks/>
        GOOGLE_FORM
        
        '''<remarks/>
        GOOGLE_SCRIPT
        
        '''<remarks/>
        LINK
        
        '''<remarks/>
        SLIDE
        
        '''<remarks/>
        AAC
        
        '''<remarks/>
        ACGI
        
        '''<remarks/>
        AI
        
        '''<remarks/>
        AVI
        
        '''<remarks/>
        BMP
        
        '''<remarks/>
        BOXNOTE
        
        '''<remarks/>
        CSV
        
        '''<remarks/>
        EPS
        
        '''<remarks/>
        EXE
        
        '''<remarks/>
        FLASH
        
        '''<remarks/>
        GIF
        
        '''<remarks/>
        GZIP
        
        '''<remarks/>
        HTM
        
        '''<remarks/>
        HTML
        
        '''<remarks/>
        HTX
        
        '''<remarks/>
        JPEG
        
        '''<remarks/>
        JPE
        
        '''<remarks/>
        PJP
        
        '''<remarks/>
        PJPEG
        
        '''<remarks/>
        JFIF
        
        '''<remarks/>
        JPG
        
        '''<remarks/>
        JS
        
        '''<remarks/>
        MHTM
        
        '''<remarks/>
        MHTML
        
        '''<remarks/>
        MP3
        
        '''<remarks/>
        M4A
        
        '''<remarks/>
        M4V
        
        '''<remarks/>
        MP4
        
        '''<remarks/>
        MPEG
        
        '''<remarks/>
        MPG
        
        '''<remarks/>
        MOV
        
        '''<remarks/>
        MSG
        
        '''<remarks/>
        ODP
        
        '''<remarks/>
        ODS
        
        '''<remarks/>
        ODT
        
        '''<remarks/>
        OGV
        
        '''<remarks/>
        PNG
        
        '''<remarks/>
        PSD
        
        '''<remarks/>
        RTF
        
        '''<remarks/>
        QUIPDOC
        
        '''<remarks/>
        QUIPSHEET
        
        '''<remarks/>
        SHTM
        
        '''<remarks/>
        SHTML
        
        '''<remarks/>
        SNOTE
        
        '''<remarks/>
        MCONTENT
        
        '''<remarks/>
        STYPI
        
        '''<remarks/>
        SVG
        
        '''<remarks/>
        SVGZ
        
        '''<remarks/>
        JPGZ
        
        '''<remarks/>
        [TEXT]
        
        '''<remarks/>
        THTML
        
        '''<remarks/>
        VISIO
        
        '''<remarks/>
        WMV
        
        '''<remarks/>
        WRF
        
        '''<remarks/>
        XML
        
        '''<remarks/>
        ZIP
        
        '''<remarks/>
        XZIP
        
        '''<remarks/>
        WMA
        
        '''<remarks/>
        XSN
        
        '''<remarks/>
        TRTF
        
        '''<remarks/>
        TXML
        
        '''<remarks/>
        WEBVIEW
        
        '''<remarks/>
        RFC822
        
        '''<remarks/>
        ASF
        
        '''<remarks/>
        DWG
        
        '''<remarks/>
        JAR
        
        '''<remarks/>
        XJS
        
        '''<remarks/>
        OPX
        
        '''<remarks/>
        XPSD
        
        '''<remarks/>
        TIF
        
        '''<remarks/>
        TIFF
        
        '''<remarks/>
        WAV
        
        '''<remarks/>
        CSS
        
        '''<remarks/>
        THUMB720BY480
        
        '''<remarks/>
        THUMB240BY180
        
        '''<remarks/>
        THUMB120BY90
        
        '''<remarks/>
        ALLTHUMBS
        
        '''<remarks/>
        PAGED_FLASH
        
        '''<remarks/>
        PACK
        
        '''<remarks/>
        C
        
        '''<remarks/>
        CPP
        
        '''<remarks/>
        WORDT
        
        '''<remarks/>
        INI
        
        '''<remarks/>
        JAVA
        
        '''<remarks/>
        LOG
        
        '''<remarks/>
        POWER_POINTT
        
        '''<remarks/>
        SQL
        
        '''<remarks/>
        XHTML
        
        '''<remarks/>
        EXCELT
    End Enum

    ''' <summary>
    ''' The twelve members run from [equals] at 0 to within at 11 in the order declared. The
    ''' brackets on equals only escape the identifier, so its XML text is "equals". Each name starts
    ''' with a lowercase letter, and because matching is case-sensitive, incoming "Equals" or
    ''' "NotEqual" is rejected.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FilterOperation
        
        '''<remarks/>
        [equals]
        
        '''<remarks/>
        notEqual
        
        '''<remarks/>
        lessThan
        
        '''<remarks/>
        greaterThan
        
        '''<remarks/>
        lessOrEqual
        
        '''<remarks/>
        greaterOrEqual
        
        '''<remarks/>
        contains
        
        '''<remarks/>
        notContain
        
        '''<remarks/>
        startsWith
        
        '''<remarks/>
        includes
        
        '''<remarks/>
        excludes
        
        '''<remarks/>
        within
    End Enum

    ''' <summary>
    ''' Everything is 0, so a FilterScope field that is never set holds Everything rather than a
    ''' narrower scope. The eight members number 0 through 7 in declared order, with AssignedToMe
    ''' last at 7.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FilterScope
        
        '''<remarks/>
        Everything
        
        '''<remarks/>
        Mine
        
        '''<remarks/>
        Queue
        
        '''<remarks/>
        Delegated
        
        '''<remarks/>
        MyTerritory
        
        '''<remarks/>
        MyTeamTerritory
        
        '''<remarks/>
        Team
        
        '''<remarks/>
        AssignedToMe
    End Enum

    ''' <summary>
    ''' Append is 0, Prepend 1 and Replace 2. A Replace with the same spelling but value 3 exists in
    ''' ModerationRuleAction. The two are unrelated types, so code must qualify which one it means.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FlexiPageRegionMode
        
        '''<remarks/>
        Append
        
        '''<remarks/>
        Prepend
        
        '''<remarks/>
        Replace
    End Enum

    ''' <summary>
    ''' Region is 0 and the default, and Facet is 1. Only these two strings are accepted when a
    ''' value of this type is read.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FlexiPageRegionType
        
        '''<remarks/>
        Region
        
        '''<remarks/>
        Facet
    End Enum

    ''' <summary>
    ''' The eighteen page kinds run from AppPage at 0 to RecordPreview at 17. The Comm-prefixed
    ''' members occupy 5 (CommAppPage) through 15 (CommThemeLayoutPage) without a gap. A numeric
    ''' range test for them depends on that order, while a test on the name prefix does not.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FlexiPageType
        
        '''<remarks/>
        AppPage
        
        '''<remarks/>
        ObjectPage
        
        '''<remarks/>
        RecordPage
        
        '''<remarks/>
        HomePage
        
        '''<remarks/>
        MailAppAppPage
        
        '''<remarks/>
        CommAppPage
        
        '''<remarks/>
        CommForgotPasswordPage
        
        '''<remarks/>
        CommLoginPage
        
        '''<remarks/>
        CommObjectPage
        
        '''<remarks/>
        CommQuickActionCreatePage
        
        '''<remarks/>
        CommRecordPage
        
        '''<remarks/>
        CommRelatedListPage
        
        '''<remarks/>
        CommSearchResultPage
        
        '''<remarks/>
        CommGlobalSearchResultPage
        
        '''<remarks/>
        CommSelfRegisterPage
        
        '''<remarks/>
        CommThemeLayoutPage
        
        '''<remarks/>
        UtilityBar
        
        '''<remarks/>
        RecordPreview
    End Enum

    ''' <summary>
    ''' Assign is 0 and the default, so an unset operator reads as a plain assignment. The twelve
    ''' members run to RemovePosition at 11. AddAtStart and AssignCount sit in the middle, not
    ''' beside Add and Assign, so value order is not grouped by name.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FlowAssignmentOperator
        
        '''<remarks/>
        Assign
        
        '''<remarks/>
        Add
        
        '''<remarks/>
        Subtract
        
        '''<remarks/>
        AddItem
        
        '''<remarks/>
        RemoveFirst
        
        '''<remarks/>
        RemoveBeforeFirst
        
        '''<remarks/>
        RemoveAfterFirst
        
        '''<remarks/>
        RemoveAll
        
        '''<remarks/>
        AddAtStart
        
        '''<remarks/>
        RemoveUncommon
        
        '''<remarks/>
        AssignCount
        
        '''<remarks/>
        RemovePosition
    End Enum

    ''' <summary>
    ''' The first ten members match FlowRecordFilterOperator name for name and in the same order, so
    ''' for example IsNull is 9 in both. WasSet (10), WasSelected (11) and WasVisited (12) exist
    ''' only here. Converting to the record-filter type with Enum.Parse on the name works for the
    ''' shared ten, but throws ArgumentException for these three.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FlowComparisonOperator
        
        '''<remarks/>
        EqualTo
        
        '''<remarks/>
        NotEqualTo
        
        '''<remarks/>
        GreaterThan
        
        '''<remarks/>
        LessThan
        
        '''<remarks/>
        GreaterThanOrEqualTo
        
        '''<remarks/>
        LessThanOrEqualTo
        
        '''<remarks/>
        StartsWith
        
        '''<remarks/>
        EndsWith
        
        '''<remarks/>
        Contains
        
        '''<remarks/>
        IsNull
        
        '''<remarks/>
        WasSet
        
        '''<remarks/>
        WasSelected
        
        '''<remarks/>
        WasVisited
    End Enum

    ''' <summary>
    ''' [Date], [String] and [Boolean] are escaped VB keywords and go on the wire as "Date",
    ''' "String" and "Boolean". Date (1) and DateTime (6) are distinct members with distinct
    ''' strings. Currency at 0 is what an unset field holds, and Multipicklist is last at 8.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FlowDataType
        
        '''<remarks/>
        Currency
        
        '''<remarks/>
        [Date]
        
        '''<remarks/>
        Number
        
        '''<remarks/>
        [String]
        
        '''<remarks/>
        [Boolean]
        
        '''<remarks/>
        SObject
        
        '''<remarks/>
        DateTime
        
        '''<remarks/>
        Picklist
        
        '''<remarks/>
        Multipicklist
    End Enum

    ''' <summary>
    ''' AutoLaunchedFlow is 0 and the default, and Flow is 1. The fourteen members end with
    ''' TransactionSecurityFlow at 13. A process type in a response whose name is not listed here
    ''' makes deserialization fail. Supporting one means adding a member with the exact spelling,
    ''' placed after the existing ones to keep their numbers.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FlowProcessType
        
        '''<remarks/>
        AutoLaunchedFlow
        
        '''<remarks/>
        Flow
        
        '''<remarks/>
        Workflow
        
        '''<remarks/>
        CustomEvent
        
        '''<remarks/>
        InvocableProcess
        
        '''<remarks/>
        LoginFlow
        
        '''<remarks/>
        ActionPlan
        
        '''<remarks/>
        JourneyBuilderIntegration
        
        '''<remarks/>
        UserProvisioningFlow
        
        '''<remarks/>
        Survey
        
        '''<remarks/>
        FieldServiceMobile
        
        '''<remarks/>
        OrchestrationFlow
        
        '''<remarks/>
        FieldServiceWeb
        
        '''<remarks/>
        TransactionSecurityFlow
    End Enum

    ''' <summary>
    ''' The ten members are the first ten of FlowComparisonOperator in identical order, from EqualTo
    ''' at 0 to IsNull at 9. There are no Was* members here. The two enums remain separate types
    ''' even where the names and numbers coincide.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FlowRecordFilterOperator
        
        '''<remarks/>
        EqualTo
        
        '''<remarks/>
        NotEqualTo
        
        '''<remarks/>
        GreaterThan
        
        '''<remarks/>
        LessThan
        
        '''<remarks/>
        GreaterThanOrEqualTo
        
        '''<remarks/>
        LessThanOrEqualTo
        
        '''<remarks/>
        StartsWith
        
        '''<remarks/>
        EndsWith
        
        '''<remarks/>
        Contains
        
        '''<remarks/>
        IsNull
    End Enum

    ''' <summary>
    ''' DisplayText is 0, and the nine members run to ComponentInstance at 8. MultiSelectCheckboxes
    ''' (6) and MultiSelectPicklist (7) are adjacent but distinct strings, and a value must match
    ''' one of them exactly.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FlowScreenFieldType
        
        '''<remarks/>
        DisplayText
        
        '''<remarks/>
        InputField
        
        '''<remarks/>
        LargeTextArea
        
        '''<remarks/>
        PasswordField
        
        '''<remarks/>
        RadioButtons
        
        '''<remarks/>
        DropdownBox
        
        '''<remarks/>
        MultiSelectCheckboxes
        
        '''<remarks/>
        MultiSelectPicklist
        
        '''<remarks/>
        ComponentInstance
    End Enum

    ''' <summary>
    ''' [Shared] and [Public] escape VB keywords and serialize as "Shared" and "Public", at 0 and 1.
    ''' Hidden is 2 and PublicInternal is 3. PublicInternal is matched as a whole string, so it
    ''' never reads as Public, though a prefix test on the name would confuse them.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FolderAccessTypes
        
        '''<remarks/>
        [Shared]
        
        '''<remarks/>
        [Public]
        
        '''<remarks/>
        Hidden
        
        '''<remarks/>
        PublicInternal
    End Enum

    ''' <summary>
    ''' View is 0, EditAllContents 1 and Manage 2. An unset field therefore holds View, the first
    ''' level listed.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FolderShareAccessLevel
        
        '''<remarks/>
        View
        
        '''<remarks/>
        EditAllContents
        
        '''<remarks/>
        Manage
    End Enum

    ''' <summary>
    ''' The seventeen recipient kinds run from Group at 0 to ChannelProgramGroup at 16. Role,
    ''' RoleAndSubordinates and RoleAndSubordinatesInternal are 1, 2 and 3, and PortalRole and
    ''' PortalRoleAndSubordinates are 14 and 15. Each is a single whole-string value, not a
    ''' combination of a base kind and a modifier.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FolderSharedToType
        
        '''<remarks/>
        Group
        
        '''<remarks/>
        Role
        
        '''<remarks/>
        RoleAndSubordinates
        
        '''<remarks/>
        RoleAndSubordinatesInternal
        
        '''<remarks/>
        Manager
        
        '''<remarks/>
        ManagerAndSubordinatesInternal
        
        '''<remarks/>
        Organization
        
        '''<remarks/>
        Territory
        
        '''<remarks/>
        TerritoryAndSubordinates
        
        '''<remarks/>
        AllPrmUsers
        
        '''<remarks/>
        User
        
        '''<remarks/>
        PartnerUser
        
        '''<remarks/>
        AllCspUsers
        
        '''<remarks/>
        CustomerPortalUser
        
        '''<remarks/>
        PortalRole
        
        '''<remarks/>
        PortalRoleAndSubordinates
        
        '''<remarks/>
        ChannelProgramGroup
    End Enum

    ''' <summary>
    ''' Omitted is 0, then Pipeline 1, BestCase 2, Forecast 3 and Closed 4. Sorting by value follows
    ''' this declared order, not alphabetical order, where BestCase would come first.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ForecastCategories
        
        '''<remarks/>
        Omitted
        
        '''<remarks/>
        Pipeline
        
        '''<remarks/>
        BestCase
        
        '''<remarks/>
        Forecast
        
        '''<remarks/>
        Closed
    End Enum

    ''' <summary>
    ''' OpportunityCloseDate is 0 and therefore the default, followed by ProductDate at 1 and
    ''' ScheduleDate at 2.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ForecastingDateType
        
        '''<remarks/>
        OpportunityCloseDate
        
        '''<remarks/>
        ProductDate
        
        '''<remarks/>
        ScheduleDate
    End Enum

    ''' <summary>
    ''' Small is 0, Medium 1 and Large 2, so numeric comparisons such as value &lt; Large hold only
    ''' while this declared order is kept.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FormFactor
        
        '''<remarks/>
        Small
        
        '''<remarks/>
        Medium
        
        '''<remarks/>
        Large
    End Enum

    ''' <summary>
    ''' TopToBottom is 0 and the default. LeftToRight is 1.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum FormSectionTabOrder
        
        '''<remarks/>
        TopToBottom
        
        '''<remarks/>
        LeftToRight
    End Enum

    ''' <summary>
    ''' Neuter is 0, so an unset Gender holds Neuter. Masculine is 1, Feminine 2 and
    ''' AnimateMasculine 3, and the last is its own string rather than a variant of Masculine.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum Gender
        
        '''<remarks/>
        Neuter
        
        '''<remarks/>
        Masculine
        
        '''<remarks/>
        Feminine
        
        '''<remarks/>
        AnimateMasculine
    End Enum

    ''' <summary>
    ''' The twenty-four action kinds start with a lowercase letter, from apex at 0 to
    ''' scaleCacheAsyncRefresh at 23. The member flow here is "flow" on the wire, while
    ''' FlowProcessType uses "Flow". Because matching is case-sensitive, the two strings are not
    ''' interchangeable. activateSessionPermSet (16) follows deactivateSessionPermSet (15) in value
    ''' order.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum InvocableActionType
        
        '''<remarks/>
        apex
        
        '''<remarks/>
        chatterPost
        
        '''<remarks/>
        contentWorkspaceEnableFolders
        
        '''<remarks/>
        emailAlert
        
        '''<remarks/>
        emailSimple
        
        '''<remarks/>
        flow
        
        '''<remarks/>
        metricRefresh
        
        '''<remarks/>
        quickAction
        
        '''<remarks/>
        submit
        
        '''<remarks/>
        thanks
        
        '''<remarks/>
        thunderResponse
        
        '''<remarks/>
        createServiceReport
        
        '''<remarks/>
        deployOrchestration
        
        '''<remarks/>
        createResponseEventAction
        
        '''<remarks/>
        generateWorkOrders
        
        '''<remarks/>
        deactivateSessionPermSet
        
        '''<remarks/>
        activateSessionPermSet
        
        '''<remarks/>
        aggregateValue
        
        '''<remarks/>
        orchestrationTimer
        
        '''<remarks/>
        orchestrationDebugLog
        
        '''<remarks/>
        choosePricebook
        
        '''<remarks/>
        component
        
        '''<remarks/>
        liveMessageNotification
        
        '''<remarks/>
        scaleCacheAsyncRefresh
    End Enum

    ''' <summary>
    ''' Asc is 0, so an unset IterationOrder holds Asc. Desc is 1.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum IterationOrder
        
        '''<remarks/>
        Asc
        
        '''<remarks/>
        Desc
    End Enum

    ''' <summary>
    ''' Both names are lowercase, simple at 0 and standard at 1, and incoming "Simple" or "Standard"
    ''' fails to parse.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum KnowledgeCaseEditor
        
        '''<remarks/>
        simple
        
        '''<remarks/>
        standard
    End Enum

    ''' <summary>
    ''' User is 0 and Queue is 1, the same names and numbers as the first two members of
    ''' LookupValueType. That type also has RecordType at 2, which has no counterpart here.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum KnowledgeLanguageLookupValueType
        
        '''<remarks/>
        User
        
        '''<remarks/>
        Queue
    End Enum

    ''' <summary>
    ''' PublishAsNew is 0 and Publish is 1. Parsing compares whole strings, so "Publish" never
    ''' resolves to PublishAsNew or the reverse.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum KnowledgeWorkflowAction
        
        '''<remarks/>
        PublishAsNew
        
        '''<remarks/>
        Publish
    End Enum

    ''' <summary>
    ''' PersonalTagging is 0 and the default, and PublicTagging is 1.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LayoutHeader
        
        '''<remarks/>
        PersonalTagging
        
        '''<remarks/>
        PublicTagging
    End Enum

    ''' <summary>
    ''' TwoColumnsTopToBottom is 0 and the default, then TwoColumnsLeftToRight 1, OneColumn 2 and
    ''' CustomLinks 3.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LayoutSectionStyle
        
        '''<remarks/>
        TwoColumnsTopToBottom
        
        '''<remarks/>
        TwoColumnsLeftToRight
        
        '''<remarks/>
        OneColumn
        
        '''<remarks/>
        CustomLinks
    End Enum

    ''' <summary>
    ''' None is 0, so an unset horizontal alignment holds None, then Left 1, Center 2 and Right 3.
    ''' The vertical counterpart uses Middle rather than Center for its value 2.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LetterheadHorizontalAlignment
        
        '''<remarks/>
        None
        
        '''<remarks/>
        Left
        
        '''<remarks/>
        Center
        
        '''<remarks/>
        Right
    End Enum

    ''' <summary>
    ''' None is 0 here too, then Top 1, Middle 2 and Bottom 3. Horizontal and vertical values with
    ''' the same number are different types, not interchangeable names.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LetterheadVerticalAlignment
        
        '''<remarks/>
        None
        
        '''<remarks/>
        Top
        
        '''<remarks/>
        Middle
        
        '''<remarks/>
        Bottom
    End Enum

    ''' <summary>
    ''' The fourteen categories run from Communications at 0 to GeneralBusiness at 13. HighTech (12)
    ''' and GeneralBusiness (13) come after TravelTransportationHospitality (11), so sorting by
    ''' value does not give alphabetical order.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LightningBoltCategory
        
        '''<remarks/>
        Communications
        
        '''<remarks/>
        Education
        
        '''<remarks/>
        FinancialServices
        
        '''<remarks/>
        Government
        
        '''<remarks/>
        HealthcareLifeSciences
        
        '''<remarks/>
        Manufacturing
        
        '''<remarks/>
        Media
        
        '''<remarks/>
        Nonprofits
        
        '''<remarks/>
        ProfessionalServices
        
        '''<remarks/>
        RealEstate
        
        '''<remarks/>
        Retail
        
        '''<remarks/>
        TravelTransportationHospitality
        
        '''<remarks/>
        HighTech
        
        '''<remarks/>
        GeneralBusiness
    End Enum

    ''' <summary>
    ''' The nine positions run TopLeft 0, Top 1, TopRight 2, Left 3, Center 4, Right 5, BottomLeft
    ''' 6, Bottom 7, BottomRight 8. Only this type has Center. Shared names carry different numbers
    ''' than in the start-position type: Top is 1 here but 2 there, and Right is 5 here but 6 there.
    ''' Converting between the two must therefore go by name, not by value.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LiveChatButtonInviteEndPosition
        
        '''<remarks/>
        TopLeft
        
        '''<remarks/>
        Top
        
        '''<remarks/>
        TopRight
        
        '''<remarks/>
        Left
        
        '''<remarks/>
        Center
        
        '''<remarks/>
        Right
        
        '''<remarks/>
        BottomLeft
        
        '''<remarks/>
        Bottom
        
        '''<remarks/>
        BottomRight
    End Enum

    ''' <summary>
    ''' The sixteen positions run from TopLeft at 0 to TopLeftLeft at 15, with a compound name such
    ''' as TopLeftTop after each corner. There is no Center, so Center from the end-position type
    ''' has nothing to map to here.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LiveChatButtonInviteStartPosition
        
        '''<remarks/>
        TopLeft
        
        '''<remarks/>
        TopLeftTop
        
        '''<remarks/>
        Top
        
        '''<remarks/>
        TopRightTop
        
        '''<remarks/>
        TopRight
        
        '''<remarks/>
        TopRightRight
        
        '''<remarks/>
        Right
        
        '''<remarks/>
        BottomRightRight
        
        '''<remarks/>
        BottomRight
        
        '''<remarks/>
        BottomRightBottom
        
        '''<remarks/>
        Bottom
        
        '''<remarks/>
        BottomLeftBottom
        
        '''<remarks/>
        BottomLeft
        
        '''<remarks/>
        BottomLeftLeft
        
        '''<remarks/>
        Left
        
        '''<remarks/>
        TopLeftLeft
    End Enum

    ''' <summary>
    ''' Slide is 0 and the default, then Fade 1, Appear 2 and Custom 3. FileType's SLIDE is a
    ''' different type and a different, uppercase string.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LiveChatButtonPresentation
        
        '''<remarks/>
        Slide
        
        '''<remarks/>
        Fade
        
        '''<remarks/>
        Appear
        
        '''<remarks/>
        Custom
    End Enum

    ''' <summary>
    ''' Choice is 0, so an unset routing type holds Choice. LeastActive is 1 and MostAvailable is 2.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LiveChatButtonRoutingType
        
        '''<remarks/>
        Choice
        
        '''<remarks/>
        LeastActive
        
        '''<remarks/>
        MostAvailable
    End Enum

    ''' <summary>
    ''' Standard is 0 and the default, and Invite is 1.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LiveChatButtonType
        
        '''<remarks/>
        Standard
        
        '''<remarks/>
        Invite
    End Enum

    ''' <summary>
    ''' The values are positions, not minutes: FifteenMinutes is 0, ThirtyMinutes 1, SixtyMinutes 2
    ''' and Forever 3. Turning one into a time span needs a per-member mapping, and Forever has no
    ''' finite length.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LockoutInterval
        
        '''<remarks/>
        FifteenMinutes
        
        '''<remarks/>
        ThirtyMinutes
        
        '''<remarks/>
        SixtyMinutes
        
        '''<remarks/>
        Forever
    End Enum

    ''' <summary>
    ''' The eleven categories run from Db at 0 to All at 10. The type has no Flags attribute and its
    ''' values are sequential, so All is a plain value, not a union of the others. Apex_code and
    ''' Apex_profiling are sent with their underscores and lowercase second words exactly.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LogCategory
        
        '''<remarks/>
        Db
        
        '''<remarks/>
        Workflow
        
        '''<remarks/>
        Validation
        
        '''<remarks/>
        Callout
        
        '''<remarks/>
        Apex_code
        
        '''<remarks/>
        Apex_profiling
        
        '''<remarks/>
        Visualforce
        
        '''<remarks/>
        System
        
        '''<remarks/>
        Wave
        
        '''<remarks/>
        Nba
        
        '''<remarks/>
        All
    End Enum

    ''' <summary>
    ''' None is 0, and the levels then rise from Finest at 1 to [Error] at 7, with Debug at 4.
    ''' Comparisons by value depend on this order. [Error] escapes a VB keyword and serializes as
    ''' "Error".
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LogCategoryLevel
        
        '''<remarks/>
        None
        
        '''<remarks/>
        Finest
        
        '''<remarks/>
        Finer
        
        '''<remarks/>
        Fine
        
        '''<remarks/>
        Debug
        
        '''<remarks/>
        Info
        
        '''<remarks/>
        Warn
        
        '''<remarks/>
        [Error]
    End Enum

    ''' <summary>
    ''' None is 0, then Debugonly 1, Db 2, Profiling 3, Callout 4 and Detail 5. Db and Callout also
    ''' appear in LogCategory with other numbers, Db 0 and Callout 3 there. Mapping between the two
    ''' types must therefore be done by name. Debugonly has a lowercase "only".
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LogType
        
        '''<remarks/>
        None
        
        '''<remarks/>
        Debugonly
        
        '''<remarks/>
        Db
        
        '''<remarks/>
        Profiling
        
        '''<remarks/>
        Callout
        
        '''<remarks/>
        Detail
    End Enum

    ''' <summary>
    ''' User is 0, Queue 1 and RecordType 2. The first two line up with
    ''' KnowledgeLanguageLookupValueType, while lowercase "user" and "queue" in NextOwnerType are
    ''' different strings.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum LookupValueType
        
        '''<remarks/>
        User
        
        '''<remarks/>
        Queue
        
        '''<remarks/>
        RecordType
    End Enum

    ''' <summary>
    ''' Every name is lowercase, from released at 0 to unmanaged at 5, with deleted at 1, deprecated
    ''' 2, installed 3 and beta 4. An unset field holds released.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ManageableState
        
        '''<remarks/>
        released
        
        '''<remarks/>
        deleted
        
        '''<remarks/>
        deprecated
        
        '''<remarks/>
        installed
        
        '''<remarks/>
        beta
        
        '''<remarks/>
        unmanaged
    End Enum

    ''' <summary>
    ''' Autofill is 0, so an unset mapping operation holds Autofill. Overwrite is 1.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum MappingOperation
        
        '''<remarks/>
        Autofill
        
        '''<remarks/>
        Overwrite
    End Enum

    ''' <summary>
    ''' The nine methods run from Exact at 0 to Title at 8. There is no Flags attribute and the
    ''' values are sequential, so a field holds exactly one method; OR-ing FirstName (1) and
    ''' LastName (2) gives 3, which is CompanyName.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum MatchingMethod
        
        '''<remarks/>
        Exact
        
        '''<remarks/>
        FirstName
        
        '''<remarks/>
        LastName
        
        '''<remarks/>
        CompanyName
        
        '''<remarks/>
        Phone
        
        '''<remarks/>
        City
        
        '''<remarks/>
        Street
        
        '''<remarks/>
        Zip
        
        '''<remarks/>
        Title
    End Enum

    ''' <summary>
    ''' Inactive is 0, then DeactivationFailed 1, Activating 2, Deactivating 3, Active 4 and
    ''' ActivationFailed 5. The values are not grouped by active versus inactive, so a range test on
    ''' them does not separate the two. Active and Inactive are matched as whole strings.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum MatchingRuleStatus
        
        '''<remarks/>
        Inactive
        
        '''<remarks/>
        DeactivationFailed
        
        '''<remarks/>
        Activating
        
        '''<remarks/>
        Deactivating
        
        '''<remarks/>
        Active
        
        '''<remarks/>
        ActivationFailed
    End Enum

    ''' <summary>
    ''' The values are positions, not counts: ThreeAttempts is 0, FiveAttempts 1, TenAttempts 2 and
    ''' NoLimit 3. A numeric attempt limit needs a per-member mapping, and NoLimit has none.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum MaxLoginAttempts
        
        '''<remarks/>
        ThreeAttempts
        
        '''<remarks/>
        FiveAttempts
        
        '''<remarks/>
        TenAttempts
        
        '''<remarks/>
        NoLimit
    End Enum

    ''' <summary>
    ''' Minutes is 0, Hours 1 and Days 2. The values do not scale, so converting a quantity between
    ''' units needs explicit factors, not the enum numbers.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum MilestoneTimeUnits
        
        '''<remarks/>
        Minutes
        
        '''<remarks/>
        Hours
        
        '''<remarks/>
        Days
    End Enum

    ''' <summary>
    ''' none is lowercase here and sits at 0, followed by recursIndependently at 1 and recursChained
    ''' at 2. Incoming "None", as used by the letterhead and log enums, fails to parse for this
    ''' type.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum MilestoneTypeRecurrenceType
        
        '''<remarks/>
        none
        
        '''<remarks/>
        recursIndependently
        
        '''<remarks/>
        recursChained
    End Enum

    ''' <summary>
    ''' Pattern is 0 and the default, and Value is 1.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum MlSlotClassExtractionType
        
        '''<remarks/>
        Pattern
        
        '''<remarks/>
        Value
    End Enum

    ''' <summary>
    ''' Block is 0, then FreezeAndNotify 1, Review 2, Replace 3 and Flag 4. An unset action
    ''' therefore holds Block.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ModerationRuleAction
        
        '''<remarks/>
        Block
        
        '''<remarks/>
        FreezeAndNotify
        
        '''<remarks/>
        Review
        
        '''<remarks/>
        Replace
        
        '''<remarks/>
        Flag
    End Enum

    ''' <summary>
    ''' Content is 0 and the default, and Rate is 1.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ModerationRuleType
        
        '''<remarks/>
        Content
        
        '''<remarks/>
        Rate
    End Enum

    ''' <summary>
    ''' The name is plural, but there is no Flags attribute and the values run 0 through 4. OR-ing
    ''' Login (1) and Entity (2) yields 3, which is DataExport, not a pair of events, so each field
    ''' holds one event.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum MonitoredEvents
        
        '''<remarks/>
        AuditTrail
        
        '''<remarks/>
        Login
        
        '''<remarks/>
        Entity
        
        '''<remarks/>
        DataExport
        
        '''<remarks/>
        AccessResource
    End Enum

    ''' <summary>
    ''' Standard is 0 and the default, and Console is 1.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum NavType
        
        '''<remarks/>
        Standard
        
        '''<remarks/>
        Console
    End Enum

    ''' <summary>
    ''' Designer is 0, VisualForce 1 and Standard 2. VisualForce has a capital F here, while
    ''' LogCategory spells Visualforce and PageComponentType spells visualforcePage. Each type
    ''' accepts only its own spelling.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum NetworkPageOverrideSetting
        
        '''<remarks/>
        Designer
        
        '''<remarks/>
        VisualForce
        
        '''<remarks/>
        Standard
    End Enum

    ''' <summary>
    ''' UnderConstruction is 0, so an unset status holds it. Live is 1 and DownForMaintenance is 2.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum NetworkStatus
        
        '''<remarks/>
        UnderConstruction
        
        '''<remarks/>
        Live
        
        '''<remarks/>
        DownForMaintenance
    End Enum

    ''' <summary>
    ''' Internal is 0 and the default, then Customer 1 and Partner 2.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum NetworkUserType
        
        '''<remarks/>
        Internal
        
        '''<remarks/>
        Customer
        
        '''<remarks/>
        Partner
    End Enum

    ''' <summary>
    ''' All names are lowercase-first, from adhoc at 0 to queue at 4, with user at 1,
    ''' userHierarchyField 2 and relatedUserField 3. "user" and "queue" differ in case from
    ''' LookupValueType's User and Queue, and neither type parses the other's spelling.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum NextOwnerType
        
        '''<remarks/>
        adhoc
        
        '''<remarks/>
        user
        
        '''<remarks/>
        userHierarchyField
        
        '''<remarks/>
        relatedUserField
        
        '''<remarks/>
        queue
    End Enum

    ''' <summary>
    ''' [with] escapes a VB keyword and serializes as "with" at 0, and without is 1. An unset
    ''' operator therefore holds with.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum ObjectFilterOperator
        
        '''<remarks/>
        [with]
        
        '''<remarks/>
        without
    End Enum

    ''' <summary>
    ''' links is 0, htmlArea 1, imageOrNote 2 and visualforcePage 3, each with a lowercase first
    ''' letter that must match exactly when read.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum PageComponentType
        
        '''<remarks/>
        links
        
        '''<remarks/>
        htmlArea
        
        '''<remarks/>
        imageOrNote
        
        '''<remarks/>
        visualforcePage
    End Enum

    ''' <summary>
    ''' narrow is 0, so an unset width holds narrow, and wide is 1. Both are lowercase on the wire.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Enum PageComponentWidth
        
        '''<remarks/>
        narrow
        
        '''<remarks/>
        wide
    End Enum
End Namespace
