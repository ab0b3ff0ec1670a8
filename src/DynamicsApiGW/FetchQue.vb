''' <summary>
''' Enumerations that XmlSerializer binds to the text of query-describing XML: output format,
''' mapping, build, condition operator, filter joiner, boolean forms, date grouping and aggregate
''' kinds. Each XmlEnumAttribute pairs a member with XML text that a VB identifier cannot spell,
''' such as text with a hyphen or a leading digit. A member without one is written and read under
''' its own name, and square brackets only escape VB keywords. Text that matches no member makes
''' deserialization fail, so every spelling a document may carry needs its own member. Members take
''' numeric values from 0 in declaration order, so an unset field of any of these types holds the
''' first member. This first enum maps output-format spellings such as xml-platform.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Enum FetchTypeOutputformat
    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("xml-ado")> _
    [xmlado]
    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("xml-auto")> _
    [xmlauto]


    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("xml-elements")> _
    [xmlelements]


    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("xml-raw")> _
    [xmlraw]


    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("xml-platform")> _
    [xmlplatform]

End Enum

''' <summary>
''' Two mapping values, written as internal and logical; internal is the zero member, so an unset
''' field of this type reads as internal.
''' </summary>
<System.Serializable(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Enum FetchTypeMapping
    ''' <remarks/>
    [internal]

    ''' <remarks/>
    [logical]


End Enum

''' <summary>
''' Only these two build strings bind; any other build text in a document fails to deserialize
''' because no member maps it. The Item prefix is there because an identifier cannot begin with a
''' digit.
''' </summary>
<System.Serializable(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0")> _
Public Enum build

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1.504021")> _
    Item1504021

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1.003017")> _
    Item1003017

End Enum

''' <summary>
''' Condition operators keyed by their XML spelling: plain lowercase names bind as written, and
''' hyphenated ones bind through XmlEnumAttribute. neq and ne are separate members, so code that
''' branches on inequality must test both. eq is the zero member, and the filter classes pair this
''' type with an operatorSpecified flag so that an omitted attribute can be told apart from eq. The
''' bracketed like, in, null and on are escaped keywords and still serialize without brackets.
''' </summary>
<System.Serializable(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0")> _
Public Enum [operator]
    ''' <remarks/>
    eq

    ''' <remarks/>
    neq

    ''' <remarks/>
    ne

    ''' <remarks/>
    gt

    ''' <remarks/>
    ge

    ''' <remarks/>
    le

    ''' <remarks/>
    lt

    ''' <remarks/>
    [like]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("not-like")> _
    [notlike]

    ''' <remarks/>
    [in]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("not-in")> _
    [notin]

    ''' <remarks/>
    between

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("not-between")> _
    [notbetween]

    ''' <remarks/>
    [null]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("not-null")> _
    [notnull]

    ''' <remarks/>
    yesterday

    ''' <remarks/>
    today

    ''' <remarks/>
    tomorrow

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("last-seven-days")> _
    [lastsevendays]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("next-seven-days")> _
    [nextsevendays]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("last-week")> _
    [lastweek]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("this-week")> _
    [thisweek]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("next-week")> _
    [nextweek]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("last-month")> _
    [lastmonth]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("this-month")> _
    [thismonth]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("next-month")> _
    [nextmonth]

    ''' <remarks/>
    [on]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("on-or-before")> _
    [onorbefore]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("on-or-after")> _
    [onorafter]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("last-year")> _
    [lastyear]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("this-year")> _
    [thisyear]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("next-year")> _
    [nextyear]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("last-x-hours")> _
    [lastxhours]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("next-x-hours")> _
    [nextxhours]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("last-x-days")> _
    [lastxdays]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("next-x-days")> _
    [nextxdays]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("last-x-weeks")> _
    [lastxweeks]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("next-x-weeks")> _
    [nextxweeks]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("last-x-months")> _
    [lastxmonths]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("next-x-months")> _
    [nextxmonths]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("olderthan-x-months")> _
    [olderthanxmonths]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("olderthan-x-years")> _
    [olderthanxyears]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("olderthan-x-weeks")> _
    [olderthanxweeks]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("olderthan-x-days")> _
    [olderthanxdays]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("olderthan-x-hours")> _
    [olderthanxhours]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("olderthan-x-minutes")> _
    [olderthanxminutes]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("last-x-years")> _
    [lastxyears]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("next-x-years")> _
    [nextxyears]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("eq-userid")> _
    [equserid]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("ne-userid")> _
    [neuserid]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("eq-userteams")> _
    [equserteams]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("eq-useroruserteams")> _
    [equseroruserteams]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("eq-useroruserhierarchy")> _
    [equseroruserhierarchy]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("eq-useroruserhierarchyandteams")> _
    [equseroruserhierarchyandteams]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("eq-businessid")> _
    [eqbusinessid]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("ne-businessid")> _
    [nebusinessid]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("eq-userlanguage")> _
    [equserlanguage]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("this-fiscal-year")> _
    [thisfiscalyear]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("this-fiscal-period")> _
    [thisfiscalperiod]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("next-fiscal-year")> _
    [nextfiscalyear]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("next-fiscal-period")> _
    [nextfiscalperiod]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("last-fiscal-year")> _
    [lastfiscalyear]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("last-fiscal-period")> _
    [lastfiscalperiod]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("last-x-fiscal-years")> _
    [lastxfiscalyears]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("last-x-fiscal-periods")> _
    [lastxfiscalperiods]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("next-x-fiscal-years")> _
    [nextxfiscalyears]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("next-x-fiscal-periods")> _
    [nextxfiscalperiods]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("in-fiscal-year")> _
    [infiscalyear]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("in-fiscal-period")> _
    [infiscalperiod]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("in-fiscal-period-and-year")> _
    [infiscalperiodandyear]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("in-or-before-fiscal-period-and-year")> _
    [inorbeforefiscalperiodandyear]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("in-or-after-fiscal-period-and-year")> _
    [inorafterfiscalperiodandyear]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("begins-with")> _
    [beginswith]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("not-begin-with")> _
    [notbeginwith]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("ends-with")> _
    [endswith]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("not-end-with")> _
    [notendwith]

    ''' <remarks/>
    under

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("eq-or-under")> _
    [eqorunder]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("not-under")> _
    [notunder]

    ''' <remarks/>
    above

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("eq-or-above")> _
    [eqorabove]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("contain-values")> _
    [containvalues]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("not-contain-values")> _
    [notcontainvalues]
End Enum

''' <summary>
''' Names element kinds rather than attribute values: ascend, column, descend and filter.
''' IncludeInSchema:=False keeps it out of any exported schema, which is the form XmlSerializer
''' expects for an enum that an XmlChoiceIdentifier member uses to tag which element each entry of a
''' mixed array came from.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0"), _
System.Xml.Serialization.XmlTypeAttribute(IncludeInSchema:=False)> _
Public Enum ItemsChoiceType
    ''' <remarks/>
    ascend

    ''' <remarks/>
    column

    ''' <remarks/>
    descend

    ''' <remarks/>
    filter
End Enum

''' <summary>
''' Joiner values and and or for a filter's conditions; and is the zero member, so an unset value
''' means and. The savedquery filter class keeps its own type attribute as a plain String rather
''' than this enum.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Enum filterType

    ''' <remarks/>
    [and]

    ''' <remarks/>
    [or]
End Enum

''' <summary>
''' Accepts both word and digit spellings, so true and 1 become different members, and code testing
''' for truth must check Item1 as well as [true]. Because [true] is the zero member, an unset field
''' of this type already means true.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0")> _
Public Enum FetchBoolType
    ''' <remarks/>
    [true]

    ''' <remarks/>
    [false]

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1")> _
    Item1

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("0")> _
    Item0
End Enum

''' <summary>
''' Digit-only flag. Unlike FetchBoolType, its zero member is Item0, so an unset field holds Item0
''' and writes 0, and words such as true do not bind.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0")> _
Public Enum TrueFalse01Type
    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("0")> _
    Item0

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1")> _
    Item1
End Enum

''' <summary>
''' Grouping units for dates; day is the zero member, and the two fiscal units need XmlEnumAttribute
''' for their hyphenated text.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0")> _
Public Enum DateGroupingType
    ''' <remarks/>
    day
    ''' <remarks/>
    week
    ''' <remarks/>
    month
    ''' <remarks/>
    quarter
    ''' <remarks/>
    year
    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("fiscal-period")> _
    [fiscalperiod]
    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("fiscal-year")> _
    [fiscalyear]
End Enum

''' <summary>
''' A single member, so countchildren is both the only text that binds and the value of any unset
''' field.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0")> _
Public Enum RowAggregateType
    ''' <remarks/>
    countchildren
End Enum

''' <summary>
''' Aggregate functions bound by their plain names; count is the zero member, and countcolumn is a
''' separate member from it.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0")> _
Public Enum AggregateType
    ''' <remarks/>
    count
    ''' <remarks/>
    countcolumn
    ''' <remarks/>
    sum
    ''' <remarks/>
    avg
    ''' <remarks/>
    min
    ''' <remarks/>
    max
End Enum
