Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum CaseType

        '''<remarks/>
        Nominative

        '''<remarks/>
        Accusative

        '''<remarks/>
        Genitive

        '''<remarks/>
        Dative

        '''<remarks/>
        Inessive

        '''<remarks/>
        Elative

        '''<remarks/>
        Illative

        '''<remarks/>
        Adessive

        '''<remarks/>
        Ablative

        '''<remarks/>
        Allative

        '''<remarks/>
        Essive

        '''<remarks/>
        Translative

        '''<remarks/>
        Partitive

        '''<remarks/>
        Objective

        '''<remarks/>
        Subjective

        '''<remarks/>
        Instrumental

        '''<remarks/>
        Prepositional

        '''<remarks/>
        Locative

        '''<remarks/>
        Vocative

        '''<remarks/>
        Sublative

        '''<remarks/>
        Superessive

        '''<remarks/>
        Delative

        '''<remarks/>
        Causalfinal

        '''<remarks/>
        Essiveformal

        '''<remarks/>
        Termanative

        '''<remarks/>
        Distributive

        '''<remarks/>
        Ergative

        '''<remarks/>
        Adverbial

        '''<remarks/>
        Abessive

        '''<remarks/>
        Comitative
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum CategoryGroupVisibility

        '''<remarks/>
        ALL

        '''<remarks/>
        NONE

        '''<remarks/>
        CUSTOM
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum Channel

        '''<remarks/>
        AllChannels

        '''<remarks/>
        App

        '''<remarks/>
        Pkb

        '''<remarks/>
        Csp

        '''<remarks/>
        Prm
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum ChartAxis

        '''<remarks/>
        x

        '''<remarks/>
        y

        '''<remarks/>
        y2

        '''<remarks/>
        r
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum ChartBackgroundDirection

        '''<remarks/>
        TopToBottom

        '''<remarks/>
        LeftToRight

        '''<remarks/>
        Diagonal
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum ChartColorPalettes

        '''<remarks/>
        [Default]

        '''<remarks/>
        gray

        '''<remarks/>
        colorSafe

        '''<remarks/>
        unity

        '''<remarks/>
        justice

        '''<remarks/>
        nightfall

        '''<remarks/>
        sunrise

        '''<remarks/>
        bluegrass

        '''<remarks/>
        tropic

        '''<remarks/>
        heat

        '''<remarks/>
        dusk

        '''<remarks/>
        pond

        '''<remarks/>
        watermelon

        '''<remarks/>
        fire

        '''<remarks/>
        water

        '''<remarks/>
        earth

        '''<remarks/>
        accessible
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum ChartLegendPosition

        '''<remarks/>
        Right

        '''<remarks/>
        Bottom

        '''<remarks/>
        OnChart
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum ChartPosition

        '''<remarks/>
        CHART_TOP

        '''<remarks/>
        CHART_BOTTOM
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum ChartRangeType

        '''<remarks/>
        Auto

        '''<remarks/>
        Manual
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum ChartTheme

        '''<remarks/>
        light

        '''<remarks/>
        dark
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum ChartType

        '''<remarks/>
        None

        '''<remarks/>
        Scatter

        '''<remarks/>
        ScatterGrouped

        '''<remarks/>
        Bubble

        '''<remarks/>
        BubbleGrouped

        '''<remarks/>
        HorizontalBar

        '''<remarks/>
        HorizontalBarGrouped

        '''<remarks/>
        HorizontalBarStacked

        '''<remarks/>
        HorizontalBarStackedTo100

        '''<remarks/>
        VerticalColumn

        '''<remarks/>
        VerticalColumnGrouped

        '''<remarks/>
        VerticalColumnStacked

        '''<remarks/>
        VerticalColumnStackedTo100

        '''<remarks/>
        Line

        '''<remarks/>
        LineGrouped

        '''<remarks/>
        LineCumulative

        '''<remarks/>
        LineCumulativeGrouped

        '''<remarks/>
        Pie

        '''<remarks/>
        Donut

        '''<remarks/>
        Funnel

        '''<remarks/>
        VerticalColumnLine

        '''<remarks/>
        VerticalColumnGroupedLine

        '''<remarks/>
        VerticalColumnStackedLine

        '''<remarks/>
        Plugin
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum ChartUnits

        '''<remarks/>
        Auto

        '''<remarks/>
        [Integer]

        '''<remarks/>
        Hundreds

        '''<remarks/>
        Thousands

        '''<remarks/>
        Millions

        '''<remarks/>
        Billions

        '''<remarks/>
        Trillions
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum ChatterExtensionType

        '''<remarks/>
        Lightning
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum CleanRuleStatus

        '''<remarks/>
        Inactive

        '''<remarks/>
        Active
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum CommunityBaseTemplate

        '''<remarks/>
        c
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum CommunityTemplateBundleInfoType

        '''<remarks/>
        Highlight

        '''<remarks/>
        PreviewImage
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum CommunityTemplateCategory

        '''<remarks/>
        IT

        '''<remarks/>
        Marketing

        '''<remarks/>
        Sales

        '''<remarks/>
        Service
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum CommunityThemeLayoutType

        '''<remarks/>
        Login

        '''<remarks/>
        Home

        '''<remarks/>
        Inner
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum Complexity

        '''<remarks/>
        NoRestriction

        '''<remarks/>
        AlphaNumeric

        '''<remarks/>
        SpecialCharacters

        '''<remarks/>
        UpperLowerCaseNumeric

        '''<remarks/>
        UpperLowerCaseNumericSpecialCharacters
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum ComponentInstancePropertyTypeEnum

        '''<remarks/>
        decorator
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum ConnectedAppOauthAccessScope

        '''<remarks/>
        Basic

        '''<remarks/>
        Api

        '''<remarks/>
        Web

        '''<remarks/>
        Full

        '''<remarks/>
        Chatter

        '''<remarks/>
        CustomApplications

        '''<remarks/>
        RefreshToken

        '''<remarks/>
        OpenID

        '''<remarks/>
        Profile

        '''<remarks/>
        Email

        '''<remarks/>
        Address

        '''<remarks/>
        Phone

        '''<remarks/>
        OfflineAccess

        '''<remarks/>
        CustomPermissions

        '''<remarks/>
        Wave

        '''<remarks/>
        Eclair
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum ContentAssetAccess

        '''<remarks/>
        VIEWER

        '''<remarks/>
        COLLABORATOR

        '''<remarks/>
        INFERRED
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum ContentAssetFormat

        '''<remarks/>
        Original

        '''<remarks/>
        ZippedVersions
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum CurrencyIsoCode

        '''<remarks/>
        ADP

        '''<remarks/>
        AED

        '''<remarks/>
        AFA

        '''<remarks/>
        AFN

        '''<remarks/>
        ALL

        '''<remarks/>
        AMD

        '''<remarks/>
        ANG

        '''<remarks/>
        AOA

        '''<remarks/>
        ARS

        '''<remarks/>
        ATS

        '''<remarks/>
        AUD

        '''<remarks/>
        AWG

        '''<remarks/>
        AZM

        '''<remarks/>
        AZN

        '''<remarks/>
        BAM

        '''<remarks/>
        BBD

        '''<remarks/>
        BDT

        '''<remarks/>
        BEF

        '''<remarks/>
        BGL

        '''<remarks/>
        BGN

        '''<remarks/>
        BHD

        '''<remarks/>
        BIF

        '''<remarks/>
        BMD

        '''<remarks/>
        BND

        '''<remarks/>
        BOB

        '''<remarks/>
        BOV

        '''<remarks/>
        BRB

        '''<remarks/>
        BRL

        '''<remarks/>
        BSD

        '''<remarks/>
        BTN

        '''<remarks/>
        BWP

        '''<remarks/>
        BYB

        '''<remarks/>
        BYN

        '''<remarks/>
        BYR

        '''<remarks/>
        BZD

        '''<remarks/>
        CAD

        '''<remarks/>
        CDF

        '''<remarks/>
        CHF

        '''<remarks/>
        CLF

        '''<remarks/>
        CLP

        '''<remarks/>
        CNY

        '''<remarks/>
        COP

        '''<remarks/>
        CRC

        '''<remarks/>
        CSD

        '''<remarks/>
        CUC

        '''<remarks/>
        CUP

        '''<remarks/>
        CVE

        '''<remarks/>
        CYP

        '''<remarks/>
        CZK

        '''<remarks/>
        DEM

        '''<remarks/>
        DJF

        '''<remarks/>
        DKK

        '''<remarks/>
        DOP

        '''<remarks/>
        DZD

        '''<remarks/>
        ECS

        '''<remarks/>
        EEK

        '''<remarks/>
        EGP

        '''<remarks/>
        ERN

        '''<remarks/>
        ESP

        '''<remarks/>
        ETB

        '''<remarks/>
        EUR

        '''<remarks/>
        FIM

        '''<remarks/>
        FJD

        '''<remarks/>
        FKP

        '''<remarks/>
        FRF

        '''<remarks/>
        GBP

        '''<remarks/>
        GEL

        '''<remarks/>
        GHC

        '''<remarks/>
        GHS

        '''<remarks/>
        GIP

        '''<remarks/>
        GMD

        '''<remarks/>
        GNF

        '''<remarks/>
        GRD

        '''<remarks/>
        GTQ

        '''<remarks/>
        GWP

        '''<remarks/>
        GYD

        '''<remarks/>
        HKD

        '''<remarks/>
        HNL

        '''<remarks/>
        HRD

        '''<remarks/>
        HRK

        '''<remarks/>
        HTG

        '''<remarks/>
        HUF

        '''<remarks/>
        IDR

        '''<remarks/>
        IEP

        '''<remarks/>
        ILS

        '''<remarks/>
        INR

        '''<remarks/>
        IQD

        '''<remarks/>
        IRR

        '''<remarks/>
        ISK

        '''<remarks/>
        ITL

        '''<remarks/>
        JMD

        '''<remarks/>
        JOD

        '''<remarks/>
        JPY

        '''<remarks/>
        KES

        '''<remarks/>
        KGS

        '''<remarks/>
        KHR

        '''<remarks/>
        KMF

        '''<remarks/>
        KPW

        '''<remarks/>
        KRW

        '''<remarks/>
        KWD

        '''<remarks/>
        KYD

        '''<remarks/>
        KZT

        '''<remarks/>
        LAK

        '''<remarks/>
        LBP

        '''<remarks/>
        LKR

        '''<remarks/>
        LRD

        '''<remarks/>
        LSL

        '''<remarks/>
        LTL

        '''<remarks/>
        LUF

        '''<remarks/>
        LVL

        '''<remarks/>
        LYD

        '''<remarks/>
        MAD

        '''<remarks/>
        MDL

        '''<remarks/>
        MGA

        '''<remarks/>
        MGF

        '''<remarks/>
        MKD

        '''<remarks/>
        MMK

        '''<remarks/>
        MNT

        '''<remarks/>
        MOP

        '''<remarks/>
        MRO

        '''<remarks/>
        MRU

        '''<remarks/>
        MTL

        '''<remarks/>
        MUR

        '''<remarks/>
        MVR

        '''<remarks/>
        MWK

        '''<remarks/>
        MXN

        '''<remarks/>
        MXV

        '''<remarks/>
        MYR

        '''<remarks/>
        MZM

        '''<remarks/>
        MZN

        '''<remarks/>
        NAD

        '''<remarks/>
        NGN

        '''<remarks/>
        NIO

        '''<remarks/>
        NLG

        '''<remarks/>
        NOK

        '''<remarks/>
        NPR

        '''<remarks/>
        NZD

        '''<remarks/>
        OMR

        '''<remarks/>
        PAB

        '''<remarks/>
        PEN

        '''<remarks/>
        PGK

        '''<remarks/>
        PHP

        '''<remarks/>
        PKR

        '''<remarks/>
        PLN

        '''<remarks/>
        PTE

        '''<remarks/>
        PYG

        '''<remarks/>
        QAR

        '''<remarks/>
        RMB

        '''<remarks/>
        ROL

        '''<remarks/>
        RON

        '''<remarks/>
        RSD

        '''<remarks/>
        RUB

        '''<remarks/>
        RUR

        '''<remarks/>
        RWF

        '''<remarks/>
        SAR

        '''<remarks/>
        SBD

        '''<remarks/>
        SCR

        '''<remarks/>
        SDD

        '''<remarks/>
        SDG

        '''<remarks/>
        SEK

        '''<remarks/>
        SGD

        '''<remarks/>
        SHP

        '''<remarks/>
        SIT

        '''<remarks/>
        SKK

        '''<remarks/>
        SLL

        '''<remarks/>
        SOS

        '''<remarks/>
        SRD

        '''<remarks/>
        SRG

        '''<remarks/>
        SSP

        '''<remarks/>
        STD

        '''<remarks/>
        STN

        '''<remarks/>
        SUR

        '''<remarks/>
        SVC

        '''<remarks/>
        SYP

        '''<remarks/>
        SZL

        '''<remarks/>
        THB

        '''<remarks/>
        TJR

        '''<remarks/>
        TJS

        '''<remarks/>
        TMM

        '''<remarks/>
        TMT

        '''<remarks/>
        TND

        '''<remarks/>
        TOP

        '''<remarks/>
        TPE

        '''<remarks/>
        TRL

        '''<remarks/>
        [TRY]

        '''<remarks/>
        TTD

        '''<remarks/>
        TWD

        '''<remarks/>
        TZS

        '''<remarks/>
        UAH

        '''<remarks/>
        UGX

        '''<remarks/>
        USD

        '''<remarks/>
        UYU

        '''<remarks/>
        UZS

        '''<remarks/>
        VEB

        '''<remarks/>
        VEF

        '''<remarks/>
        VES

        '''<remarks/>
        VND

        '''<remarks/>
        VUV

        '''<remarks/>
        WST

        '''<remarks/>
        XAF

        '''<remarks/>
        XCD

        '''<remarks/>
        XOF

        '''<remarks/>
        XPF

        '''<remarks/>
        YER

        '''<remarks/>
        YUM

        '''<remarks/>
        ZAR

        '''<remarks/>
        ZMK

        '''<remarks/>
        ZMW

        '''<remarks/>
        ZWD

        '''<remarks/>
        ZWL
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum CustomSettingsType

        '''<remarks/>
        List

        '''<remarks/>
        Hierarchy
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DashboardComponentFilter

        '''<remarks/>
        RowLabelAscending

        '''<remarks/>
        RowLabelDescending

        '''<remarks/>
        RowValueAscending

        '''<remarks/>
        RowValueDescending
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DashboardComponentSize

        '''<remarks/>
        Narrow

        '''<remarks/>
        Medium

        '''<remarks/>
        Wide
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DashboardComponentType

        '''<remarks/>
        Bar

        '''<remarks/>
        BarGrouped

        '''<remarks/>
        BarStacked

        '''<remarks/>
        BarStacked100

        '''<remarks/>
        Column

        '''<remarks/>
        ColumnGrouped

        '''<remarks/>
        ColumnStacked

        '''<remarks/>
        ColumnStacked100

        '''<remarks/>
        Line

        '''<remarks/>
        LineGrouped

        '''<remarks/>
        Pie

        '''<remarks/>
        Table

        '''<remarks/>
        Metric

        '''<remarks/>
        Gauge

        '''<remarks/>
        LineCumulative

        '''<remarks/>
        LineGroupedCumulative

        '''<remarks/>
        Scontrol

        '''<remarks/>
        VisualforcePage

        '''<remarks/>
        Donut

        '''<remarks/>
        Funnel

        '''<remarks/>
        ColumnLine

        '''<remarks/>
        ColumnLineGrouped

        '''<remarks/>
        ColumnLineStacked

        '''<remarks/>
        ColumnLineStacked100

        '''<remarks/>
        Scatter

        '''<remarks/>
        ScatterGrouped

        '''<remarks/>
        FlexTable
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DashboardFilterOperation

        '''<remarks/>
        equals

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
        between
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DashboardType

        '''<remarks/>
        SpecifiedUser

        '''<remarks/>
        LoggedInUser

        '''<remarks/>
        MyTeamUser
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DataCategoryFilterOperation

        '''<remarks/>
        above

        '''<remarks/>
        below

        '''<remarks/>
        at

        '''<remarks/>
        aboveOrBelow
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DataPipelineType

        '''<remarks/>
        Pig
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DeleteConstraint

        '''<remarks/>
        Cascade

        '''<remarks/>
        Restrict

        '''<remarks/>
        SetNull
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DeployProblemType

        '''<remarks/>
        Warning

        '''<remarks/>
        [Error]
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DeployStatus

        '''<remarks/>
        Pending

        '''<remarks/>
        InProgress

        '''<remarks/>
        Succeeded

        '''<remarks/>
        SucceededPartial

        '''<remarks/>
        Failed

        '''<remarks/>
        Canceling

        '''<remarks/>
        Canceled
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DeploymentStatus

        '''<remarks/>
        InDevelopment

        '''<remarks/>
        Deployed
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DevicePlatformType

        '''<remarks/>
        ios

        '''<remarks/>
        android
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DeviceType

        '''<remarks/>
        phone

        '''<remarks/>
        tablet

        '''<remarks/>
        minitablet
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DisplayCurrency

        '''<remarks/>
        CORPORATE

        '''<remarks/>
        PERSONAL
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DupeActionType

        '''<remarks/>
        Allow

        '''<remarks/>
        Block
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum DupeSecurityOptionType

        '''<remarks/>
        EnforceSharingRules

        '''<remarks/>
        BypassSharingRules
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EmailServicesAttOptions

        '''<remarks/>
        None

        '''<remarks/>
        TextOnly

        '''<remarks/>
        BinaryOnly

        '''<remarks/>
        All

        '''<remarks/>
        NoContent
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EmailServicesErrorAction

        '''<remarks/>
        UseSystemDefault

        '''<remarks/>
        Bounce

        '''<remarks/>
        Discard

        '''<remarks/>
        Requeue
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EmailTemplateStyle

        '''<remarks/>
        none

        '''<remarks/>
        freeForm

        '''<remarks/>
        formalLetter

        '''<remarks/>
        promotionRight

        '''<remarks/>
        promotionLeft

        '''<remarks/>
        newsletter

        '''<remarks/>
        products
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EmailTemplateType

        '''<remarks/>
        text

        '''<remarks/>
        html

        '''<remarks/>
        custom

        '''<remarks/>
        visualforce
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EmailTemplateUiType

        '''<remarks/>
        Aloha

        '''<remarks/>
        SFX

        '''<remarks/>
        SFX_Sample
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EmailToCaseOnFailureActionType

        '''<remarks/>
        Bounce

        '''<remarks/>
        Discard

        '''<remarks/>
        Requeue
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EmailToCaseRoutingAddressType

        '''<remarks/>
        EmailToCase

        '''<remarks/>
        Outlook
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EmbeddedServiceAuthMethod

        '''<remarks/>
        CommunitiesLogin

        '''<remarks/>
        CustomLogin
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EmbeddedServiceFontSize

        '''<remarks/>
        Small

        '''<remarks/>
        Medium

        '''<remarks/>
        Large
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EmbeddedServiceQuickActionType

        '''<remarks/>
        Prechat

        '''<remarks/>
        OfflineCase
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EmbeddedServiceScenario

        '''<remarks/>
        Sales

        '''<remarks/>
        Service

        '''<remarks/>
        Basic
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum Encoding

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("UTF-8")>
        UTF8

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("ISO-8859-1")>
        ISO88591

        '''<remarks/>
        Shift_JIS

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("ISO-2022-JP")>
        ISO2022JP

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("EUC-JP")>
        EUCJP

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("ks_c_5601-1987")>
        ks_c_56011987

        '''<remarks/>
        Big5

        '''<remarks/>
        GB2312

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Big5-HKSCS")>
        Big5HKSCS

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("x-SJIS_0213")>
        xSJIS_0213
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EncryptedFieldMaskChar

        '''<remarks/>
        asterisk

        '''<remarks/>
        X
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EncryptedFieldMaskType

        '''<remarks/>
        all

        '''<remarks/>
        creditCard

        '''<remarks/>
        ssn

        '''<remarks/>
        lastFour

        '''<remarks/>
        sin

        '''<remarks/>
        nino
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EscalationStartTimeType

        '''<remarks/>
        CaseCreation

        '''<remarks/>
        CaseLastModified
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum EventDeliveryType

        '''<remarks/>
        StartFlow

        '''<remarks/>
        ResumeFlow
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>
    Public Enum Expiration

        '''<remarks/>
        ThirtyDays

        '''<remarks/>
        SixtyDays

        '''<remarks/>
        NinetyDays

        '''<remarks/>
        SixMonths

        '''<remarks/>
        OneYear

        '''<remarks/>
        Never
    End Enum

End Namespace
